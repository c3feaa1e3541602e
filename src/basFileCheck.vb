Option Explicit On
Imports System.IO
Imports System.Data.OleDb

Module basFileCheck

    ''' <summary>
    ''' Access database file name. pMDBConnect looks for it in the settings folder from
    ''' pGetSaveMDBPath first and only falls back to the application folder when that copy is
    ''' missing.
    ''' </summary>
    Public Const pFILE_MDB As String = "fileCheck.mdb"
    Public Const pFILE_DAO_EXTENSION As String = "daoExtension.txt"

    Private Const mFILE_PATH_SETTING As String = "Setting"
    Private Const mFILE_PATH_LOG As String = "log"

    ''' <summary>
    ''' Values stored in INI_STATUS.STATUS_NO for the single row with ID 0. pMDBGetStatus returns
    ''' pSTATUS_NO both when that row is absent and when the query throws, so 0 also stands in for
    ''' "status unknown".
    ''' </summary>
    Public Const pSTATUS_RUN As Integer = 1
    Public Const pSTATUS_NO As Integer = 0

    ''' <summary>
    ''' Folder-name constants. pMDBGetINI_SETTING uses pFOLDER_変更 and pFOLDER_差換 as defaults for the
    ''' two INI_SETTING folder columns before it reads the row, so they hold whenever no settings
    ''' row exists.
    ''' </summary>
    Public Const pFOLDER_退避_ORG As String = "退避_オリジナル"
    Public Const pFOLDER_退避_MOTO As String = "退避_差換え元"
    Public Const pFOLDER_変更 As String = "_変更保存フォルダ"
    Public Const pFOLDER_差換 As String = "_差換えフォルダ"

    ''' <summary>
    ''' Prefix of the marker string that pCreateFileInfoToFileID builds and pGetFileInfoToFileID
    ''' strips. pMDBWriteFileInfo writes that marker into a document's Subject property, so changing
    ''' this text breaks recognition of markers already stored in files and in DSO_件名.
    ''' </summary>
    Public Const pMSG_FILEID As String = "FILE_ID:"

    ''' <summary>
    ''' Shared connection opened by pMDBConnect (Access) or pDBConnect (SQL Server or Access). Every
    ''' query routine in this module attaches its command to it, so one of those two must succeed
    ''' before any other database call.
    ''' </summary>
    Public pDBConn As OleDbConnection
    Public pbolOpenSerchForm As Boolean = False
    Public pCopyFileNew As Boolean = False
    Public pbolChangeData As Boolean = False
    Public pbolChangeSashi As Boolean = False
    ''' <summary>
    ''' Set only by pDBConnect, to True after a successful SQL Server connection.
    ''' pMDBWriteINI_SETTING reads it to choose how the boolean SQLServer接続フラグ is written into SQL
    ''' text.
    ''' </summary>
    Public pbolConnectDBSQLServer As Boolean = False
    Public plngtxtCountAll As Long = 0
    Public plngtxtCountInsert As Long = 0
    Public plngtxtCountUpdate As Long = 0
    Public plngtxtSerchCount As Long = 0
    Public pbolDebugMode As Boolean = False
    ''' <summary>
    ''' Incremented by pMDBWriteFileInfo each time a scanned file matches an entry in the in-memory
    ''' record list, whether or not that file changed.
    ''' </summary>
    Public plngFileCountFind As Long = 0
    Public pbolUpdateSetting As Boolean = False

    ''' <summary>
    ''' Keyword text kept for later replacement by a file name.
    ''' </summary>
    Public pMSG_KEYWD_FILE_NAME As String = "[@filenm]"

    Public pColorBack As Color = Color.White
    Public pColorFont As Color = Color.Black

    Public pstrtxtSerchYMD As String = ""
    Public pstrtxtSerchYMDprev As String = ""
    Public pstrParaString As String = ""
    Public pbolFileIdSetProperty As Boolean = False

    Private Structure minfTableColumns
        Public bolFind As Boolean
        Public bolPKey As Boolean
        Public bolNotNull As Boolean
        Public strColumName As String
        Public enumType As ADOX.DataTypeEnum
        Public intSize As Integer
    End Structure

    Public pstrName() As String = Nothing
    Public pintstrName As Integer = -1

    ''' <summary>
    ''' Lowercase extensions without dots whose files get their document properties read in
    ''' pMDBWriteFileInfo. When the list is empty, every file qualifies; otherwise ChkExtension
    ''' needs an exact match with the lowercased extension, so an entry such as ".docx" or "DOCX"
    ''' never matches.
    ''' </summary>
    Public pstrDSOExtendins As New List(Of String)


    'M_DIV　の区分Flg	・ 未処理 -1 	:区分けのみ
    '　処理中 0   :区分＋記入処理中
    '　完了 1 	:区分記入完了.
    '　対象外 9	:ファイルあるが、管理しない.
    Public pINT_無効 As Integer = 0
    Public pINT_有効 As Integer = 1

    ''' <summary>
    ''' Flag values for the seven M_DIV slots. pGetStatusNotoBacFontColor turns on whole-line
    ''' coloring only for 1 (完了) and 9 (対象外); -1 and 0 leave it off.
    ''' </summary>
    Public pDIV__INT_STATUS_未処理 As Integer = -1
    Public pDIV0_INT_STATUS_処理中 As Integer = 0
    Public pDIV1_INT_STATUS_完了 As Integer = 1
    Public pDIV9_INT_STATUS_対象外 As Integer = 9
    Public pDIV__MSG_STATUS_未処理 As String = "未処理"
    Public pDIV0_MSG_STATUS_処理中 As String = "処理中"
    Public pDIV1_MSG_STATUS_完了 As String = "完了"
    Public pDIV9_MSG_STATUS_対象外 As String = "対象外"
    Public pReloadStatusDiv As Boolean = False
    ''' <summary>
    ''' One M_DIV row per folder: seven status slots, each with a name, a flag and colors. The
    ''' colors are held twice, as Win32 color numbers in text (the str*Color fields stored in the
    ''' table) and as Color values for drawing. pMDBGetStatusDiv fills both forms.
    ''' pMDBUpdateDivStatus writes only the text forms, so a caller that changes a col* field must
    ''' also update the matching str* field, or the change is not saved.
    ''' </summary>
    Public Structure pinfStatusDiv
        Public strFolderId As String
        Public bolReadData As Boolean
        Public bolChangeData As Boolean

        ''' <summary>
        ''' Slot names in status-number order. pGetStatusNotoBacFontColor maps status 1 to strDiv01
        ''' through status 7 to strDiv07, so this order must not change.
        ''' </summary>
        Public strDiv01 As String
        Public strDiv02 As String
        Public strDiv03 As String
        Public strDiv04 As String
        Public strDiv05 As String
        Public strDiv06 As String
        Public strDiv07 As String

        Public intDiv01flg As Integer
        Public intDiv02flg As Integer
        Public intDiv03flg As Integer
        Public intDiv04flg As Integer
        Public intDiv05flg As Integer
        Public intDiv06flg As Integer
        Public intDiv07flg As Integer

        ''' <summary>
        ''' Text of a Win32 color number, as produced by ColorTranslator.ToWin32. pMDBGetStatusDiv
        ''' turns it back into a Color with pIn2Number and ColorTranslator.FromWin32; for example,
        ''' White is stored as 16777215 and Black as 0.
        ''' </summary>
        Public strDiv01Color As String
        Public strDiv02Color As String
        Public strDiv03Color As String
        Public strDiv04Color As String
        Public strDiv05Color As String
        Public strDiv06Color As String
        Public strDiv07Color As String

        Public strDiv01ColorFont As String
        Public strDiv02ColorFont As String
        Public strDiv03ColorFont As String
        Public strDiv04ColorFont As String
        Public strDiv05ColorFont As String
        Public strDiv06ColorFont As String
        Public strDiv07ColorFont As String

        Public colDiv01Back As System.Drawing.Color
        Public colDiv02Back As System.Drawing.Color
        Public colDiv03Back As System.Drawing.Color
        Public colDiv04Back As System.Drawing.Color
        Public colDiv05Back As System.Drawing.Color
        Public colDiv06Back As System.Drawing.Color
        Public colDiv07Back As System.Drawing.Color

        Public colDiv01Font As System.Drawing.Color
        Public colDiv02Font As System.Drawing.Color
        Public colDiv03Font As System.Drawing.Color
        Public colDiv04Font As System.Drawing.Color
        Public colDiv05Font As System.Drawing.Color
        Public colDiv06Font As System.Drawing.Color
        Public colDiv07Font As System.Drawing.Color

        ''' <summary>
        ''' Text colors for three special row states (folder mismatch, deleted file, today). Each
        ''' one is optional: pMDBGetStatusDiv converts a pair only when its text is non-empty and
        ''' otherwise keeps the defaults from pSetDivDefault.
        ''' </summary>
        Public strFolderUnMatchBack As String
        Public strFolderUnMatchFont As String
        Public strFiledelBack As String
        Public strFiledelFont As String
        Public strTodayBack As String
        Public strTodayFont As String

        Public colFolderUnMatchBack As System.Drawing.Color
        Public colFolderUnMatchFont As System.Drawing.Color
        Public colFiledelBack As System.Drawing.Color
        Public colFiledelFont As System.Drawing.Color
        Public colTodayBack As System.Drawing.Color
        Public colTodayFont As System.Drawing.Color
    End Structure
    Private mSQLSERVER_IPADDRESS As String = ""
    Private mSQLSERVER_DATABASE As String = ""
    Private mSQLSERVER_USER As String = ""
    Private mSQLSERVER_PASSWORD As String = ""

    ''' <summary>
    ''' Machine and login names written into the mk_/up_ audit columns by every insert and update in
    ''' this module. They stay empty unless set elsewhere before those writes.
    ''' </summary>
    Public pCompuerName As String = ""
    Public pCompuerLogInUserName As String = ""

    ''' <summary>
    ''' Placeholder written into BOOK_MARK_NM for each new T_FILEINFO row.
    ''' </summary>
    Public pMSG_HYPHEN As String = "-"

    '' SQLServer 日付指定での囲み文字..
    Public pCDATE As String = "#"

#Region "DB共通処理"
    ''' <summary>
    ''' Opens pDBConn on the Access file in the settings folder. If that copy is missing, the copy
    ''' in the application folder is first relocated there through pCreateFolder and pFileMove. If
    ''' neither copy exists, the function returns failed without setting rMsg.
    ''' </summary>
    Public Function pMDBConnect(Optional ByRef rMsg As String = "") As eRetCode
        pMDBConnect = eRetCode.failed

        Dim mthPath As String = pGetAppPath()
        Dim mthFileMDB As String = pAdd_PathFileNet(mthPath, pFILE_MDB)
        Dim mSavePath As String = pGetSaveMDBPath()

        Dim mbolMdbMove As Boolean = False
        Dim mFIleMDBSave As String = pAdd_PathFileNet(mSavePath, pFILE_MDB)

        ' The settings-folder copy takes priority; the application-folder copy is only looked at
        ' when this check fails.
        pRetVal = pChk_File(mFIleMDBSave)
        If pRetVal = eRetCode.failed Then
            pRetVal = pChk_File(mthFileMDB)
            ' Neither copy exists. mbolMdbMove stays False, so the function falls through and
            ' returns failed with rMsg unchanged.
            If pRetVal = eRetCode.failed Then
            Else
                ' The target folder is created before the move so that the move has a destination
                ' on first run.
                pCreateFolder(mSavePath)

                pFileMove(mthFileMDB, mFIleMDBSave)

                ' A re-check confirms the file really arrived at the settings path before any
                ' connection attempt; otherwise a relocation message is returned.
                pRetVal = pChk_File(mFIleMDBSave)
                If pRetVal = eRetCode.failed Then
                    rMsg = "指定のファイルが存在していません."
                    rMsg = rMsg & vbNewLine & "管理者に連絡してください."
                    Exit Function
                End If
                mbolMdbMove = True
            End If
        Else
            mbolMdbMove = True
        End If

        If mbolMdbMove Then
            ' The connection always points at the settings-folder path, never the application
            ' folder, even when the file was found there.
            pRetVal = pOLEDBConnectDB(mFIleMDBSave, pDBConn, "", "", False, "")
            If pRetVal = eRetCode.failed Then
                rMsg = "データベースに接続できませんでした."
                rMsg = rMsg & vbNewLine & "管理者に連絡してください."
                Exit Function
            End If
            pMDBConnect = eRetCode.ok
        End If

    End Function

    ''' <summary>
    ''' Sets pCDATE, the delimiter around date literals in every SQL string built here: "#" for
    ''' Access, "'" for SQL Server. Queries built before this call would use the wrong delimiter for
    ''' the backend, so pDBConnect calls it before connecting.
    ''' </summary>
    Public Sub pSetDateCharTopCDATE(bolSQLServer As Boolean)

        If bolSQLServer = False Then
            pCDATE = "#"
        Else
            pCDATE = "'"
        End If

    End Sub
    ''' <summary>
    ''' Picks the backend. SQL Server is used only when both bolConnectDb and bolConnectDbTest are
    ''' True; for example, True with False falls back to Access. Access needs the settings-folder
    ''' file to exist before pMDBConnect is called. On failure, rMsg names the backend and any
    ''' reason.
    ''' </summary>
    Public Function pDBConnect(infDb As pinfDbSetting, Optional ByRef rMsg As String = "") As eRetCode

        pDBConnect = eRetCode.failed
        Dim strFolder As String = pGetSaveMDBPath()
        Dim strDbShort As String = ""
        Dim strReasonMdb As String = ""
        Dim strFileFullMdb As String = pAdd_PathFileNet(strFolder, pFILE_MDB)

        ' The flag is cleared first, so a failed SQL Server attempt, or an Access connection,
        ' leaves it False.
        pbolConnectDBSQLServer = False

        If infDb.bolConnectDb And infDb.bolConnectDbTest Then
            strDbShort = "SQLServer"
            pSetDateCharTopCDATE(True)
            pRetVal = pOLEDBConnectSQLServer(infDb.strHostName, infDb.strDBname, infDb.strUserName, _
                                         infDb.strPassword, pDBConn, False)
            If pRetVal = eRetCode.failed Then
            Else
                pbolConnectDBSQLServer = True
            End If
        Else
            strDbShort = "AccessDB"

            ' Because this existence check runs first, the fallback in pMDBConnect that relocates
            ' a file from the application folder is reachable only when pMDBConnect is called
            ' directly.
            pRetVal = pChk_File(strFileFullMdb)
            If pRetVal = eRetCode.failed Then
                strReasonMdb = "指定のファイルが存在していません."
            Else
                pSetDateCharTopCDATE(False)
                ' pMDBConnect may write its own rMsg. On failure, that message is overwritten by
                ' the combined message built below.
                pRetVal = pMDBConnect(rMsg)
            End If

        End If

        ' Builds the failure message: a base text, a "DataBase:" line naming SQLServer or
        ' AccessDB, the missing-file reason when one was set, and a closing instruction line.
        If pRetVal = eRetCode.failed Then
            rMsg = "データベースに接続できませんでした."
            rMsg = rMsg & vbNewLine & "DataBase:" & strDbShort
            If strReasonMdb.Length = 0 Then
            Else
                rMsg = rMsg & vbNewLine & strReasonMdb
            End If
            rMsg = rMsg & vbNewLine & "管理者に連絡してください."
            GoTo ErrorEnd
        End If

        pDBConnect = eRetCode.ok
        Exit Function
ErrorEnd:
    End Function

    ''' <summary>
    ''' Both the MDB and the settings row live in the folder given by pGetPathAppSetting;
    ''' pGetFileMDB joins this folder with pFILE_MDB.
    ''' </summary>
    Public Function pGetSaveMDBPath() As String

        pGetSaveMDBPath = pGetPathAppSetting()

    End Function

    Public Function pGetFileMDB() As String

        Dim mFolder As String = pGetSaveMDBPath()
        pGetFileMDB = pAdd_PathFileNet(mFolder, pFILE_MDB)

    End Function
    ''' <summary>
    ''' Full path of lstAppTextEditor.txt in the folder from pGetFolderAppSetting.
    ''' pCreateFileFullTextEditorExtend writes its default contents.
    ''' </summary>
    Public Function pGetFileFullTextEditorExtend() As String
        Dim mFolder As String = pGetFolderAppSetting()
        Dim strFileEx As String = "lstAppTextEditor.txt"

        pGetFileFullTextEditorExtend = pAdd_PathFileNet(mFolder, strFileEx)

    End Function

    ''' <summary>
    ''' Rewrites the editor extension list in Shift-JIS: a header of "#" lines, then group titles
    ''' and extensions. Index numbers 0 to 50 act as slots: listed cases give a line, and every
    ''' other index gives "" and writes nothing. For example, 6 to 9 are silent and 10 writes "#
    ''' Word". On an exception, a message box owned by objF is shown and failed is returned.
    ''' </summary>
    Public Function pCreateFileFullTextEditorExtend(objF As Form) As eRetCode

        Dim strMsg As String = ""

        pCreateFileFullTextEditorExtend = eRetCode.failed

        Dim mFileEx As String = pGetFileFullTextEditorExtend()

        Dim writer As System.IO.StreamWriter = Nothing

        Dim strWt As String = ""
        Dim intIdx As Integer = 0

        Try
            '書き込むファイルが既に存在している場合は、上書きする
            writer = New System.IO.StreamWriter(mFileEx, _
                                                False, _
                                                System.Text.Encoding.GetEncoding("Shift-JIS"))
            ' Header lines start with "#", which the header itself tells readers to treat as
            ' comments, so readers of this file can skip them the same way as the group titles.
            writer.WriteLine("#------------------------------------------------------")
            writer.WriteLine("# App Name    : " & pGetAppExeName())
            writer.WriteLine("# App Version : " & pGetAppVersion(True))
            writer.WriteLine("# Create      : " & Now().ToString(pFORMAT_DATE_YMDTIME))
            writer.WriteLine("#「#」はコメントとして対象外です.")
            writer.WriteLine("# 拡張子のみ登録してください.( . は不要です)")
            writer.WriteLine("#------------------------------------------------------")
            ' Slots 46 to 50 and the gaps between groups fall to Case Else. New extensions
            ' therefore need a free slot number inside 0 to 50, or the loop bound must grow.
            For intIdx = 0 To 50
                Select Case intIdx
                    Case 0
                        strWt = "# Excel"
                    Case 1
                        strWt = "xls"
                    Case 2
                        strWt = "xlsb"
                    Case 3
                        strWt = "xlsx"
                    Case 4
                        strWt = "xltx"
                    Case 5
                        strWt = "xlsm"
                    Case 10
                        strWt = "# Word"
                    Case 11
                        strWt = "doc"
                    Case 12
                        strWt = "docm"
                    Case 13
                        strWt = "docx"
                    Case 14
                        strWt = "dotm"
                    Case 15
                        strWt = "dotx"
                    Case 20
                        strWt = "# Power Point"
                    Case 21
                        strWt = "potx"
                    Case 22
                        strWt = "ppam"
                    Case 23
                        strWt = "ppt"
                    Case 24
                        strWt = "ppsm"
                    Case 25
                        strWt = "ppsx"
                    Case 26
                        strWt = "pptm"
                    Case 27
                        strWt = "pptx"
                    Case 30
                        strWt = "# Other"
                    Case 31
                        strWt = "pdf"
                    Case 32
                        strWt = "jpg"
                    Case 33
                        strWt = "jpeg"
                    Case 34
                        strWt = "png"
                    Case 35
                        strWt = "gif"
                    Case 36
                        strWt = "mp3"
                    Case 37
                        strWt = "mp4"
                    Case 38
                        strWt = "avi"
                    Case 39
                        strWt = "wmv"
                    Case 40
                        strWt = "mov"
                    Case 41
                        strWt = "zip"
                    Case 42
                        strWt = "rar"
                    Case 43
                        strWt = "eml"
                    Case 44
                        strWt = "msg"
                    Case 45
                        strWt = "tiff"
                    Case Else
                        strWt = ""
                End Select

                If strWt.Length = 0 Then
                Else
                    writer.WriteLine(strWt)
                End If
            Next

            writer.Close()
            pCreateFileFullTextEditorExtend = eRetCode.ok

        Catch ex As Exception
            strMsg = "pCreateFileFullTextEditorExtend.で処理エラーがありました."
            strMsg = strMsg & vbNewLine & " " & ex.Message
            strMsg = strMsg & vbNewLine & "のエラーがありました."
            MessageBox.Show(objF, strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            Exit Function

        End Try

    End Function

    ''' <summary>
    ''' Doubles every single quote so the value can sit inside a '...' SQL literal; for example,
    ''' it's becomes it''s. Nothing returns "", so a missing field is written as an empty string.
    ''' </summary>
    Private Function mSqlText(strVal As String) As String

        mSqlText = ""
        If IsNothing(strVal) = True Then
            Exit Function
        End If
        mSqlText = strVal.Replace("'", "''")

    End Function
#End Region
#Region "共通処理"
    ''' <summary>
    ''' Fills rinf with the defaults from pSetDivDefault and inserts it as the M_DIV row for
    ''' strFolderId. Because rinf is ByRef, the caller keeps the same defaults in memory that were
    ''' written to the table.
    ''' </summary>
    Public Function pCreateDivDefault(strFolderId As String, ByRef rinf As pinfStatusDiv) As eRetCode

        pCreateDivDefault = eRetCode.failed

        rinf.strFolderId = strFolderId
        pSetDivDefault(rinf)

        pCreateDivDefault = pMDBInsertM_DIV(rinf)

    End Function

    ''' <summary>
    ''' Refills objLst with the names (no folder) of files under strPath that match the
    ''' xlsx/docx/pptx/txt pattern. Sorting is switched off while the list is filled and switched
    ''' back on at the shared exit labels, so every exit path ends sorted.
    ''' </summary>
    Public Function pSetTemplateFilesToListBox(strPath As String, objLst As ListBox) As eRetCode

        pSetTemplateFilesToListBox = eRetCode.ok
        Dim strPtn As String = "xlsx,docx,pptx,txt"

        Dim strFiles() As String = Nothing
        Dim lngFile As Integer = 0

        objLst.Items.Clear()
        objLst.Sorted = False
        If strPath.Length = 0 Then
            GoTo Exitpprog
        End If
        If pChk_Folder(strPath) = eRetCode.failed Then
            GoTo ExitProg
        End If

        ' The comma-separated pattern string is passed to pGetPath2FileListNetA, which fills
        ' strFiles.
        pRetVal = pGetPath2FileListNetA(strPath, strFiles, 0, False, strPtn, False, True, Nothing, DateTime.MinValue, "")
        If strFiles.Length = 0 Then
            GoTo ExitProg
        End If

        If IsNothing(strFiles) = True Then
            GoTo Exitpprog
        End If

        For lngFile = 0 To strFiles.Count - 1
            If strFiles(lngFile).Trim.Length = 0 Then
                Continue For
            End If

            ' Paths containing "~$" anywhere are left out, which excludes the owner or lock files
            ' that Office names with that prefix.
            If strFiles(lngFile).IndexOf("~$") > -1 Then
                Continue For
            End If
            objLst.Items.Add(pGetFilePathName2FileNameNet(strFiles(lngFile)))
        Next

' Both labels mark the same exit point, so GoTo statements with either spelling re-enable sorting.
Exitpprog:
ExitProg:
        objLst.Sorted = True
    End Function
#End Region

#Region "テーブル　処理"

    ''' <summary>
    ''' Inserts one M_DIV row from infDiv: names escaped through mSqlText, flags as plain numbers,
    ''' and creation and update stamps from Now in pCDATE delimiters. The color columns are not
    ''' listed, so a new row starts without stored colors, and pMDBGetStatusDiv then keeps the
    ''' default colors. On error, a message box is shown and failed is returned.
    ''' </summary>
    Public Function pMDBInsertM_DIV(infDiv As pinfStatusDiv) As eRetCode

        pMDBInsertM_DIV = eRetCode.failed

        Dim strSql As String = ""
        Dim mCmd As New OleDbCommand
        Dim strMsg As String = ""

        Try
            mCmd.Connection = pDBConn

            strSql = " InSert Into M_DIV ( "
            strSql = strSql & " folder_id"
            strSql = strSql & " ,div01_name"
            strSql = strSql & " ,div02_name"
            strSql = strSql & " ,div03_name"
            strSql = strSql & " ,div04_name"
            strSql = strSql & " ,div05_name"
            strSql = strSql & " ,div06_name"
            strSql = strSql & " ,div07_name"

            strSql = strSql & " ,div01_flg"
            strSql = strSql & " ,div02_flg"
            strSql = strSql & " ,div03_flg"
            strSql = strSql & " ,div04_flg"
            strSql = strSql & " ,div05_flg"
            strSql = strSql & " ,div06_flg"
            strSql = strSql & " ,div07_flg"

            strSql = strSql & " ,mk_date"
            strSql = strSql & " ,up_date"
            strSql = strSql & " ,mk_loginuser"
            strSql = strSql & " ,up_loginuser"
            strSql = strSql & " ,mk_computer"
            strSql = strSql & " ,up_computer"
            strSql = strSql & " ) Values ("

            ' folder_id is inserted unquoted, so strFolderId must be numeric text.
            strSql = strSql & " " & infDiv.strFolderId
            strSql = strSql & " ,'" & mSqlText(infDiv.strDiv01) & "'"
            strSql = strSql & " ,'" & mSqlText(infDiv.strDiv02) & "'"
            strSql = strSql & " ,'" & mSqlText(infDiv.strDiv03) & "'"
            strSql = strSql & " ,'" & mSqlText(infDiv.strDiv04) & "'"
            strSql = strSql & " ,'" & mSqlText(infDiv.strDiv05) & "'"
            strSql = strSql & " ,'" & mSqlText(infDiv.strDiv06) & "'"
            strSql = strSql & " ,'" & mSqlText(infDiv.strDiv07) & "'"

            strSql = strSql & " , " & infDiv.intDiv01flg.ToString
            strSql = strSql & " , " & infDiv.intDiv02flg.ToString
            strSql = strSql & " , " & infDiv.intDiv03flg.ToString
            strSql = strSql & " , " & infDiv.intDiv04flg.ToString
            strSql = strSql & " , " & infDiv.intDiv05flg.ToString
            strSql = strSql & " , " & infDiv.intDiv06flg.ToString
            strSql = strSql & " , " & infDiv.intDiv07flg.ToString

            ' With pCDATE set to "#" this gives a #...# Access date literal; with "'" it gives a
            ' quoted string for SQL Server. Each Now() is read separately.
            strSql = strSql & " , " & pCDATE & Now().ToString(pFORMAT_DATE_YMDTIME) & pCDATE
            strSql = strSql & " , " & pCDATE & Now().ToString(pFORMAT_DATE_YMDTIME) & pCDATE

            strSql = strSql & " ,'" & mSqlText(pCompuerLogInUserName) & "' "
            strSql = strSql & " ,'" & mSqlText(pCompuerLogInUserName) & "' "
            strSql = strSql & " ,'" & mSqlText(pCompuerName) & "' "
            strSql = strSql & " ,'" & mSqlText(pCompuerName) & "' "

            strSql = strSql & " ) "

            mCmd.CommandText = strSql
            mCmd.ExecuteNonQuery()

            pMDBInsertM_DIV = eRetCode.ok

        Catch ex As Exception
            strMsg = "pMDBInsertM_DIV.で処理エラーがありました."
            strMsg = strMsg & vbNewLine & " " & ex.Message
            strMsg = strMsg & vbNewLine & "のエラーがありました."
            MessageBox.Show(strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            mCmd.Dispose()
            mCmd = Nothing
        End Try

    End Function
    ''' <summary>
    ''' Resets names, flags and Color fields to fixed defaults. strFolderId and the str*Color text
    ''' fields are left untouched, so the caller's folder id survives, and stale color text is not
    ''' cleared. Default flags: slots 1 to 4 are 0 (処理中), slots 5 and 6 are 1 (完了), slot 7 is 9
    ''' (対象外).
    ''' </summary>
    Public Sub pSetDivDefault(ByRef rInf As pinfStatusDiv)

        rInf.bolReadData = False
        rInf.bolChangeData = False
        rInf.strDiv01 = "01.確認中(初回)"
        rInf.strDiv02 = "02.確認中(修正後)"
        rInf.strDiv03 = "10.依頼中(初回)"
        rInf.strDiv04 = "20.依頼中(修正後)"
        rInf.strDiv05 = "90:済(修正なし)"
        rInf.strDiv06 = "91.済(修正後)"
        rInf.strDiv07 = "99.済:対象外"

        ' With these flags, pGetStatusNotoBacFontColor colors whole lines only for status numbers
        ' 5, 6 and 7.
        rInf.intDiv01flg = pDIV0_INT_STATUS_処理中
        rInf.intDiv02flg = pDIV0_INT_STATUS_処理中
        rInf.intDiv03flg = pDIV0_INT_STATUS_処理中
        rInf.intDiv04flg = pDIV0_INT_STATUS_処理中
        rInf.intDiv05flg = pDIV1_INT_STATUS_完了
        rInf.intDiv06flg = pDIV1_INT_STATUS_完了
        rInf.intDiv07flg = pDIV9_INT_STATUS_対象外

        rInf.colDiv01Back = Color.White
        rInf.colDiv02Back = Color.White
        rInf.colDiv03Back = Color.White
        rInf.colDiv04Back = Color.White
        rInf.colDiv05Back = Color.White
        rInf.colDiv06Back = Color.White
        rInf.colDiv07Back = Color.White

        rInf.colDiv01Font = Color.Black
        rInf.colDiv02Font = Color.Black
        rInf.colDiv03Font = Color.Black
        rInf.colDiv04Font = Color.Black
        rInf.colDiv05Font = Color.Black
        rInf.colDiv06Font = Color.Black
        rInf.colDiv07Font = Color.Black

        ' Defaults for the three special row states. They stay in force unless the stored M_DIV
        ' text for that pair is non-empty.
        rInf.colFolderUnMatchBack = Color.LightGray
        rInf.colFolderUnMatchFont = Color.Gray
        rInf.colFiledelBack = Color.Gray
        rInf.colFiledelFont = Color.White
        rInf.colTodayBack = Color.LightGreen
        rInf.colTodayFont = Color.Black

    End Sub
    ''' <summary>
    ''' Loads the M_DIV row for strFolderId into rInf. rInf is reset to defaults first, so when
    ''' there is no row the function returns failed but rInf still holds usable defaults, with
    ''' bolReadData False. Only the first row is read.
    ''' </summary>
    Public Function pMDBGetStatusDiv(ByVal strFolderId As String, ByRef rInf As pinfStatusDiv) As eRetCode

        pMDBGetStatusDiv = eRetCode.failed
        Dim strSql As String = ""
        Dim mCmd As New OleDbCommand
        Dim mRd As OleDbDataReader = Nothing
        Dim strMsg As String = ""

        pSetDivDefault(rInf)

        Try

            mCmd.Connection = pDBConn

            strSql = "Select "
            strSql = strSql & " m.* "
            strSql = strSql & " From M_DIV as m"
            ' The folder id is concatenated unquoted and must be numeric text.
            strSql = strSql & " Where m.folder_id = " & strFolderId
            mCmd.CommandText = strSql

            mRd = mCmd.ExecuteReader
            If mRd.HasRows = False Then
            Else
                mRd.Read()

                rInf.strFolderId = strFolderId
                rInf.bolReadData = True

                rInf.strDiv01 = pIn2String(mRd("div01_name"), False, "", False)
                rInf.strDiv02 = pIn2String(mRd("div02_name"), False, "", False)
                rInf.strDiv03 = pIn2String(mRd("div03_name"), False, "", False)
                rInf.strDiv04 = pIn2String(mRd("div04_name"), False, "", False)
                rInf.strDiv05 = pIn2String(mRd("div05_name"), False, "", False)
                rInf.strDiv06 = pIn2String(mRd("div06_name"), False, "", False)
                rInf.strDiv07 = pIn2String(mRd("div07_name"), False, "", False)

                ' Flags are read through pIn2String and assigned to the Integer fields.
                rInf.intDiv01flg = pIn2String(mRd("div01_flg"), False, "", False)
                rInf.intDiv02flg = pIn2String(mRd("div02_flg"), False, "", False)
                rInf.intDiv03flg = pIn2String(mRd("div03_flg"), False, "", False)
                rInf.intDiv04flg = pIn2String(mRd("div04_flg"), False, "", False)
                rInf.intDiv05flg = pIn2String(mRd("div05_flg"), False, "", False)
                rInf.intDiv06flg = pIn2String(mRd("div06_flg"), False, "", False)
                rInf.intDiv07flg = pIn2String(mRd("div07_flg"), False, "", False)

                rInf.strDiv01Color = pIn2String(mRd("DIV01_COLOR"), False, "", False)
                rInf.strDiv02Color = pIn2String(mRd("DIV02_COLOR"), False, "", False)
                rInf.strDiv03Color = pIn2String(mRd("DIV03_COLOR"), False, "", False)
                rInf.strDiv04Color = pIn2String(mRd("DIV04_COLOR"), False, "", False)
                rInf.strDiv05Color = pIn2String(mRd("DIV05_COLOR"), False, "", False)
                rInf.strDiv06Color = pIn2String(mRd("DIV06_COLOR"), False, "", False)
                rInf.strDiv07Color = pIn2String(mRd("DIV07_COLOR"), False, "", False)

                rInf.strDiv01ColorFont = pIn2String(mRd("DIV01_COLOR_FONT"), False, "", False)
                rInf.strDiv02ColorFont = pIn2String(mRd("DIV02_COLOR_FONT"), False, "", False)
                rInf.strDiv03ColorFont = pIn2String(mRd("DIV03_COLOR_FONT"), False, "", False)
                rInf.strDiv04ColorFont = pIn2String(mRd("DIV04_COLOR_FONT"), False, "", False)
                rInf.strDiv05ColorFont = pIn2String(mRd("DIV05_COLOR_FONT"), False, "", False)
                rInf.strDiv06ColorFont = pIn2String(mRd("DIV06_COLOR_FONT"), False, "", False)
                rInf.strDiv07ColorFont = pIn2String(mRd("DIV07_COLOR_FONT"), False, "", False)

                rInf.strFolderUnMatchBack = pIn2String(mRd("FOLDER_ID_UMMATCH_COLOR"), False, "", False)
                rInf.strFolderUnMatchFont = pIn2String(mRd("FOLDER_ID_UMMATCH_COLOR_FONT"), False, "", False)
                rInf.strFiledelBack = pIn2String(mRd("FILE_DEL_COLOR"), False, "", False)
                rInf.strFiledelFont = pIn2String(mRd("FILE_DEL_COLOR_FONT"), False, "", False)
                rInf.strTodayBack = pIn2String(mRd("TODAY_COLOR"), False, "", False)
                rInf.strTodayFont = pIn2String(mRd("TODAY_COLOR_FONT"), False, "", False)

                ' The background text of slot 1 is the switch for all fourteen slot colors. When
                ' it is empty, every slot keeps the defaults; when it is set, all seven background
                ' and font texts are converted.
                If rInf.strDiv01Color.Length = 0 Then

                Else

                    ' A stored "16777215" becomes White and "0" becomes Black through pIn2Number
                    ' and ColorTranslator.FromWin32.
                    rInf.colDiv01Back = System.Drawing.ColorTranslator.FromWin32(pIn2Number(rInf.strDiv01Color))
                    rInf.colDiv02Back = System.Drawing.ColorTranslator.FromWin32(pIn2Number(rInf.strDiv02Color))
                    rInf.colDiv03Back = System.Drawing.ColorTranslator.FromWin32(pIn2Number(rInf.strDiv03Color))
                    rInf.colDiv04Back = System.Drawing.ColorTranslator.FromWin32(pIn2Number(rInf.strDiv04Color))
                    rInf.colDiv05Back = System.Drawing.ColorTranslator.FromWin32(pIn2Number(rInf.strDiv05Color))
                    rInf.colDiv06Back = System.Drawing.ColorTranslator.FromWin32(pIn2Number(rInf.strDiv06Color))
                    rInf.colDiv07Back = System.Drawing.ColorTranslator.FromWin32(pIn2Number(rInf.strDiv07Color))

                    rInf.colDiv01Font = System.Drawing.ColorTranslator.FromWin32(pIn2Number(rInf.strDiv01ColorFont))
                    rInf.colDiv02Font = System.Drawing.ColorTranslator.FromWin32(pIn2Number(rInf.strDiv02ColorFont))
                    rInf.colDiv03Font = System.Drawing.ColorTranslator.FromWin32(pIn2Number(rInf.strDiv03ColorFont))
                    rInf.colDiv04Font = System.Drawing.ColorTranslator.FromWin32(pIn2Number(rInf.strDiv04ColorFont))
                    rInf.colDiv05Font = System.Drawing.ColorTranslator.FromWin32(pIn2Number(rInf.strDiv05ColorFont))
                    rInf.colDiv06Font = System.Drawing.ColorTranslator.FromWin32(pIn2Number(rInf.strDiv06ColorFont))
                    rInf.colDiv07Font = System.Drawing.ColorTranslator.FromWin32(pIn2Number(rInf.strDiv07ColorFont))

                    ' Each special-state color is converted on its own only when its text is
                    ' non-empty, so a partly filled row mixes stored and default colors.
                    If rInf.strFolderUnMatchBack.Length > 0 Then
                        rInf.colFolderUnMatchBack = System.Drawing.ColorTranslator.FromWin32(pIn2Number(rInf.strFolderUnMatchBack))
                    End If

                    If rInf.strFolderUnMatchFont.Length > 0 Then
                        rInf.colFolderUnMatchFont = System.Drawing.ColorTranslator.FromWin32(pIn2Number(rInf.strFolderUnMatchFont))
                    End If

                    If rInf.strFiledelBack.Length > 0 Then
                        rInf.colFiledelBack = System.Drawing.ColorTranslator.FromWin32(pIn2Number(rInf.strFiledelBack))
                    End If

                    If rInf.strFiledelFont.Length > 0 Then
                        rInf.colFiledelFont = System.Drawing.ColorTranslator.FromWin32(pIn2Number(rInf.strFiledelFont))
                    End If

                    If rInf.strTodayBack.Length > 0 Then
                        rInf.colTodayBack = System.Drawing.ColorTranslator.FromWin32(pIn2Number(rInf.strTodayBack))
                    End If

                    If rInf.strTodayFont.Length > 0 Then
                        rInf.colTodayFont = System.Drawing.ColorTranslator.FromWin32(pIn2Number(rInf.strTodayFont))
                    End If

                End If

                pMDBGetStatusDiv = eRetCode.ok
            End If
            ' The reader is closed on the normal path. The Finally block closes it only when an
            ' exception left it open.
            mRd.Close()
        Catch ex As Exception
            strMsg = "pMDBGetStatusDiv.で処理エラーがありました."
            strMsg = strMsg & vbNewLine & " " & ex.Message
            strMsg = strMsg & vbNewLine & "のエラーがありました."
            MessageBox.Show(strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            If mRd IsNot Nothing AndAlso Not mRd.IsClosed Then
                mRd.Close()
            End If
        End Try
    End Function
    ''' <summary>
    ''' Maps a status number to that slot's colors and name. Numbers outside 1 to 7, such as 0, give
    ''' White on Black, an empty name and flag 0. rLineColorSet becomes True only when the slot's
    ''' flag is 1 or 9. For example, with defaults, status 6 (flag 1) sets it and status 3 (flag 0)
    ''' clears it. infStDiv is only read.
    ''' </summary>
    Public Sub pGetStatusNotoBacFontColor(intStatusNo As Integer, _
                                          ByRef infStDiv As pinfStatusDiv, _
                                          ByRef rcolBack As Color, _
                                          ByRef rcolFont As Color, _
                                          ByRef rLineColorSet As Boolean, _
                                          Optional ByRef rName As String = "")

        Dim intFlg As Integer = 0
        Select Case intStatusNo
            Case 1
                rcolBack = infStDiv.colDiv01Back
                rcolFont = infStDiv.colDiv01Font
                rName = infStDiv.strDiv01
                intFlg = infStDiv.intDiv01flg
            Case 2
                rcolBack = infStDiv.colDiv02Back
                rcolFont = infStDiv.colDiv02Font
                rName = infStDiv.strDiv02
                intFlg = infStDiv.intDiv02flg
            Case 3
                rcolBack = infStDiv.colDiv03Back
                rcolFont = infStDiv.colDiv03Font
                rName = infStDiv.strDiv03
                intFlg = infStDiv.intDiv03flg
            Case 4
                rcolBack = infStDiv.colDiv04Back
                rcolFont = infStDiv.colDiv04Font
                rName = infStDiv.strDiv04
                intFlg = infStDiv.intDiv04flg
            Case 5
                rcolBack = infStDiv.colDiv05Back
                rcolFont = infStDiv.colDiv05Font
                rName = infStDiv.strDiv05
                intFlg = infStDiv.intDiv05flg
            Case 6
                rcolBack = infStDiv.colDiv06Back
                rcolFont = infStDiv.colDiv06Font
                rName = infStDiv.strDiv06
                intFlg = infStDiv.intDiv06flg
            Case 7
                rcolBack = infStDiv.colDiv07Back
                rcolFont = infStDiv.colDiv07Font
                rName = infStDiv.strDiv07
                intFlg = infStDiv.intDiv07flg
            Case Else
                rcolBack = Color.White
                rcolFont = Color.Black
                rName = ""
                intFlg = 0
        End Select
        If intFlg = pDIV1_INT_STATUS_完了 Then
            rLineColorSet = True
        ElseIf intFlg = pDIV9_INT_STATUS_対象外 Then
            rLineColorSet = True
        Else
            rLineColorSet = False
        End If

    End Sub
    ''' <summary>
    ''' In-memory copy of the INI_SETTING row with KEY_ID 0, read by pMDBGetINI_SETTING and written
    ''' back by pMDBWriteINI_SETTING.
    ''' </summary>
    Public Structure pinfSettingFileCheck
        Public strFolderChange As String
        Public strFolderSashi As String
        Public bolSQLServer As Boolean
        Public strIp As String
        Public strDataBase As String
        Public strUser As String
        Public strPassword As String

        Public strFileFullSakura As String
        Public bolBatOpenSakura As Boolean
    End Structure
    ''' <summary>
    ''' Reads the INI_SETTING row with KEY_ID 0. rInf is first set to defaults (the folder
    ''' constants, SQL Server off, empty connection fields), so a missing row returns failed with
    ''' defaults in place. pMDBWriteINI_SETTING relies on that failed result to choose INSERT over
    ''' UPDATE. With bolMsgPut False, errors are silent.
    ''' </summary>
    Public Function pMDBGetINI_SETTING(ByRef rInf As pinfSettingFileCheck, _
                                       Optional bolMsgPut As Boolean = True) As eRetCode

        pMDBGetINI_SETTING = eRetCode.failed
        Dim mstrSql As String = ""
        Dim mCmd As New OleDbCommand
        Dim mRd As OleDbDataReader = Nothing
        Dim strMsg As String = ""

        rInf.strFolderChange = pFOLDER_変更
        rInf.strFolderSashi = pFOLDER_差換
        rInf.bolSQLServer = False
        rInf.strIp = ""
        rInf.strDataBase = ""
        rInf.strUser = ""
        rInf.strPassword = ""

        rInf.strFileFullSakura = ""
        rInf.bolBatOpenSakura = False

        Try

            mCmd.Connection = pDBConn

            mstrSql = "Select "
            mstrSql = mstrSql & " m.* "
            mstrSql = mstrSql & " From INI_SETTING as m"
            mstrSql = mstrSql & " Where m.KEY_ID = 0"
            mCmd.CommandText = mstrSql

            mRd = mCmd.ExecuteReader
            If mRd.HasRows = False Then
            Else
                mRd.Read()

                rInf.strFolderChange = pIn2String(mRd("フォルダ変更保存"), False, "", False)
                rInf.strFolderSashi = pIn2String(mRd("フォルダ差換え"), False, "", False)

                ' A NULL flag counts as False; any other value is assigned directly from the
                ' column.
                If IsNull(mRd("SQLServer接続フラグ"), True) = True Then
                    rInf.bolSQLServer = False
                Else
                    rInf.bolSQLServer = mRd("SQLServer接続フラグ")
                End If
                rInf.strIp = pIn2String(mRd("IPADDRESS"), False, "", False)
                rInf.strDataBase = pIn2String(mRd("データベース"), False, "", False)
                rInf.strUser = pIn2String(mRd("ユーザー名"), False, "", False)
                rInf.strPassword = pIn2String(mRd("パスワード"), False, "", False)

                rInf.strFileFullSakura = pIn2String(mRd("FILE_SAKURA_EXE"), False, "", False)
                ' Any non-zero number turns batch opening on; 0, or a value pIn2Number reads as 0,
                ' turns it off.
                If pIn2Number(mRd("OPEN_BAT_FILE_SAKURA_FLG")) = 0 Then
                    rInf.bolBatOpenSakura = False
                Else
                    rInf.bolBatOpenSakura = True
                End If

                pMDBGetINI_SETTING = eRetCode.ok
            End If
            mRd.Close()
        Catch ex As Exception
            strMsg = "pMDBGetSetting.で処理エラーがありました."
            strMsg = strMsg & vbNewLine & " " & ex.Message
            strMsg = strMsg & vbNewLine & "のエラーがありました."
            If bolMsgPut = True Then
                MessageBox.Show(strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
            End If

        Finally
            If mRd IsNot Nothing AndAlso Not mRd.IsClosed Then
                mRd.Close()
            End If
        End Try


    End Function

    ''' <summary>
    ''' lngFolderID is the input key; every other field is filled by pMDBGetSettingFolderTemplate.
    ''' </summary>
    Public Structure pinfM_FOLDER_Template
        Public lngFolderID As Long
        Public bolSettingTemplate As Boolean
        Public bolFileCheck As Boolean
        Public strFolderTop As String
        Public strFolderTemplate As String
        Public strFileTemplate As String
        Public strFileTemplateFull As String
        Public strSheetNm As String
        Public strCell00 As String
        Public strCell01 As String
        Public strCell02 As String
        Public strCell00data As String
        Public strCell01data As String
        Public strCell02data As String
        Public strErrMsg As String

    End Structure
    ''' <summary>
    ''' Reads the template settings of the M_FOLDER row given by rInf.lngFolderID and validates them
    ''' in order: top folder set, template folder set, file name set, joined folder exists, file
    ''' exists. The first failing check writes strErrMsg and skips the rest. A found row always
    ''' returns ok with bolSettingTemplate True, so callers must check bolFileCheck (True only when
    ''' every check passes) and strErrMsg.
    ''' </summary>
    Public Function pMDBGetSettingFolderTemplate(ByRef rInf As pinfM_FOLDER_Template, _
                                       Optional bolMsgPut As Boolean = True) As eRetCode

        pMDBGetSettingFolderTemplate = eRetCode.failed
        Dim mstrSql As String = ""
        Dim mCmd As New OleDbCommand
        Dim mRd As OleDbDataReader = Nothing
        Dim strMsg As String = ""
        Dim mstrFolder As String = ""

        rInf.bolSettingTemplate = False
        rInf.bolFileCheck = False
        rInf.strFolderTop = ""
        rInf.strFolderTemplate = ""
        rInf.strFileTemplate = ""
        rInf.strSheetNm = ""
        rInf.strCell00 = ""
        rInf.strCell01 = ""
        rInf.strCell02 = ""
        rInf.strCell00data = ""
        rInf.strCell01data = ""
        rInf.strCell02data = ""

        rInf.strErrMsg = ""


        Try

            mCmd.Connection = pDBConn

            mstrSql = "Select "
            mstrSql = mstrSql & " m.参照文書保管フォルダ ,m.テンプレート保管フォルダ "
            mstrSql = mstrSql & ",m.テンプレートファイル , m.シート名"
            mstrSql = mstrSql & ",m.セル00       ,m.セル01       ,m.セル02"
            mstrSql = mstrSql & ",m.セル00データ ,m.セル01データ ,m.セル02データ"
            mstrSql = mstrSql & " From M_FOLDER as m"
            mstrSql = mstrSql & " WHERE m.FOLDER_ID = " & rInf.lngFolderID.ToString
            mCmd.CommandText = mstrSql

            mRd = mCmd.ExecuteReader
            If mRd.HasRows = False Then
            Else
                mRd.Read()

                rInf.strFolderTop = pIn2String(mRd("参照文書保管フォルダ"), False, "", False)
                rInf.strFolderTemplate = pIn2String(mRd("テンプレート保管フォルダ"), False, "", False)
                rInf.strFileTemplate = pIn2String(mRd("テンプレートファイル"), False, "", False)
                rInf.strSheetNm = pIn2String(mRd("シート名"), False, "", False)
                rInf.strCell00 = pIn2String(mRd("セル00"), False, "", False)
                rInf.strCell01 = pIn2String(mRd("セル01"), False, "", False)
                rInf.strCell02 = pIn2String(mRd("セル02"), False, "", False)
                rInf.strCell00data = pIn2String(mRd("セル00データ"), False, "", False)
                rInf.strCell01data = pIn2String(mRd("セル01データ"), False, "", False)
                rInf.strCell02data = pIn2String(mRd("セル02データ"), False, "", False)
                '
                'テンプレートファイルチェック
                If rInf.strFolderTop.Length = 0 Then
                    rInf.strErrMsg = "関連ファイルの保管フォルダが未設定です."
                    GoTo gpMDBGetSettingFolderTemplateNextInfo
                ElseIf rInf.strFolderTemplate.Length = 0 Then
                    rInf.strErrMsg = "テンプレート保管フォルダが未設定です."
                    GoTo gpMDBGetSettingFolderTemplateNextInfo
                ElseIf rInf.strFileTemplate.Length = 0 Then
                    rInf.strErrMsg = "テンプレートフォルダが未設定です."
                    GoTo gpMDBGetSettingFolderTemplateNextInfo
                End If
                ' The template folder is taken relative to the top folder: pAdd_PathFileNet joins
                ' the two, and the file name is then joined onto that result.
                mstrFolder = pAdd_PathFileNet(rInf.strFolderTop, rInf.strFolderTemplate)
                pRetVal = pChk_Folder(mstrFolder)
                If pRetVal = eRetCode.failed Then
                    rInf.strErrMsg = "テンプレートフォルダが存在しません."
                    GoTo gpMDBGetSettingFolderTemplateNextInfo
                End If
                rInf.strFileTemplateFull = pAdd_PathFileNet(mstrFolder, rInf.strFileTemplate)
                pRetVal = pChk_File(rInf.strFileTemplateFull)
                If pRetVal = eRetCode.failed Then
                    rInf.strErrMsg = "テンプレートファイルが存在しません."
                    GoTo gpMDBGetSettingFolderTemplateNextInfo
                End If
                rInf.bolFileCheck = True
' Every validation failure jumps here, so a row that exists still counts as loaded even when its
' template cannot be used.
gpMDBGetSettingFolderTemplateNextInfo:
                rInf.bolSettingTemplate = True

                pMDBGetSettingFolderTemplate = eRetCode.ok
            End If
            mRd.Close()
        Catch ex As Exception
            strMsg = "pMDBGetSettingFolderTemplate.で処理エラーがありました."
            strMsg = strMsg & vbNewLine & " " & ex.Message
            strMsg = strMsg & vbNewLine & "のエラーがありました."
            If bolMsgPut = True Then
                MessageBox.Show(strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
            End If


        End Try


    End Function

    ''' <summary>
    ''' Saves the KEY_ID 0 settings row. A silent pMDBGetINI_SETTING call decides between INSERT
    ''' (read failed, including when it threw) and UPDATE. The SQL Server flag is written as the
    ''' Boolean's text (True/False) on Access and as -1 or 0 when connected to SQL Server. The
    ''' batch-open flag is always written as 1 or 0.
    ''' </summary>
    Public Function pMDBWriteINI_SETTING(infRec As pinfSettingFileCheck) As eRetCode

        pMDBWriteINI_SETTING = eRetCode.failed

        Dim strSql As String = ""
        Dim mCmd As New OleDbCommand
        Dim strMsg As String = ""
        Dim mdtNow As DateTime = Now()
        Dim infRecDB As New pinfSettingFileCheck

        Dim intOpneBatFileSakuraFlg As Integer = 0

        If infRec.bolBatOpenSakura = False Then
            intOpneBatFileSakuraFlg = 0
        Else
            intOpneBatFileSakuraFlg = 1
        End If


        Try

            ' infRecDB serves only as the existence test; the values it reads are discarded.
            pRetVal = pMDBGetINI_SETTING(infRecDB, False)
            If pRetVal = eRetCode.failed Then
                strSql = " InSert Into INI_SETTING ( "
                strSql = strSql & " KEY_ID"
                strSql = strSql & " ,フォルダ変更保存"
                strSql = strSql & " ,フォルダ差換え"
                strSql = strSql & " ,SQLServer接続フラグ"

                strSql = strSql & " ,IPADDRESS"
                strSql = strSql & " ,データベース"
                strSql = strSql & " ,ユーザー名"
                strSql = strSql & " ,パスワード"

                strSql = strSql & " ,FILE_SAKURA_EXE"
                strSql = strSql & " ,OPEN_BAT_FILE_SAKURA_FLG"

                strSql = strSql & " ,mk_date"
                strSql = strSql & " ,up_date"
                strSql = strSql & " ,mk_loginuser"
                strSql = strSql & " ,up_loginuser"
                strSql = strSql & " ,mk_computer"
                strSql = strSql & " ,up_computer"
                strSql = strSql & " ) Values ("

                ' The key is fixed at 0, matching the only row that the readers query.
                strSql = strSql & "   0"
                strSql = strSql & " ,'" & mSqlText(infRec.strFolderChange) & "' "
                strSql = strSql & " ,'" & mSqlText(infRec.strFolderSashi) & "' "

                If pbolConnectDBSQLServer = False Then
                    strSql = strSql & " , " & infRec.bolSQLServer.ToString
                Else
                    If infRec.bolSQLServer Then
                        strSql = strSql & " , -1"
                    Else
                        strSql = strSql & " , 0 "
                    End If
                End If
                strSql = strSql & " ,'" & mSqlText(infRec.strIp) & "' "
                strSql = strSql & " ,'" & mSqlText(infRec.strDataBase) & "' "
                strSql = strSql & " ,'" & mSqlText(infRec.strUser) & "' "
                strSql = strSql & " ,'" & mSqlText(infRec.strPassword) & "' "

                strSql = strSql & " ,'" & mSqlText(infRec.strFileFullSakura) & "' "
                strSql = strSql & " , " & intOpneBatFileSakuraFlg.ToString

                ' mdtNow is captured once, so mk_date and up_date are identical on insert; the
                ' UPDATE branch stamps a fresh Now.
                strSql = strSql & " , " & pCDATE & mdtNow.ToString(pFORMAT_DATE_YMDTIME) & pCDATE
                strSql = strSql & " , " & pCDATE & mdtNow.ToString(pFORMAT_DATE_YMDTIME) & pCDATE

                strSql = strSql & " ,'" & mSqlText(pCompuerLogInUserName) & "' "
                strSql = strSql & " ,'" & mSqlText(pCompuerLogInUserName) & "' "
                strSql = strSql & " ,'" & mSqlText(pCompuerName) & "' "
                strSql = strSql & " ,'" & mSqlText(pCompuerName) & "' "

                strSql = strSql & " ) "
            Else
                strSql = " UpDate INI_SETTING Set "
                strSql = strSql & "  フォルダ変更保存 = '" & mSqlText(infRec.strFolderChange) & "' "
                strSql = strSql & " ,フォルダ差換え   = '" & mSqlText(infRec.strFolderSashi) & "'"
                If pbolConnectDBSQLServer = False Then
                    strSql = strSql & " ,SQLServer接続フラグ   =  " & infRec.bolSQLServer.ToString
                Else
                    If infRec.bolSQLServer = True Then
                        strSql = strSql & " ,SQLServer接続フラグ   = -1 "
                    Else
                        strSql = strSql & " ,SQLServer接続フラグ   = 0 "
                    End If
                End If
                strSql = strSql & " ,IPADDRESS             = '" & mSqlText(infRec.strIp) & "'"
                strSql = strSql & " ,データベース          = '" & mSqlText(infRec.strDataBase) & "'"
                strSql = strSql & " ,ユーザー名            = '" & mSqlText(infRec.strUser) & "'"
                strSql = strSql & " ,パスワード            = '" & mSqlText(infRec.strPassword) & "'"

                strSql = strSql & " ,FILE_SAKURA_EXE       = '" & mSqlText(infRec.strFileFullSakura) & "'"
                strSql = strSql & " ,OPEN_BAT_FILE_SAKURA_FLG = " & intOpneBatFileSakuraFlg.ToString

                strSql = strSql & " ,up_date      =  " & pCDATE & Now.ToString(pFORMAT_DATE_YMDTIME) & pCDATE
                strSql = strSql & " ,up_computer  = '" & mSqlText(pCompuerName) & "' "
                strSql = strSql & " ,up_loginuser = '" & mSqlText(pCompuerLogInUserName) & "' "
                strSql = strSql & " Where KEY_ID = 0"
            End If

            mCmd.Connection = pDBConn
            mCmd.CommandText = strSql
            mCmd.ExecuteNonQuery()

            pMDBWriteINI_SETTING = eRetCode.ok

        Catch ex As Exception
            strMsg = "pMDBWriteINI_SETTING.で処理エラーがありました."
            strMsg = strMsg & vbNewLine & " " & ex.Message
            strMsg = strMsg & vbNewLine & "のエラーがありました."
            MessageBox.Show(strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            mCmd.Dispose()
            mCmd = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Overwrites every name, flag and color text of the folder's M_DIV row from infDiv. Only the
    ''' str* color texts are written, not the col* Color fields. The row is found by the unquoted
    ''' folder_id; when no row matches, nothing changes and ok is still returned, because the
    ''' affected-row count is not checked.
    ''' </summary>
    Public Function pMDBUpdateDivStatus(infDiv As pinfStatusDiv) As eRetCode

        pMDBUpdateDivStatus = eRetCode.failed
        Dim strSql As String = ""
        Dim mCmd As New OleDbCommand
        Dim strMsg As String = ""

        Try

            mCmd.Connection = pDBConn

            strSql = " UpDate M_DIV"
            strSql = strSql & " SET "

            strSql = strSql & "  div01_name = '" & mSqlText(infDiv.strDiv01) & "' "
            strSql = strSql & " ,div02_name = '" & mSqlText(infDiv.strDiv02) & "' "
            strSql = strSql & " ,div03_name = '" & mSqlText(infDiv.strDiv03) & "' "
            strSql = strSql & " ,div04_name = '" & mSqlText(infDiv.strDiv04) & "' "
            strSql = strSql & " ,div05_name = '" & mSqlText(infDiv.strDiv05) & "' "
            strSql = strSql & " ,div06_name = '" & mSqlText(infDiv.strDiv06) & "' "
            strSql = strSql & " ,div07_name = '" & mSqlText(infDiv.strDiv07) & "' "

            strSql = strSql & " ,div01_flg =   " & infDiv.intDiv01flg.ToString
            strSql = strSql & " ,div02_flg =   " & infDiv.intDiv02flg.ToString
            strSql = strSql & " ,div03_flg =   " & infDiv.intDiv03flg.ToString
            strSql = strSql & " ,div04_flg =   " & infDiv.intDiv04flg.ToString
            strSql = strSql & " ,div05_flg =   " & infDiv.intDiv05flg.ToString
            strSql = strSql & " ,div06_flg =   " & infDiv.intDiv06flg.ToString
            strSql = strSql & " ,div07_flg =   " & infDiv.intDiv07flg.ToString

            strSql = strSql & " ,DIV01_COLOR = '" & mSqlText(infDiv.strDiv01Color) & "' "
            strSql = strSql & " ,DIV02_COLOR = '" & mSqlText(infDiv.strDiv02Color) & "' "
            strSql = strSql & " ,DIV03_COLOR = '" & mSqlText(infDiv.strDiv03Color) & "' "
            strSql = strSql & " ,DIV04_COLOR = '" & mSqlText(infDiv.strDiv04Color) & "' "
            strSql = strSql & " ,DIV05_COLOR = '" & mSqlText(infDiv.strDiv05Color) & "' "
            strSql = strSql & " ,DIV06_COLOR = '" & mSqlText(infDiv.strDiv06Color) & "' "
            strSql = strSql & " ,DIV07_COLOR = '" & mSqlText(infDiv.strDiv07Color) & "' "

            strSql = strSql & " ,DIV01_COLOR_FONT = '" & mSqlText(infDiv.strDiv01ColorFont) & "' "
            strSql = strSql & " ,DIV02_COLOR_FONT = '" & mSqlText(infDiv.strDiv02ColorFont) & "' "
            strSql = strSql & " ,DIV03_COLOR_FONT = '" & mSqlText(infDiv.strDiv03ColorFont) & "' "
            strSql = strSql & " ,DIV04_COLOR_FONT = '" & mSqlText(infDiv.strDiv04ColorFont) & "' "
            strSql = strSql & " ,DIV05_COLOR_FONT = '" & mSqlText(infDiv.strDiv05ColorFont) & "' "
            strSql = strSql & " ,DIV06_COLOR_FONT = '" & mSqlText(infDiv.strDiv06ColorFont) & "' "
            strSql = strSql & " ,DIV07_COLOR_FONT = '" & mSqlText(infDiv.strDiv07ColorFont) & "' "

            strSql = strSql & " ,FOLDER_ID_UMMATCH_COLOR      = '" & mSqlText(infDiv.strFolderUnMatchBack) & "' "
            strSql = strSql & " ,FOLDER_ID_UMMATCH_COLOR_FONT = '" & mSqlText(infDiv.strFolderUnMatchFont) & "' "
            strSql = strSql & " ,FILE_DEL_COLOR               = '" & mSqlText(infDiv.strFiledelBack) & "' "
            strSql = strSql & " ,FILE_DEL_COLOR_FONT          = '" & mSqlText(infDiv.strFiledelFont) & "' "
            strSql = strSql & " ,TODAY_COLOR                  = '" & mSqlText(infDiv.strTodayBack) & "' "
            strSql = strSql & " ,TODAY_COLOR_FONT             = '" & mSqlText(infDiv.strTodayFont) & "' "

            strSql = strSql & " ,up_date        =  " & pCDATE & Now.ToString(pFORMAT_DATE_YMDTIME) & pCDATE
            strSql = strSql & " ,up_computer    = '" & mSqlText(pCompuerName) & "' "
            strSql = strSql & " ,up_loginuser   = '" & mSqlText(pCompuerLogInUserName) & "' "
            strSql = strSql & " Where folder_id = " & infDiv.strFolderId

            mCmd.CommandText = strSql
            mCmd.ExecuteNonQuery()

            pMDBUpdateDivStatus = eRetCode.ok

        Catch ex As Exception
            strMsg = "pMDBUpdateDivStatus.で処理エラーがありました."
            strMsg = strMsg & vbNewLine & " " & ex.Message
            strMsg = strMsg & vbNewLine & "のエラーがありました."
            MessageBox.Show(strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            mCmd.Dispose()
            mCmd = Nothing
        End Try

    End Function


    ''' <summary>
    ''' Sets file_find_flg to 0 for one file. pMDBWriteFileInfo sets it back to 1 for each file it
    ''' records, so a 0 left after a scan marks a row that was cleared here and not written again.
    ''' </summary>
    Public Function pMDBUpdateFileInfoToFindFlg( _
                       strFileID As String) As eRetCode

        pMDBUpdateFileInfoToFindFlg = eRetCode.failed


        Dim strSql As String = ""
        Dim mCmd As New OleDbCommand
        Dim strMsg As String = ""

        Try

            mCmd.Connection = pDBConn

            strSql = " UpDate T_FILEINFO "
            strSql = strSql & " Set "
            strSql = strSql & " file_find_flg = 0"
            strSql = strSql & " Where file_id = " & strFileID
            mCmd.CommandText = strSql
            mCmd.ExecuteNonQuery()

            pMDBUpdateFileInfoToFindFlg = eRetCode.ok

        Catch ex As Exception
            strMsg = "pMDBUpdateFileInfoToFindFlg.で処理エラーがありました."
            strMsg = strMsg & vbNewLine & " " & ex.Message
            strMsg = strMsg & vbNewLine & "のエラーがありました."
            MessageBox.Show(strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            mCmd.Dispose()
            mCmd = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Builds the marker "FILE_ID:&lt;id&gt;@&lt;change count&gt;", with both numbers formatted by
    ''' pFORMAT_NUM5. pMDBWriteFileInfo stores it in a document's Subject property and in DSO_件名.
    ''' </summary>
    Public Function pCreateFileInfoToFileID(strFileID As String, _
                                    intChangeNum As Integer) As String

        pCreateFileInfoToFileID = pMSG_FILEID & pIn2Number(strFileID).ToString(pFORMAT_NUM5) & "@" & intChangeNum.ToString(pFORMAT_NUM5)

    End Function

    ''' <summary>
    ''' Extracts the id part of a marker. The text must contain the FILE_ID: prefix, or "" is
    ''' returned. Anything from the first "@" on is cut off before the prefix is removed. For
    ''' example, "FILE_ID:00012@00003" gives "00012", and "FILE_ID:7" gives "7".
    ''' </summary>
    Public Function pGetFileInfoToFileID(strFileInfo As String) As String
        pGetFileInfoToFileID = ""
        Dim mstrary() As String = Nothing

        strFileInfo = pIn2String(strFileInfo, False, "", False)
        If strFileInfo.Length = 0 Then
            Exit Function
        End If

        If strFileInfo.IndexOf(pMSG_FILEID) > -1 Then
            If strFileInfo.IndexOf("@") > -1 Then
                mstrary = strFileInfo.Split("@")
                strFileInfo = mstrary(0)
            End If
            pGetFileInfoToFileID = strFileInfo.Replace(pMSG_FILEID, "")
        Else

        End If

    End Function

    ''' <summary>
    ''' Returns the largest file_id in T_FILEINFO, or 0 on error. An aggregate query always yields
    ''' one row, so an empty table reaches pIn2Number with a NULL maxfileid rather than the HasRows
    ''' False branch. pMDBWriteFileInfo adds 1 to lngFileidCount before each insert, so a counter
    ''' seeded with this value produces the next unused id.
    ''' </summary>
    Public Function pMDBGetMaxFileID() As Long

        pMDBGetMaxFileID = 0
        Dim strSql As String = ""
        Dim mCmd As New OleDbCommand
        Dim mRd As OleDbDataReader = Nothing
        Dim strMsg As String = ""

        Try

            mCmd.Connection = pDBConn

            strSql = "Select "
            strSql = strSql & " MAX(t.file_id) as maxfileid "
            strSql = strSql & " From T_FILEINFO as t"
            mCmd.CommandText = strSql

            mRd = mCmd.ExecuteReader
            If mRd.HasRows = False Then
                pMDBGetMaxFileID = 0
            Else
                mRd.Read()

                pMDBGetMaxFileID = pIn2Number(mRd("maxfileid"))

            End If
            mRd.Close()
        Catch ex As Exception
            strMsg = "pMDBGetMaxFileID.で処理エラーがありました."
            strMsg = strMsg & vbNewLine & " " & ex.Message
            strMsg = strMsg & vbNewLine & "のエラーがありました."
            MessageBox.Show(strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try

    End Function

    ''' <summary>
    ''' True when the lowercased extension is in the list. List.IndexOf compares exactly, so list
    ''' entries must be lowercase and written without a dot. Nothing returns False.
    ''' </summary>
    Private Function ChkExtension(strCheck As String, strExtensions As List(Of String)) As Boolean

        ChkExtension = False

        If IsNothing(strCheck) = True Then
            Exit Function
        End If
        Dim i As Integer = strExtensions.IndexOf(strCheck.ToLower)

        If i = -1 Then
            ChkExtension = False
        Else
            ChkExtension = True
        End If

    End Function

    ''' <summary>
    ''' One stored file record for the in-memory lookup in pMDBWriteFileInfo. strfile_fullname_find
    ''' must be normalized the same way as the scan key (lowercase, trimmed, narrowed, ' replaced by
    ''' ’), or no match is found. bolFindFile is set when a scanned file matches.
    ''' </summary>
    Public Structure pinfT_FILEINFO
        Public lngFileId As Long
        Public lngfolder_id As Long

        Public strfile_fullname_find As String
        Public infFDb As pinfFile
        Public infDSOProperty As pinfDSOFile
        Public intChangeNum As Integer

        Public strDbExtendOrg As String
        Public intDbFileExtendRenameFlg As Integer

        Public bolFindFile As Boolean
    End Structure

    ''' <summary>
    ''' Records one scanned file in T_FILEINFO. It filters out unwanted files, turns the path into a
    ''' relative path and a normalized key, then finds the existing record either in infFiles
    ''' (bolCheckFiles) or by SELECT. Unchanged files only get file_find_flg set; others get
    ''' document properties read, an optional rename to .txt, and an INSERT or UPDATE, and may then
    ''' have a FILE_ID marker written into their Subject. objCmd comes from the caller and is
    ''' reused. Errors go to rMsg, not a message box.
    ''' </summary>
    Public Function pMDBWriteFileInfo( _
                       infF As pinfFile, _
                       strFolderId As String, _
                       strFolderChange As String, _
                       strFolderSashi As String, _
                       strFolder As String, _
                       txtSerchYMD As TextBox, _
                       txtSerchYMDprev As TextBox, _
                       ChkFileID As CheckBox, _
                       datSt As DateTime, _
                       objCmd As OleDbCommand, _
                       ChkRenameBat As CheckBox, _
                       ByRef lngFileidCount As Long, _
                       ByRef lngCountAll As Long, _
                       ByRef lngCountInsert As Long, _
                       ByRef lngCountUpdate As Long, _
                       ByRef rMsg As String, _
                       ByRef infFiles As List(Of pinfT_FILEINFO), _
                       bolCheckFiles As Boolean, _
                       bolDSONoSeach As Boolean, _
                       bolAllSerach As Boolean) As eRetCode

        pMDBWriteFileInfo = eRetCode.failed

        Dim bolDelete As Boolean = False
        Dim bolDSOFile As Boolean = False
        Dim bolInsert As Boolean = False
        Dim bolUpdateProperty As Boolean = False

        Dim bolRename As Boolean = False

        Dim strSql As String = ""

        Dim strFileNm As String = ""
        Dim infFbk As New pinfFile
        Dim infDSOPBk As New pinfDSOFile
        Dim infDSOP As New pinfDSOFile
        Dim lngFileID As Long = 0
        Dim intChange As Integer = 0

        Dim strFileFullPathNm As String = ""


        Dim strBk As String = ""
        Dim strWk As String = ""
        Dim strWk_name_find As String = ""
        Dim strWk_fullname_find As String = ""
        Dim strWk_fullname_Org As String = ""

        Dim strWkDSOP_タイトル As String = ""

        Dim bolCharInvalid As Boolean = False

        Dim strDbExtendOrg As String = ""
        Dim intDbFileExtendRenameFlg As Integer = 0
        Dim mRd As OleDbDataReader = Nothing

        Dim lngcntwk As Long = 0
        ' Numeric form of the folder id, used only for the in-memory comparison; the SQL paths use
        ' strFolderId text directly.
        Dim lngFindFolderId As Long = CLng(pIn2Number(strFolderId))
        Dim inftmp01 As New pinfT_FILEINFO
        Dim bolFind As Boolean = False
        Dim bolCheckFilesFind As Boolean = False
        Try

            ' objCmd is shared across calls, so parameters left by the previous file's insert must
            ' be removed first.
            objCmd.Parameters.Clear()

            bolDelete = False

            ' Records whether the original path contains an apostrophe. On insert this becomes 1
            ' or 0 in シングルコーテーションフラグ, because stored names have ' replaced by ’.
            If infF.FullName.IndexOf("'") = -1 Then
                bolCharInvalid = False
            Else
                bolCharInvalid = True
            End If

            strWk = pIn2String(infF.Name, False, "", False).ToLower
            Select Case strWk
                Case "thumbs.db"
                    bolDelete = True
            End Select

            ' Files under the change-save or replacement folders are skipped by substring match on
            ' the lowercased full path. The Length > 0 tests stop an empty setting from matching
            ' every path, since IndexOf("") returns 0.
            If infF.FullName.ToLower.IndexOf(strFolderChange) > -1 And strFolderChange.Length > 0 Then
                bolDelete = True
            ElseIf infF.FullName.ToLower.IndexOf(strFolderSashi) > -1 And strFolderSashi.Length > 0 Then
                bolDelete = True
            End If

            ' Absolute path kept for file-system work (property read and write, read-only
            ' toggling) before FullName becomes relative.
            strFileFullPathNm = infF.FullName

            ' Removes the scan root. For example, root C:\share and full path C:\share\a\b.xlsx
            ' give \a\b.xlsx; every occurrence of the root text is removed.
            infF.FullName = infF.FullName.Replace(strFolder, "").Replace("/", "\")  ' Linux の区切り "/" も Windows と同じ "\" で登録

            ' Only names starting with "~$" are skipped here, while the template list box drops
            ' "~$" anywhere in the path.
            If pIn2String(infF.Name, False, "", False).ToLower.IndexOf("~$") = 0 Then
                bolDelete = True
            End If
            If bolDelete = True Then
                GoTo pMDBWriteFileInfoNextInfo
            End If

            ' Counts only files that passed the filters.
            lngCountAll = lngCountAll + 1
            bolRename = False
            ' bolFind starts True. Only the in-memory path can set it to False, so with
            ' bolCheckFiles off, every file goes through full processing.
            bolFind = True

            ' Lookup key: lowercase, trimmed, full-width characters narrowed, and ' turned into ’
            ' so it can sit in a SQL literal without escaping. For example, \ＡＢ.XLSX becomes
            ' \ab.xlsx.
            strWk_fullname_find = infF.FullName.ToLower.Trim
            strWk_fullname_find = StrConv(strWk_fullname_find, VbStrConv.Narrow)
            strWk_fullname_find = strWk_fullname_find.Replace("'", "’")


            If bolCheckFiles Then
                bolCheckFilesFind = False

                If infFiles.Count = 0 Then

                Else

                    ' Linear scan: the first entry matching both folder id and key wins, and the
                    ' loop always stops there.
                    For lngcntwk = 0 To infFiles.Count - 1
                        inftmp01 = infFiles.Item(lngcntwk)

                        If inftmp01.lngfolder_id = lngFindFolderId Then


                            If inftmp01.strfile_fullname_find = strWk_fullname_find Then
                                lngFileID = inftmp01.lngFileId
                                plngFileCountFind = plngFileCountFind + 1

                                ' bolAllSerach forces processing of every matched file. Otherwise
                                ' size, created stamp and written stamp are compared, and any
                                ' difference means the file changed; all three equal gives bolFind
                                ' False and only the found flag is updated.
                                If bolAllSerach Then
                                    bolFind = True
                                Else
                                    If inftmp01.infFDb.Size <> infF.Size Then
                                        bolFind = True
                                    ElseIf inftmp01.infFDb.DateCreateNum <> infF.DateCreateNum Then
                                        bolFind = True
                                    ElseIf inftmp01.infFDb.DateWriteNum <> infF.DateWriteNum Then
                                        bolFind = True
                                    Else
                                        bolFind = False
                                    End If

                                End If
                                ' The stored values become the baseline (*Bk) that later decides
                                ' whether an UPDATE writes properties or only the found flag.
                                If bolFind = True Then
                                    infFbk.Size = inftmp01.infFDb.Size
                                    infFbk.IsReadOnly = inftmp01.infFDb.IsReadOnly
                                    intChange = inftmp01.intChangeNum

                                    infDSOPBk.strTitle = inftmp01.infDSOProperty.strTitle
                                    infDSOPBk.strSubject = inftmp01.infDSOProperty.strSubject
                                    infDSOPBk.strCategory = inftmp01.infDSOProperty.strCategory
                                    infDSOPBk.strComments = inftmp01.infDSOProperty.strComments
                                    infDSOPBk.strAuthor = inftmp01.infDSOProperty.strAuthor
                                    infDSOPBk.strCompany = inftmp01.infDSOProperty.strCompany

                                    strDbExtendOrg = inftmp01.strDbExtendOrg
                                    intDbFileExtendRenameFlg = inftmp01.intDbFileExtendRenameFlg

                                    bolCheckFilesFind = True

                                    ' pinfT_FILEINFO is a structure, so Item returns a copy; the
                                    ' changed copy must be assigned back for the found mark to
                                    ' persist.
                                    inftmp01.bolFindFile = True
                                    infFiles.Item(lngcntwk) = inftmp01

                                End If

                                Exit For
                            End If
                        End If
                    Next
                End If

                ' A matched but unchanged file also reaches the insert setting here, because
                ' bolCheckFilesFind stays False. bolFind False then sends it to the flag-only
                ' update, so no insert happens.
                If bolCheckFilesFind = False Then

                    bolInsert = True
                    bolUpdateProperty = True
                    intChange = 0
                    intDbFileExtendRenameFlg = 0
                Else
                    bolInsert = False
                    bolUpdateProperty = False
                End If
            Else
                strSql = "Select "
                strSql = strSql & " t.* "
                strSql = strSql & " FROM  T_FILEINFO as t"
                ' The name key is built inline with the same lowercase, trim, narrow and
                ' apostrophe rules as the full-path key.
                strSql = strSql & " WHERE t.file_name_find     = '" & StrConv(pIn2String(infF.Name, False, "", False).ToLower.Trim, VbStrConv.Narrow).Replace("'", "’") & "' "
                strSql = strSql & " AND   t.file_fullname_find = '" & strWk_fullname_find & "' "
                strSql = strSql & " AND   t.folder_id          =  " & strFolderId
                objCmd.CommandText = strSql
                mRd = objCmd.ExecuteReader()
                ' No stored row means a new record with change count 0.
                If mRd.HasRows = False Then
                    bolInsert = True
                    bolUpdateProperty = True
                    intChange = 0
                    intDbFileExtendRenameFlg = 0
                Else

                    strBk = "02-1.Read.データ"
                    bolInsert = False
                    bolUpdateProperty = False

                    mRd.Read()

                    lngFileID = pIn2Number(mRd("file_id"))

                    infFbk.Size = pIn2Number(mRd("file_size"))

                    If pIn2Number(mRd("file_readonly")) = 1 Then
                        infFbk.IsReadOnly = True
                    Else
                        infFbk.IsReadOnly = False
                    End If

                    ' The stored replacement count is carried into the FILE_ID marker written
                    ' later.
                    intChange = pIn2Number(mRd("差換え回数"))

                    infDSOPBk.strTitle = pIn2String(mRd("DSO_タイトル"), False, "", False)
                    infDSOPBk.strSubject = pIn2String(mRd("DSO_件名"), False, "", False)
                    infDSOPBk.strCategory = pIn2String(mRd("DSO_項目分類"), False, "", False)
                    infDSOPBk.strComments = pIn2String(mRd("DSO_コメント"), False, "", False)
                    infDSOPBk.strAuthor = pIn2String(mRd("DSO_作成者"), False, "", False)
                    infDSOPBk.strCompany = pIn2String(mRd("DSO_会社名"), False, "", False)

                    strDbExtendOrg = pIn2String(mRd("file_extend_org"), False, "", False)

                    intDbFileExtendRenameFlg = pIn2Number(mRd("file_extend_rename_flg"))


                End If

                mRd.Close()

            End If

            ' Reached only on the in-memory path when a match was unchanged. The row is marked
            ' found, and lngFileID 0 means no id to update.
            If bolFind = False Then
                If lngFileID = 0 Then

                Else
                    strSql = "UPDATE T_FILEINFO"
                    strSql = strSql & " SET "
                    strSql = strSql & " file_find_flg = 1"

                    strSql = strSql & " WHERE FILE_ID  = " & lngFileID.ToString
                    objCmd.CommandText = strSql
                    objCmd.ExecuteNonQuery()

                End If

            Else

                ' Properties are read unless bolDSONoSeach is set; an empty extension list admits
                ' every file, otherwise the extension must be listed.
                If bolDSONoSeach Then
                    bolDSOFile = False
                Else
                    If pstrDSOExtendins.Count = 0 Then
                        bolDSOFile = True
                    Else
                        bolDSOFile = ChkExtension(infF.Extend, pstrDSOExtendins)
                    End If
                End If
                ' The new values start blank, so a skipped or failed read compares as empty
                ' strings.
                infDSOP.strTitle = ""
                infDSOP.strSubject = ""
                infDSOP.strCategory = ""
                infDSOP.strComments = ""
                infDSOP.strAuthor = ""
                infDSOP.strCompany = ""

                ' When properties are not read, the baseline is blanked too, so stored property
                ' values alone never trigger an update. If an update happens for another reason,
                ' the DSO columns are written blank.
                If bolDSOFile = False Then
                    infDSOPBk.strTitle = ""
                    infDSOPBk.strSubject = ""
                    infDSOPBk.strCategory = ""
                    infDSOPBk.strComments = ""
                    infDSOPBk.strAuthor = ""
                    infDSOPBk.strCompany = ""
                End If

                ' strBk names the current step; the Catch block puts it into rMsg after "STEP :"
                ' so a failure can be traced to its stage.
                strBk = "01.DSOfile"

                If bolDSOFile = True Then
                    pRetVal = pDSOGetFileProperty(strFileFullPathNm, infDSOP)

                    If pRetVal = eRetCode.failed Then
                        bolDSOFile = False
                    Else
                        bolDSOFile = True


                    End If

                End If

                strBk = "02.T_FILEINFO.データ(メモリ版)"
                bolCheckFilesFind = False

                strBk = "03.ChkRenameBat"

                ' strWk is the extension stored in file_extend. It becomes "txt" after a rename,
                ' and comparing it with infF.Extend later sets file_extend_rename_flg.
                strWk = infF.Extend

                ' With ChkRenameBat checked and pChkExecuteExtend returning ok for the extension,
                ' the file gets ".txt" appended. For example, \tools\run.bat becomes
                ' \tools\run.bat.txt, is stored with extension txt, and keeps bat in infF.Extend.
                If ChkRenameBat.Checked Then
                    strBk = "03-1.pChkExecuteExtend"
                    pRetVal = pChkExecuteExtend(infF.Extend, False)
                    If pRetVal = eRetCode.failed Then
                    Else
                        strBk = "03-2.pFileRename"
                        strWk_name_find = infF.FullName & ".txt"

                        pRetVal = pFileRename(strFolder & "\" & infF.FullName, _
                                 strFolder & "\" & strWk_name_find, False)
                        If pRetVal = eRetCode.failed Then
                        Else
                            strWk = "txt"


                            infF.FullName = infF.FullName & ".txt"
                            infF.Name = infF.Name & ".txt"

                            ' The key is rebuilt from the renamed path, so stored keys match the
                            ' file as it now exists.
                            strWk_fullname_find = infF.FullName.ToLower.Trim


                            strWk_fullname_find = StrConv(strWk_fullname_find, VbStrConv.Narrow)
                            strWk_fullname_find = strWk_fullname_find.Replace("'", "’")

                            bolRename = True

                        End If

                    End If

                End If


                strBk = "04.DataSet"

                strWk_name_find = pIn2String(infF.Name, False, "", False).ToLower.Trim

                ' Folder part of the relative path. Files at the scan root give an empty result,
                ' which is replaced by the "Rootfolder" plus tab marker.
                strWk_fullname_Org = pGetFilePathName2PathNameNet(infF.FullName)

                If strWk_fullname_Org.Length = 0 Then
                    strWk_fullname_Org = "Rootfolder" & vbTab
                End If


                strWk_name_find = StrConv(strWk_name_find, VbStrConv.Narrow)
                strWk_name_find = strWk_name_find.Replace("'", "’")

                strWk_fullname_Org = strWk_fullname_Org.Replace("'", "’")

                ' Each version-info string passes through pReplaceDbInvalidChar with 254 before it
                ' is bound as a parameter.
                infF.FileVersionStr = pReplaceDbInvalidChar(infF.FileVersionStr, 254)
                infF.FileDescription = pReplaceDbInvalidChar(infF.FileDescription, 254)
                infF.LegalCopyright = pReplaceDbInvalidChar(infF.LegalCopyright, 254)
                infF.CompanyName = pReplaceDbInvalidChar(infF.CompanyName, 254)
                infF.Comments = pReplaceDbInvalidChar(infF.Comments, 254)
                infF.InternalName = pReplaceDbInvalidChar(infF.InternalName, 254)
                infF.Language = pReplaceDbInvalidChar(infF.Language, 254)
                infF.LegalTrademarks = pReplaceDbInvalidChar(infF.LegalTrademarks, 254)
                infF.OriginalFilename = pReplaceDbInvalidChar(infF.OriginalFilename, 254)
                infF.ProductName = pReplaceDbInvalidChar(infF.ProductName, 254)
                infF.ProductVersionStr = pReplaceDbInvalidChar(infF.ProductVersionStr, 254)
                infF.ProductBuildPart = pReplaceDbInvalidChar(infF.ProductBuildPart, 254)

                strBk = "05.InSert/Update"

                If bolInsert = True Then
                    strBk = "05-1.InSert/"

                    ' The new file_id comes from the caller's counter, not from the table. The
                    ' caller must seed lngFileidCount, for example with pMDBGetMaxFileID, to avoid
                    ' duplicate ids.
                    lngFileidCount = lngFileidCount + 1

                    strSql = " InSert Into T_FILEINFO ( "

                    strSql = strSql & "  file_id"
                    strSql = strSql & " ,folder_id"

                    strSql = strSql & " ,file_fullname_org"
                    strSql = strSql & " ,file_name_org"

                    strSql = strSql & " ,file_fullname_find"
                    strSql = strSql & " ,file_name_find"


                    strSql = strSql & " ,file_foldername_org"

                    strSql = strSql & " ,file_create_ymd"
                    strSql = strSql & " ,file_write_ymd"
                    strSql = strSql & " ,file_attributes"

                    strSql = strSql & " ,file_version"
                    strSql = strSql & " ,file_extend"
                    strSql = strSql & " ,file_size"
                    strSql = strSql & " ,file_readonly"
                    strSql = strSql & " ,file_type"

                    strSql = strSql & " ,serch_date"
                    strSql = strSql & " ,serch_date_prev"

                    strSql = strSql & " ,mk_date"
                    strSql = strSql & " ,up_date"
                    strSql = strSql & " ,mk_loginuser"
                    strSql = strSql & " ,up_loginuser"
                    strSql = strSql & " ,mk_computer"
                    strSql = strSql & " ,up_computer"

                    strSql = strSql & " ,invalid_flg"

                    strSql = strSql & " ,DSO_タイトル"
                    strSql = strSql & " ,DSO_件名"
                    strSql = strSql & " ,DSO_項目分類"
                    strSql = strSql & " ,DSO_コメント"
                    strSql = strSql & " ,DSO_作成者"
                    strSql = strSql & " ,DSO_会社名"

                    strSql = strSql & " ,file_find_flg "
                    strSql = strSql & " ,シングルコーテーションフラグ "

                    strSql = strSql & " ,file_extend_org "
                    strSql = strSql & " ,file_extend_rename_flg "
                    strSql = strSql & " ,file_duplicate_count "
                    strSql = strSql & " ,BOOK_MARK_NM "

                    ' Version columns are listed only when version info was read, matching the "?"
                    ' placeholders added to the VALUES list under the same condition.
                    If infF.bolGetFileVerInfo Then

                        strSql = strSql & " ,ファイル_バージョン番号"
                        strSql = strSql & " ,ファイル_説明"
                        strSql = strSql & " ,ファイル_著作権"
                        strSql = strSql & " ,ファイル_会社名"

                        strSql = strSql & " ,ファイル_コメント"
                        strSql = strSql & " ,ファイル_内部名"
                        strSql = strSql & " ,ファイル_言語"
                        strSql = strSql & " ,ファイル_商標"
                        strSql = strSql & " ,オリジナルファイル名"
                        strSql = strSql & " ,ファイル_製品名"
                        strSql = strSql & " ,ファイル_製品バージョン"
                        strSql = strSql & " ,ファイル_製品ビルド番号"

                    End If

                    strSql = strSql & " ) Values ("
                    strSql = strSql & "  " & lngFileidCount
                    strSql = strSql & " ," & strFolderId

                    strSql = strSql & " ,'" & infF.FullName.Trim.Replace("'", "’") & "' "
                    strSql = strSql & " ,'" & pIn2String(infF.Name, False, "", False).Trim.Replace("'", "’") & "' "

                    strSql = strSql & " ,'" & strWk_fullname_find & "' "
                    strSql = strSql & " ,'" & strWk_name_find & "' "

                    strSql = strSql & " ,'" & strWk_fullname_Org & "' "

                    strSql = strSql & " , " & pCDATE & infF.DateCreate.ToString(pFORMAT_DATE_YMDTIME) & pCDATE
                    strSql = strSql & " , " & pCDATE & infF.DateWrite.ToString(pFORMAT_DATE_YMDTIME) & pCDATE
                    ' Attribute values above 30000 are stored as -9999 instead of the raw number.
                    If infF.Attributes > 30000 Then
                        strSql = strSql & " , -9999"
                    Else
                        strSql = strSql & " , " & infF.Attributes.ToString
                    End If

                    strSql = strSql & " ,'" & mSqlText(infF.FileVersion) & "' "
                    strSql = strSql & " ,'" & mSqlText(strWk) & "' "
                    strSql = strSql & " , " & infF.Size.ToString

                    If infF.IsReadOnly = True Then
                        strSql = strSql & " ,1"
                    Else
                        strSql = strSql & " ,0"
                    End If
                    strSql = strSql & " ," & infF.Type.ToString

                    strSql = strSql & " ,'" & mSqlText(txtSerchYMD.Text.Trim) & "'"
                    strSql = strSql & " ,'" & mSqlText(txtSerchYMDprev.Text.Trim) & "'"


                    ' datSt is used for both stamps, so every row written in one run carries the
                    ' same time.
                    strSql = strSql & " , " & pCDATE & datSt.ToString(pFORMAT_DATE_YMDTIME) & pCDATE
                    strSql = strSql & " , " & pCDATE & datSt.ToString(pFORMAT_DATE_YMDTIME) & pCDATE
                    strSql = strSql & " ,'" & mSqlText(pCompuerLogInUserName) & "' "
                    strSql = strSql & " ,'" & mSqlText(pCompuerLogInUserName) & "' "
                    strSql = strSql & " ,'" & mSqlText(pCompuerName) & "' "
                    strSql = strSql & " ,'" & mSqlText(pCompuerName) & "' "

                    strSql = strSql & " , " & pINT_INVALID_OFF.ToString

                    ' Only the title is cut to 250 characters; the other property fields are
                    ' written at full length.
                    If infDSOP.strTitle.Length > 250 Then
                        strSql = strSql & " ,'" & mSqlText(infDSOP.strTitle.Substring(0, 250)) & "' "
                    Else
                        strSql = strSql & " ,'" & mSqlText(infDSOP.strTitle) & "' "
                    End If
                    strSql = strSql & " ,'" & mSqlText(infDSOP.strSubject) & "' "
                    strSql = strSql & " ,'" & mSqlText(infDSOP.strCategory) & "' "
                    strSql = strSql & " ,'" & mSqlText(infDSOP.strComments) & "' "
                    strSql = strSql & " ,'" & mSqlText(infDSOP.strAuthor) & "' "
                    strSql = strSql & " ,'" & mSqlText(infDSOP.strCompany) & "' "


                    ' New rows start with file_find_flg = 1, as seen in this scan.
                    strSql = strSql & " ,1"

                    If bolCharInvalid Then
                        strSql = strSql & " ,1"

                    Else
                        strSql = strSql & " ,0"
                    End If

                    '2015/09/17
                    strSql = strSql & " ,'" & mSqlText(infF.Extend) & "' "
                    '拡張子変更処理で変更になっている.
                    If infF.Extend <> strWk Then
                        strSql = strSql & " ,1 "
                    Else
                        strSql = strSql & " ,0 "
                    End If

                    '2017/03/09
                    strSql = strSql & " , 1 "

                    ' BOOK_MARK_NM starts as the hyphen placeholder.
                    strSql = strSql & " ,'" & pMSG_HYPHEN & "' "
                    ' OLE DB binds "?" placeholders by position, not by name, so the AddWithValue
                    ' calls must follow the column order above. If(x, "") sends an empty string
                    ' instead of Nothing.
                    objCmd.Parameters.Clear()
                    If infF.bolGetFileVerInfo Then
                        strSql = strSql & " ,?"
                        strSql = strSql & " ,?"

                        strSql = strSql & " ,?"
                        strSql = strSql & " ,?"

                        strSql = strSql & " ,?"
                        strSql = strSql & " ,?"

                        strSql = strSql & " ,?"
                        strSql = strSql & " ,?"

                        strSql = strSql & " ,?"
                        strSql = strSql & " ,?"

                        strSql = strSql & " ,?"
                        strSql = strSql & " ,?"

                        objCmd.Parameters.AddWithValue("@p01", If(infF.FileVersionStr, ""))
                        objCmd.Parameters.AddWithValue("@p02", If(infF.FileDescription, ""))
                        objCmd.Parameters.AddWithValue("@p03", If(infF.LegalCopyright, ""))
                        objCmd.Parameters.AddWithValue("@p04", If(infF.CompanyName, ""))
                        objCmd.Parameters.AddWithValue("@p05", If(infF.Comments, ""))
                        objCmd.Parameters.AddWithValue("@p06", If(infF.InternalName, ""))
                        objCmd.Parameters.AddWithValue("@p07", If(infF.Language, ""))
                        objCmd.Parameters.AddWithValue("@p08", If(infF.LegalTrademarks, ""))
                        objCmd.Parameters.AddWithValue("@p09", If(infF.OriginalFilename, ""))
                        objCmd.Parameters.AddWithValue("@p10", If(infF.ProductName, ""))
                        objCmd.Parameters.AddWithValue("@p11", If(infF.ProductVersionStr, ""))
                        objCmd.Parameters.AddWithValue("@p12", If(infF.ProductBuildPart, ""))
                    End If

                    strSql = strSql & " ) "

                    ' Counted when the statement is built; the statement itself runs after the
                    ' branches.
                    lngCountInsert = lngCountInsert + 1


                Else
                    ' An existing record gets a full update when size, read-only state or any of
                    ' the six property values differs; otherwise only flags are touched.
                    If infF.Size <> infFbk.Size Then
                        bolUpdateProperty = True
                    ElseIf infF.IsReadOnly <> infFbk.IsReadOnly Then
                        bolUpdateProperty = True
                    ElseIf infDSOP.strTitle <> infDSOPBk.strTitle Then
                        bolUpdateProperty = True
                    ElseIf infDSOP.strSubject <> infDSOPBk.strSubject Then
                        bolUpdateProperty = True
                    ElseIf infDSOP.strCategory <> infDSOPBk.strCategory Then
                        bolUpdateProperty = True
                    ElseIf infDSOP.strComments <> infDSOPBk.strComments Then
                        bolUpdateProperty = True
                    ElseIf infDSOP.strAuthor <> infDSOPBk.strAuthor Then
                        bolUpdateProperty = True
                    ElseIf infDSOP.strCompany <> infDSOPBk.strCompany Then
                        bolUpdateProperty = True
                    End If

                    If bolUpdateProperty Then
                        strBk = "05-2.Update/Property"

                        strSql = "Update T_FILEINFO"
                        strSql = strSql & " SET "

                        strSql = strSql & " file_find_flg = 1"

                        strSql = strSql & ",file_size = " & infF.Size.ToString
                        ' The previous stored size is kept in file_size_prev alongside the new
                        ' size.
                        strSql = strSql & ",file_size_prev = " & infFbk.Size.ToString
                        strSql = strSql & ",file_readonly = " & infF.intReadOnlyFlg.ToString
                        strSql = strSql & ",serch_date = '" & mSqlText(txtSerchYMD.Text.Trim) & "'"
                        strSql = strSql & ",serch_date_prev = '" & mSqlText(txtSerchYMDprev.Text.Trim) & "'"

                        strSql = strSql & ",up_date      = " & pCDATE & datSt.ToString(pFORMAT_DATE_YMDTIME) & pCDATE
                        strSql = strSql & ",up_computer  = '" & mSqlText(pCompuerName) & "' "
                        strSql = strSql & ",up_loginuser = '" & mSqlText(pCompuerLogInUserName) & "' "

                        strSql = strSql & ",DSO_タイトル = '" & mSqlText(infDSOP.strTitle) & "'"
                        strSql = strSql & ",DSO_件名 = '" & mSqlText(infDSOP.strSubject) & "'"
                        strSql = strSql & ",DSO_項目分類 = '" & mSqlText(infDSOP.strCategory) & "'"
                        strSql = strSql & ",DSO_コメント = '" & mSqlText(infDSOP.strComments) & "'"
                        strSql = strSql & ",DSO_作成者 = '" & mSqlText(infDSOP.strAuthor) & "'"
                        strSql = strSql & ",DSO_会社名 = '" & mSqlText(infDSOP.strCompany) & "'"

                        ' file_extend_org is filled only while empty, so the first extension seen
                        ' survives later renames to .txt.
                        If strDbExtendOrg = "" Then
                            strSql = strSql & ",file_extend_org = '" & mSqlText(infF.Extend) & "' "

                        End If
                        If infF.Extend <> strWk Then
                            strSql = strSql & " ,file_extend_rename_flg = 1 "
                        Else
                            strSql = strSql & " ,file_extend_rename_flg = 0 "
                        End If

                        ' After a rename, the stored names and keys are rewritten so the next
                        ' scan's lookup, using the .txt name, finds this row again.
                        If bolRename = True Then

                            strSql = strSql & " ,file_fullname_org   = '" & infF.FullName.Trim.Replace("'", "’") & "' "
                            strSql = strSql & " ,file_name_org       = '" & infF.Name.Trim.Replace("'", "’") & "' "

                            strSql = strSql & " ,file_fullname_find  = '" & strWk_fullname_find & "' "
                            strSql = strSql & " ,file_name_find      = '" & strWk_name_find & "' "

                        End If

                        strSql = strSql & " Where file_id = " & lngFileID.ToString

                        lngCountUpdate = lngCountUpdate + 1

                    Else
                        ' Even without property changes, the row is marked found and its extension
                        ' and rename fields are kept current.
                        strBk = "05-3.Update/file_find_flg"
                        strSql = "Update T_FILEINFO"
                        strSql = strSql & " SET "

                        strSql = strSql & " file_find_flg = 1"
                        '2015/09/17
                        If strDbExtendOrg = "" Then
                            strSql = strSql & ",file_extend_org = '" & mSqlText(infF.Extend) & "' "
                        End If
                        If infF.Extend <> strWk Then
                            strSql = strSql & " ,file_extend_rename_flg = 1 "
                        Else
                            strSql = strSql & " ,file_extend_rename_flg = 0 "
                        End If
                        If bolRename = True Then

                            strSql = strSql & " ,file_fullname_org   = '" & infF.FullName.Trim.Replace("'", "’") & "' "
                            strSql = strSql & " ,file_name_org       = '" & infF.Name.Trim.Replace("'", "’") & "' "

                            strSql = strSql & " ,file_fullname_find  = '" & strWk_fullname_find & "' "
                            strSql = strSql & " ,file_name_find      = '" & strWk_name_find & "' "

                        End If

                        strSql = strSql & " Where file_id = " & lngFileID.ToString

                    End If

                End If

                ' One execution runs whichever INSERT or UPDATE was built; parameters are cleared
                ' afterwards for the next use of objCmd.
                objCmd.CommandText = strSql
                objCmd.ExecuteNonQuery()
                objCmd.Parameters.Clear()


                strBk = "06.pChkExecuteExtend"
                ' Marker writing is skipped for extensions pChkExecuteExtend accepts, for dll and
                ' dat, when ChkFileID is unchecked, or when properties were not read. infF.Extend
                ' still holds the original extension after a rename.
                pRetVal = pChkExecuteExtend(infF.Extend, False)

                If pRetVal = eRetCode.ok Then
                    GoTo pMDBWriteFileInfoNextInfo
                End If
                If pIn2String(infF.Extend, False, "", False).ToLower = "dll" Then
                    GoTo pMDBWriteFileInfoNextInfo
                End If
                If pIn2String(infF.Extend, False, "", False).ToLower = "dat" Then
                    GoTo pMDBWriteFileInfoNextInfo
                End If
                '2015/9/17
                If ChkFileID.Checked = False Then
                    GoTo pMDBWriteFileInfoNextInfo
                End If
                '
                If bolDSOFile = False Then
                    GoTo pMDBWriteFileInfoNextInfo


                End If

                Dim bolSetProperty As Boolean = False
                ' A new row's id came from the counter, so it is read back by key and folder
                ' before the marker is built.
                If bolInsert = True Then
                    strBk = "06-1.AddNew"

                    strSql = "Select "
                    strSql = strSql & " t.* "
                    strSql = strSql & " From T_FILEINFO as t"
                    strSql = strSql & " Where t.file_fullname_find = '" & strWk_fullname_find & "' "
                    strSql = strSql & " And   t.folder_id          =  " & strFolderId
                    objCmd.CommandText = strSql
                    mRd = objCmd.ExecuteReader()
                    If mRd.HasRows = False Then

                    Else
                        mRd.Read()

                        lngFileID = pIn2Number(mRd("FILE_ID"))

                        mRd.Close()

                        bolSetProperty = True

                    End If
                    mRd = Nothing
                Else
                    ' For an existing row, the current Subject is kept to check whether the file
                    ' already carries the same marker.
                    bolSetProperty = True

                    strWkDSOP_タイトル = infDSOP.strSubject


                End If

                If bolSetProperty Then
                    strBk = "06-2.bolSetProperty"
                    ' The Subject is replaced by the FILE_ID marker. For a new row, strWkDSOP_タイトル
                    ' is still "", so the marker is always written.
                    infDSOP.strSubject = pCreateFileInfoToFileID(lngFileID.ToString, intChange)


                    If strWkDSOP_タイトル = infDSOP.strSubject Then
                    Else

                        ' A read-only file is made writable for the property write and set
                        ' read-only again afterwards.
                        If infF.IsReadOnly = True Then
                            pRetVal = pFile2SetNotReadOnly(strFileFullPathNm)
                        Else
                            pRetVal = eRetCode.ok
                        End If

                        If pRetVal = eRetCode.failed Then
                        Else
                            strBk = "06-3.Set.DSO_件名"
                            infDSOP.bolSetSpace = True
                            pRetVal = pDSOSetFileProperty(strFileFullPathNm, infDSOP)
                            ' DSO_件名 is updated only after the write to the file succeeds, so the
                            ' table never shows a marker the file lacks.
                            If pRetVal = eRetCode.ok Then
                                strSql = "Update T_FILEINFO"
                                strSql = strSql & " SET "
                                strSql = strSql & " DSO_件名 = '" & mSqlText(infDSOP.strSubject) & "'"
                                strSql = strSql & " Where file_id = " & lngFileID.ToString
                                objCmd.CommandText = strSql
                                objCmd.ExecuteNonQuery()
                            End If

                        End If
                        If infF.IsReadOnly = True Then
                            pRetVal = pFile2SetReadOnly(strFileFullPathNm, False)
                        End If
                    End If
                End If

            End If
' Every skip path lands here and returns ok; only an exception returns failed.
pMDBWriteFileInfoNextInfo:
            pMDBWriteFileInfo = eRetCode.ok
        Catch ex As Exception
            ' The step name and the exception text go into rMsg, leaving the caller to decide how
            ' to report them.
            rMsg = "pMDBWriteFileInfo.で処理エラーがありました."
            rMsg = rMsg & vbNewLine & " STEP : " & strBk
            rMsg = rMsg & vbNewLine & " " & ex.Message
            rMsg = rMsg & vbNewLine & "のエラーがありました."
        End Try

    End Function


#End Region

#Region "INI_STATUS - 処理状態のステータス管理 - 更新・取得"
    ''' <summary>
    ''' Reads the single INI_STATUS row (ID 0): it returns STATUS_NO and fills who last updated it,
    ''' from which computer and when. With no row, pSTATUS_NO is returned and the ByRef values are
    ''' left as passed in.
    ''' </summary>
    Public Function pMDBGetStatus( _
                       ByRef rUser As String, _
                       ByRef rCompName As String, _
                       ByRef rDate As DateTime) As Integer

        pMDBGetStatus = pSTATUS_NO
        Dim strSql As String = ""
        Dim mCmd As New OleDbCommand
        Dim mRd As OleDbDataReader = Nothing
        Dim strMsg As String = ""

        Try

            mCmd.Connection = pDBConn

            strSql = "Select "
            strSql = strSql & " i.* "
            strSql = strSql & " From INI_STATUS as i"
            strSql = strSql & " Where ID = 0"
            mCmd.CommandText = strSql

            mRd = mCmd.ExecuteReader
            If mRd.HasRows = False Then
                pMDBGetStatus = pSTATUS_NO

            Else
                mRd.Read()

                pMDBGetStatus = pIn2Number(mRd("STATUS_NO"))

                rUser = pIn2String(mRd("up_loginuser"), False, "", False)
                rCompName = pIn2String(mRd("up_computer"), False, "", False)
                rDate = mRd("up_date")

            End If
            mRd.Close()
        Catch ex As Exception
            strMsg = "pMDBGetStatus.で処理エラーがありました."
            strMsg = strMsg & vbNewLine & " " & ex.Message
            strMsg = strMsg & vbNewLine & "のエラーがありました."
            MessageBox.Show(strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try

    End Function

    ''' <summary>
    ''' Upserts the INI_STATUS row with ID 0, setting STATUS_NO and the update stamps. With
    ''' bolUpdateOnly set and no row present, the UPDATE branch runs and matches nothing, so no row
    ''' is created and ok is still returned.
    ''' </summary>
    Public Function pMDBWriteStatus(intStatus As Integer, _
                                    Optional bolUpdateOnly As Boolean = False) As eRetCode

        pMDBWriteStatus = eRetCode.failed
        Dim strSql As String = ""
        Dim mCmd As New OleDbCommand
        Dim mRd As OleDbDataReader = Nothing
        Dim bolRecInsert As Boolean = False
        Dim strMsg As String = ""

        Try
            mCmd.Connection = pDBConn

            strSql = "Select "
            strSql = strSql & " i.STATUS_NO "
            strSql = strSql & " From INI_STATUS as i"
            strSql = strSql & " Where ID = 0"
            mCmd.CommandText = strSql

            mRd = mCmd.ExecuteReader
            If mRd.HasRows = False Then
                bolRecInsert = True
            Else
                bolRecInsert = False
            End If
            mRd.Close()

            strSql = ""
            ' An insert needs both a missing row and bolUpdateOnly False; every other combination
            ' builds the UPDATE.
            If bolRecInsert = True And bolUpdateOnly = False Then
                strSql = " InSert Into INI_STATUS ( "
                strSql = strSql & "  ID"
                strSql = strSql & " ,STATUS_NO"
                strSql = strSql & " ,mk_date"
                strSql = strSql & " ,up_date"
                strSql = strSql & " ,mk_loginuser"
                strSql = strSql & " ,up_loginuser"
                strSql = strSql & " ,mk_computer"
                strSql = strSql & " ,up_computer"
                strSql = strSql & " ) Values ("

                strSql = strSql & "  0"
                strSql = strSql & " ," & intStatus.ToString
                strSql = strSql & " , " & pCDATE & Now.ToString(pFORMAT_DATE_YMDTIME) & pCDATE
                strSql = strSql & " , " & pCDATE & Now.ToString(pFORMAT_DATE_YMDTIME) & pCDATE
                strSql = strSql & " ,'" & mSqlText(pCompuerLogInUserName) & "' "
                strSql = strSql & " ,'" & mSqlText(pCompuerLogInUserName) & "' "
                strSql = strSql & " ,'" & mSqlText(pCompuerName) & "' "
                strSql = strSql & " ,'" & mSqlText(pCompuerName) & "' "

                strSql = strSql & " ) "

            Else
                strSql = " UpDate INI_STATUS Set "
                strSql = strSql & " STATUS_NO = " & intStatus.ToString
                strSql = strSql & " ,up_date      =  " & pCDATE & Now.ToString(pFORMAT_DATE_YMDTIME) & pCDATE
                strSql = strSql & " ,up_computer  = '" & mSqlText(pCompuerName) & "' "
                strSql = strSql & " ,up_loginuser = '" & mSqlText(pCompuerLogInUserName) & "' "
                strSql = strSql & " Where ID = 0"
            End If
            If strSql.Length = 0 Then
            Else
                mCmd.CommandText = strSql
                mCmd.ExecuteNonQuery()

                pMDBWriteStatus = eRetCode.ok
            End If

        Catch ex As OleDb.OleDbException
            strMsg = "pMDBWriteStatus.で処理エラーがありました."
            strMsg = strMsg & vbNewLine & " " & ex.Message
            strMsg = strMsg & vbNewLine & "のエラーがありました."
            MessageBox.Show(strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Catch ex As Exception
            strMsg = "pMDBWriteStatus.で処理エラーがありました."
            strMsg = strMsg & vbNewLine & " " & ex.Message
            strMsg = strMsg & vbNewLine & "のエラーがありました."
            MessageBox.Show(strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            mCmd.Dispose()
        End Try


    End Function

#End Region

#Region "テーブル - M_COMMENT_STATUS - 処理状態のステータス管理 - 更新・取得"
    ''' <summary>
    ''' Seeds the default comment statuses for a folder once, inside a transaction.
    ''' M_FOLDER.コメント状態設定フラグ = 0 allows seeding; the statuses are inserted and the flag is set to 1.
    ''' A missing folder row or a flag already set skips seeding and returns ok. Only the full path
    ''' clears bolTrandRollback, so everything else ends in Rollback.
    ''' </summary>
    Public Function pMDBInSertCommentStatus(strFolderId As String) As eRetCode

        pMDBInSertCommentStatus = eRetCode.failed
        Dim mCmd As New OleDbCommand
        Dim mRd As OleDbDataReader = Nothing
        Dim mstrSql As String = ""
        Dim mTran As OleDbTransaction = Nothing
        Dim intIdx As Integer = 0
        Dim strName As String = ""
        Dim strMsgError As String = ""
        Dim bolCommentStInsert As Boolean = False
        Dim bolTrandRollback As Boolean = True

        Try

            mTran = pDBConn.BeginTransaction
            mCmd.Connection = pDBConn
            mCmd.Transaction = mTran

            ''未登録の場合 - コメント状態設定フラグ が価 0 の場合.

            mstrSql = "SELECT "
            mstrSql = mstrSql & " コメント状態設定フラグ "
            mstrSql = mstrSql & " FROM M_FOLDER"
            mstrSql = mstrSql & " WHERE  folder_id   =  " & strFolderId
            mCmd.CommandText = mstrSql
            mRd = mCmd.ExecuteReader
            If mRd.HasRows = False Then
                bolCommentStInsert = False
            Else
                mRd.Read()
                If pIn2Number(mRd("コメント状態設定フラグ")) = 0 Then
                    bolCommentStInsert = True
                Else
                    bolCommentStInsert = False
                End If
            End If
            mRd.Close()
            ''コメント状態設定フラグ が0である場合 - 1回のみ実行.
            If bolCommentStInsert = False Then
                GoTo pMDBInSertcommentStatusNextInfo
            End If

            ' Only indexes 0, 1, 2, 3, 5, 7 and 9 produce a status. sort_no takes the index, so 4,
            ' 6, 8 and 10 stay unused.
            For intIdx = 0 To 10
                Select Case intIdx
                    Case 0
                        strName = "--------"
                    Case 1
                        strName = "1.追  加"
                    Case 2
                        strName = "2.確  認"
                    Case 3
                        strName = "3.再確認"
                    Case 5
                        strName = "5.変  更"
                    Case 7
                        strName = "7.削  除"
                    Case 9
                        strName = "9.完  了"
                    Case Else
                        strName = ""
                End Select

                If strName.Length = 0 Then
                Else
                    ''存在してしても、エラーとしない.

                    mstrSql = " InSert Into M_COMMENT_STATUS ( "
                    mstrSql = mstrSql & "  folder_id"
                    mstrSql = mstrSql & " ,sort_no"
                    mstrSql = mstrSql & " ,status_name"
                    mstrSql = mstrSql & " ,invalid_flg"
                    mstrSql = mstrSql & " ) Values ("

                    mstrSql = mstrSql & "   " & strFolderId
                    mstrSql = mstrSql & " , " & intIdx
                    mstrSql = mstrSql & " ,'" & strName & "'"
                    mstrSql = mstrSql & " , " & pINT_INVALID_OFF.ToString
                    mstrSql = mstrSql & " ) "
                    ' Each insert has its own Try, so a failing insert (for example a duplicate)
                    ' is ignored and the loop and the flag update go on.
                    Try
                        mCmd.CommandText = mstrSql
                        mCmd.ExecuteNonQuery()
                    Catch ex As Exception

                    End Try
                End If
            Next

            ''UPDATE 処理 -------------------
            mstrSql = "Update M_FOLDER"
            mstrSql = mstrSql & " SET "
            mstrSql = mstrSql & " コメント状態設定フラグ = 1 "
            mstrSql = mstrSql & " WHERE  folder_id   =  " & strFolderId
            mCmd.CommandText = mstrSql
            mCmd.ExecuteNonQuery()

            ' Reached only after the flag update succeeds; it is the one path that commits.
            bolTrandRollback = False

pMDBInSertcommentStatusNextInfo:
            pMDBInSertCommentStatus = eRetCode.ok

        Catch ex As Exception
            strMsgError = "pMDBInSertCommentStatus.でエラーがありました."
            strMsgError = strMsgError & vbNewLine & " " & ex.Message
            MessageBox.Show(strMsgError, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            mCmd.Dispose()
        End Try

        ' Commit or rollback happens after the Try block, so an exception caught above also ends
        ' in Rollback.
        If bolTrandRollback = False Then
            mTran.Commit()
        Else
            mTran.Rollback()
        End If

    End Function

#End Region

#Region "テーブル - M_FILE_TYPE - 処理状態のステータス管理 - 更新・取得"
    ''' <summary>
    ''' Fills M_FILE_TYPE with eleven default types only when the table has no rows. DISP_NUM takes
    ''' the loop index (0 to 9, then 20), and every row gets White background and Black text.
    ''' Inserts run one by one without a transaction, so once any row exists, later calls skip
    ''' seeding.
    ''' </summary>
    Public Function pMDBInSertM_FILE_TYPE() As eRetCode

        pMDBInSertM_FILE_TYPE = eRetCode.failed
        Dim strSql As String = ""
        Dim mCmd As New OleDbCommand
        Dim mRd As OleDbDataReader = Nothing
        Dim strMsg As String = ""
        Dim lngCnt01 As Integer = 0
        Dim lngIdx01 As Integer = 0
        Dim strName As String = ""
        ' Colors are stored as the text of Win32 color numbers: "16777215" for White and "0" for
        ' Black, the same form pMDBGetStatusDiv reads for M_DIV.
        Dim strColorBack As String = CStr(System.Drawing.ColorTranslator.ToWin32(Color.White))
        Dim strColorFont As String = CStr(System.Drawing.ColorTranslator.ToWin32(Color.Black))

        Try

            mCmd.Connection = pDBConn

            ''M_FILE_TYPEが未登録の場合 - 1回のみ実行.

            strSql = "Select "
            ' An aggregate COUNT always yields one row, so the value read decides whether seeding
            ' runs.
            strSql = strSql & " COUNT(m.FILE_TYPE_NO) as 件数 "
            strSql = strSql & " From M_FILE_TYPE as m"
            mCmd.CommandText = strSql

            mRd = mCmd.ExecuteReader
            If mRd.HasRows = False Then
                lngCnt01 = 0
            Else
                mRd.Read()

                lngCnt01 = pIn2Number(mRd("件数"))

            End If
            mRd.Close()
            ''M_FILE_TYPEが0である場合 - 1回のみ実行.
            If lngCnt01 > 0 Then
                GoTo pMDBInSertM_FILE_TYPENextInfo
            End If

            For lngIdx01 = 0 To 20
                strName = ""
                Select Case lngIdx01
                    Case 0
                        strName = "概要書"
                    Case 1
                        strName = "仕様書"
                    Case 2
                        strName = "バッチファイル"
                    Case 3
                        strName = "Shell"
                    Case 4
                        strName = "実行プログラム"
                    Case 5
                        strName = "設定ファイル"
                    Case 6
                        strName = "html/htm"
                    Case 7
                        strName = "php等"
                    Case 8
                        strName = "ソースコード"
                    Case 9
                        strName = "データ"
                    Case 20
                        strName = "その他"
                    Case Else
                        strName = ""
                End Select

                If strName.Length = 0 Then
                Else

                    strSql = " InSert Into M_FILE_TYPE ( "

                    strSql = strSql & "  FILE_TYPE_NM"
                    strSql = strSql & " ,DISP_NUM"
                    strSql = strSql & " ,COLOR_BACK"
                    strSql = strSql & " ,COLOR_FONT"
                    strSql = strSql & " ,INVALID_FLG"
                    strSql = strSql & " ,MK_DATE"
                    strSql = strSql & " ,UP_DATE"
                    strSql = strSql & " ,MK_LOGINUSER"
                    strSql = strSql & " ,UP_LOGINUSER"
                    strSql = strSql & " ,MK_COMPUTER"
                    strSql = strSql & " ,UP_COMPUTER"

                    strSql = strSql & " ) Values ("

                    strSql = strSql & "  '" & strName & "'"
                    strSql = strSql & " , " & lngIdx01.ToString
                    strSql = strSql & " ,'" & strColorBack & "'"
                    strSql = strSql & " ,'" & strColorFont & "'"
                    strSql = strSql & " , " & pINT_INVALID_OFF.ToString
                    strSql = strSql & " , " & pCDATE & Now.ToString(pFORMAT_DATE_YMDTIME) & pCDATE
                    strSql = strSql & " , " & pCDATE & Now.ToString(pFORMAT_DATE_YMDTIME) & pCDATE

                    strSql = strSql & " ,'" & mSqlText(pCompuerLogInUserName) & "' "
                    strSql = strSql & " ,'" & mSqlText(pCompuerLogInUserName) & "' "
                    strSql = strSql & " ,'" & mSqlText(pCompuerName) & "' "
                    strSql = strSql & " ,'" & mSqlText(pCompuerName) & "' "

                    strSql = strSql & " ) "

                    mCmd.CommandText = strSql
                    mCmd.ExecuteNonQuery()

                End If

            Next

pMDBInSertM_FILE_TYPENextInfo:

            pMDBInSertM_FILE_TYPE = eRetCode.ok

        Catch ex As OleDb.OleDbException
            strMsg = "pMDBInSertM_FILE_TYPE.で処理エラーがありました."
            strMsg = strMsg & vbNewLine & " " & ex.Message
            strMsg = strMsg & vbNewLine & "のエラーがありました."
            MessageBox.Show(strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Catch ex As Exception
            strMsg = "pMDBInSertM_FILE_TYPE.で処理エラーがありました."
            strMsg = strMsg & vbNewLine & " " & ex.Message
            strMsg = strMsg & vbNewLine & "のエラーがありました."
            MessageBox.Show(strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            mCmd.Dispose()
        End Try

    End Function

#End Region

    ''' <summary>
    ''' Reads or writes the SQL Server connection settings file, named after the app with
    ''' "_SQLServer.ini" in the settings path, as Shift-JIS lines of the form KEY:value. eGet clears
    ''' infDb first and returns with blanks when the file is missing. Saving deletes the old file
    ''' and writes a new one. All I/O errors are ignored without a message.
    ''' </summary>
    Public Sub pGetSaveSQLServerSetting(bolGet As eGetSave, _
                                        ByRef infDb As pinfDbSetting)

        Dim msgIniPath As String = pGetPathAppPathSetting()

        Dim R As Integer
        Dim strW As String
        Dim strRec As String
        Dim iPos As Integer = 0
        Dim dblVal As Double = 0
        Dim strKeyVal As String
        Dim strVal As String = ""
        Dim dblIniVal As Double = 0
        Dim bolVal As Boolean = False

        R = FreeFile()

        strW = pAdd_PathFile(msgIniPath, pGetApp2RouteExecuteName() + "_SQLServer.ini")

        If (bolGet = eGetSave.eGet) Then

            infDb.bolConnectDb = False
            infDb.bolConnectDbTest = False
            infDb.strHostName = ""
            infDb.strDBname = ""
            infDb.strUserName = ""
            infDb.strPassword = ""

            If (File.Exists(strW) = False) Then
                Exit Sub
            End If
            Dim msr As New StreamReader(strW, System.Text.Encoding.GetEncoding("Shift-JIS"))
            Try
                Do
                    strRec = msr.ReadLine
                    ' In VB, a Nothing string compares equal to "", so the end-of-file read is
                    ' skipped here and then ends the loop.
                    If (strRec <> "") Then
                        ' The split happens at the first colon and the key keeps that colon. For
                        ' example, "SERVER_NAME:host:1" gives key "SERVER_NAME:" and value
                        ' "host:1", and "# File Make Date:..." matches no key and is ignored.
                        iPos = InStr(strRec, ":")
                        If (iPos > 0) Then
                            strKeyVal = Mid(strRec, 1, iPos)
                            strVal = Mid(strRec, iPos + 1)
                            ' Only the text "TRUE", in any letter case, counts as True; any other
                            ' value sets the boolean keys to False.
                            If UCase(strVal) = "TRUE" Then
                                bolVal = True
                            Else
                                bolVal = False
                            End If
                            dblIniVal = pIn2Number(strVal)
                            Select Case strKeyVal
                                Case "DB_CONNECT:"
                                    infDb.bolConnectDb = bolVal
                                Case "DB_CONNECT_TEST:"
                                    infDb.bolConnectDbTest = bolVal
                                Case "SERVER_NAME:"
                                    infDb.strHostName = strVal
                                Case "DATABASE:"
                                    infDb.strDBname = strVal
                                Case "USER_NAME:"
                                    infDb.strUserName = strVal
                                Case "PASS_WORD:"
                                    ' The password is stored Base64-encoded as UTF-8 and decoded
                                    ' with pBase64Decord.
                                    infDb.strPassword = pBase64Decord(strVal, "UTF-8")

                            End Select

                        End If
                    End If
                Loop Until strRec Is Nothing
                msr.Close()
            Catch ex As Exception

            End Try
        Else
            If (File.Exists(strW) = True) Then
                Try
                    File.Delete(strW)
                Catch ex As Exception

                End Try
                ' If the old file could not be removed, saving stops so no partial overwrite
                ' happens.
                If (File.Exists(strW) = True) Then
                    Exit Sub
                End If
            End If

            Dim mSw As New StreamWriter(strW, False, System.Text.Encoding.GetEncoding("Shift-JIS"))
            Try
                mSw.WriteLine("------------------------------------------------------")
                mSw.WriteLine("# File Make Date:" & Now.ToString(pFORMAT_DATE_YMDTIME))
                mSw.WriteLine("------------------------------------------------------")
                mSw.WriteLine("DB_CONNECT:" & CStr(infDb.bolConnectDb))
                mSw.WriteLine("DB_CONNECT_TEST:" & CStr(infDb.bolConnectDbTest))
                mSw.WriteLine("SERVER_NAME:" & infDb.strHostName)
                mSw.WriteLine("DATABASE:" & infDb.strDBname)
                mSw.WriteLine("USER_NAME:" & infDb.strUserName)
                ' An empty password is written as a bare key; a non-empty one is encoded with
                ' pBase64Encord, matching the decode on read.
                If infDb.strPassword.Length = 0 Then
                    mSw.WriteLine("PASS_WORD:")
                Else
                    mSw.WriteLine("PASS_WORD:" & pBase64Encord(infDb.strPassword, "UTF-8"))
                End If

                mSw.Close()
            Catch ex As Exception

            End Try
        End If

    End Sub
End Module
