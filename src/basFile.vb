Imports System.IO

'=========================================================
' ファイル・フォルダ共通処理
' パスは "\" と "/" のどちらの区切りでも扱う(Linux では MONO_IOMAP=all で "\" も通る).
'=========================================================
Module basFile

    ''' <summary>ファイル情報.</summary>
    Public Structure pinfFile
        Public Name As String               'ファイル名(拡張子付き)
        Public FullName As String           'フルパス
        Public Folder As String             'フォルダ
        Public FolderTop As String          'ルート直下のフォルダ名
        Public Extend As String             '拡張子("." なし)
        Public Size As Long
        Public DateCreate As Date
        Public DateWrite As Date
        Public DateAccess As Date
        ''' <summary>
        ''' As a 14-digit number, numeric order matches time order, so these values can be compared
        ''' directly.
        ''' </summary>
        Public DateCreateNum As Long        'yyyyMMddHHmmss
        Public DateWriteNum As Long         'yyyyMMddHHmmss
        Public Attributes As Integer
        Public IsReadOnly As Boolean
        Public intReadOnlyFlg As Integer    '読取専用 1 / 0
        Public [Type] As Integer            '0:ファイル
        ''' <summary>
        ''' When this is False, all the version fields below stay Nothing.
        ''' </summary>
        Public bolGetFileVerInfo As Boolean 'バージョン情報を取得した
        Public FileVersion As String
        Public FileVersionStr As String
        Public FileDescription As String
        Public LegalCopyright As String
        Public CompanyName As String
        Public Comments As String
        Public InternalName As String
        Public Language As String
        Public LegalTrademarks As String
        Public OriginalFilename As String
        Public ProductName As String
        Public ProductVersionStr As String
        Public ProductBuildPart As String
    End Structure

    Private Const mFOLDER_SETTING As String = "Setting"
    Private Const mFOLDER_LOG As String = "log"
    Private Const mFOLDER_BACKUP As String = "BackUp"
    Private Const mFORMAT_DATE_NUM As String = "yyyyMMddHHmmss"

    ' 実行可能な拡張子.
    Private ReadOnly mEXECUTE_EXTEND() As String = {"bat", "cmd", "com", "exe", "js", "jse", "msi", "pif", "ps1",
                                                    "scr", "sh", "vbe", "vbs", "wsf", "wsh", "hta"}
    ' ファイル名に使えない文字.
    Private ReadOnly mINVALID_CHAR() As Char = {"\"c, "/"c, ":"c, "*"c, "?"c, """"c, "<"c, ">"c, "|"c}
    ''' <summary>
    ''' Both separators are accepted on every platform, so mixed paths split and trim the same way.
    ''' </summary>
    Private ReadOnly mSEPARATOR() As Char = {"\"c, "/"c}

#Region "パス"
    Public Function pAdd_PathFile(ByVal strPath As String, ByVal strFile As String) As String
        ' An empty base returns strFile unchanged, with no separator added.
        If IsNothing(strPath) OrElse strPath.Length = 0 Then Return strFile
        ' Separators at the end of the base and the start of the file are removed before one
        ' platform separator is inserted: "C:\a\" plus "\b.txt" gives "C:\a\b.txt" on Windows. A
        ' Nothing strFile gives the base followed by a separator.
        Return strPath.TrimEnd(mSEPARATOR) & Path.DirectorySeparatorChar & If(strFile, "").TrimStart(mSEPARATOR)
    End Function

    Public Function pAdd_PathFileNet(ByVal strPath As String, ByVal strFile As String) As String
        Return pAdd_PathFile(strPath, strFile)
    End Function

    ''' <summary>最後の区切りの位置(なければ -1).</summary>
    Private Function mLastSeparator(ByVal str As String) As Integer
        Return str.LastIndexOfAny(mSEPARATOR)
    End Function

    ''' <summary>パスの最後の名前(ファイル名/フォルダ名).</summary>
    Public Function pGetFilePathName2FileNameNet(ByVal strPath As String) As String
        If IsNothing(strPath) Then Return ""
        ' Trailing separators are removed first, so "C:\a\b\" gives "b" and not "".
        strPath = strPath.TrimEnd(mSEPARATOR)
        ' With no separator, mLastSeparator returns -1, so Substring(0) returns the whole string.
        Return strPath.Substring(mLastSeparator(strPath) + 1)
    End Function

    ''' <summary>パスのフォルダ部分(区切りが先頭だけの時は "\"、区切りがない時は "").</summary>
    Public Function pGetFilePathName2PathNameNet(ByVal strPath As String) As String
        If IsNothing(strPath) Then Return ""
        strPath = strPath.TrimEnd(mSEPARATOR)
        Dim intPos As Integer = mLastSeparator(strPath)
        If intPos < 0 Then Return ""
        ' For "\file" the position is 0, so only the leading separator is returned and the root is
        ' kept.
        If intPos = 0 Then Return strPath.Substring(0, 1)
        ' "/tmp/x" gives "/tmp", and "C:\a\b.txt" gives "C:\a".
        Return strPath.Substring(0, intPos)
    End Function

    ''' <summary>拡張子("." なし).</summary>
    Public Function pGetFileName2ExtendNameNet(ByVal strFile As String) As String
        Dim strName As String = pGetFilePathName2FileNameNet(strFile)
        ' Only the last dot counts, so "a.tar.gz" gives "gz" and ".profile" gives "profile"; dots
        ' in folder names are ignored because the name is extracted first.
        Dim intPos As Integer = strName.LastIndexOf(".")
        If intPos = -1 Then Return ""
        Return strName.Substring(intPos + 1)
    End Function

    ''' <summary>フォルダと拡張子を除いたファイル名.</summary>
    Public Function pGetFileName2NoExtendNet(ByVal strFile As String) As String
        Dim strName As String = pGetFilePathName2FileNameNet(strFile)
        ' "a.tar.gz" gives "a.tar", and ".profile" gives "".
        Dim intPos As Integer = strName.LastIndexOf(".")
        If intPos = -1 Then Return strName
        Return strName.Substring(0, intPos)
    End Function

    ''' <summary>フォルダを作成して返す.</summary>
    Private Function mGetFolder(ByVal strFolder As String) As String
        ' pCreateFolder swallows errors, so the path is returned even if the folder could not be
        ' made.
        pCreateFolder(strFolder)
        Return strFolder
    End Function

    ''' <summary>実行ファイルのフォルダ.</summary>
    Public Function pGetAppPath() As String
        ' The folder comes from the assembly's own location, not the current directory, so it does
        ' not depend on where the program was started.
        Return Path.GetDirectoryName(Reflection.Assembly.GetExecutingAssembly().Location)
    End Function

    ''' <summary>実行ファイル名(拡張子付き).</summary>
    Public Function pGetAppExeName() As String
        Return Path.GetFileName(Reflection.Assembly.GetExecutingAssembly().Location)
    End Function

    ''' <summary>実行ファイル名(拡張子なし).ini ファイル名の先頭に使う.</summary>
    Public Function pGetApp2RouteExecuteName() As String
        ' prog.exe gives prog, which becomes the first part of names such as
        ' <exe>_<form>_Form.ini.
        Return Path.GetFileNameWithoutExtension(Reflection.Assembly.GetExecutingAssembly().Location)
    End Function

    ''' <summary>設定フォルダ &lt;exe フォルダ&gt;\Setting (fileCheck.mdb, daoExtension.txt, ini).</summary>
    Public Function pGetPathAppSetting() As String
        ' Every call rebuilds the path and creates the folder if it is missing, so callers can
        ' write into it without checking.
        Return mGetFolder(pAdd_PathFile(pGetAppPath(), mFOLDER_SETTING))
    End Function

    ''' <summary>
    ''' Another name for pGetPathAppSetting.
    ''' </summary>
    Public Function pGetFolderAppSetting() As String
        Return pGetPathAppSetting()
    End Function

    ''' <summary>
    ''' Another name for pGetPathAppSetting.
    ''' </summary>
    Public Function pGetPath2NasubyAppSettingExeRoute() As String
        Return pGetPathAppSetting()
    End Function

    ''' <summary>ログフォルダ &lt;exe フォルダ&gt;\log.</summary>
    Public Function pGetPathAppLog() As String
        Return mGetFolder(pAdd_PathFile(pGetAppPath(), mFOLDER_LOG))
    End Function

    ''' <summary>MDB バックアップフォルダ &lt;設定フォルダ&gt;\BackUp.</summary>
    Public Function pGetPathBackUpMDB() As String
        ' This folder sits under the settings folder, so building its path also creates the
        ' settings folder.
        Return mGetFolder(pAdd_PathFile(pGetPathAppSetting(), mFOLDER_BACKUP))
    End Function

    Public Function pGetPath2DeskTop() As String
        Dim strPath As String = Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
        ' When the desktop path comes back empty, the code falls back to a Desktop folder under
        ' the user profile.
        If strPath.Length = 0 Then
            strPath = pAdd_PathFile(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "Desktop")
        End If
        ' The folder is created if it does not exist.
        Return mGetFolder(strPath)
    End Function

    Public Function pGetPath2Temp() As String
        Return Path.GetTempPath()
    End Function
#End Region

#Region "チェック"
    Public Function pChk_File(ByVal strFile As String) As eRetCode
        ' File.Exists returns False for folders and for paths it cannot check, so all of these
        ' report failed.
        If File.Exists(strFile) Then Return eRetCode.ok
        Return eRetCode.failed
    End Function

    Public Function pChk_Folder(ByVal strFolder As String) As eRetCode
        If Directory.Exists(strFolder) Then Return eRetCode.ok
        Return eRetCode.failed
    End Function

    ''' <summary>名前に \ / : * ? " &lt; &gt; | があれば failed. bol : 予備.</summary>
    Public Function pChkFileName2InvalidChar(ByVal strName As String, ByVal bol As Boolean) As eRetCode
        ' Nothing counts as invalid, while an empty name passes because it contains none of the
        ' characters.
        If IsNothing(strName) OrElse strName.IndexOfAny(mINVALID_CHAR) <> -1 Then Return eRetCode.failed
        Return eRetCode.ok
    End Function

    ''' <summary>実行可能な拡張子なら ok. bolBatOpen が True なら bat はテキストとして開くので対象外.</summary>
    Public Function pChkExecuteExtend(ByVal strExt As String, ByVal bolBatOpen As Boolean) As eRetCode
        ' " .EXE " becomes "exe" before the lookup, so case, a leading dot and surrounding spaces
        ' do not matter.
        Dim strWk As String = If(strExt, "").Trim.TrimStart("."c).ToLower
        ' Only bat is excluded by bolBatOpen; cmd and the other extensions still count as
        ' executable.
        If bolBatOpen AndAlso strWk = "bat" Then Return eRetCode.failed
        If mEXECUTE_EXTEND.Contains(strWk) Then Return eRetCode.ok
        Return eRetCode.failed
    End Function
#End Region

#Region "ファイル操作"
    Public Sub pCreateFolder(ByVal strFolder As String)
        Try
            ' An existing folder is left alone, CreateDirectory also creates missing parent
            ' folders, and errors are swallowed, so use pChk_Folder when the result matters.
            If Directory.Exists(strFolder) = False Then Directory.CreateDirectory(strFolder)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>フォルダを隠し(bolHidden=True)/表示にする.</summary>
    Public Sub pFolderHidden(ByVal strFolder As String, ByVal bolHidden As Boolean)
        Try
            Dim di As New DirectoryInfo(strFolder)
            If bolHidden Then
                ' Only the Hidden bit is changed; Or and And Not keep every other attribute.
                di.Attributes = di.Attributes Or FileAttributes.Hidden
            Else
                di.Attributes = di.Attributes And Not FileAttributes.Hidden
            End If
        Catch ex As Exception
        End Try
    End Sub

    Public Function pFile2SetNotReadOnly(ByVal strFile As String) As eRetCode
        pFile2SetNotReadOnly = eRetCode.failed
        Try
            ' Only the ReadOnly bit is cleared; a missing file throws here and returns failed.
            File.SetAttributes(strFile, File.GetAttributes(strFile) And Not FileAttributes.ReadOnly)
            pFile2SetNotReadOnly = eRetCode.ok
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>読取専用にする. bol : 予備.</summary>
    Public Function pFile2SetReadOnly(ByVal strFile As String, ByVal bol As Boolean) As eRetCode
        pFile2SetReadOnly = eRetCode.failed
        Try
            File.SetAttributes(strFile, File.GetAttributes(strFile) Or FileAttributes.ReadOnly)
            pFile2SetReadOnly = eRetCode.ok
        Catch ex As Exception
        End Try
    End Function

    Public Function pFileCopy(ByVal strFrom As String, ByVal strTo As String, ByVal bolOverwrite As Boolean) As eRetCode
        pFileCopy = eRetCode.failed
        Try
            ' With bolOverwrite False, an existing target makes Copy throw, which returns failed.
            File.Copy(strFrom, strTo, bolOverwrite)
            pFileCopy = eRetCode.ok
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>ファイルを削除する. 失敗した時は rMsg にエラー内容.</summary>
    Public Function pFileDelete(ByVal strFile As String, ByRef rMsg As String) As eRetCode
        pFileDelete = eRetCode.failed
        Try
            ' For a missing file in an existing folder, File.Delete does not throw, so ok is
            ' returned; rMsg is written only on failure.
            File.Delete(strFile)
            pFileDelete = eRetCode.ok
        Catch ex As Exception
            rMsg = ex.Message
        End Try
    End Function

    ''' <summary>ファイルを移動する(移動先があれば failed).</summary>
    Public Function pFileMove(ByVal strFrom As String, ByVal strTo As String) As eRetCode
        pFileMove = eRetCode.failed
        Try
            ' Works across folders, so it both moves and renames.
            File.Move(strFrom, strTo)
            pFileMove = eRetCode.ok
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>ファイル名を変更する. bol : 予備.</summary>
    Public Function pFileRename(ByVal strFrom As String, ByVal strTo As String, ByVal bol As Boolean) As eRetCode
        ' strTo is passed straight to File.Move, so it must be a full target path, not just the
        ' new name.
        Return pFileMove(strFrom, strTo)
    End Function

    ''' <summary>作成・更新・アクセス日時を inf の値に戻す.</summary>
    Public Function pSetFile2FileDateTimeInfo(ByVal strFile As String, ByVal inf As pinfFile) As eRetCode
        pSetFile2FileDateTimeInfo = eRetCode.failed
        Try
            ' The setters run in order and stop at the first failure, so when failed is returned
            ' the earlier times may already have changed.
            File.SetCreationTime(strFile, inf.DateCreate)
            File.SetLastWriteTime(strFile, inf.DateWrite)
            File.SetLastAccessTime(strFile, inf.DateAccess)
            pSetFile2FileDateTimeInfo = eRetCode.ok
        Catch ex As Exception
        End Try
    End Function
#End Region

#Region "ファイル情報"
    ''' <summary>ファイル情報を取得する. bolGetVerInfo が True ならバージョン情報も. bol2 : 予備.</summary>
    Public Function pGetFileInfo(ByVal strFile As String, ByVal bol2 As Boolean,
                                 Optional ByVal bolGetVerInfo As Boolean = False) As pinfFile
        ' Fields not reached before an exception keep their defaults, and the partly filled
        ' structure is still returned.
        Dim inf As New pinfFile
        Try
            Dim fi As New FileInfo(strFile)
            inf.Name = fi.Name
            inf.FullName = fi.FullName
            inf.Folder = fi.DirectoryName
            inf.FolderTop = ""
            ' Empty parts are dropped, so "C:\data\sub" splits into "C:", "data" and "sub"; the
            ' drive part ending in ':' is skipped and FolderTop becomes "data". For "/home/u" it
            ' is "home".
            For Each strWk As String In inf.Folder.Split(mSEPARATOR, StringSplitOptions.RemoveEmptyEntries)
                If strWk.EndsWith(":") Then Continue For        'ドライブ
                inf.FolderTop = strWk
                Exit For
            Next
            inf.Extend = pGetFileName2ExtendNameNet(fi.Name)
            inf.Size = fi.Length
            inf.DateCreate = fi.CreationTime
            inf.DateWrite = fi.LastWriteTime
            inf.DateAccess = fi.LastAccessTime
            ' yyyyMMddHHmmss always produces 14 digits, which fit in a Long.
            inf.DateCreateNum = CLng(inf.DateCreate.ToString(mFORMAT_DATE_NUM))
            inf.DateWriteNum = CLng(inf.DateWrite.ToString(mFORMAT_DATE_NUM))
            inf.Attributes = CInt(fi.Attributes)
            inf.IsReadOnly = fi.IsReadOnly
            inf.intReadOnlyFlg = If(fi.IsReadOnly, 1, 0)
            inf.Type = 0

            inf.bolGetFileVerInfo = bolGetVerInfo
            If bolGetVerInfo Then
                Dim fv As FileVersionInfo = FileVersionInfo.GetVersionInfo(fi.FullName)
                inf.FileVersion = If(fv.FileVersion, "")
                ' Built from the four numeric parts, so it is always four dotted numbers even when
                ' the FileVersion text is Nothing.
                inf.FileVersionStr = fv.FileMajorPart & "." & fv.FileMinorPart & "." & fv.FileBuildPart & "." & fv.FilePrivatePart
                inf.FileDescription = If(fv.FileDescription, "")
                inf.LegalCopyright = If(fv.LegalCopyright, "")
                inf.CompanyName = If(fv.CompanyName, "")
                inf.Comments = If(fv.Comments, "")
                inf.InternalName = If(fv.InternalName, "")
                inf.Language = If(fv.Language, "")
                inf.LegalTrademarks = If(fv.LegalTrademarks, "")
                inf.OriginalFilename = If(fv.OriginalFilename, "")
                inf.ProductName = If(fv.ProductName, "")
                inf.ProductVersionStr = If(fv.ProductVersion, "")
                inf.ProductBuildPart = fv.ProductBuildPart.ToString
            End If
        Catch ex As Exception
        End Try
        Return inf
    End Function

    ''' <summary>
    ''' フォルダ内のファイル(フルパス)を lstFiles に集める. 共通処理.
    ''' strExtends : カンマ区切りの拡張子(空白は全て). bolHidden : 隠しファイル/フォルダも対象.
    ''' lstExclusion : 除外フォルダ(大文字のフルパス、下のフォルダも除外). datFrom : この日時以降に更新.
    ''' strName : ファイル名の検索パターン(空白は全て).
    ''' </summary>
    Private Sub mGetFileList(ByVal strFolder As String, ByVal lstFiles As List(Of String), ByRef rTotalSize As Double,
                             ByVal lstExclusion As List(Of String), ByVal bolSubFolder As Boolean, ByVal strExtends As String,
                             ByVal bolHidden As Boolean, ByVal bolMsg As Boolean, ByVal lblMsg As Label,
                             ByVal datFrom As Date, ByVal strName As String)

        Dim lstExt As New List(Of String)
        ' "*.TXT, .log,csv" becomes txt, log and csv: each item is trimmed, stripped of leading
        ' '*' and '.', and lowercased. Empty items are dropped, so an empty list means every
        ' extension.
        For Each strWk As String In If(strExtends, "").Split(","c)
            strWk = strWk.Trim.TrimStart("*"c, "."c).ToLower
            If strWk.Length > 0 Then lstExt.Add(strWk)
        Next
        ' An empty name pattern becomes "*", which matches every file.
        If IsNothing(strName) OrElse strName.Length = 0 Then strName = "*"

        ' An explicit stack replaces recursion, so deep folder trees do not nest calls; folders
        ' are taken in last-in order, which is why the callers sort afterwards.
        Dim stkFolder As New Stack(Of String)
        stkFolder.Push(strFolder)
        Do While stkFolder.Count > 0
            Dim strCur As String = stkFolder.Pop()
            ' The name pattern filters first, then the hidden, extension and date checks run per
            ' file; an access error in any folder propagates and ends the whole walk.
            For Each strFile As String In Directory.EnumerateFiles(strCur, strName)
                Dim fi As New FileInfo(strFile)
                If bolHidden = False AndAlso (fi.Attributes And FileAttributes.Hidden) <> 0 Then Continue For
                If lstExt.Count > 0 AndAlso lstExt.Contains(pGetFileName2ExtendNameNet(strFile).ToLower) = False Then Continue For
                ' datFrom is inclusive, so a file written exactly at datFrom is kept, and
                ' Date.MinValue keeps every file.
                If fi.LastWriteTime < datFrom Then Continue For
                lstFiles.Add(strFile)
                ' The size adds to the caller's value, which is why each public wrapper resets it
                ' to 0 before walking.
                rTotalSize += fi.Length
                ' On every 500th file the label is updated and pending UI events are processed,
                ' keeping the window responsive without work on every file.
                If lstFiles.Count Mod 500 = 0 Then
                    If bolMsg AndAlso Not IsNothing(lblMsg) Then
                        lblMsg.Text = "ファイル一覧の取得中です...( " & lstFiles.Count.ToString("#,0") & " )"
                    End If
                    pDoevents()
                End If
            Next
            If bolSubFolder Then
                For Each strSub As String In Directory.EnumerateDirectories(strCur)
                    ' When bolHidden is False, a hidden subfolder is skipped together with
                    ' everything inside it.
                    If bolHidden = False AndAlso (File.GetAttributes(strSub) And FileAttributes.Hidden) <> 0 Then Continue For
                    ' Each subfolder path is uppercased and stripped of trailing separators before
                    ' comparison, so entries must already be uppercase full paths; an excluded
                    ' folder is never pushed, so its subfolders are excluded too.
                    If Not IsNothing(lstExclusion) AndAlso
                       lstExclusion.Any(Function(s) s.TrimEnd(mSEPARATOR) = strSub.ToUpper.TrimEnd(mSEPARATOR)) Then Continue For
                    stkFolder.Push(strSub)
                Next
            End If
        Loop
    End Sub

    ''' <summary>
    ''' フォルダ内のファイル情報の一覧. ファイルがなければ failed で rFiles は Nothing、
    ''' その他のエラーは failed で rFiles は空の配列. bolHidden : 隠しファイルも対象. bolMsg : 進捗を lblMsg に表示.
    ''' </summary>
    Public Function pGetPath2FileListNet(ByVal strFolder As String, ByRef rFiles() As pinfFile, ByRef rTotalSize As Double,
                                         ByVal bolSubFolder As Boolean, ByVal strExtends As String,
                                         ByVal bolHidden As Boolean, ByVal bolMsg As Boolean, ByVal lblMsg As Label,
                                         ByVal datFrom As Date, ByVal strName As String) As eRetCode
        pGetPath2FileListNet = eRetCode.failed
        ' rFiles starts as Nothing, so a walk that finds no files leaves it Nothing, while an
        ' exception replaces it with an empty array.
        rFiles = Nothing
        rTotalSize = 0
        Try
            Dim lstFiles As New List(Of String)
            mGetFileList(strFolder, lstFiles, rTotalSize, Nothing, bolSubFolder, strExtends, bolHidden, bolMsg, lblMsg, datFrom, strName)
            If lstFiles.Count = 0 Then Exit Function
            ' Sort uses the default string comparison of the current culture, giving a stable
            ' order after the stack walk.
            lstFiles.Sort()
            ' pGetFileInfo runs for each path without version info, so the result holds names,
            ' sizes, dates and attributes only.
            rFiles = lstFiles.Select(Function(s) pGetFileInfo(s, False)).ToArray
            pGetPath2FileListNet = eRetCode.ok
        Catch ex As Exception
            rFiles = New pinfFile() {}
        End Try
    End Function

    ''' <summary>フォルダ内のファイル(フルパス)の一覧. rFiles は常に配列(なければ空).</summary>
    Public Function pGetPath2FileListNetA(ByVal strFolder As String, ByRef rFiles() As String, ByRef rTotalSize As Double,
                                          ByVal bolSubFolder As Boolean, ByVal strExtends As String,
                                          ByVal bolHidden As Boolean, ByVal bolMsg As Boolean, ByVal lblMsg As Label,
                                          ByVal datFrom As Date, ByVal strName As String) As eRetCode
        pGetPath2FileListNetA = eRetCode.failed
        Dim lstFiles As New List(Of String)
        rTotalSize = 0
        Try
            mGetFileList(strFolder, lstFiles, rTotalSize, Nothing, bolSubFolder, strExtends, bolHidden, bolMsg, lblMsg, datFrom, strName)
            lstFiles.Sort()
            ' failed covers both "no files" and an exception; after an exception, rFiles holds the
            ' unsorted paths collected before the error.
            If lstFiles.Count > 0 Then pGetPath2FileListNetA = eRetCode.ok
        Catch ex As Exception
        End Try
        ' Assigned after the Try, so rFiles is never Nothing.
        rFiles = lstFiles.ToArray
    End Function

    ''' <summary>フォルダ内のファイル(フルパス)を lstFiles に追加する. 0 件でも ok、例外は failed.</summary>
    Public Function pGetPath2FileFullNameListNetEnumerateFiles(ByVal strFolder As String, ByVal lstFiles As List(Of String),
                                                               ByRef rTotalSize As Double, ByVal bolSubFolder As Boolean,
                                                               ByVal strExtends As String, ByVal bolHidden As Boolean,
                                                               ByVal bolMsg As Boolean, ByVal lblMsg As Label,
                                                               ByVal datFrom As Date) As eRetCode
        ' Runs the same walk with no excluded folders.
        Return pGetPath2FileFullNameListNetEnumerateFilesFolderExclusion(strFolder, lstFiles, rTotalSize, Nothing, bolSubFolder,
                                                                          strExtends, bolHidden, bolMsg, lblMsg, datFrom)
    End Function

    ''' <summary>同上. lstExclusionFolders(大文字のフルパス)のフォルダとその下は除く.</summary>
    Public Function pGetPath2FileFullNameListNetEnumerateFilesFolderExclusion(ByVal strFolder As String, ByVal lstFiles As List(Of String),
                                                                              ByRef rTotalSize As Double, ByVal lstExclusionFolders As List(Of String),
                                                                              ByVal bolSubFolder As Boolean, ByVal strExtends As String,
                                                                              ByVal bolHidden As Boolean, ByVal bolMsg As Boolean,
                                                                              ByVal lblMsg As Label, ByVal datFrom As Date) As eRetCode
        pGetPath2FileFullNameListNetEnumerateFilesFolderExclusion = eRetCode.failed
        rTotalSize = 0
        Try
            ' lstFiles is appended to and never cleared, so repeated calls accumulate paths, while
            ' rTotalSize restarts at 0 and counts only this call's files; "" as the name pattern
            ' means every file.
            mGetFileList(strFolder, lstFiles, rTotalSize, lstExclusionFolders, bolSubFolder, strExtends, bolHidden, bolMsg, lblMsg, datFrom, "")
            pGetPath2FileFullNameListNetEnumerateFilesFolderExclusion = eRetCode.ok
        Catch ex As Exception
        End Try
    End Function
#End Region

#Region "開く"
    ''' <summary>関連付けで開く(Windows はシェル、Linux は xdg-open). 失敗は無視.</summary>
    Private Sub mShellOpen(ByVal strPath As String)
        Try
            Dim psi As New ProcessStartInfo(strPath)
            psi.UseShellExecute = True
            ' Any platform other than Win32NT takes the xdg-open route, with backslashes turned
            ' into slashes and the path quoted as one argument.
            If Environment.OSVersion.Platform <> PlatformID.Win32NT Then
                psi = New ProcessStartInfo("xdg-open", """" & strPath.Replace("\", "/") & """")
                psi.UseShellExecute = False
            End If
            Process.Start(psi)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>フォルダ/ファイルを開く.</summary>
    Public Sub pOpenExplorer(ByVal strPath As String)
        mShellOpen(strPath)
    End Sub

    Public Sub pExecuteFile(ByVal strFile As String)
        mShellOpen(strFile)
    End Sub

    ''' <summary>テキストエディタで開く(Windows はメモ帳. 実行ファイルも実行しない).</summary>
    Public Sub pOpenFileTextEditor(ByVal strFile As String)
        If Environment.OSVersion.Platform = PlatformID.Win32NT Then
            Try
                ' Quoting passes a path containing spaces to Notepad as one argument; Notepad
                ' shows the file as text rather than running it.
                Process.Start("notepad.exe", """" & strFile & """")
            Catch ex As Exception
            End Try
        Else
            mShellOpen(strFile)
        End If
    End Sub

    Public Sub pOpenTextFile(ByVal strFile As String)
        pOpenFileTextEditor(strFile)
    End Sub

    ''' <summary>ファイルのプロパティを表示する(シェルのプロパティ画面の代わり).</summary>
    Public Sub pOpenFileProperties(ByVal strFile As String)
        Try
            Dim fi As New FileInfo(strFile)
            ' The text is built from FileInfo, so the dialog works without the shell's own
            ' properties window.
            Dim strMsg As String = fi.Name
            strMsg &= vbCrLf & "場所       : " & fi.DirectoryName
            strMsg &= vbCrLf & "サイズ     : " & fi.Length.ToString("#,0") & " バイト"
            strMsg &= vbCrLf & "作成日時   : " & fi.CreationTime.ToString(pFORMAT_DATE_YMDTIME)
            strMsg &= vbCrLf & "更新日時   : " & fi.LastWriteTime.ToString(pFORMAT_DATE_YMDTIME)
            strMsg &= vbCrLf & "アクセス日時: " & fi.LastAccessTime.ToString(pFORMAT_DATE_YMDTIME)
            ' Attributes.ToString lists the flag names separated by commas, for example "ReadOnly,
            ' Archive".
            strMsg &= vbCrLf & "属性       : " & fi.Attributes.ToString
            MessageBox.Show(strMsg, "プロパティ", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
        End Try
    End Sub
#End Region

End Module
