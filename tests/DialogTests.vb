''' <summary>
''' Drives the selector, the registration form and the login form as a user does. Each test starts
''' from the shipped settings file and puts it back afterwards.
''' </summary>
Public Class DialogTests
    Implements IDisposable

    ''' <summary>
    ''' Backup of the settings file, copied back in Dispose; xUnit builds a new instance for every
    ''' test, so rows registered by one test never reach the next.
    ''' </summary>
    Private ReadOnly m_strBackup As String = IO.Path.GetTempFileName()

    Public Sub New()
        IO.File.Copy(f_strFileName, m_strBackup, True)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        IO.File.Copy(m_strBackup, f_strFileName, True)
    End Sub

    ' A step that waits for the selector listing intCount connections or more, checks intCode and clicks
    ' 登録 (or ログイン).
    Private Shared Function Pick(ByVal intCount As Integer, ByVal intCode As Integer, ByVal blnLogin As Boolean) As Func(Of Form, Boolean)
        ' Declines the form until it is the selector and its list holds at least intCount buttons,
        ' so the timer retries on a later tick while the list is still filling.
        Return Function(f)
                   Dim objSelector As frmConnectSelector = TryCast(f, frmConnectSelector)
                   If objSelector Is Nothing OrElse objSelector.CctRadioButtonListSQLite1.Controls.Count < intCount Then Return False
                   Check(objSelector, intCode)
                   ' Later defers the click because the registration or login dialog it opens is
                   ' modal, and would otherwise block this tick and every later step.
                   Return Later(If(blnLogin, objSelector.cmdLogin, objSelector.cmdEntry))
               End Function
    End Function

    Private Shared Function Register(ByVal strName As String, Optional ByVal strShown() As String = Nothing) As Func(Of Form, Boolean)
        Return Function(f)
                   Dim objForm As frmDataBaseConnectionMaster = TryCast(f, frmDataBaseConnectionMaster)
                   If objForm Is Nothing Then Return False
                   ' Records what the form showed before it is overwritten, so the test can check
                   ' which row an edit opened with.
                   If strShown IsNot Nothing Then strShown(0) = objForm.txtConnectionName.Text & " | " & objForm.txtConnectString.Text
                   objForm.txtConnectionName.Text = strName
                   objForm.txtConnectString.Text = "DSN=" & strName
                   objForm.cmdEntry.PerformClick()
                   Return True
               End Function
    End Function

    ''' <summary>
    ''' Finds the button by name, so any form with a top-level cmdCancel works; without one the cast
    ''' gives Nothing, PerformClick throws, and Run reports the step as failed.
    ''' </summary>
    Private Shared Function Cancel(Of T As Form)() As Func(Of Form, Boolean)
        Return Function(f)
                   If Not TypeOf f Is T Then Return False
                   CType(f.Controls("cmdCancel"), Button).PerformClick()
                   Return True
               End Function
    End Function

    <Fact>
    Public Sub Register_AddsTheNextID_AndEditChangesThatRow()
        Dim strShown(0) As String

        ' Each constructor waits in the selector. The steps register two rows through the first
        ' selector and cancel it, then open code 1 for editing through the second. They expect the
        ' selector back after every registration.
        Run(Sub()
                Dim objFirst As New OdbcController(False)
                Dim objSecond As New OdbcController(False)
            End Sub,
            Pick(1, 0, False), Register("It's"),
            Pick(1, 0, False), Register("Second"),
            Cancel(Of frmConnectSelector)(),
            Pick(3, 1, False), Register("Edited", strShown),
            Cancel(Of frmConnectSelector)())

        ' The edit form for code 1 opened with the first registration, with its apostrophe intact.
        Assert.Equal("It's | DSN=It's", strShown(0))
        ' Editing rewrote row 1 in place rather than adding a third row.
        Assert.Equal({"1 Edited DSN=Edited", "2 Second DSN=Second"},
                     Rows(Sql(f_strFileName, "SELECT CONNECTIONID, CONNECTIONNAME, CONNECTSTRING FROM DATABASECONNECTIONMASTER ORDER BY CONNECTIONID")))
    End Sub

    <Fact>
    Public Sub LogIn_FillsThePlaceholders_AndQueriesRunOnThatConnection()
        Dim strData As String = NewDataFile()
        ' Row 1's connect string holds placeholders: [User:sa] should show as a User line
        ' prefilled with sa, and [Password] as an empty, masked line.
        Sql(f_strFileName, "INSERT INTO DATABASECONNECTIONMASTER VALUES (1, 'Local', '', @p0, '[User]@data')", strData & ";UID=[User:sa];PWD=[Password]")
        Sql(f_strFileName, "INSERT INTO DATABASECONNECTIONMASTER VALUES (2, 'Plain', '', @p0, 'data')", strData)
        Dim strLines As String = ""
        Dim strRefused As String = ""
        Dim objController As OdbcController = Nothing
        Dim objTable As DataTable = Nothing

        Run(Sub()
                objController = New OdbcController(False)
                objTable = objController.gfnc_objDataTable("SELECT COUNT(*) FROM T")
            End Sub,
            Pick(2, 1, True),
            Function(f)
                If Not TypeOf f Is frmLogin Then Return False
                For Each objLine As uctItemLine In CType(f, frmLogin).FlowLayoutPanel1.Controls
                    strLines &= objLine.Caption & "=" & objLine.ValueString & If(objLine.txtValue.PasswordChar = "*"c, " masked", "") & ";"
                Next
                Return Later(CType(f, frmLogin).cmdLogin)
            End Function,
            Function(f)
                ' The first login is expected to be refused; at that point both globals still hold
                ' the unfilled templates.
                If f.Text <> "ログインエラー" Then Return False
                strRefused = f_strConnectString & " | " & f_strViewConnectString
                f.Close()
                Return True
            End Function,
            Function(f)
                If Not TypeOf f Is frmLogin Then Return False
                ' The second line is Password; filling it with pw yields the expected connect
                ' string ending UID=sa;PWD=pw.
                CType(CType(f, frmLogin).FlowLayoutPanel1.Controls(1), uctItemLine).ValueString = "pw"
                CType(f, frmLogin).cmdLogin.PerformClick()
                Return True
            End Function)

        Assert.Equal("User=sa;Password= masked;", strLines)
        Assert.Equal(strData & ";UID=[User:sa];PWD=[Password] | [User]@data", strRefused)
        ' The shown string is the connection's name, " : ", then its view text with [User]
        ' replaced by sa.
        Assert.Equal("Local : sa@data", objController.ViewConnectString)
        Assert.Equal(strData & ";UID=sa;PWD=pw", f_strConnectString)
        Assert.Equal("4", objTable.Rows(0)(0).ToString)

        ' Cancelling the login returns to the selector; cancelling that as well leaves
        ' ViewConnectString empty.
        Run(Sub() objController = New OdbcController(False),
            Pick(2, 1, True), Cancel(Of frmLogin)(), Cancel(Of frmConnectSelector)())
        Assert.Equal("", objController.ViewConnectString)

        ' A connection string with no placeholder logs in at once.
        Run(Sub() objController = New OdbcController(False), Pick(3, 2, True))
        Assert.Equal("Plain : data", objController.ViewConnectString)
    End Sub

End Class
