''' <summary>
''' Wraps one connection to a SQLite file: queries into a DataTable, and statements run in a
''' transaction. The settings forms keep their connections in this file.
''' </summary>
Class conSQLite

    '■変数定義
    Private m_objConnection As System.Data.SQLite.SQLiteConnection
    Private m_objTransaction As System.Data.SQLite.SQLiteTransaction
    Private m_blnErrorView As Boolean

    'クラス初期化
    Public Sub New(ByVal strFileName As String, ByVal strPassword As String, ByVal blnErrorView As Boolean)
        ' The SQLite library here has no encryption, so strPassword is not applied.
        m_blnErrorView = blnErrorView
        m_objConnection = New System.Data.SQLite.SQLiteConnection("Data Source=" & strFileName)
        m_objConnection.Open()
    End Sub

    '関数名:gfnc_getDataTable
    '機能　:SQLの結果をDataTableで取得する
    Public Function gfnc_getDataTable(ByVal strSQL As String) As DataTable
        ' Nothing when the query fails; a query that finds no row returns an empty table.
        Dim rtn As System.Data.DataTable = Nothing

        Try
            Dim objTable As New System.Data.DataTable
            Dim objAdapter As New System.Data.SQLite.SQLiteDataAdapter(strSQL, m_objConnection)
            objAdapter.Fill(objTable)
            rtn = objTable

        Catch ex As Exception
            'エラー処理
            If m_blnErrorView Then MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try

        Return rtn

    End Function

    '関数名:gfnc_blnBeginTransaction
    '機能　:DBのTransactionを開始する
    Public Function gfnc_blnBeginTransaction() As Boolean
        Dim rtn As Boolean = False
        Try
            m_objTransaction = m_objConnection.BeginTransaction
            rtn = True
        Catch ex As Exception
            If m_blnErrorView Then MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
        Return rtn
    End Function

    '関数名:gfnc_blnExecute
    '機能  :SQLの実行用(TransactionのRollBackができる)
    Public Function gfnc_blnExecute(ByVal strSQL As String) As Boolean
        Dim rtn As Boolean = False
        Try
            Dim objCommand As New System.Data.SQLite.SQLiteCommand(strSQL, m_objConnection, m_objTransaction)
            objCommand.ExecuteNonQuery()
            rtn = True
        Catch ex As Exception
            If m_blnErrorView Then MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
        Return rtn
    End Function

    '関数名:gfnc_blnEndTransaction
    '機能　:DBのTransactionを確定・破棄する
    Public Function gfnc_blnEndTransaction(ByVal blnCommit As Boolean) As Boolean
        Dim rtn As Boolean = False
        Try
            If Not m_objTransaction Is Nothing Then
                If blnCommit Then
                    m_objTransaction.Commit()
                Else
                    m_objTransaction.Rollback()
                End If
                rtn = True
            End If
        Catch ex As Exception
            If m_blnErrorView Then MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
        Return rtn
    End Function

End Class
