Imports System.Data.OleDb

Module basOLESQLServer

    '********************************************************************************
    '* [機能]
    '*   SQL Server に接続する (OLE DB SQLOLEDB)
    '* [引数]
    '*   strHost        サーバー (host または host,port)
    '*   strDb          データベース
    '*   strUser, strPassword   ユーザー、パスワード
    '*   rConn          成功時、開いた新しい接続 (失敗時は元のまま)
    '*   bolOption      使用しない(呼び出し元は False)
    '* [戻値]
    '*   eRetCode.ok / eRetCode.failed (メッセージは呼び出し元が出す)
    '********************************************************************************
    Public Function pOLEDBConnectSQLServer(strHost As String, strDb As String, strUser As String, _
                                           strPassword As String, ByRef rConn As OleDbConnection, _
                                           bolOption As Boolean) As eRetCode

        Dim csb As New System.Data.Common.DbConnectionStringBuilder()
        csb("Provider") = "SQLOLEDB"
        csb("Data Source") = strHost
        csb("Initial Catalog") = strDb
        csb("User ID") = strUser
        csb("Password") = strPassword

        Return pOLEDBOpen(csb.ConnectionString, rConn)

    End Function

End Module
