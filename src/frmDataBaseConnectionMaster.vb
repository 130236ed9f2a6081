' Edits one row of the DATABASECONNECTIONMASTER table in a SQLite file: on load, the row picked by
' f_intConnectionID fills four text boxes, and the entry button writes them back. Saving first
' reruns the load query. No row leads to an INSERT with a new ID of MAX(CONNECTIONID) plus one,
' and a found row leads to an UPDATE of that ID. Each database step creates a new conSQLite from
' f_strFileName in the shared f_objSQLite field, and every statement is built as text from the
' boxes with single quotes doubled. Errors are caught in each method and shown only when
' f_blnErrorView is set.
Option Explicit On

''' <summary>
''' The form's state is the four text boxes plus the f_ fields; f_intConnectionID chooses the
''' record, and the value zero makes the form start empty.
''' </summary>
Public Class frmDataBaseConnectionMaster

    '**************************************************************************************************
    '* Name       : frmDataBaseConnectionMaster_Load
    '* 
    '* 処理機能   : フォームロイド時の初期設定
    '*            : 
    '* Argument   :
    '*            : (I)       : 
    '* Return     :
    '*            : 
    '* Create     : 2009/02/15
    '* Update     : 
    '*            : 
    '* 注意事項   :
    '**************************************************************************************************
    ''' <summary>
    ''' フォームロイド時の初期設定
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmDataBaseConnectionMaster_Load( _
        ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles MyBase.Load

        ' 接続情報マスターの取得
        Call mfnc_blnSetDataBaseConnectionMaster()

    End Sub

    '**************************************************************************************************
    '* Name       : mfnc_blnSetDataBaseConnectionMaster
    '* 
    '* 処理機能   : 接続マスターの取得
    '*            : 
    '* Argument   :
    '*            : (I)       : 
    '* Return     :
    '*            : 
    '* Create     : 2009/02/15
    '* Update     : 
    '*            : 
    '* 注意事項   :
    '**************************************************************************************************
    ''' <summary>
    ''' 接続マスターの取得
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function mfnc_blnSetDataBaseConnectionMaster() As Boolean

        '----- デフォルト値セット -----
        mfnc_blnSetDataBaseConnectionMaster = False

        ' Any exception lands in the Catch and leaves the result False, but the Load handler
        ' ignores the result, so a failed read only means empty or default boxes.
        Try

            ' An ID of zero is treated as a new entry, so the boxes are cleared without opening
            ' the database at all.
            If f_intConnectionID = 0 Then

                txtConnectionName.Text = ""
                txtConnectionDesc.Text = ""
                txtConnectString.Text = ""
                txtViewConnectString.Text = ""

            Else


                ' The connection object is stored in the shared f_objSQLite field rather than kept
                ' local, so the next database call in this form replaces it.
                Dim objRec As DataTable

                '----- オープン -----
                f_objSQLite = New conSQLite(f_strFileName, "YOUR_DB_PASSWORD", True)

                '----- 接続マスターの取得 -----
                objRec = f_objSQLite.gfnc_getDataTable(mfnc_sqlGetDataBaseConnectionMaster())

                '----- レコードチェック -----
                If Not objRec Is Nothing AndAlso objRec.Rows.Count > 0 Then

                    '----- 表示名称 -----
                    txtConnectionName.Text = objRec.Rows(0).Item(0).ToString.Trim()

                    '----- 摘要名称 -----
                    txtConnectionDesc.Text = objRec.Rows(0).Item(1).ToString.Trim()

                    '----- 接続文字列 -----
                    txtConnectString.Text = objRec.Rows(0).Item(2).ToString.Trim()

                    '----- 画面表示用接続文字列 -----
                    txtViewConnectString.Text = objRec.Rows(0).Item(3).ToString.Trim()

                End If

            End If

            ' True is also returned when a nonzero ID finds no row; in that case the boxes are not
            ' cleared and keep whatever text they already had.
            mfnc_blnSetDataBaseConnectionMaster = True

        Catch ex As Exception

            ' The error is reported only as a message box, and only when f_blnErrorView is set;
            ' otherwise the failure is silent.
            If f_blnErrorView Then
                MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly)
            End If

        End Try

    End Function

    '**************************************************************************************************
    '* Name       : mfnc_sqlGetDataBaseConnectionMaster
    '* 
    '* 処理機能   : 接続マスター取得するSQL文
    '*            : 
    '* Argument   :
    '*            : (I)       : 
    '* Return     :
    '*            : 
    '* Create     : 2009/02/15
    '* Update     : 
    '*            : 
    '* 注意事項   :
    '**************************************************************************************************
    ''' <summary>
    ''' 接続マスター取得するSQL文
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function mfnc_sqlGetDataBaseConnectionMaster() As String

        '----- デフォルト値 -----
        mfnc_sqlGetDataBaseConnectionMaster = ""

        ' The load code reads the result by position (0 to 3), so the column order here must match
        ' name, description, connect string, view string. For ID 5 the last line becomes "WHERE
        ' CONNECTIONID = 5"; the integer is concatenated directly, with no quotes.
        mfnc_sqlGetDataBaseConnectionMaster &= "SELECT   CONNECTIONNAME" & vbCrLf
        mfnc_sqlGetDataBaseConnectionMaster &= "        ,CONNECTIONDESC" & vbCrLf
        mfnc_sqlGetDataBaseConnectionMaster &= "        ,CONNECTSTRING" & vbCrLf
        mfnc_sqlGetDataBaseConnectionMaster &= "        ,VIEWCONNECTSTRING" & vbCrLf
        mfnc_sqlGetDataBaseConnectionMaster &= "FROM     DATABASECONNECTIONMASTER" & vbCrLf
        mfnc_sqlGetDataBaseConnectionMaster &= "WHERE    CONNECTIONID = " & f_intConnectionID

    End Function




    '**************************************************************************************************
    '* Name       : cmdEntry_Click
    '* 
    '* 処理機能   : 登録
    '*            : 
    '* Argument   :
    '*            : (I)       : 
    '* Return     :
    '*            : 
    '* Create     : 2009/02/15
    '* Update     : 
    '*            : 
    '* 注意事項   :
    '**************************************************************************************************
    ''' <summary>
    ''' 登録
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmdEntry_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEntry.Click

        ' The form closes only when the save returns True. On failure it stays open with the
        ' user's entries intact, so they can retry or cancel.
        If mfnc_blnEntryDataBaseConnectionMaster() Then

            ' 終了
            Call Close()

        End If

    End Sub

    '**************************************************************************************************
    '* Name       : mfnc_blnEntryDataBaseConnectionMaster
    '* 
    '* 処理機能   : データベース接続情報の登録
    '*            : 
    '* Argument   :
    '*            : (I)       : 
    '* Return     :
    '*            : 
    '* Create     : 2009/02/15
    '* Update     : 
    '*            : 
    '* 注意事項   :
    '**************************************************************************************************
    ''' <summary>
    ''' データベース接続情報の登録
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function mfnc_blnEntryDataBaseConnectionMaster() As Boolean

        '----- デフォルト値セット -----
        mfnc_blnEntryDataBaseConnectionMaster = False

        ' Any exception skips the rest of the block, including the end-of-transaction call, and
        ' the function returns False.
        Try

            ' A failed existence query or one with no rows selects the INSERT; a row selects the
            ' UPDATE.
            Dim strSQL As String = ""
            ' The existence check reuses the load query, so the INSERT/UPDATE choice depends on
            ' the same f_intConnectionID the form was opened with.
            Dim objRec As DataTable

            '----- オープン -----
            f_objSQLite = New conSQLite(f_strFileName, "YOUR_DB_PASSWORD", True)

            '----- 存在チェック -----
            objRec = f_objSQLite.gfnc_getDataTable(mfnc_sqlGetDataBaseConnectionMaster())
            ' Both SQL strings are built before the transaction begins. The INSERT builder calls
            ' mfnc_strNextConnectionID, which assigns a new conSQLite to f_objSQLite, so in the
            ' INSERT case the transaction and execute run on that later instance.
            If objRec Is Nothing OrElse objRec.Rows.Count = 0 Then

                ' 追加作成
                strSQL = mfnc_sqlInsDataBaseConnectionMaster()

            Else

                ' 更新作成
                strSQL = mfnc_sqlRepDataBaseConnectionMaster()

            End If

            '----- トランザクションブロック -----
            If f_objSQLite.gfnc_blnBeginTransaction() Then
                ' If the transaction cannot begin, the result stays False, and that same False is
                ' passed to the end-of-transaction call below; otherwise the execute result
                ' decides both the return value and what is passed there.
                mfnc_blnEntryDataBaseConnectionMaster = f_objSQLite.gfnc_blnExecute(strSQL)
            End If

            '----- トランザクション終了 -----
            Call f_objSQLite.gfnc_blnEndTransaction(mfnc_blnEntryDataBaseConnectionMaster)

        Catch ex As Exception

            ' Only the message display is conditional; the Boolean result is already False from
            ' the default set at the top.
            If f_blnErrorView Then
                MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly)
            End If

        End Try


    End Function

    '**************************************************************************************************
    '* Name       : mfnc_strNextConnectionID
    '* 
    '* 処理機能   : 接続情報ＩＤの取得
    '*            : 
    '* Argument   :
    '*            : (I)       : 
    '* Return     :
    '*            : 
    '* Create     : 2009/02/15
    '* Update     : 
    '*            : 
    '* 注意事項   :
    '**************************************************************************************************
    ''' <summary>
    ''' 接続情報ＩＤの取得
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function mfnc_strNextConnectionID() As String

        ' The result stays empty if the query returns Nothing or no rows; only the numeric and
        ' non-numeric cases below set a value.
        mfnc_strNextConnectionID = ""

        ' This method opens its own connection, so it can be called from inside the SQL builders
        ' without any setup by the caller.
        Try

            ' DBクラス２
            f_objSQLite = New conSQLite(f_strFileName, "YOUR_DB_PASSWORD", True)

            Dim objRead As DataTable

            '----- SQL文実行 -----
            objRead = f_objSQLite.gfnc_getDataTable(mfnc_sqlGetMaxConnectionID())

            '----- 読めたか -----
            If Not objRead Is Nothing AndAlso objRead.Rows.Count > 0 Then
                '----- 取得 -----
                If IsNumeric(objRead.Rows(0).Item(0)) Then

                    ' The MAX value arrives as an Object, and the + 1 relies on late binding; for
                    ' example, a maximum of 7 yields "8".
                    mfnc_strNextConnectionID = CStr(objRead.Rows(0).Item(0) + 1)

                Else
                    '----- 取得 -----
                    mfnc_strNextConnectionID = "1"

                End If

            End If

        Catch ex As Exception

            ' A read failure is shown like the others, but the method still returns a usable ID by
            ' falling back to "1" below.
            If f_blnErrorView Then
                MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly)
            End If
            ' Falling back to "1" means the INSERT still gets an ID even when the maximum could
            ' not be read.
            mfnc_strNextConnectionID = "1"

        End Try

    End Function

    '**************************************************************************************************
    '* Name       : mfnc_sqlGetMaxConnectionID
    '* 
    '* 処理機能   : 現在の最大接続ＩＤを取得するSQLを作成
    '*            : 
    '* Argument   :
    '*            : (I)       : 
    '* Return     :
    '*            : 
    '* Create     : 2009/02/15
    '* Update     : 
    '*            : 
    '* 注意事項   :
    '**************************************************************************************************
    ''' <summary>
    ''' 現在の最大接続ＩＤを取得するSQLを作成
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function mfnc_sqlGetMaxConnectionID() As String

        ' MAX over an empty table still returns one row whose value is NULL. IsNumeric is False
        ' for that value, so an empty table gives the first ID "1".
        mfnc_sqlGetMaxConnectionID = ""
        mfnc_sqlGetMaxConnectionID &= "SELECT   MAX(CONNECTIONID)" & vbCrLf
        mfnc_sqlGetMaxConnectionID &= "FROM     DATABASECONNECTIONMASTER"

    End Function

    '**************************************************************************************************
    '* Name       : mfnc_sqlInsDataBaseConnectionMaster
    '* 
    '* 処理機能   : 接続情報マスター追加SQL文作成
    '*            : 
    '* Argument   :
    '*            : (I)       : 
    '* Return     :
    '*            : 
    '* Create     : 2009/02/15
    '* Update     : 
    '*            : 
    '* 注意事項   :
    '**************************************************************************************************
    ''' <summary>
    ''' 接続情報マスター追加SQL文作成
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function mfnc_sqlInsDataBaseConnectionMaster() As String

        ' The statement is built from the current box contents at call time, so it must be called
        ' after the user has finished editing.
        mfnc_sqlInsDataBaseConnectionMaster = ""

        ' No column list is given, so the values must follow the table's own column order: ID,
        ' name, description, connect string, view string.
        mfnc_sqlInsDataBaseConnectionMaster &= "INSERT INTO DATABASECONNECTIONMASTER VALUES ("
        ' The new row takes the computed next ID, not f_intConnectionID. Calling this also
        ' replaces f_objSQLite with a new connection.
        mfnc_sqlInsDataBaseConnectionMaster &= "  " & mfnc_strNextConnectionID()
        ' Each single quote is doubled so the text stays one SQL literal; for example, it's
        ' becomes 'it''s'. The text is stored untrimmed, while loading trims it.
        mfnc_sqlInsDataBaseConnectionMaster &= ",'" & Replace(txtConnectionName.Text(), "'", "''") & "'"
        mfnc_sqlInsDataBaseConnectionMaster &= ",'" & Replace(txtConnectionDesc.Text(), "'", "''") & "'"
        mfnc_sqlInsDataBaseConnectionMaster &= ",'" & Replace(txtConnectString.Text(), "'", "''") & "'"
        mfnc_sqlInsDataBaseConnectionMaster &= ",'" & Replace(txtViewConnectString.Text(), "'", "''") & "'"
        mfnc_sqlInsDataBaseConnectionMaster &= ")"

    End Function

    '**************************************************************************************************
    '* Name       : mfnc_sqlRepDataBaseConnectionMaster
    '* 
    '* 処理機能   : 接続情報マスター更新SQL文作成
    '*            : 
    '* Argument   :
    '*            : (I)       : 
    '* Return     :
    '*            : 
    '* Create     : 2009/02/15
    '* Update     : 
    '*            : 
    '* 注意事項   :
    '**************************************************************************************************
    ''' <summary>
    ''' 接続情報マスター更新SQL文作成
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function mfnc_sqlRepDataBaseConnectionMaster() As String

        ' The UPDATE changes only the four text columns; the ID itself is never rewritten.
        mfnc_sqlRepDataBaseConnectionMaster = ""

        ' The statement is built from the boxes at call time, with the same quote doubling as the
        ' INSERT.
        mfnc_sqlRepDataBaseConnectionMaster &= "UPDATE DATABASECONNECTIONMASTER" & vbCrLf
        mfnc_sqlRepDataBaseConnectionMaster &= "SET    CONNECTIONNAME    = '" & Replace(txtConnectionName.Text(), "'", "''") & "'" & vbCrLf
        mfnc_sqlRepDataBaseConnectionMaster &= "      ,CONNECTIONDESC    = '" & Replace(txtConnectionDesc.Text(), "'", "''") & "'" & vbCrLf
        mfnc_sqlRepDataBaseConnectionMaster &= "      ,CONNECTSTRING     = '" & Replace(txtConnectString.Text(), "'", "''") & "'" & vbCrLf
        mfnc_sqlRepDataBaseConnectionMaster &= "      ,VIEWCONNECTSTRING = '" & Replace(txtViewConnectString.Text(), "'", "''") & "'" & vbCrLf
        ' The WHERE clause uses f_intConnectionID, the same key the existence check found a row
        ' for, so exactly the displayed record is updated.
        mfnc_sqlRepDataBaseConnectionMaster &= "WHERE  CONNECTIONID      = " & f_intConnectionID

    End Function

    '**************************************************************************************************
    '* Name       : cmdCancel_Click
    '* 
    '* 処理機能   : キャンセル
    '*            : 
    '* Argument   :
    '*            : (I)       : 
    '* Return     :
    '*            : 
    '* Create     : 2009/02/15
    '* Update     : 
    '*            : 
    '* 注意事項   :
    '**************************************************************************************************
    ''' <summary>
    ''' キャンセル
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmdCancel_Click( _
        ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles cmdCancel.Click

        ' 終了
        Call Close()

    End Sub

End Class
