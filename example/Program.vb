''' <summary>
''' Picks a saved connection in the library's dialogs, logs in, and prints the rows of the SQL
''' statement given as the argument.
''' </summary>
Module Program

    Sub Main(ByVal args() As String)
        Dim objController As New ZenvaVex.DataBase.OdbcController(True)
        Console.WriteLine(objController.ViewConnectString)

        Dim objTable As System.Data.DataTable = objController.gfnc_objDataTable(args(0))
        If objTable Is Nothing Then
            Console.WriteLine("No table came back.")
            Return
        End If
        For Each objRow As System.Data.DataRow In objTable.Rows
            Console.WriteLine(String.Join(vbTab, objRow.ItemArray))
        Next
    End Sub

End Module
