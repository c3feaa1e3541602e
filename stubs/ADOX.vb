' Stand-in for ADODB and ADOX (ActiveX Data Objects and its DDL extensions) as the start-up schema
' upgrade basFileCheckDB.pChkTableField uses them. Only the members the program calls. It works on
' the same database file as the OleDb stand-in (a SQLite file, see OleDb.vb): the catalog lists the
' real tables and columns, Tables.Append creates a table, Columns.Append on a table of the catalog
' adds the column. Text columns compare case-insensitively (COLLATE NOCASE), as in Jet.
Imports System.Data.OleDb

Namespace Global.ADODB

    Public Class Connection
        Friend mConn As OleDbConnection

        Public Sub Open(strConnect As String)
            mConn = New OleDbConnection(strConnect)
            mConn.Open()
        End Sub

        Public Sub Close()
            mConn.Dispose()
        End Sub
    End Class

    ''' <summary>
    ''' Recordset has no members in this stub, unlike ADODB, whose Recordset opens and moves through
    ''' query results.
    ''' </summary>
    Public Class Recordset
    End Class

End Namespace

Namespace Global.ADOX

    Public Enum DataTypeEnum
        adInteger = 3
        adDate = 7
        adBigInt = 20
        adVarWChar = 202
    End Enum

    Public Enum ColumnAttributesEnum
        adColFixed = 1
        adColNullable = 2
    End Enum

    Public Enum KeyTypeEnum
        adKeyPrimary = 1
    End Enum

    Public Class Catalog
        Public Property ActiveConnection As ADODB.Connection

        Public ReadOnly Property Tables As Tables
            Get
                Return New Tables(Me)
            End Get
        End Property

        ' The "name" column of a query (sqlite_master, PRAGMA table_info).
        Friend Function QueryNames(strSQL As String, strValue As String) As List(Of String)
            Dim lst As New List(Of String)
            Dim cmd As New OleDbCommand()
            cmd.Connection = ActiveConnection.mConn
            cmd.CommandText = strSQL
            If strValue IsNot Nothing Then cmd.Parameters.AddWithValue("?", strValue)
            Dim rd As OleDbDataReader = cmd.ExecuteReader()
            Do While rd.Read()
                lst.Add(CStr(rd("name")))
            Loop
            Return lst
        End Function

        Friend Sub Execute(strSQL As String)
            Dim cmd As New OleDbCommand()
            cmd.Connection = ActiveConnection.mConn
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()
        End Sub

        Friend Shared Function Q(strName As String) As String
            Return """" & strName.Replace("""", """""") & """"
        End Function
    End Class

    Public Class Tables
        Private mCat As Catalog

        Friend Sub New(cat As Catalog)
            mCat = cat
        End Sub

        ' Throws when the catalog has no table of that name.
        Public ReadOnly Property Item(strName As String) As Table
            Get
                Dim lst As List(Of String) = mCat.QueryNames(
                    "SELECT name FROM sqlite_master WHERE type = 'table' AND name = ? COLLATE NOCASE", strName)
                If lst.Count = 0 Then
                    ' This is thrown as an ArgumentException here, while ADOX raises this message
                    ' as a COM error that .NET delivers as a COMException.
                    Throw New ArgumentException("Item cannot be found in the collection corresponding to the requested name or ordinal.")
                End If
                Dim tbl As New Table()
                tbl.Name = lst(0)
                For Each strCol As String In mCat.QueryNames("PRAGMA table_info(" & Catalog.Q(tbl.Name) & ")", Nothing)
                    ' Columns read back carry only their name, so Type stays adVarWChar and
                    ' DefinedSize stays 0 whatever is stored. ADOX reports each column's real type
                    ' and size.
                    Dim col As New Column()
                    col.Name = strCol
                    tbl.Columns.mList.Add(col)
                Next
                tbl.mCat = mCat
                Return tbl
            End Get
        End Property

        ' CREATE TABLE with the table's columns and primary key. SQLite numbers only a single
        ' INTEGER PRIMARY KEY itself, so an AutoIncrement column becomes the key and a longer
        ' primary key stays as UNIQUE.
        Public Sub Append(tbl As Table)
            Dim lstDef As New List(Of String)
            Dim lstKey As New List(Of String)
            Dim bolAuto As Boolean = False
            If tbl.Keys.mPrimary IsNot Nothing Then
                For Each col As Column In tbl.Keys.mPrimary.Columns
                    lstKey.Add(Catalog.Q(col.Name))
                Next
            End If
            For Each col As Column In tbl.Columns
                If col.AutoIncrement() Then
                    lstDef.Add(Catalog.Q(col.Name) & " INTEGER PRIMARY KEY")
                    bolAuto = True
                ElseIf (col.Attributes And ColumnAttributesEnum.adColNullable) = 0 Then
                    lstDef.Add(col.Definition() & " NOT NULL")
                Else
                    lstDef.Add(col.Definition())
                End If
            Next
            If lstKey.Count > 0 AndAlso Not bolAuto Then
                lstDef.Add("PRIMARY KEY (" & String.Join(", ", lstKey) & ")")
            ElseIf lstKey.Count > 1 Then
                lstDef.Add("UNIQUE (" & String.Join(", ", lstKey) & ")")
            End If
            mCat.Execute("CREATE TABLE " & Catalog.Q(tbl.Name) & " (" & String.Join(", ", lstDef) & ")")
            tbl.mCat = mCat
        End Sub
    End Class

    Public Class Table
        Public Property Name As String
        Public Property ParentCatalog As Catalog
        Public ReadOnly Property Columns As Columns
        Public ReadOnly Property Keys As New Keys()
        ' Set once the table is in the database: Columns.Append then alters it.
        Friend mCat As Catalog

        Public Sub New()
            Columns = New Columns(Me)
        End Sub
    End Class

    Public Class Columns
        Private mTbl As Table
        Friend mList As New List(Of Column)

        Friend Sub New(tbl As Table)
            mTbl = tbl
        End Sub

        ' A name with type and size, or a Column (whose own type counts).
        Public Sub Append(objItem As Object, Optional enumType As DataTypeEnum = DataTypeEnum.adVarWChar,
                          Optional intSize As Integer = 0)
            Dim col As Column = TryCast(objItem, Column)
            If col Is Nothing Then
                col = New Column()
                col.Name = CStr(objItem)
                col.Type = enumType
                col.DefinedSize = intSize
            End If
            If mTbl IsNot Nothing AndAlso mTbl.mCat IsNot Nothing Then
                mTbl.mCat.Execute("ALTER TABLE " & Catalog.Q(mTbl.Name) & " ADD COLUMN " & col.Definition())
            End If
            mList.Add(col)
        End Sub

        Default Public ReadOnly Property Item(strName As String) As Column
            Get
                For Each col As Column In mList
                    If String.Equals(col.Name, strName, StringComparison.OrdinalIgnoreCase) Then Return col
                Next
                Throw New ArgumentException("Item cannot be found in the collection corresponding to the requested name or ordinal.")
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator(Of Column)
            Return mList.GetEnumerator()
        End Function
    End Class

    Public Class Column
        Public Property Name As String
        Public Property [Type] As DataTypeEnum = DataTypeEnum.adVarWChar
        Public Property DefinedSize As Integer
        Public Property Attributes As ColumnAttributesEnum
        Private mProps As New Dictionary(Of String, ColumnProperty)(StringComparer.OrdinalIgnoreCase)

        Public ReadOnly Property Properties(strName As String) As ColumnProperty
            Get
                ' Any name gets a new property here, even before ParentCatalog is set. ADOX raises
                ' an error for a name the provider does not support, and it needs ParentCatalog
                ' set before properties such as AutoIncrement can be used.
                If Not mProps.ContainsKey(strName) Then mProps(strName) = New ColumnProperty()
                Return mProps(strName)
            End Get
        End Property

        Friend Function AutoIncrement() As Boolean
            Return mProps.ContainsKey("AutoIncrement") AndAlso CBool(mProps("AutoIncrement").Value)
        End Function

        Friend Function Definition() As String
            Select Case [Type]
                Case DataTypeEnum.adVarWChar
                    Return Catalog.Q(Name) & If(DefinedSize > 0, " VARCHAR(" & DefinedSize & ")", " TEXT") & " COLLATE NOCASE"
                Case DataTypeEnum.adDate
                    Return Catalog.Q(Name) & " TIMESTAMP"
                Case DataTypeEnum.adBigInt
                    Return Catalog.Q(Name) & " BIGINT"
                Case Else
                    Return Catalog.Q(Name) & " INTEGER"
            End Select
        End Function
    End Class

    Public Class ColumnProperty
        Public Property Value As Object
    End Class

    Public Class Key
        Public Property Name As String
        Public ReadOnly Property Columns As New Columns(Nothing)
    End Class

    Public Class Keys
        Friend mPrimary As Key

        Public Sub Append(objKey As Key, enumType As KeyTypeEnum)
            ' enumType is ignored and each call replaces the previous key, so every appended key
            ' becomes the one primary key. ADOX keeps every key with its own type.
            mPrimary = objKey
        End Sub
    End Class

End Namespace
