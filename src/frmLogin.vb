''' <summary>
''' Reads one connection record, chosen by f_intConnectionID, from the local SQLite settings file,
''' and lets the user fill in the bracketed placeholders in its connection string. Load calls
''' mfnc_blnSetConnectItem. If the string has no placeholders, login completes there at once;
''' otherwise it adds one uctItemLine row per placeholder and the form is shown. cmdLogin_Click
''' requires every row to be filled, then substitutes the values into both the real and the display
''' strings. The results reach the caller through the module fields f_strConnectString,
''' f_strViewConnectString and f_blnLogin, and cmdCancel_Click clears the display string instead.
''' </summary>
Public Class frmLogin

    'フォームロード処理
    Private Sub frmLogin_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Hidden while settings are read; the form closes without showing when reading fails
        ' or no entry is needed.
        Me.Hide()
        'ファイルにアクセスするオブジェクトを生成して更に選択された結果を取得する
        If mfnc_blnSetConnectItem() Then
            ' The title shows the record's name, or an earlier value when no record matched.
            Me.Text = f_strConnectionName
            Me.Show()
        Else
            Me.Close()
        End If

    End Sub


    '接続情報に設定されたパラメータの処理
    Private Function mfnc_blnSetConnectItem() As Boolean
        Dim rtn As Boolean = False

        Try
            'データベースインスタンスの生成
            f_objSQLite = New ZenvaVex.DataBase.conSQLite(f_strFileName, "SQLITE_PASSWORD_PLACEHOLDER", True)

            '接続情報テーブルから抽出を行う
            Dim dtbCONNECTION As DataTable
            ' If no record matches, rtn still becomes True and the form is shown with no entry
            ' rows, while the module fields keep their earlier values.
            dtbCONNECTION = f_objSQLite.gfnc_getDataTable(mfnc_sqlGetConnectString())
            If Not dtbCONNECTION Is Nothing Then
                If dtbCONNECTION.Rows.Count > 0 Then
                    ' Columns are read by position, so they must follow the SELECT order in
                    ' mfnc_sqlGetConnectString; only the first row is used.
                    f_strConnectionName = dtbCONNECTION.Rows(0).Item(0).ToString
                    f_strConnectionDesc = dtbCONNECTION.Rows(0).Item(1).ToString
                    f_strConnectString = dtbCONNECTION.Rows(0).Item(2).ToString
                    f_strViewConnectString = dtbCONNECTION.Rows(0).Item(3).ToString
                    '置換文字列があるかチェックし無ければそのまま返す
                    If InStr(f_strConnectString, "[", CompareMethod.Binary) = 0 Then
                        ' With no placeholder the stored string is used as is: the login completes
                        ' here, and False has Load close the form before it is shown. DialogResult
                        ' ends the dialog also under Mono, where a Close during Load does not.
                        f_strViewConnectString = f_strConnectionName & " : " & f_strViewConnectString
                        f_blnLogin = True
                        Me.DialogResult = DialogResult.OK
                        Return False
                    Else
                        '置換用の文字列格納
                        Dim strREPLACE As String = ""
                        '接続用文字列の解析
                        Dim blnSTART As Boolean = False                 '解析中フラグ
                        Dim objItem As ZenvaVex.DataBase.uctItemLine = Nothing
                        Dim intCntr As Integer = 0                      '置換回数のカウンタ
                        Dim strWORD() As String = Nothing               '配列
                        Dim intIdx As Integer
                        ' For "UID=[User];PWD=[Password:abc]" two rows result: Caption "User" with
                        ' an empty value, and Caption "Password" with default "abc" and ItemBUFF
                        ' "Password:abc". A new "[" restarts the buffer, so "[a[b]" yields "b". An
                        ' empty "[]" adds nothing, and an unclosed "[" at the end is ignored.
                        For intIdx = 1 To f_strConnectString.Length
                            Select Case Mid(f_strConnectString, intIdx, 1)
                                Case "["
                                    'フラグON
                                    blnSTART = True
                                    strREPLACE = ""
                                Case "]"
                                    If strREPLACE.Length > 0 Then
                                        '置換処理
                                        strWORD = strREPLACE.Split(":"c)
                                        objItem = New ZenvaVex.DataBase.uctItemLine()
                                        objItem.ItemBUFF = strREPLACE
                                        ' With more than one colon only the first two parts are
                                        ' used, so "A:b:c" gives Caption "A" and value "b".
                                        If strWORD.Length = 1 Then
                                            objItem.Caption = strREPLACE
                                            objItem.ValueString = ""
                                        Else
                                            objItem.Caption = strWORD(0)
                                            objItem.ValueString = strWORD(1)
                                        End If
                                        ' Rows appear in placeholder order; a placeholder repeated
                                        ' in the string gets a row each time.
                                        Me.FlowLayoutPanel1.Controls.Add(objItem)
                                    End If
                                    'フラグOFF
                                    blnSTART = False
                                Case Else
                                    If blnSTART Then
                                        '文字列を作る
                                        strREPLACE = strREPLACE & Mid(f_strConnectString, intIdx, 1)
                                    End If
                            End Select
                        Next
                    End If
                End If
            End If

            rtn = True
        Catch ex As Exception
            If f_blnErrorView Then MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try

        Return rtn

    End Function
    ''' <summary>
    ''' The ID is an Integer joined into the text. If several records share it, the caller takes the
    ''' one whose CONNECTIONNAME sorts first.
    ''' </summary>
    Private Function mfnc_sqlGetConnectString() As String
        Dim rtn As String

        rtn = ""
        rtn = rtn & "SELECT   CONNECTIONNAME" & vbCrLf
        rtn = rtn & "        ,CONNECTIONDESC" & vbCrLf
        rtn = rtn & "        ,CONNECTSTRING" & vbCrLf
        rtn = rtn & "        ,VIEWCONNECTSTRING" & vbCrLf
        rtn = rtn & "FROM     DATABASECONNECTIONMASTER" & vbCrLf
        rtn = rtn & "WHERE    CONNECTIONID = " & f_intConnectionID & vbCrLf
        rtn = rtn & "ORDER BY CONNECTIONNAME"

        Return rtn

    End Function

    'ログインボタン
    Private Sub cmdLogin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLogin.Click
        Dim objLine As ZenvaVex.DataBase.uctItemLine = Nothing
        Dim intIdx As Integer
        Dim strNOENTRY As String = ""
        Dim strConnect As String = f_strConnectString
        Dim strView As String = f_strViewConnectString

        ' Every row is assumed to be a uctItemLine, as mfnc_blnSetConnectItem adds nothing else to
        ' the panel.
        For intIdx = 0 To Me.FlowLayoutPanel1.Controls.Count - 1
            '接続文字列の合成
            objLine = CType(Me.FlowLayoutPanel1.Controls(intIdx), ZenvaVex.DataBase.uctItemLine)
            ' ValueString is already trimmed, so a field holding only spaces counts as blank and
            ' its caption is listed.
            If objLine.ValueString.Trim.Length = 0 Then
                strNOENTRY = strNOENTRY & ", " & objLine.Caption
            End If
            ' The real string is matched on the full placeholder text, e.g. "[Password:abc]",
            ' while the display string is matched on the caption alone, e.g. "[Password]", and
            ' takes no default.
            strConnect = strConnect.Replace("[" & objLine.ItemBUFF & "]", objLine.ValueString)
            strView = strView.Replace("[" & objLine.Caption & "]", objLine.ValueString)
        Next
        '空の項目があったときの処理
        If strNOENTRY.Length > 0 Then
            ' Mid from position 3 drops the leading ", ", so ", User, Password" becomes "User,
            ' Password".
            strNOENTRY = Mid(strNOENTRY, 3) & " が入力されていません" & vbCrLf & "入力を行ってください"
            MsgBox(strNOENTRY, MsgBoxStyle.Critical, "ログインエラー")
            Exit Sub
        End If
        ' Only reached when every row has a value; otherwise the form stays open for another
        ' attempt.
        f_strConnectString = strConnect
        'ログインした時点での接続文字列を表示用に作る
        f_strViewConnectString = f_strConnectionName & " : " & strView
        f_blnLogin = True
        Me.Close()
    End Sub

    'キャンセルがクリックされた時の処理
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' An empty display string tells the caller no connection was chosen; f_blnLogin is not
        ' touched here.
        f_strViewConnectString = ""
        Me.Close()
    End Sub
End Class
