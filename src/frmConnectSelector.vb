' Lets the user pick a stored database connection from a radio list filled from a local SQLite
' file. The user can then log in with it or open the connection-master form to register or edit
' one. The choice passes through the shared f_intConnectionID. Login opens frmLogin only for an ID
' above zero, and closes this form once frmLogin has set f_blnLogin.
Imports System.Windows.Forms

Public Class frmConnectSelector

    ''' <summary>
    ''' Activated fires each time the form regains focus, including after the dialogs below close,
    ''' so the list is rebuilt to show entries added or changed there.
    ''' </summary>
    Private Sub frmConnectSelector_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Call mfnc_blnSetDataBaseList()
    End Sub

    Private Sub frmConnectSelector_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub

    Private Function mfnc_blnSetDataBaseList() As Boolean
        Dim blnRetValue As Boolean = False

        CctRadioButtonListSQLite1.Clear()
        ' Points the cleared list at the file named by f_strFileName and gives it the
        ' connection-master query.
        CctRadioButtonListSQLite1.FNM = f_strFileName
        CctRadioButtonListSQLite1.PWD = "YOUR_DATABASE_PASSWORD"
        CctRadioButtonListSQLite1.RepeatDirection = False
        CctRadioButtonListSQLite1.ShowCode = True
        CctRadioButtonListSQLite1.SQL = mfnc_sqlGetConnectionMaster()

        Return blnRetValue
    End Function

    Private Function mfnc_sqlGetConnectionMaster() As String
        Dim sqlRetValue As String = ""
        sqlRetValue += "SELECT   *" & vbNewLine
        sqlRetValue += "FROM    (" & vbNewLine
        ' Adds a row with ID 0 for new registration. Its leading space makes it sort ahead of
        ' names that begin with a letter or digit.
        sqlRetValue += "        SELECT   0 AS CONNECTIONID" & vbNewLine
        sqlRetValue += "                ,' 【新規登録】' AS CONNECTIONNAME" & vbNewLine
        sqlRetValue += "        UNION" & vbNewLine
        sqlRetValue += "        SELECT   CONNECTIONID" & vbNewLine
        sqlRetValue += "                ,CONNECTIONNAME" & vbNewLine
        sqlRetValue += "        FROM     DATABASECONNECTIONMASTER" & vbNewLine
        sqlRetValue += "        ) A" & vbNewLine
        sqlRetValue += "ORDER BY CONNECTIONNAME"
        Return sqlRetValue
    End Function

    Private Sub cmdLogin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLogin.Click
        Try
            ' Resets the flag before the dialog, so only frmLogin can set it to True during this
            ' click.
            f_blnLogin = False
            f_intConnectionID = CctRadioButtonListSQLite1.CODE
            ' The ID-0 entry skips login.
            If f_intConnectionID > 0 Then
                Dim fLogin As New frmLogin
                fLogin.ShowDialog()
                fLogin.Dispose()
                If f_blnLogin Then
                    f_blnLogin = False
                    Me.Close()
                End If
            End If
        Catch ex As Exception
            If f_blnErrorView Then
                MsgBox(ex.Message, MsgBoxStyle.Critical)
            End If
        End Try
    End Sub

    Private Sub cmdEntry_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEntry.Click
        Try
            f_intConnectionID = CctRadioButtonListSQLite1.CODE
        Catch ex As Exception
            If f_blnErrorView Then
                MsgBox(ex.Message, MsgBoxStyle.Critical)
            End If
            ' If reading the selection throws, the ID falls back to 0 and the registration form
            ' still opens.
            f_intConnectionID = 0
        End Try
        Dim fNew As New frmDataBaseConnectionMaster
        fNew.ShowDialog()
        fNew.Dispose()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub
End Class
