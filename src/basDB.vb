Imports System.Data.OleDb

''' <summary>
''' Opens OLE DB connections and compacts database files, reporting through eRetCode and leaving any
''' messages to the caller.
''' </summary>
Module basDB

    '' SQL Server 接続設定 (<exe>_SQLServer.ini)
    Public Structure pinfDbSetting
        Public bolConnectDb As Boolean
        Public bolConnectDbTest As Boolean
        Public strHostName As String
        Public strDBname As String
        Public strUserName As String
        Public strPassword As String
    End Structure

    '********************************************************************************
    '* [機能]
    '*   MDB(Jet 4.0)に接続する
    '* [引数]
    '*   strFile        MDBファイル
    '*   rConn          成功時、開いた新しい接続
    '*   strUser, strPassword, bolOption, strOption   使用しない(呼び出し元は空、False)
    '* [戻値]
    '*   eRetCode.ok / eRetCode.failed (メッセージは呼び出し元が出す)
    '********************************************************************************
    Public Function pOLEDBConnectDB(strFile As String, ByRef rConn As OleDbConnection, _
                                    strUser As String, strPassword As String, _
                                    bolOption As Boolean, strOption As String) As eRetCode

        ' The file path is placed into the connection string without quoting, so it must not
        ' contain a semicolon.
        Return pOLEDBOpen("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & strFile & ";", rConn)

    End Function

    '********************************************************************************
    '* [機能]
    '*   接続文字列で新しい接続を開く
    '* [引数]
    '*   strConnect     接続文字列
    '*   rConn          成功時、開いた新しい接続 (失敗時は元のまま)
    '* [戻値]
    '*   eRetCode.ok / eRetCode.failed
    '********************************************************************************
    Public Function pOLEDBOpen(strConnect As String, ByRef rConn As OleDbConnection) As eRetCode

        ' failed is set first, so any path that does not finish the Try returns failed.
        pOLEDBOpen = eRetCode.failed

        Dim objConn As OleDbConnection = New OleDbConnection(strConnect)

        Try
            objConn.Open()
            ' rConn is assigned only after Open succeeds, so after a failure the caller's variable
            ' keeps its earlier value.
            rConn = objConn
            pOLEDBOpen = eRetCode.ok
        Catch ex As Exception
            ' The unopened connection is disposed here because the caller never receives it.
            objConn.Dispose()
        End Try

    End Function

    '********************************************************************************
    '* [機能]
    '*   MDBを最適化する (接続を閉じてから呼ぶ)
    '* [引数]
    '*   strFile        MDBファイル
    '*   bolOption1, bolOption2, strPassword, bolOption3   使用しない
    '* [戻値]
    '*   eRetCode.ok / eRetCode.failed
    '********************************************************************************
    Public Function pCompactDatabase40(strFile As String, bolOption1 As Boolean, bolOption2 As Boolean, _
                                       strPassword As String, bolOption3 As Boolean) As eRetCode

        pCompactDatabase40 = eRetCode.failed

        Dim objConn As OleDbConnection = Nothing

        ' When the open fails, the function returns at once; no connection exists to dispose.
        If pOLEDBConnectDB(strFile, objConn, "", "", False, "") = eRetCode.failed Then
            Exit Function
        End If

        Try
            ' データベースファイル(SQLite)の再構築
            Using objCmd As New OleDbCommand
                objCmd.Connection = objConn
                objCmd.CommandText = "VACUUM"
                objCmd.ExecuteNonQuery()
            End Using
            pCompactDatabase40 = eRetCode.ok
        Catch ex As Exception
        Finally
            ' Finally disposes the connection whether the command succeeded or threw.
            objConn.Dispose()
        End Try

    End Function

End Module
