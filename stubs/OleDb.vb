' Stand-in for System.Data.OleDb (Mono's throws NotImplementedException). Only the members the
' program calls. The work is handed on by the connection string's Provider:
'   Microsoft.Jet.OLEDB.4.0 / Microsoft.ACE.OLEDB.* : the Data Source file is opened as a SQLite
'       database (Mono.Data.Sqlite). Jet's #date# literals and yyyy/MM/dd dates are turned into one
'       stored form (yyyy-MM-dd HH:mm:ss), which reads back as a Date.
'   SQLOLEDB / MSOLEDBSQL : a MariaDB / MySQL server through MySqlConnector
'       (Data Source = host or host,port; Initial Catalog; User ID; Password).
' Readers are read to the end at once, so several may stay open on one connection.
Imports System.Data.Common
Imports System.Globalization
Imports System.Text.RegularExpressions

Namespace Global.System.Data.OleDb

    ''' <summary>
    ''' The real OleDbException is sealed and has no public constructor; this stub adds one so that
    ''' the other classes here can wrap backend errors in it.
    ''' </summary>
    Public Class OleDbException
        Inherits Exception

        Public Sub New(strMessage As String, exInner As Exception)
            MyBase.New(strMessage, exInner)
        End Sub
    End Class

    Public Class OleDbConnection
        Implements IDisposable

        Private mstrConnect As String
        Friend mConn As DbConnection
        Friend mTran As DbTransaction
        Friend mbolSqlite As Boolean

        Public Sub New(strConnect As String)
            mstrConnect = strConnect
        End Sub

        Public Sub Open()
            Try
                Dim cs As New DbConnectionStringBuilder()
                cs.ConnectionString = mstrConnect
                Dim strProvider As String = CsValue(cs, "Provider").ToUpperInvariant()
                Dim strSource As String = CsValue(cs, "Data Source")

                If strProvider.StartsWith("MICROSOFT.JET.OLEDB") OrElse strProvider.StartsWith("MICROSOFT.ACE.OLEDB") Then
                    ' SQLite does not see MONO_IOMAP: backslashes become the system separator
                    strSource = strSource.Replace("\"c, IO.Path.DirectorySeparatorChar)
                    If Not IO.File.Exists(strSource) Then
                        Throw New IO.FileNotFoundException("Could not find file '" & strSource & "'.")
                    End If
                    mConn = New Mono.Data.Sqlite.SqliteConnection("Data Source=" & strSource)
                    mbolSqlite = True
                ElseIf strProvider.StartsWith("SQLOLEDB") OrElse strProvider.StartsWith("MSOLEDBSQL") Then
                    Dim b As New MySqlConnector.MySqlConnectionStringBuilder()
                    Dim strHost() As String = strSource.Split(","c)
                    b.Server = strHost(0).Trim()
                    If strHost.Length > 1 Then b.Port = CUInt(strHost(1).Trim())
                    b.Database = CsValue(cs, "Initial Catalog")
                    b.UserID = CsValue(cs, "User ID")
                    b.Password = CsValue(cs, "Password")
                    b.ConvertZeroDateTime = True
                    mConn = New MySqlConnector.MySqlConnection(b.ConnectionString)
                    mbolSqlite = False
                Else
                    ' An unknown provider ends up as an OleDbException, because the Catch below
                    ' wraps this ArgumentException. The real OleDbConnection.Open throws
                    ' InvalidOperationException with this same message.
                    Throw New ArgumentException("The '" & strProvider & "' provider is not registered on the local machine.")
                End If
                mConn.Open()
            Catch ex As OleDbException
                Throw
            Catch ex As Exception
                Throw New OleDbException(ex.Message, ex)
            End Try
        End Sub

        Private Shared Function CsValue(cs As DbConnectionStringBuilder, strKey As String) As String
            Dim obj As Object = Nothing
            If cs.TryGetValue(strKey, obj) Then Return CStr(obj)
            Return ""
        End Function

        Public Function BeginTransaction() As OleDbTransaction
            Try
                mTran = mConn.BeginTransaction()
            Catch ex As Exception
                Throw New OleDbException(ex.Message, ex)
            End Try
            Return New OleDbTransaction(Me, mTran)
        End Function

        Public Sub Close()
            If mConn IsNot Nothing Then mConn.Close()
            mTran = Nothing
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Close()
            If mConn IsNot Nothing Then mConn.Dispose()
        End Sub
    End Class

    Public Class OleDbTransaction
        Private mConn As OleDbConnection
        Private mTran As DbTransaction

        Friend Sub New(conn As OleDbConnection, tran As DbTransaction)
            mConn = conn
            mTran = tran
        End Sub

        Public Sub Commit()
            Try
                mTran.Commit()
            Catch ex As Exception
                Throw New OleDbException(ex.Message, ex)
            Finally
                If mConn.mTran Is mTran Then mConn.mTran = Nothing
            End Try
        End Sub

        Public Sub Rollback()
            Try
                mTran.Rollback()
            Catch ex As Exception
                Throw New OleDbException(ex.Message, ex)
            Finally
                If mConn.mTran Is mTran Then mConn.mTran = Nothing
            End Try
        End Sub
    End Class

    Public Class OleDbParameterCollection
        Friend mValues As New List(Of Object)

        ' Bound by position to the ?s of the SQL; the name is ignored, as OLE DB does.
        Public Sub AddWithValue(strName As String, objValue As Object)
            mValues.Add(objValue)
        End Sub

        Public Sub Clear()
            mValues.Clear()
        End Sub
    End Class

    Public Class OleDbCommand
        Implements IDisposable

        Public Property Connection As OleDbConnection
        Public Property CommandText As String
        ' Kept only: the connection's open transaction is always used.
        Public Property Transaction As OleDbTransaction
        Public ReadOnly Property Parameters As New OleDbParameterCollection()

        Private Shared mDateRegex As New Regex("^(\d{4})/(\d{1,2})/(\d{1,2})(?: +(\d{1,2}):(\d{1,2})(?::(\d{1,2}))?)?$")

        Public Function ExecuteReader() As OleDbDataReader
            Try
                Using cmd As DbCommand = MakeCommand(), rd As DbDataReader = cmd.ExecuteReader()
                    Return New OleDbDataReader(rd, Connection.mbolSqlite)
                End Using
            Catch ex As Exception
                Throw New OleDbException(ex.Message, ex)
            End Try
        End Function

        Public Function ExecuteNonQuery() As Integer
            Try
                Using cmd As DbCommand = MakeCommand()
                    Return cmd.ExecuteNonQuery()
                End Using
            Catch ex As Exception
                Throw New OleDbException(ex.Message, ex)
            End Try
        End Function

        ''' <summary>
        ''' Does nothing, because each Execute call makes and disposes its own DbCommand. The real
        ''' class's Dispose releases the command.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub

        Private Function MakeCommand() As DbCommand
            Dim bolSqlite As Boolean = Connection.mbolSqlite
            Dim cmd As DbCommand = Connection.mConn.CreateCommand()
            cmd.CommandText = Translate(CommandText, bolSqlite)
            ' The real OleDbCommand throws InvalidOperationException when its connection has a
            ' pending transaction that Transaction does not name. Here the connection's
            ' transaction is taken with no such check.
            cmd.Transaction = Connection.mTran
            For Each objValue As Object In Parameters.mValues
                Dim p As DbParameter = cmd.CreateParameter()
                If bolSqlite AndAlso TypeOf objValue Is String Then objValue = DateText(CStr(objValue))
                p.Value = objValue
                cmd.Parameters.Add(p)
            Next
            Return cmd
        End Function

        ' The Jet dialect the backends lack, outside quoted literals: #date# becomes a quoted date.
        ' For SQLite also every date in a quoted literal takes the stored form. For MariaDB '\' in a
        ' literal is doubled and a LIKE pattern gets an escape character no text holds, since '\'
        ' (paths) is a plain character in Jet and SQL Server.
        Private Shared Function Translate(strSQL As String, bolSqlite As Boolean) As String
            Const cESCAPE As String = " ESCAPE CHAR(1)"
            Dim sb As New Text.StringBuilder()
            Dim i As Integer = 0
            Dim j As Integer
            Dim intLike As Integer = -1     ' ( depth inside the pattern after LIKE, -1 = none
            Do While i < strSQL.Length
                Dim c As Char = strSQL(i)
                If c = "'"c Then
                    j = i + 1
                    Do While j < strSQL.Length
                        If strSQL(j) = "'"c Then
                            If j + 1 < strSQL.Length AndAlso strSQL(j + 1) = "'"c Then
                                j += 1
                            Else
                                Exit Do
                            End If
                        End If
                        j += 1
                    Loop
                    If j >= strSQL.Length Then
                        sb.Append(strSQL.Substring(i))
                        Exit Do
                    End If
                    Dim strText As String = strSQL.Substring(i + 1, j - i - 1)
                    If bolSqlite Then strText = DateText(strText) Else strText = strText.Replace("\", "\\")
                    sb.Append("'").Append(strText).Append("'")
                    i = j + 1
                ElseIf c = "#"c AndAlso strSQL.IndexOf("#"c, i + 1) > 0 Then
                    j = strSQL.IndexOf("#"c, i + 1)
                    Dim strText As String = strSQL.Substring(i + 1, j - i - 1)
                    If bolSqlite Then strText = DateText(strText)
                    sb.Append("'").Append(strText.Replace("'", "''")).Append("'")
                    i = j + 1
                ElseIf Not bolSqlite AndAlso i + 4 <= strSQL.Length AndAlso String.Compare(strSQL, i, "like", 0, 4, True) = 0 _
                        AndAlso (i = 0 OrElse Not IsWordChar(strSQL(i - 1))) _
                        AndAlso (i + 4 = strSQL.Length OrElse Not IsWordChar(strSQL(i + 4))) Then
                    sb.Append(strSQL, i, 4)
                    i += 4
                    intLike = 0
                    Continue Do
                Else
                    sb.Append(c)
                    i += 1
                    If intLike < 0 Then Continue Do
                    If c = "("c Then
                        intLike += 1
                        Continue Do
                    ElseIf c = ")"c Then
                        intLike -= 1
                    ElseIf c <> "?"c Then
                        Continue Do
                    End If
                End If
                ' the pattern after LIKE ends here
                If intLike = 0 Then
                    sb.Append(cESCAPE)
                    intLike = -1
                End If
            Loop
            Return sb.ToString()
        End Function

        Private Shared Function IsWordChar(c As Char) As Boolean
            Return Char.IsLetterOrDigit(c) OrElse c = "_"c
        End Function

        ' yyyy/M/d[ H:mm[:ss]] -> yyyy-MM-dd HH:mm:ss, so dates compare in date order; other text as is.
        Private Shared Function DateText(strText As String) As String
            Dim m As Match = mDateRegex.Match(strText)
            If Not m.Success Then Return strText
            Try
                Dim g As GroupCollection = m.Groups
                Dim dat As New DateTime(CInt(g(1).Value), CInt(g(2).Value), CInt(g(3).Value),
                                        If(g(4).Success, CInt(g(4).Value), 0), If(g(5).Success, CInt(g(5).Value), 0),
                                        If(g(6).Success, CInt(g(6).Value), 0))
                Return dat.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture)
            Catch ex As ArgumentOutOfRangeException
                Return strText
            End Try
        End Function
    End Class

    Public Class OleDbDataReader
        Private mNames As New Dictionary(Of String, Integer)(StringComparer.OrdinalIgnoreCase)
        Private mRows As New List(Of Object())
        Private mPos As Integer = -1

        Friend Sub New(rd As DbDataReader, bolSqlite As Boolean)
            Dim i As Integer
            For i = 0 To rd.FieldCount - 1
                If Not mNames.ContainsKey(rd.GetName(i)) Then mNames.Add(rd.GetName(i), i)
            Next
            Do While rd.Read()
                Dim objRow(rd.FieldCount - 1) As Object
                For i = 0 To rd.FieldCount - 1
                    objRow(i) = GetValue(rd, i, bolSqlite)
                Next
                mRows.Add(objRow)
            Loop
        End Sub

        Private Shared Function GetValue(rd As DbDataReader, i As Integer, bolSqlite As Boolean) As Object
            If rd.IsDBNull(i) Then Return DBNull.Value
            If Not bolSqlite Then Return rd.GetValue(i)
            Dim objValue As Object
            Try
                objValue = rd.GetValue(i)
            Catch ex As FormatException
                ' text in a date column that is no date: given back as text
                objValue = rd.GetString(i)
            End Try
            Dim dat As DateTime
            If TypeOf objValue Is String AndAlso DateTime.TryParseExact(CStr(objValue), "yyyy-MM-dd HH:mm:ss",
                    CultureInfo.InvariantCulture, DateTimeStyles.None, dat) Then
                Return dat
            End If
            Return objValue
        End Function

        Public ReadOnly Property HasRows As Boolean
            Get
                Return mRows.Count > 0
            End Get
        End Property

        Public Function Read() As Boolean
            mPos += 1
            Return mPos < mRows.Count
        End Function

        Default Public ReadOnly Property Item(strName As String) As Object
            Get
                If Not mNames.ContainsKey(strName) Then Throw New IndexOutOfRangeException(strName)
                ' Before the first Read, or after the last row, mPos falls outside mRows and List
                ' throws ArgumentOutOfRangeException. The real reader throws
                ' InvalidOperationException in that case.
                Return mRows(mPos)(mNames(strName))
            End Get
        End Property

        Public ReadOnly Property IsClosed As Boolean

        Public Sub Close()
            ' Only sets the flag: Read and Item keep working on the stored rows. After Close the
            ' real reader throws InvalidOperationException on Read.
            _IsClosed = True
        End Sub
    End Class

End Namespace
