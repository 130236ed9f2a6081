''' <summary>
''' Module-wide state shared by the controller and the forms: the settings-file path and its
''' database object, the chosen connection's name, description, real and masked strings, the login
''' flag and the error-display switch.
''' </summary>
Module m_basCommon

    ''' <summary>
    ''' The settings file is looked for in the folder of the running assembly.
    ''' </summary>
    Friend f_strFileName As String = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location) & "\OdbcController.db"
    'データベースインスタンスの生成
    Friend f_objSQLite As ZenvaVex.DataBase.conSQLite
    '接続文字列名
    Friend f_strConnectionName As String
    '接続情報の説明
    Friend f_strConnectionDesc As String
    '接続文字列
    Friend f_strConnectString As String
    '接続文字列（マスク）
    Friend f_strViewConnectString As String
    '接続文字列ID
    Friend f_intConnectionID As Integer

    'ログインフラグ
    Friend f_blnLogin As Boolean

    'エラー表示するか？
    Friend f_blnErrorView As Boolean
End Module
