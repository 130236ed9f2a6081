' Runs SQL over ODBC against the connection string held in the module field f_strConnectString.
' That string is either passed to the overloaded constructor or left for the selector dialog shown
' by the parameterless one. Queries go through msub_OpenConnection, which decides whether to
' replace the shared m_objConnection. gfnc_blnBeginTransaction, gnfc_blnExecute and
' gfnc_blnEndTransaction work on whatever connection that leaves open, with m_objTransaction
' marking an active transaction. Failures are caught rather than thrown: queries return Nothing
' and may show a message box, while the Boolean methods return False.
Imports System.Runtime.InteropServices
Imports System.Data.SqlTypes
Imports System.Data.OleDb


Public Class OdbcController

    '■変数定義
    Private m_objTransaction As System.Data.Odbc.OdbcTransaction               'トランザクションオブジェクト(アクセス無ノチェックも兼ねてます)
    Friend m_objConnection As System.Data.Odbc.OdbcConnection                  'コネクションオブジェクト(アクセス無ノチェックも兼ねてます)

    'クラス初期化
    Public Sub New(Optional ByVal blnErrorView As Boolean = False)
        ' f_blnErrorView is a module field, so this flag is shared by every instance and by the
        ' login form. Nothing here sets the connection string; later queries use whatever
        ' f_strConnectString holds once the dialog has closed.
        f_blnErrorView = blnErrorView
        Dim objdlg As New frmConnectSelector()
        objdlg.ShowDialog()
        objdlg.Dispose()
    End Sub

    'クラス初期化(オーバーロード)
    Public Sub New(ByVal strConnectString As String, Optional ByVal blnErrorView As Boolean = False)
        ' Writing the module field means every instance opens its next connection with the string
        ' given to the most recently constructed one.
        f_strConnectString = strConnectString
        f_blnErrorView = blnErrorView
    End Sub

    '関数名:gfnc_objDataTable
    '機能　:SQLの結果をDataTableで取得する
    Public Function gfnc_objDataTable(ByVal strSQL As String) As DataTable
        ' Stays Nothing on any failure, so callers can tell an error (Nothing) from a query with
        ' no rows (an empty table).
        Dim rtn As System.Data.DataTable = Nothing

        Try

            Dim odaSELECT As New System.Data.Odbc.OdbcDataAdapter
            Dim odcSELECT_CMD As New System.Data.Odbc.OdbcCommand

            Call msub_OpenConnection()
            odcSELECT_CMD.Connection = m_objConnection
            ' Inside a transaction, ADO.NET rejects a command on that connection unless it carries
            ' the pending transaction; outside one this is Nothing.
            odcSELECT_CMD.Transaction = m_objTransaction
            odcSELECT_CMD.CommandText = strSQL
            odaSELECT.SelectCommand = odcSELECT_CMD
            '整形したテーブルを設定する
            Dim objTable As New System.Data.DataTable
            ' Fill builds the columns from the result set and leaves the already-open connection
            ' open.
            odaSELECT.Fill(objTable)
            rtn = objTable

        Catch ex As Exception
            'エラー処理
            If f_blnErrorView Then MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try

        Return rtn

    End Function

    '関数名:gfnc_objMatrixDataTable
    '機能　:テーブルから該当レコードのMatrixDataTableを取得する
    Public Function gfnc_objMatrixDataTable(ByVal strTableName As String _
                                        , ByVal strKeyFields() As String _
                                        , ByVal strMatrixField As String _
                                        , ByVal strValueField As String _
                                        , ByVal CalcType As numCalcType _
                                        ) As DataTable
        Dim rtn As System.Data.DataTable = Nothing
        ' The SQL text comes from clsMatrix.gfnc_strMatrixSQL, built from the five settings below.
        Dim objMatrixSQL As New clsMatrix

        Try
            objMatrixSQL.TableName = strTableName               'マトリクステーブル名セット
            objMatrixSQL.KeyFields = strKeyFields               'キーフィールドリセット
            objMatrixSQL.MatrixField = strMatrixField           'マトリクスフィールドのセット
            objMatrixSQL.ValueField = strValueField             '値フィールドのセット
            ' One of numCalcType, which selects how values are aggregated.
            objMatrixSQL.CalcType = CalcType                    '集約方法のセット

            Dim odaMATRIX As New System.Data.Odbc.OdbcDataAdapter
            Dim odcSELECT_CMD As New System.Data.Odbc.OdbcCommand

            Call msub_OpenConnection()
            odcSELECT_CMD.Connection = m_objConnection
            odcSELECT_CMD.Transaction = m_objTransaction
            odcSELECT_CMD.CommandText = objMatrixSQL.gfnc_strMatrixSQL
            odaMATRIX.SelectCommand = odcSELECT_CMD
            '整形したテーブルを設定する
            Dim objTable As New System.Data.DataTable
            odaMATRIX.Fill(objTable)
            rtn = objTable

        Catch ex As Exception
            'エラー処理
            If f_blnErrorView Then MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try

        Return rtn

    End Function

    '関数名:msub_OpenConnection
    '機能　:クエリ用の接続を開く
    Private Sub msub_OpenConnection()
        ' Outside a transaction each query closes the last connection and opens a new one, left
        ' open because transactions and gnfc_blnExecute reuse it. A query must therefore run
        ' before a transaction can begin; within one, queries run on its connection.
        If m_objTransaction Is Nothing Then
            If Not m_objConnection Is Nothing Then m_objConnection.Close()
            m_objConnection = New System.Data.Odbc.OdbcConnection
            ' The string is re-read on every open, so a change to f_strConnectString takes effect
            ' at the next query run outside a transaction.
            m_objConnection.ConnectionString = f_strConnectString
            m_objConnection.Open()
        End If
    End Sub

    '関数名:gfnc_blnBeginTransaction
    '機能　:DBのTransactionを開始する
    Public Function gfnc_blnBeginTransaction() As Boolean
        Dim rtn As Boolean = False
        Try
            ' Before any query m_objConnection is Nothing, and this line throws and the method
            ' returns False. While a transaction is already pending, OdbcConnection also throws
            ' here, and the existing transaction is kept.
            m_objTransaction = m_objConnection.BeginTransaction
            rtn = True
        Catch ex As Exception
        End Try
        Return rtn
    End Function


    '関数名:gnfc_blnExecute
    '機能  :SQLの実行用(TransactionのRollBackができる)
    Public Function gnfc_blnExecute(ByVal strSQL As String) As Boolean
        Dim rtn As Boolean = False

        Try
            Dim odcCOMMAND As New System.Data.Odbc.OdbcCommand
            odcCOMMAND.Connection = m_objConnection
            ' With no transaction active the statement commits on its own.
            odcCOMMAND.Transaction = m_objTransaction
            odcCOMMAND.CommandText = strSQL
            ' The affected-row count is discarded; True means only that no exception occurred.
            odcCOMMAND.ExecuteNonQuery()
            rtn = True

        Catch ex As Exception
        End Try

        Return rtn

    End Function

    '関数名:gfnc_blnEndTransaction
    '機能　:DBのTransactionを確定・破棄する
    Public Function gfnc_blnEndTransaction(ByVal blnCommit As Boolean) As Boolean
        Dim rtn As Boolean = False
        Try
            ' m_objTransaction is cleared afterwards, so a second call returns False.
            If Not m_objTransaction Is Nothing Then
                If blnCommit = True Then
                    m_objTransaction.Commit()
                Else
                    m_objTransaction.Rollback()
                End If
                ' Once this is cleared, the next query closes this connection and opens a fresh
                ' one.
                m_objTransaction = Nothing
                rtn = True
            End If
        Catch ex As Exception
        End Try
        Return rtn
    End Function

    '関数名:ViewConnectString
    '機能　:接続先情報のＲ／Ｏプロパティ(()は無し)
    Public ReadOnly Property ViewConnectString() As String
        Get
            ' The login form sets this to "name : masked string", or to an empty string on cancel.
            Return f_strViewConnectString
        End Get
    End Property

    '集計方法の列挙　Sumを先頭にしないと警告が発生する
    Public Enum numCalcType
        ''' <summary>
        ''' Zero is also the default value of an unassigned numCalcType variable.
        ''' </summary>
        Sum = 0 '和
        Avg = 1 '平均
        Min = 2 '最小
        Max = 3 '最大
        Count = 4 '数
    End Enum

End Class
