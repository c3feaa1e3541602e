''' <summary>
''' Reads and writes a document's summary properties (title, subject, author, category, comments and
''' company) through a DSOFile.OleDocumentProperties object, using pinfDSOFile to carry the values.
''' pDSOGetFileProperty opens the file for reading and copies each property into the caller's
''' structure. pDSOSetFileProperty opens the file, assigns the chosen fields, saves, and closes the
''' object in Finally whatever happened. Blank fields are written only when bolSetSpace is set, and
''' pDSOSetFilePropertySpace forces that flag so blank values overwrite existing ones. Each function
''' reports ok only after every step finishes, and failed otherwise.
''' </summary>
Module basDSOFiledll

    '########################################################################################
    '#  ファイルのプロパティ（概要）  DSOFile.OleDocumentProperties を利用する
    '########################################################################################
    Public Structure pinfDSOFile
        Public strTitle As String       'タイトル
        Public strSubject As String     '件名（FILE_ID:nnnnn@nnnnn）
        Public strAuthor As String      '作成者
        Public strCategory As String    '分類
        Public strComments As String    'コメント
        Public strCompany As String     '会社名
        Public bolSetSpace As Boolean   'True:空白も書き込む
    End Structure

    '########################################################################################
    '#  機能  ：ファイルのプロパティを取得する（取得できないファイルは failed）
    '########################################################################################
    Public Function pDSOGetFileProperty(ByVal strFile As String, ByRef rInf As pinfDSOFile) As eRetCode
        Dim objDSO As New DSOFile.OleDocumentProperties

        pDSOGetFileProperty = eRetCode.failed
        Try
            objDSO.Open(strFile, True)
            With objDSO.SummaryProperties
                ' Appending "" turns a Nothing property value into an empty string; because fields
                ' are written one at a time, a failure partway leaves the earlier fields updated
                ' and the later ones as the caller had them.
                rInf.strTitle = .Title & ""
                rInf.strSubject = .Subject & ""
                rInf.strAuthor = .Author & ""
                rInf.strCategory = .Category & ""
                rInf.strComments = .Comments & ""
                rInf.strCompany = .Company & ""
            End With
            pDSOGetFileProperty = eRetCode.ok
        Catch ex As Exception
        Finally
            ' Close runs in Finally on both the success path and the failure path.
            objDSO.Close()
        End Try
    End Function

    '########################################################################################
    '#  機能  ：ファイルのプロパティを設定する
    '#          空白の項目は bolSetSpace = True の時だけ書き込む（False なら元の値のまま）
    '########################################################################################
    Public Function pDSOSetFileProperty(ByVal strFile As String, ByVal inf As pinfDSOFile) As eRetCode
        Dim objDSO As New DSOFile.OleDocumentProperties

        pDSOSetFileProperty = eRetCode.failed
        Try
            objDSO.Open(strFile)
            With objDSO.SummaryProperties
                ' Appending "" makes a Nothing field count as empty, so an unset member is skipped
                ' unless bolSetSpace is True.
                If inf.bolSetSpace OrElse (inf.strTitle & "").Length > 0 Then .Title = inf.strTitle & ""
                If inf.bolSetSpace OrElse (inf.strSubject & "").Length > 0 Then .Subject = inf.strSubject & ""
                If inf.bolSetSpace OrElse (inf.strAuthor & "").Length > 0 Then .Author = inf.strAuthor & ""
                If inf.bolSetSpace OrElse (inf.strCategory & "").Length > 0 Then .Category = inf.strCategory & ""
                If inf.bolSetSpace OrElse (inf.strComments & "").Length > 0 Then .Comments = inf.strComments & ""
                If inf.bolSetSpace OrElse (inf.strCompany & "").Length > 0 Then .Company = inf.strCompany & ""
            End With
            ' Nothing is saved unless every assignment above completed without an exception.
            objDSO.Save()
            pDSOSetFileProperty = eRetCode.ok
        Catch ex As Exception
        Finally
            objDSO.Close()
        End Try
    End Function

    '########################################################################################
    '#  機能  ：ファイルのプロパティを設定する（空白も書き込む）
    '#          "@空白@" は呼び出し側で "" にしてある
    '########################################################################################
    Public Function pDSOSetFilePropertySpace(ByVal strFile As String, ByVal inf As pinfDSOFile) As eRetCode
        ' inf is passed ByVal, so setting the flag changes only this copy and not the caller's
        ' structure.
        inf.bolSetSpace = True
        pDSOSetFilePropertySpace = pDSOSetFileProperty(strFile, inf)
    End Function

End Module
