Imports System.Data.SQLite

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs SQL on SQLite files, and drives the library's dialogs from a timer.
''' </summary>
Module Helpers

    ' Runs strSQL on the SQLite file strFile with @p0, @p1, ... bound to objValues.
    Function Sql(ByVal strFile As String, ByVal strSQL As String, ByVal ParamArray objValues() As Object) As DataTable
        Dim objTable As New DataTable
        Using objConnection As New SQLiteConnection("Data Source=" & strFile)
            Dim objCommand As New SQLiteCommand(strSQL, objConnection)
            For intIdx As Integer = 0 To objValues.Length - 1
                objCommand.Parameters.AddWithValue("@p" & intIdx, objValues(intIdx))
            Next
            objConnection.Open()
            objTable.Load(objCommand.ExecuteReader())
        End Using
        Return objTable
    End Function

    ' Each row of objTable as its values joined by spaces.
    Function Rows(ByVal objTable As DataTable) As String()
        Return objTable.Rows.Cast(Of DataRow).Select(Function(r) String.Join(" ", r.ItemArray)).ToArray()
    End Function

    ' A new SQLite file holding T(K1, K2, M, V), and its ODBC connection string.
    Function NewDataFile() As String
        Dim strFile As String = IO.Path.GetTempFileName()
        Sql(strFile, "CREATE TABLE T (K1 TEXT, K2 INTEGER, M TEXT, V INTEGER);" &
                     "INSERT INTO T VALUES ('x', 1, '2024-01', 1), ('x', 1, '2024-01', 2), ('x', 1, 'b c', 5), ('y', 2, 'b c', 7)")
        Return "Driver=SQLite3;Database=" & strFile
    End Function

    ' Checks the radio button of the selector's list whose code is intCode.
    Sub Check(ByVal objSelector As frmConnectSelector, ByVal intCode As Integer)
        For Each objButton As RadioButton In objSelector.CctRadioButtonListSQLite1.Controls
            objButton.Checked = CInt(objButton.Tag) = intCode
        Next
    End Sub

    ' Clicks objButton after the step returns, so that a dialog it opens does not hold up the
    ' steps that answer it.
    Function Later(ByVal objButton As Button) As Boolean
        objButton.BeginInvoke(New MethodInvoker(AddressOf objButton.PerformClick))
        Return True
    End Function

    ' Runs body on an STA thread. While it waits in a dialog, a timer hands the newest open form
    ' to steps(0), then steps(1) and so on; a step returns True once it has acted on the form.
    Sub Run(ByVal body As Action, ByVal ParamArray steps() As Func(Of Form, Boolean))
        Dim intStep As Integer = 0
        Dim objError As Exception = Nothing
        Dim objThread As New Threading.Thread(
            Sub()
                Dim objTimer As New Timer With {.Interval = 200}
                AddHandler objTimer.Tick,
                    Sub()
                        Try
                            Dim objForm As Form = Application.OpenForms(Application.OpenForms.Count - 1)
                            If intStep < steps.Length AndAlso objForm.Visible AndAlso steps(intStep)(objForm) Then intStep += 1
                        Catch ex As Exception
                            If objError Is Nothing Then objError = ex
                        End Try
                    End Sub
                objTimer.Start()
                Try
                    body()
                Catch ex As Exception
                    objError = ex
                End Try
                objTimer.Dispose()
            End Sub)
        objThread.SetApartmentState(Threading.ApartmentState.STA)
        objThread.IsBackground = True
        objThread.Start()
        Assert.True(objThread.Join(30000), "a dialog stayed open")
        If objError IsNot Nothing Then Throw New Exception("a step failed", objError)
        Assert.Equal(steps.Length, intStep)
    End Sub

End Module
