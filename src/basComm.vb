Imports System.IO

'=========================================================
' 共通処理(文字列・数値変換、環境情報、ログ)
'=========================================================
Module basComm

    ''' <summary>
    ''' 処理結果.
    ''' failed が 0 なので、例外で戻り値を設定せずに抜けた Function は failed を返す.
    ''' </summary>
    Public Enum eRetCode
        failed = 0
        ok = 1
        ''' <summary>
        ''' A test for = failed treats both ok and success as not failed, while a test for = ok
        ''' rejects success, so the way a result is checked decides how success is handled.
        ''' </summary>
        success = 2
    End Enum

    ''' <summary>設定の取得/保存の区分.</summary>
    Public Enum eGetSave
        eGet
        eSave
    End Enum

    ''' <summary>戻り値の共通受け皿.</summary>
    Public pRetVal As eRetCode = eRetCode.failed

    ''' <summary>
    ''' HH is the 24-hour clock, so morning and afternoon times cannot be confused; used for the
    ''' settings-file header and the properties dialog.
    ''' </summary>
    Public Const pFORMAT_DATE_YMDTIME As String = "yyyy/MM/dd HH:mm:ss"
    ''' <summary>
    ''' Passed as strFormat to pIn2String, these take the numeric path because trimming the zeros
    ''' leaves nothing; for example 42 with pFORMAT_NUM5 becomes 00042.
    ''' </summary>
    Public Const pFORMAT_NUM5 As String = "00000"
    Public Const pFORMAT_NUM7 As String = "0000000"

    ''' <summary>INVALID_FLG : 有効(0) / 無効(1).</summary>
    Public Const pINT_INVALID_OFF As Integer = 0
    Public Const pINT_INVALID_ON As Integer = 1

    ' 禁止ドメイン.
    Private Const mNG_DOMAIN As String = "TOA"
    ' デバッグモードの起動引数.
    Private Const mARG_DEBUG As String = "/debug"

#Region "変換"
    ''' <summary>
    ''' Nothing/DBNull を "" にして文字列で返す.
    ''' strFormat : 数値書式("00000" 等)なら数値として(空白は 0)、日付書式なら日付として書式化する.
    ''' bol2, bol4 : 予備(呼出し元は常に False).
    ''' </summary>
    Public Function pIn2String(ByVal obj As Object,
                               Optional ByVal bol2 As Boolean = False,
                               Optional ByVal strFormat As String = "",
                               Optional ByVal bol4 As Boolean = False) As String
        ' Starting from the empty string means Nothing, DBNull, or an exception anywhere below
        ' still returns "".
        pIn2String = ""
        Try
            If IsNothing(obj) OrElse IsDBNull(obj) Then
            Else
                pIn2String = obj.ToString
            End If
            ' With no format, the raw text is returned unchanged.
            If strFormat Is Nothing OrElse strFormat.Length = 0 Then Exit Function

            ' A format made only of 0, #, comma and period trims to empty and is treated as
            ' numeric: "00000" trims to "", so "42" becomes 00042, and blank or non-numeric text
            ' becomes 0 through pIn2Number and then 00000. Any other format keeps some characters
            ' and falls through to the date branches.
            If strFormat.Trim("0"c, "#"c, ","c, "."c).Length = 0 Then
                '数値書式
                pIn2String = Format(pIn2Number(pIn2String), strFormat)
            ElseIf TypeOf obj Is Date Then
                ' A real Date is formatted directly, so it does not round-trip through its
                ' culture-dependent text form.
                pIn2String = CDate(obj).ToString(strFormat)
            ElseIf pIn2String.Length > 0 AndAlso IsDate(pIn2String) Then
                ' Text that parses as a date is reformatted, and text that does not parse stays as
                ' it was, so a date format never blanks unparseable input.
                pIn2String = CDate(pIn2String).ToString(strFormat)
            End If
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>数値に変換する.空白/DBNull/数値以外は 0.</summary>
    Public Function pIn2Number(ByVal obj As Object) As Double
        ' 0 is the result for Nothing, DBNull, non-numeric input and any conversion error.
        pIn2Number = 0
        Try
            If IsNothing(obj) OrElse IsDBNull(obj) Then Exit Function
            ' IsNumeric guards CDbl, so text such as "abc" yields 0 instead of raising an error.
            If IsNumeric(obj) Then
                pIn2Number = CDbl(obj)
            End If
        Catch ex As Exception
        End Try
    End Function

    Public Function pIsDate(ByVal obj As Object, ByVal bol As Boolean) As Boolean
        pIsDate = False
        ' Nothing and DBNull return False before IsDate sees them.
        If IsNothing(obj) OrElse IsDBNull(obj) Then Exit Function
        pIsDate = IsDate(obj)
    End Function

    ''' <summary>Nothing/DBNull なら True. bolBlank が True なら空白も Null とみなす.</summary>
    Public Function IsNull(ByVal obj As Object, ByVal bolBlank As Boolean) As Boolean
        If IsNothing(obj) OrElse IsDBNull(obj) Then Return True
        ' Only a zero-length string counts as blank: " " has length 1 and is not treated as Null.
        If bolBlank AndAlso obj.ToString.Length = 0 Then Return True
        Return False
    End Function

    ''' <summary>区切り文字より前のコードを返す("00:処理中" → "00").区切りがなければ全体.</summary>
    Public Function pGetCodeNameToCode(ByVal strCodeName As String, Optional ByVal strSep As String = ":") As String
        pGetCodeNameToCode = ""
        If IsNothing(strCodeName) Then Exit Function
        ' Only the first separator counts, so "00:a:b" gives "00". An empty strSep makes IndexOf
        ' return 0, which yields "".
        Dim intPos As Integer = strCodeName.IndexOf(strSep)
        If intPos = -1 Then
            pGetCodeNameToCode = strCodeName.Trim
        Else
            pGetCodeNameToCode = strCodeName.Substring(0, intPos).Trim
        End If
    End Function
#End Region

#Region "文字列"
    ''' <summary>右側を空白で埋めて intLen バイト(Shift-JIS,全角=2)にする.</summary>
    Public Function pAddRightSpace(ByVal str As String, ByVal intLen As Integer) As String
        If IsNothing(str) Then str = ""
        ' Length is counted in Shift-JIS bytes, so "あA" counts as 3, and padding it to 5 adds 2
        ' spaces.
        Dim intByte As Integer = System.Text.Encoding.GetEncoding("Shift-JIS").GetByteCount(str)
        ' Strings already at or over intLen are returned as they are and are never shortened.
        If intByte < intLen Then str = str & Space(intLen - intByte)
        Return str
    End Function

    ''' <summary>rText に改行区切りで strAdd を追加する.</summary>
    Public Sub pAddTextCRLF(ByRef rText As String, ByVal strAdd As String)
        pAddString(strAdd, rText, False, True)
    End Sub

    ''' <summary>
    ''' rText に strAdd を追加する. bolCRLF が True なら改行で区切る.
    ''' bol3 : 予備(呼出し元は常に False).
    ''' </summary>
    Public Sub pAddString(ByVal strAdd As String, ByRef rText As String, ByVal bol3 As Boolean, ByVal bolCRLF As Boolean)
        ' An empty or Nothing target is replaced outright, so no CRLF appears before the first
        ' line.
        If IsNothing(rText) OrElse rText.Length = 0 Then
            rText = strAdd
        ElseIf bolCRLF Then
            rText = rText & vbCrLf & strAdd
        Else
            rText = rText & strAdd
        End If
    End Sub

    Public Function pCountChar(ByVal str As String, ByVal strChar As String) As Long
        pCountChar = 0
        If IsNothing(str) OrElse IsNothing(strChar) OrElse strChar.Length = 0 Then Exit Function
        ' The search resumes after the whole match, so overlapping matches are not counted: "aaa"
        ' searched for "aa" gives 1.
        Dim intPos As Integer = str.IndexOf(strChar)
        Do While intPos <> -1
            pCountChar += 1
            intPos = str.IndexOf(strChar, intPos + strChar.Length)
        Loop
    End Function

    Public Function pBase64Encord(ByVal str As String, ByVal strEncoding As String) As String
        pBase64Encord = ""
        Try
            ' Any exception, such as an unknown encoding name or Nothing input, returns "".
            pBase64Encord = Convert.ToBase64String(System.Text.Encoding.GetEncoding(strEncoding).GetBytes(str))
        Catch ex As Exception
        End Try
    End Function

    Public Function pBase64Decord(ByVal str As String, ByVal strEncoding As String) As String
        pBase64Decord = ""
        Try
            ' Malformed Base64 text or an unknown encoding name returns "".
            pBase64Decord = System.Text.Encoding.GetEncoding(strEncoding).GetString(Convert.FromBase64String(str))
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>DB に入れられない制御文字を除き、intMaxLen 文字までにする(Nothing は "").</summary>
    Public Function pReplaceDbInvalidChar(ByVal str As String, ByVal intMaxLen As Integer) As String
        If IsNothing(str) Then Return ""
        Dim sb As New System.Text.StringBuilder
        For Each c As Char In str
            ' Tab, CR and LF are control characters too, so multi-line text is joined with no
            ' separator between the lines.
            If Char.IsControl(c) Then Continue For
            sb.Append(c)
        Next
        ' Trim runs before the length cut, so leading spaces do not use up intMaxLen.
        str = sb.ToString.Trim
        If str.Length > intMaxLen Then str = str.Substring(0, intMaxLen)
        Return str
    End Function

    ''' <summary>ファイル名に使えない文字( \ / : * ? " &lt; &gt; | )を "_" にする.</summary>
    Public Function pReplaceInvalidCharA(ByVal str As String) As String
        If IsNothing(str) Then Return ""
        For Each c As Char In "\/:*?""<>|"
            str = str.Replace(c, "_"c)
        Next
        Return str
    End Function

    ''' <summary>SQL 文字列用に ' を '' にする.</summary>
    Public Function pReplaceSingleQuotation(ByVal obj As Object) As String
        ' pIn2String runs first, so Nothing and DBNull become "" before the quotes are doubled;
        ' for example it's becomes it''s.
        Return pIn2String(obj).Replace("'", "''")
    End Function
#End Region

#Region "環境"
    Public Sub pDoevents()
        ' Lets the message loop handle pending paint and input while long work runs on the UI
        ' thread; mGetFileList calls this every 500 files.
        Application.DoEvents()
    End Sub

    ''' <summary>アセンブリのバージョン. bolRevision が False なら 3 桁まで.</summary>
    Public Function pGetAppVersion(ByVal bolRevision As Boolean) As String
        ' This is the version of the assembly that contains this module, not of the caller.
        Dim ver As Version = Reflection.Assembly.GetExecutingAssembly().GetName().Version
        If bolRevision Then
            Return ver.ToString
        Else
            Return ver.ToString(3)
        End If
    End Function

    ''' <summary>設定(ini)のルートフォルダ. サブフォルダ &lt;root&gt;\&lt;FolderID&gt; がこの下に作られる.</summary>
    Public Function pGetPathAppPathSetting() As String
        Return basFile.pGetPathAppSetting()
    End Function

    Public Function pGetComputerName() As String
        Return Environment.MachineName
    End Function

    Public Function pGetUserName() As String
        Return Environment.UserName
    End Function

    ''' <summary>起動引数に /debug があればデバッグモード.</summary>
    Public Function pGetDebugMode() As Boolean
        Dim strArgs() As String = Environment.GetCommandLineArgs()
        ' Index 0 is the program path, so the scan starts at 1; the comparison ignores case, so
        ' /DEBUG also enables debug mode.
        For i As Integer = 1 To strArgs.Length - 1
            If String.Compare(strArgs(i), mARG_DEBUG, True) = 0 Then Return True
        Next
        Return False
    End Function

    ''' <summary>ログオンドメインが禁止ドメイン(TOA)なら True.</summary>
    Public Function pNGDomainTOA(ByVal bol As Boolean) As Boolean
        ' This is an exact match against the logon domain name that ignores case; bol has no
        ' effect on the result.
        Return String.Compare(Environment.UserDomainName, mNG_DOMAIN, True) = 0
    End Function
#End Region

#Region "ログ"
    ''' <summary>ログフォルダの strName.txt に lines を書く(Shift-JIS). bolAppend が True なら追記.</summary>
    Public Sub pLogPutToFile(ByVal lines As List(Of String), ByVal strName As String, Optional ByVal bolAppend As Boolean = False)
        Try
            ' pGetPathAppLog creates the log folder if it is missing, before the file is opened.
            Dim strFile As String = basFile.pAdd_PathFile(basFile.pGetPathAppLog(), strName & ".txt")
            ' With bolAppend False, an existing file of the same name is overwritten.
            Using sw As New StreamWriter(strFile, bolAppend, System.Text.Encoding.GetEncoding("Shift-JIS"))
                For Each strLine As String In lines
                    sw.WriteLine(strLine)
                Next
            End Using
        Catch ex As Exception
        End Try
    End Sub
#End Region

End Module
