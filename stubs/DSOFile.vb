' Stand-in for DSOFile (dsofile.dll, Microsoft's OLE document properties component): only the members
' basDSOFiledll calls. It reads and writes the summary properties of Office Open XML files (docx, xlsx,
' pptx and their macro/template variants) through System.IO.Packaging: Title, Subject, Author,
' Category, Comments in the core properties, Company in docProps/app.xml. Any other file (legacy
' .doc/.xls, text, ...) makes Open throw, as DSOFile does on a file without property storage.
Imports System.IO
Imports System.IO.Packaging

Namespace Global.DSOFile

    Public Class OleDocumentProperties
        Private Const REL_APP As String = "http://schemas.openxmlformats.org/officeDocument/2006/relationships/extended-properties"
        Private Shared ReadOnly XN_COMPANY As XName = XName.Get("Company", "http://schemas.openxmlformats.org/officeDocument/2006/extended-properties")

        Private mPackage As Package
        Private mSummary As SummaryProperties

        Public ReadOnly Property SummaryProperties As SummaryProperties
            Get
                Return mSummary
            End Get
        End Property

        Public Sub Open(sfilename As String, Optional [ReadOnly] As Boolean = False)
            Close()
            ' Office Open XML 文書（本体への関係を持つパッケージ）だけを扱う。Mono は ZIP でないファイルも
            ' 読み書きで開くとパッケージに書き換えるので、先に読み取りで確かめる
            mPackage = Package.Open(sfilename, FileMode.Open, FileAccess.Read)
            ' Legacy compound files such as .doc or .xls also throw here, whereas DSOFile reads
            ' their summary properties.
            If Not mPackage.GetRelationships().Any(Function(rel) rel.RelationshipType.EndsWith("/officeDocument")) Then
                Throw New FileFormatException("プロパティがありません: " & sfilename)
            End If
            If Not [ReadOnly] Then
                mPackage.Close()
                mPackage = Package.Open(sfilename, FileMode.Open, FileAccess.ReadWrite)
            End If
            mSummary = New SummaryProperties
            With mPackage.PackageProperties
                mSummary.Title = .Title
                mSummary.Subject = .Subject
                mSummary.Author = .Creator
                mSummary.Category = .Category
                mSummary.Comments = .Description
            End With
            Dim part As PackagePart = mAppPart()
            If part IsNot Nothing Then
                Dim el As XElement = mLoad(part).Root.Element(XN_COMPANY)
                If el IsNot Nothing Then mSummary.Company = el.Value
            End If
        End Sub

        ' 変更は Save で書き込む（Close だけなら破棄）
        Public Sub Save()
            With mPackage.PackageProperties
                .Title = mSummary.Title
                .Subject = mSummary.Subject
                .Creator = mSummary.Author
                .Category = mSummary.Category
                .Description = mSummary.Comments
            End With
            Dim part As PackagePart = mAppPart()
            If part IsNot Nothing Then
                Dim doc As XDocument = mLoad(part)
                Dim el As XElement = doc.Root.Element(XN_COMPANY)
                If el Is Nothing Then
                    el = New XElement(XN_COMPANY)
                    doc.Root.Add(el)
                End If
                el.Value = mSummary.Company & ""
                Using s As Stream = part.GetStream(FileMode.Create, FileAccess.Write)
                    doc.Save(s)
                End Using
            End If
            mPackage.Flush()
        End Sub

        Public Sub Close()
            If mPackage IsNot Nothing Then mPackage.Close()
            mPackage = Nothing
        End Sub

        ' docProps/app.xml（無ければ Nothing）
        Private Function mAppPart() As PackagePart
            For Each rel As PackageRelationship In mPackage.GetRelationshipsByType(REL_APP)
                Return mPackage.GetPart(New Uri("/" & rel.TargetUri.OriginalString.TrimStart("/"c), UriKind.Relative))
            Next
            Return Nothing
        End Function

        Private Shared Function mLoad(part As PackagePart) As XDocument
            Using s As Stream = part.GetStream(FileMode.Open, FileAccess.Read)
                Return XDocument.Load(s)
            End Using
        End Function
    End Class

    Public Class SummaryProperties
        Public Property Title As String
        Public Property Subject As String
        Public Property Author As String
        Public Property Category As String
        Public Property Comments As String
        Public Property Company As String
    End Class

End Namespace
