''' <summary>
''' Builds OdbcController straight from the ODBC connection string of a fresh NewDataFile, so no
''' dialog opens, and checks its queries, crosstab and transactions. A failing query yields Nothing
''' rather than throwing. The crosstab gives one row per K1/K2 pair and one column per distinct M
''' value, named like SUM(F_b c), with 0 where a pair has no such M. For x/1 under 2024-01, the V
''' values 1 and 2 sum to 3 and count 2. Rolling back hides the inserted row, committing keeps it,
''' and ending a second time returns False.
''' </summary>
Public Class OdbcControllerTests

    <Fact>
    Public Sub Query_GivesTheRows_OrNothingWhenTheStatementFails()
        Dim objController As New OdbcController(NewDataFile())

        Assert.Equal({"1", "2", "5"}, Rows(objController.gfnc_objDataTable("SELECT V FROM T WHERE K1 = 'x' ORDER BY V")))
        Assert.Null(objController.gfnc_objDataTable("SELECT V FROM NOSUCHTABLE"))
    End Sub

    <Fact>
    Public Sub Crosstab_GivesOneRowPerKeyPair_AndOneColumnPerMatrixValue()
        Dim objController As New OdbcController(NewDataFile())
        Dim strKeys() As String = {"K1", "K2"}

        Dim objSum As DataTable = objController.gfnc_objMatrixDataTable("T", strKeys, "M", "V", OdbcController.numCalcType.Sum)
        Assert.Equal({"K1", "K2", "SUM(F_2024-01)", "SUM(F_b c)"}, objSum.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName))
        Assert.Equal({"x 1 3 5", "y 2 0 7"}, Rows(objSum))

        Dim objCount As DataTable = objController.gfnc_objMatrixDataTable("T", strKeys, "M", "V", OdbcController.numCalcType.Count)
        Assert.Equal({"x 1 2 1", "y 2 0 1"}, Rows(objCount))
    End Sub

    <Fact>
    Public Sub Transaction_RollsBackOrCommitsTheExecutedStatement_AndQueriesRunInIt()
        Dim objController As New OdbcController(NewDataFile())
        Const strCount As String = "SELECT COUNT(*) FROM T WHERE K1 = 'z'"
        Const strInsert As String = "INSERT INTO T VALUES ('z', 3, 'a', 9)"

        ' The transaction runs on the connection of the last query, so none can begin before one.
        Assert.False(objController.gfnc_blnBeginTransaction())

        objController.gfnc_objDataTable(strCount)
        Assert.True(objController.gfnc_blnBeginTransaction())
        Assert.True(objController.gnfc_blnExecute(strInsert))
        Assert.Equal({"1"}, Rows(objController.gfnc_objDataTable(strCount)))
        Assert.True(objController.gfnc_blnEndTransaction(False))
        Assert.Equal({"0"}, Rows(objController.gfnc_objDataTable(strCount)))

        Assert.True(objController.gfnc_blnBeginTransaction())
        objController.gfnc_objDataTable(strCount)
        Assert.True(objController.gnfc_blnExecute(strInsert))
        Assert.True(objController.gfnc_blnEndTransaction(True))
        Assert.False(objController.gfnc_blnEndTransaction(True))
        Assert.Equal({"1"}, Rows(objController.gfnc_objDataTable(strCount)))
    End Sub

End Class
