' Scans a root folder on disk and reconciles its files with the T_FILEINFO rows for one folder id
' in an OLE DB database; a separate small method sets the read-only mode on the matching M_FOLDER
' row. MDBFolderSerchFiles refuses to start when the folder is missing or pMDBGetStatus reports a
' run in progress, then marks the status busy and deletes rows for excluded folder paths and
' extensions. It loads the previous rows into a list, clears their found flags and strips the root
' prefix from stored paths. It then enumerates the files and hands each one it keeps to
' pMDBWriteFileInfo, together with that list and the running counters. A completed run rebuilds
' T_EXTEND and possibly T_FOLDER, a stopped run restores the saved flags, and in every started run
' the duplicate count, the result log file and the idle status are written last.
Partial Public Class frmFileCheck
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sets MODE_READ_ONLY on the M_FOLDER row whose folder_id is strId and stamps the update time,
    ''' computer and login user. Returns ok once ExecuteNonQuery completes, even when no row
    ''' matched. Any exception, including a strId that CLng cannot convert, is shown in a message
    ''' box and returns failed.
    ''' </summary>
    Private Function MDBWriteFolderReadOnlyflg(ByVal strId As String, ByVal bolReadOnlyOn As Boolean) As basComm.eRetCode
        Dim pRetCode As basComm.eRetCode = basComm.eRetCode.failed
        Dim strSQL As String = ""
        Dim CMD As New System.Data.OleDb.OleDbCommand
        Dim strMsg As String = ""
        Dim strWork As String = ""
        Dim i As Integer = 0

        Try

            ' The flag is stored as an integer, so True becomes 1 and False 0 before it is
            ' concatenated into the SQL text.
            If bolReadOnlyOn = True Then
                i = 1
            Else
                i = 0
            End If

            CMD.Connection = basFileCheck.pDBConn

            strSQL = " UpDate M_FOLDER "
            strSQL = strSQL & " SET "
            strSQL = strSQL & " MODE_READ_ONLY = " & i

            ' The timestamp is formatted with pFORMAT_DATE_YMDTIME and written straight into the
            ' SQL between two pCDATE delimiters instead of being bound as a parameter, so it holds
            ' the local clock at the moment the statement is built.
            strSQL = strSQL & " ,up_date       =  " & basFileCheck.pCDATE & Now.ToString(basComm.pFORMAT_DATE_YMDTIME) & basFileCheck.pCDATE
            strSQL = strSQL & " ,up_computer   = ? "
            strSQL = strSQL & " ,up_loginuser  = ? "

            strSQL = strSQL & " Where folder_id = ?"
            CMD.CommandText = strSQL
            ' OleDb ignores parameter names and binds the ? markers by position, so these three
            ' calls must stay in the order up_computer, up_loginuser, folder_id. Concatenating
            ' with "" turns a Nothing name into an empty string.
            CMD.Parameters.AddWithValue("@up_computer", "" & basFileCheck.pCompuerName)
            CMD.Parameters.AddWithValue("@up_loginuser", "" & basFileCheck.pCompuerLogInUserName)
            CMD.Parameters.AddWithValue("@folder_id", CLng(strId))
            CMD.ExecuteNonQuery()

            pRetCode = basComm.eRetCode.ok

        Catch exOLE As System.Data.OleDb.OleDbException

            strWork = "MDBWriteFolderReadOnlyflg.で処理エラーがありました."
            strWork = strWork & vbCrLf & " " & exOLE.Message
            strWork = strWork & vbCrLf & "のエラーがありました."
            MessageBox.Show(Me, strWork, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        Catch ex As Exception
            strWork = "MDBWriteFolderReadOnlyflg.で処理エラーがありました."
            strWork = strWork & vbCrLf & " " & ex.Message
            strWork = strWork & vbCrLf & "のエラーがありました."
            MessageBox.Show(Me, strWork, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            ' The command is disposed on every path, but disposing it does not close the shared
            ' pDBConn connection.
            CMD.Dispose()
        End Try

        Return pRetCode

    End Function

    ''' <summary>
    ''' Runs one full scan of the folder typed in TxtFolderRoot for folder id strFolderId, using
    ''' datSt as the run start for timestamps, elapsed time and the result log. Returns ok only when
    ''' the scan finished unstopped, changed something and counted at least one file. A stop, an
    ''' unchanged scan, an empty or failed enumeration, or a caught exception returns failed, yet
    ''' each of these still runs the closing steps after the Try; only the two early guards return
    ''' before anything is changed.
    ''' </summary>
    Private Function MDBFolderSerchFiles(ByVal strFolderId As String, ByVal datSt As Date) As basComm.eRetCode

        Dim pRetCode As basComm.eRetCode = basComm.eRetCode.failed

        Dim strAp As String = TxtFolderRoot.Text.Trim

        Dim dmSerchFile As New List(Of String)

        Dim inf As New basFile.pinfFile
        Dim infAp As New basFile.pinfFile

        Dim infDSO As New basDSOFiledll.pinfDSOFile
        Dim infDSOAp As New basDSOFiledll.pinfDSOFile

        Dim strFileExtend As String = txtFileExtend.Text
        Dim dblWork As Double = 0
        Dim lngWork As Long = 0

        Dim intWork As Integer = 0
        Dim strWork As String = ""

        Dim lngFileCountFindFlg As Long = 0
        Dim lngFileCount As Long = 0
        Dim lngFileCountInsert As Long = 0
        Dim lngFileCountUpdate As Long = 0
        Dim lngFileCountDelete As Long = 0
        Dim lngFolderCount As Long = 0

        Dim lngFileCountAll As Long = 0
        Dim lngFileCountAllfind As Long = 0
        Dim lngFileCountError As Long = 0

        Dim lngFileID As Long = 0

        Dim strRootFolder As String = TxtFolderRoot.Text.Trim.ToLower
        Dim strChangeFolder As String = txtFolderChange.Text.ToLower
        Dim strSashiFolder As String = txtFolderSashi.Text.ToLower
        Dim strSerchYMD As String = txtSerchYMD.Text
        Dim strSerchYMDPrev As String = txtSerchYMDprev.Text


        Dim lngWorkFileCount As Long = CLng(basComm.pIn2Number(txtCountAll.Text))

        Dim strMsg As String = ""

        Dim boolSkiip As Boolean = False
        Dim blnFindCurrentFolder As Boolean = False
        Dim intBeginIndex As Integer = 0

        Dim folderRelativeFullName = ""

        Dim lngFileActCnt As Long = 0
        Dim lngCheckCnt As Long = 0
        Dim intCheckStep As Integer = 0
        Dim boolCheckExec As Boolean = True
        Dim strAVEEndTime As String = ""

        Dim strEndTime As String = ""
        Dim lngElapsedSec As Long = 0

        Dim strStatusUserName As String = ""
        Dim strStatusCompuerName As String = ""
        Dim datStatus_St As Date = Now

        Dim sngWorkTime As Single = 0
        ' Minutes taken by the previous run, read from txtMinute. Zero means there was no earlier
        ' timing, so the forecast shows the first-run text instead of a clock time.
        Dim sngAveTime As Single = CSng(basComm.pIn2Number(txtMinute.Text))
        Dim lngWork1 As Long = 0
        Dim lngWork2 As Long = 0

        Dim infT_FILEINFO As New basFileCheck.pinfT_FILEINFO
        Dim lstinfT_FILEINFO As New List(Of basFileCheck.pinfT_FILEINFO)

        Dim dmDuplicateFilePath As New List(Of String)
        Dim dmExclusionFolder As New List(Of String)
        Dim dmExclusionFolderPath As New List(Of String)
        Dim dmExclusionExtend As New List(Of String)

        Dim boolFind As Boolean = False
        Dim strExclusionExtend() As String = Nothing

        ' When checked, this is passed to pMDBWriteFileInfo and also forces the T_FOLDER rebuild
        ' at the end, even if no counts changed.
        Dim boolChangeStatus As Boolean = chkAllSeach.Checked

        Dim pSQL As String = ""
        Dim pDBCMD As New System.Data.OleDb.OleDbCommand
        Dim pDBCMDselect As New System.Data.OleDb.OleDbCommand
        Dim pDBReader As System.Data.OleDb.OleDbDataReader = Nothing
        Dim boolFirstFolder As Boolean = False
        Dim boolUpdateFileDuplicateCount As Boolean = False
        Dim boolNoChange As Boolean = False

        ' Checks that the root folder exists before any database work. On failure nothing has been
        ' written and the busy status is never set.
        pRetVal = pChk_Folder(strAp)
        If pRetVal = basComm.eRetCode.failed Then
            strMsg = "指定のフォルダが存在しませんでした."
            MessageBox.Show(Me, strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return basComm.eRetCode.failed
        End If

        ' DB処理状態の取得
        Dim intRetCode As Integer
        ' A result of 1 means another run holds the status; the out arguments then name its user,
        ' computer and start time. This guard must come before pMDBWriteStatus(1) below, or two
        ' scans could overlap.
        intRetCode = basFileCheck.pMDBGetStatus(strStatusUserName, strStatusCompuerName, datStatus_St)
        If intRetCode = 1 Then
            strMsg = "他で処理中です."
            strMsg = strMsg & vbCrLf & " ユーザー:" & strStatusUserName.Trim
            strMsg = strMsg & vbCrLf & " コンピュータ名:" & strStatusCompuerName.Trim
            strMsg = strMsg & vbCrLf & " 開始日:" & datStatus_St.ToString("MM/dd hh:mm:ss")
            MessageBox.Show(Me, strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return basComm.eRetCode.failed
        End If
        pShowMessageLabel(Me, lblMessage, True, "処理の準備中です...", 3)

        txtCountAll.Text = ""
        txtCountInsert.Text = ""
        txtCountUpdate.Text = ""
        txtCountDelete.Text = ""
        strAVEEndTime = "計算中"
        txtEndTime.Text = strAVEEndTime
        txtEndTime.Visible = True

        txtMinute.BackColor = txtCountAll.BackColor
        ' With sngAveTime = 12 and Now at 10:00, the forecast from the earlier timing reads 10:12.
        ' The live estimate is later appended to it as forecast -> estimate.
        If sngAveTime = 0 Then
            strAVEEndTime = "初回"
        Else
            strAVEEndTime = DateAdd(DateInterval.Minute, sngAveTime, Now).ToString("HH:mm")
        End If


        ' 除外フォルダのリストを作成
        For lngWork = 0 To lstFolderExclusion.Items.Count - 1
            ' Every entry is upper-cased. An entry without the mFOLDER_ADD_END marker is a plain
            ' folder name passed to the enumerator. An entry containing it has that marker, and
            ' any mFOLDER_ADD_HEADER marker, turned into backslashes and becomes a path fragment,
            ' matched against stored and scanned folder paths.
            If lstFolderExclusion.Items(CInt(lngWork)).ToString.ToUpper.IndexOf(mFOLDER_ADD_END) = -1 Then
                dmExclusionFolder.Add(lstFolderExclusion.Items(CInt(lngWork)).ToString.ToUpper) '頭・後ろ方式なし
            Else
                strWork = lstFolderExclusion.Items(CInt(lngWork)).ToString.ToUpper.Replace(mFOLDER_ADD_END, "\") '後ろ方式
                strWork = strWork.Replace(mFOLDER_ADD_HEADER, "\")
                dmExclusionFolderPath.Add(strWork)
            End If
        Next

        ' A checked chkExclusionExtend leaves dmExclusionExtend empty, so both the extension
        ' delete and the per-file extension check below do nothing.
        If chkExclusionExtend.Checked Then
            'なにもしない.
        Else
            ' 除外拡張子のリストを作成
            strWork = txtFileExclusionExtend.Text.Trim.ToUpper
            If strWork.Length = 0 Then
                'なにもしない
            Else
                ' The comma-separated pieces are upper-cased but not trimmed, so spaces typed
                ' around the commas stay inside each entry.
                strExclusionExtend = strWork.Split(","c)
                For lngWork = 0 To strExclusionExtend.Count - 1
                    dmExclusionExtend.Add(strExclusionExtend(CInt(lngWork)))
                Next
            End If
        End If
        ' Reset before the scan. After the loop, lngFileCountDelete = rows found by the previous
        ' run minus this count; for example, 1,000 previously found and 990 now gives 10.
        basFileCheck.plngFileCountFind = 0


        Application.DoEvents()

        '各フォルダのステイタスを処理中に変更
        basFileCheck.pMDBWriteStatus(1, False)

        ' A new list is created on every run so entries from an earlier run are not carried over;
        ' GetDAOOfficeExtensions fills it in place.
        basFileCheck.pstrDSOExtendins = New List(Of String)
        GetDAOOfficeExtensions(basFileCheck.pstrDSOExtendins)

        ' The busy status is written before this Try, and the reset to 0 after End Try runs even
        ' when an exception is caught here, because the handler does not rethrow.
        Try
            '除外フォルダのレコードを削除する.
            pDBCMD.Connection = basFileCheck.pDBConn
            pDBCMDselect.Connection = basFileCheck.pDBConn

            ' Each path fragment deletes this folder's rows whose file_foldername_org contains it
            ' anywhere; a fragment \OLD\ becomes LIKE '%\OLD\%'.
            For intWork = 0 To dmExclusionFolderPath.Count - 1
                pSQL = " DELETE "
                pSQL = pSQL & " FROM  T_FILEINFO"
                pSQL = pSQL & " WHERE folder_id = ?"
                pSQL = pSQL & " AND   file_foldername_org like ? "
                pDBCMD.CommandText = pSQL
                pDBCMD.Parameters.Clear()
                pDBCMD.Parameters.AddWithValue("@folder_id", CLng(strFolderId))
                pDBCMD.Parameters.AddWithValue("@file_foldername_org", "%" & dmExclusionFolderPath(intWork) & "%")
                pDBCMD.ExecuteNonQuery()
            Next

            '除外拡張子のレコードを削除する.
            For intWork = 0 To dmExclusionExtend.Count - 1
                pSQL = " DELETE "
                pSQL = pSQL & " FROM  T_FILEINFO"
                pSQL = pSQL & " WHERE folder_id = ?"
                pSQL = pSQL & " AND   file_extend = ? "
                pDBCMD.CommandText = pSQL
                pDBCMD.Parameters.Clear()
                pDBCMD.Parameters.AddWithValue("@folder_id", CLng(strFolderId))
                pDBCMD.Parameters.AddWithValue("@file_extend", dmExclusionExtend(intWork))
                pDBCMD.ExecuteNonQuery()
            Next

            pPutLogListBox(" 01.前回の [ すべてのファイル一覧 ] を取得しています.", False, lstLog)

            '対象フォルダのファイル一覧を取得
            pSQL = "Select "
            pSQL = pSQL & " * "
            pSQL = pSQL & " From T_FILEINFO"
            pSQL = pSQL & " Where folder_id = ?"

            pDBCMDselect.CommandText = pSQL
            pDBCMDselect.Parameters.Clear()
            pDBCMDselect.Parameters.AddWithValue("@folder_id", CLng(strFolderId))
            pDBReader = pDBCMDselect.ExecuteReader
            If pDBReader.HasRows = False Then
                'なにもしない
            Else

                ' Loads the previous state of every row for this folder into lstinfT_FILEINFO,
                ' which pMDBWriteFileInfo receives for comparison. Each date is also kept as a
                ' 14-digit year-month-day-hour-minute-second number, so a later time is always a
                ' larger integer.
                Do While pDBReader.Read = True

                    infT_FILEINFO.lngFileId = CLng(basComm.pIn2Number(pDBReader("file_id")))
                    infT_FILEINFO.lngfolder_id = CLng(basComm.pIn2Number(strFolderId))

                    infT_FILEINFO.strfile_fullname_find = pIn2String(pDBReader("file_fullname_find"), False, "", False).ToLower
                    ' CDate throws on a DBNull date, which sends the whole scan to the outer
                    ' Catch.
                    infT_FILEINFO.infFDb.DateCreate = CDate(pDBReader("FILE_CREATE_YMD"))
                    infT_FILEINFO.infFDb.DateWrite = CDate(pDBReader("FILE_WRITE_YMD"))

                    infT_FILEINFO.infFDb.DateCreateNum = CLng(basComm.pIn2Number(infT_FILEINFO.infFDb.DateCreate.ToString("yyyyMMddHHmmss")))
                    infT_FILEINFO.infFDb.DateWriteNum = CLng(basComm.pIn2Number(infT_FILEINFO.infFDb.DateWrite.ToString("yyyyMMddHHmmss")))

                    infT_FILEINFO.infFDb.Size = basComm.pIn2Number(pDBReader("file_size"))

                    If basComm.pIn2Number(pDBReader("file_readonly")) = 1 Then      ' 読み取りモード
                        infT_FILEINFO.infFDb.IsReadOnly = True
                    Else
                        infT_FILEINFO.infFDb.IsReadOnly = False
                    End If

                    infT_FILEINFO.intChangeNum = CInt(basComm.pIn2Number(pDBReader("差換え回数")))

                    infT_FILEINFO.infDSOProperty.strTitle = pIn2String(pDBReader("DSO_タイトル"), False, "", False)
                    infT_FILEINFO.infDSOProperty.strSubject = pIn2String(pDBReader("DSO_件名"), False, "", False)
                    infT_FILEINFO.infDSOProperty.strCategory = pIn2String(pDBReader("DSO_項目分類"), False, "", False)
                    infT_FILEINFO.infDSOProperty.strComments = pIn2String(pDBReader("DSO_コメント"), False, "", False)
                    infT_FILEINFO.infDSOProperty.strAuthor = pIn2String(pDBReader("DSO_作成者"), False, "", False)
                    infT_FILEINFO.infDSOProperty.strCompany = pIn2String(pDBReader("DSO_会社名"), False, "", False)

                    infT_FILEINFO.strDbExtendOrg = pIn2String(pDBReader("file_extend_org"), False, "", False)
                    infT_FILEINFO.intDbFileExtendRenameFlg = CInt(pIn2Number(pDBReader("file_extend_rename_flg")))

                    ' bolFindFile starts False for every loaded row. lngFileCountFindFlg counts
                    ' the rows the previous run marked found, the baseline for the delete count.
                    infT_FILEINFO.bolFindFile = False
                    If pIn2Number(pDBReader("file_find_flg")) = 0 Then
                        'なにもしない
                    Else
                        lngFileCountFindFlg = lngFileCountFindFlg + 1
                    End If

                    lstinfT_FILEINFO.Add(infT_FILEINFO)

                Loop
            End If
            pPutLogListBox("    File Count : " & lstinfT_FILEINFO.Count.ToString("#,0"), False, lstLog)
            pPutLogListBox(" 02.前回の [ ファイル情報を補正 ] しています.", False, lstLog)
            pDBReader.Close()

            ' ファイルフォルダーレコードを更新
            pSQL = " UpDate T_FILEINFO "
            ' Copies each row's found flag into FILE_FIND_FLG_TEMP and clears file_find_flg, so
            ' this run can mark found files afresh while the stop path can restore the old flags.
            ' file_duplicate_count returns to 1 ahead of the duplicate pass at the end.
            pSQL = pSQL & " Set "
            pSQL = pSQL & " file_find_flg = 0"
            pSQL = pSQL & ",file_duplicate_count = 1"
            pSQL = pSQL & ",FILE_FIND_FLG_TEMP   = file_find_flg"
            pSQL = pSQL & " Where folder_id = ?"
            pDBCMD.CommandText = pSQL
            pDBCMD.Parameters.Clear()
            pDBCMD.Parameters.AddWithValue("@folder_id", CLng(strFolderId))
            pDBCMD.ExecuteNonQuery()

            ' Rows still stored with the absolute root prefix are rewritten to root-relative
            ' paths; with root d:\data, the path d:\data\a\b.txt becomes \a\b.txt.
            pSQL = "Select "
            pSQL = pSQL & " file_id "
            pSQL = pSQL & " ,file_fullname_org "
            pSQL = pSQL & " ,file_fullname_find "
            pSQL = pSQL & " ,file_foldername_org "
            pSQL = pSQL & " From T_FILEINFO"
            pSQL = pSQL & " Where folder_id = ?"
            pSQL = pSQL & " And   file_fullname_org like ?"
            pDBCMDselect.CommandText = pSQL
            pDBCMDselect.Parameters.Clear()
            pDBCMDselect.Parameters.AddWithValue("@folder_id", CLng(strFolderId))
            pDBCMDselect.Parameters.AddWithValue("@file_fullname_org", strRootFolder & "%")
            pDBReader = pDBCMDselect.ExecuteReader

            If pDBReader.HasRows = False Then
                'なにもしない
            Else
                Do While pDBReader.Read = True

                    pSQL = "Update T_FILEINFO"
                    pSQL = pSQL & " SET "
                    pSQL = pSQL & " file_fullname_org = ?"
                    pSQL = pSQL & ",file_fullname_find = ?"
                    pSQL = pSQL & ",file_foldername_org = ?"
                    pSQL = pSQL & " Where file_id = ?"
                    pDBCMD.CommandText = pSQL
                    pDBCMD.Parameters.Clear()
                    ' Every occurrence of the lower-cased root is removed from all three path
                    ' columns. The parameters bind by position, so their order must match the ?
                    ' markers.
                    pDBCMD.Parameters.AddWithValue("@file_fullname_org", pIn2String(pDBReader("file_fullname_org"), False, "", False).Replace(strRootFolder, ""))
                    pDBCMD.Parameters.AddWithValue("@file_fullname_find", pIn2String(pDBReader("file_fullname_find"), False, "", False).Replace(strRootFolder, ""))
                    pDBCMD.Parameters.AddWithValue("@file_foldername_org", pIn2String(pDBReader("file_foldername_org"), False, "", False).Replace(strRootFolder, ""))
                    pDBCMD.Parameters.AddWithValue("@file_id", pIn2Number(pDBReader("file_id")))
                    pDBCMD.ExecuteNonQuery()
                Loop

            End If
            pDBReader.Close()
            ' pDBCMDselect is not used after this point; pDBCMD carries every later statement.
            pDBCMDselect.Dispose()
            pDBCMD.Parameters.Clear()

            pShowMessageLabel(Me, lblMessage, True, "ファイル一覧の取得中です...", 3)
            pPutLogListBox(" 03.ファイル一覧の取得中です.", False, lstLog)

            lblMessageStatus.Visible = True
            lblMessageStatus.Text = " ファイル一覧の取得中"
            objStatus.Visible = True

            pDoevents()
            ' Fills dmSerchFile with the file paths under strAp. The plain folder exclusions, the
            ' sub-folder checkbox and the extension filter text are passed in as arguments.
            pRetVal = pGetPath2FileFullNameListNetEnumerateFilesFolderExclusion(strAp, dmSerchFile, dblWork, dmExclusionFolder, ChkSubFolder.Checked, strFileExtend, False, True, lblMessage, Date.MinValue)

            If pRetVal = basComm.eRetCode.failed Then
                pRetCode = basComm.eRetCode.failed
            Else
                ' An empty list returns failed but leaves the Try normally, so the status reset
                ' and the log writing below still run.
                If dmSerchFile.Count = 0 Then
                    pRetCode = basComm.eRetCode.failed
                Else
                    pPutLogListBox("    File Count : " & dmSerchFile.Count.ToString("#,0"), False, lstLog)

                    pShowMessageLabel(Me, lblMessage, True, "ファイル情報を保存中...", 3)

                    lblMessageStatus.Visible = True
                    lblMessageStatus.Text = " ファイル一覧の保存中"

                    pDoevents()

                    ' The last search time moves to the previous field and datSt becomes the new
                    ' one; when there was no earlier time, both hold datSt. The no-change branch
                    ' below puts the old values back.
                    txtSerchYMDprev.Text = txtSerchYMD.Text
                    If txtSerchYMDprev.Text.Length = 0 Then
                        txtSerchYMDprev.Text = Format(datSt, pFORMAT_DATE_YMDTIME)
                    End If
                    txtSerchYMD.Text = Format(datSt, pFORMAT_DATE_YMDTIME)

                    txtMinuteprev.Text = txtMinute.Text

                    objProgressBar.Visible = True
                    objProgressBar.Minimum = 0
                    ' Maximum is Count + 1, while the loop assigns at most Count - 1, so the bar
                    ' never reaches its limit.
                    objProgressBar.Maximum = dmSerchFile.Count + 1
                    objProgressBar.Value = 0

                    ''全件件数をセット
                    lngFileCountAll = dmSerchFile.Count

                    '最大ファイルID
                    lngFileID = basFileCheck.pMDBGetMaxFileID

                    ''ファイル一覧を処理する.
                    pPutLogListBox(" 04.ファイル情報の更新中です.", False, lstLog)

                    ''終了予定時刻の計算は1%きざみで行う
                    lngCheckCnt = CLng((dmSerchFile.Count + 1) / 100)
                    ' lngCheckCnt is the number of files per one-percent step: 5,000 files give
                    ' CLng(5001 / 100) = 50. With 49 files or fewer it rounds to 0, and the
                    ' estimate is switched off so the Mod below never divides by zero.
                    If lngCheckCnt = 0 Then
                        boolCheckExec = False
                    End If

                    For lngFileActCnt = 0 To dmSerchFile.Count - 1

                        boolFind = False

                        objProgressBar.Value = CInt(lngFileActCnt)

                        'ファイル情報取得
                        inf.Extend = pGetFileName2ExtendNameNet(dmSerchFile(CInt(lngFileActCnt))).ToUpper

                        ' boolFind was just reset, so the extension check always runs. An
                        ' extension is skipped when it contains any entry, so BAK skips both BAK
                        ' and XBAK. Each matching entry adds one to lngWork2, the extension skip
                        ' count.
                        If boolFind = True Then
                            'なにもしない
                        Else
                            For intWork = 0 To dmExclusionExtend.Count - 1
                                If inf.Extend.ToUpper.IndexOf(dmExclusionExtend(intWork)) = -1 Then
                                    'なにもしない
                                Else
                                    boolFind = True
                                    lngWork2 = lngWork2 + 1
                                End If
                            Next
                        End If

                        If boolFind = True Then
                            'なにもしない
                        Else
                            ' Only files that pass the extension check are read with pGetFileInfo,
                            ' whose result replaces inf, including the Extend set above.
                            inf = pGetFileInfo(dmSerchFile(CInt(lngFileActCnt)), False, True)
                            ''ステイタスラベルへメッセージを出力
                            lblMessageStatus.Text = inf.Name
                            ''画面にメッセージを出力
                            lblMessage.Text = "ファイル情報を保存中です...( " & lngFileActCnt.ToString("#,000") & " / " & dmSerchFile.Count.ToString("#,##0") & " )"

                            '除外フォルダに一致した件数を数える
                            For intWork = 0 To dmExclusionFolderPath.Count - 1
                                ' A folder matching any path fragment is marked for skipping, and
                                ' each matching fragment adds one to lngWork1, the folder skip
                                ' count.
                                If inf.Folder.ToUpper.IndexOf(dmExclusionFolderPath(intWork)) = -1 Then
                                    'なにもしない
                                Else
                                    boolFind = True
                                    lngWork1 = lngWork1 + 1
                                End If
                            Next

                            ' The estimate is refreshed once per step interval, up to 100 steps.
                            ' File 0 is skipped because lngFileActCnt Mod lngCheckCnt is 0 there
                            ' too.
                            If lngFileActCnt = 0 Then
                                'なにもしない.
                            Else
                                If boolCheckExec = False Then
                                    '処理確認なし
                                Else
                                    If lngFileActCnt Mod lngCheckCnt = 0 Then
                                        If intCheckStep >= 100 Then
                                            'なにもしない.
                                        Else
                                            intCheckStep = intCheckStep + 1
                                            lngElapsedSec = DateDiff(DateInterval.Second, datSt, Now)
                                            ' Time per step times the steps left: after step 10
                                            ' with 120 s elapsed, (120 / 10) * (101 - 10) = 1,092
                                            ' s remain, so the finish time shown is now plus about
                                            ' 18 minutes.
                                            sngWorkTime = CSng((lngElapsedSec / intCheckStep) * (101 - intCheckStep))
                                            strEndTime = DateAdd(DateInterval.Second, sngWorkTime, Now).ToString("HH:mm")
                                            txtEndTime.Text = strAVEEndTime & " -> " & strEndTime
                                        End If
                                        Application.DoEvents()
                                    End If
                                End If
                            End If

                            ' A file under an excluded folder path is counted as skipped above and not
                            ' written, as the rows of those folders were deleted before the scan.
                            If boolFind = True Then
                                'なにもしない
                            Else
                                ' lngFileCount, lngFileCountInsert and lngFileCountUpdate change
                                ' nowhere else in this method, so every total reported later comes
                                ' from this call. On failure strMsg holds its text, and the error
                                ' number, the file and that message go to the result log.
                                pRetVal = pMDBWriteFileInfo(inf, strFolderId, strChangeFolder, strSashiFolder,
                                                            strAp, txtSerchYMD, txtSerchYMDprev, ChkFileID, datSt, pDBCMD,
                                                            ChkRenameBat, lngFileID, lngFileCount, lngFileCountInsert,
                                                            lngFileCountUpdate, strMsg, lstinfT_FILEINFO, True,
                                                            chkDSONoSerach.Checked, boolChangeStatus)
                                If pRetVal = basComm.eRetCode.failed Then
                                    lngFileCountError = lngFileCountError + 1
                                    dmDuplicateFilePath.Add("---" & lngFileCountError.ToString("#,##0"))
                                    dmDuplicateFilePath.Add(inf.FullName)
                                    dmDuplicateFilePath.Add(vbTab & strMsg)
                                Else
                                    lngFileCountAllfind = lngFileCountAllfind + 1
                                End If
                            End If

                        End If

                        ' DoEvents runs on 99 of every 100 iterations, keeping the form responsive
                        ' and letting queued UI events run before mbolStop is checked next.
                        If (lngFileActCnt Mod 100) <> 0 Then Application.DoEvents()

                        If mbolStop = True Then Exit For
                    Next lngFileActCnt

                    objProgressBar.Value = 0
                    objProgressBar.Visible = False

                    If mbolStop = True Then
                        'なにもしない.
                    Else
                        ' Skipped after a stop, because files not yet reached would wrongly count
                        ' as deleted.
                        lngFileCountDelete = lngFileCountFindFlg - basFileCheck.plngFileCountFind
                    End If
                    lblMessageStatus.Text = ""

                    If mbolStop = True Then
                        pPutLogListBox(">>>>", False, lstLog)
                        pPutLogListBox(" 99.中止しました.", False, lstLog)
                        pPutLogListBox("   全件件数(対象)     :  " & lngFileCountAll.ToString("#,##0"), False, lstLog)
                        pPutLogListBox("   調査件数           :  " & lngFileCountAllfind.ToString("#,##0"), False, lstLog)

                        lblMessage.Text = "中止処理中です..."

                        pDoevents()
                        pSQL = " UpDate T_FILEINFO "
                        ' Restores the saved flag only on rows the previous run had found, so
                        ' files the loop did not reach before the stop still count as present.
                        pSQL = pSQL & " Set "
                        pSQL = pSQL & " file_find_flg = FILE_FIND_FLG_TEMP "
                        pSQL = pSQL & ",file_duplicate_count = 1"
                        pSQL = pSQL & " WHERE folder_id = ?"
                        pSQL = pSQL & " AND   FILE_FIND_FLG_TEMP = 1 "

                        pDBCMD.CommandText = pSQL
                        pDBCMD.Parameters.Clear()
                        pDBCMD.Parameters.AddWithValue("@folder_id", CLng(strFolderId))
                        pDBCMD.ExecuteNonQuery()

                        ' After a stop, the total comes from a fresh database count instead of the
                        ' partial lngFileCount.
                        txtCountAll.Text = MDBGetFileCount(txtFolderID.Text).ToString("#,0")

                        MDBUpdateM_FOLDER(txtFolderID.Text, True)

                    Else

                        ' When nothing was inserted, updated or deleted, the search times go back
                        ' to their values from before the run, T_EXTEND and T_FOLDER are left
                        ' alone, and pRetCode stays failed.
                        If lngFileCountInsert = 0 And
                                lngFileCountUpdate = 0 And
                                lngFileCountDelete = 0 Then

                            pPutLogListBox(" 99.変更はありませんでした.", False, lstLog)

                            txtCountAll.Text = lngFileCount.ToString("#,0")

                            txtSerchYMD.Text = strSerchYMD
                            txtSerchYMDprev.Text = strSerchYMDPrev

                        Else


                            pPutLogListBox(" 99.終了しました.", False, lstLog)
                            pPutLogListBox("   全件件数(対象)     :  " & lngFileCountAll.ToString("#,##0"), False, lstLog)
                            pPutLogListBox("   調査件数           :  " & lngFileCountAllfind.ToString("#,##0"), False, lstLog)

                            pPutLogListBox("   追加件数           :  " & lngFileCountInsert.ToString("#,##0"), False, lstLog)
                            pPutLogListBox("   更新件数           :  " & lngFileCountUpdate.ToString("#,##0"), False, lstLog)

                            pPutLogListBox("   Skip件数(フォルダ) :  " & lngWork1.ToString("#,##0"), False, lstLog)
                            pPutLogListBox("   Skip件数(拡張子)   :  " & lngWork2.ToString("#,##0"), False, lstLog)

                            pPutLogListBox("   削除件数(前回比較) :  " & lngFileCountDelete.ToString("#,##0"), False, lstLog)

                            txtCountAll.Text = lngFileCount.ToString("#,##0")

                            txtCountInsert.Text = lngFileCountInsert.ToString("#,##0")
                            txtCountUpdate.Text = lngFileCountUpdate.ToString("#,##0")
                            txtCountDelete.Text = lngFileCountDelete.ToString("#,##0")
                            ' Elapsed minutes to two decimals; 450 s gives 7.50. This becomes
                            ' sngAveTime for the next run's forecast.
                            txtMinute.Text = Format(DateDiff(DateInterval.Second, datSt, Now) / 60, "#,##0.00")

                            ' TxtSerchCount grows only when the new and previous search times fall
                            ' on different calendar days, so two runs on one day count once.
                            strSerchYMD = Format(CDate(txtSerchYMD.Text), "yyyyMMdd")
                            strSerchYMDPrev = Format(CDate(txtSerchYMDprev.Text), "yyyyMMdd")
                            If strSerchYMD = strSerchYMDPrev Then
                                'なにもしない
                            Else
                                TxtSerchCount.Text = CStr(basComm.pIn2Number(TxtSerchCount.Text) + 1)
                            End If

                            pPutLogListBox(" xx.終了処理中です(拡張子リスト作成中です).", False, lstLog)

                            '最終更新しておく.
                            MDBUpdateM_FOLDER(txtFolderID.Text, True)

                            ' Rebuilds T_EXTEND from scratch with one row per distinct non-empty
                            ' file_extend_org among the rows marked found in this run.
                            pSQL = " Delete From T_EXTEND"
                            pSQL = pSQL & " Where folder_id = ?"
                            pDBCMD.CommandText = pSQL
                            pDBCMD.Parameters.Clear()
                            pDBCMD.Parameters.AddWithValue("@folder_id", CLng(strFolderId))
                            pDBCMD.ExecuteNonQuery()

                            pSQL = " InSert Into T_EXTEND( "
                            pSQL = pSQL & " folder_id"
                            pSQL = pSQL & ",file_extend"
                            pSQL = pSQL & ") "
                            pSQL = pSQL & " Select "
                            pSQL = pSQL & " folder_id"
                            pSQL = pSQL & " ,file_extend_org"
                            pSQL = pSQL & " From T_FILEINFO"
                            pSQL = pSQL & " Where folder_id = ?"

                            '今回処理されたレコードのみ(中止を考慮)
                            pSQL = pSQL & " And file_find_flg  = 1 "
                            pSQL = pSQL & " And file_extend_org <>'' "
                            pSQL = pSQL & " Group by folder_id,file_extend_org"

                            pDBCMD.CommandText = pSQL
                            pDBCMD.Parameters.Clear()
                            pDBCMD.Parameters.AddWithValue("@folder_id", CLng(strFolderId))
                            pDBCMD.ExecuteNonQuery()

                            ' Only a run that counted at least one file reaches ok.
                            If lngFileCount > 0 Then

                                '対象フォルダのレコード件数を取得.
                                pSQL = "Select "
                                pSQL = pSQL & " COUNT(folder_id) as 件数 "
                                pSQL = pSQL & " From T_FOLDER"
                                pSQL = pSQL & " Where folder_id = ?"

                                pDBCMD.CommandText = pSQL
                                pDBCMD.Parameters.Clear()
                                pDBCMD.Parameters.AddWithValue("@folder_id", CLng(strFolderId))
                                pDBReader = pDBCMD.ExecuteReader

                                If pDBReader.HasRows = False Then
                                    'なにもしない
                                Else
                                    pDBReader.Read()
                                    lngFolderCount = CLng(basComm.pIn2Number(pDBReader("件数")))
                                End If
                                pDBReader.Close()

                                ' T_FOLDER is rebuilt when any count changed, when it has no rows
                                ' for this folder yet, or when the all-search option is on.
                                If lngFileCountInsert > 0 Or
                                        lngFileCountUpdate > 0 Or
                                        lngFileCountDelete > 0 Or
                                         lngFolderCount = 0 Or
                                         boolChangeStatus = True Then

                                    pShowMessageLabel(Me, lblMessage, True, "フォルダ階層情報の調査中です...", 3)
                                    pPutLogListBox(" xx.終了処理中です(構成情報変更中).", False, lstLog)

                                    pRetVal = MDBCreateTFolder(strFolderId)

                                End If


                                pRetCode = basComm.eRetCode.ok
                            End If

                        End If

                    End If


                    ' Runs after every completed enumeration, stopped or not. Rows with no
                    ' BOOK_MARK_NM receive pMSG_HYPHEN, placed in the SQL as a quoted literal.
                    pSQL = "UPDATE T_FILEINFO"
                    pSQL = pSQL & " SET "
                    pSQL = pSQL & " BOOK_MARK_NM  = '" & pMSG_HYPHEN & "' "
                    pSQL = pSQL & " WHERE folder_id    = ?"
                    pSQL = pSQL & " AND   BOOK_MARK_NM IS NULL "
                    pDBCMD.CommandText = pSQL
                    pDBCMD.Parameters.Clear()
                    pDBCMD.Parameters.AddWithValue("@folder_id", CLng(strFolderId))
                    pDBCMD.ExecuteNonQuery()
                End If
            End If

        Catch ex As Exception
            ' The error is shown and also added to the result log; execution then continues with
            ' the closing steps below.
            strMsg = "MDBFolderSerchFiles.で処理エラーがありました."
            strMsg = strMsg & vbCrLf & " " & ex.Message
            strMsg = strMsg & vbCrLf & "のエラーがありました."
            MessageBox.Show(Me, strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            dmDuplicateFilePath.Add(strMsg)

        End Try

        lblMessageStatus.Text = ""
        lblMessageStatus.Visible = False

        ' The result log ends with either a stop notice or the run totals, the timing and the
        ' folder exclusion list.
        If mbolStop = True Then
            dmDuplicateFilePath.Add("  処理を中止しました.")
        Else
            dmDuplicateFilePath.Add("  ファイル数           : " & lngFileCount.ToString("#,##0"))
            dmDuplicateFilePath.Add("  追加件数             : " & lngFileCountInsert.ToString("#,##0"))
            dmDuplicateFilePath.Add("  更新件数             : " & lngFileCountUpdate.ToString("#,##0"))

            dmDuplicateFilePath.Add("  Skip件数(フォルダ)   : " & lngWork1.ToString("#,##0"))
            dmDuplicateFilePath.Add("  Skip件数(拡張子)     : " & lngWork2.ToString("#,##0"))

            dmDuplicateFilePath.Add("  開始時間             : " & datSt.ToString("HH:mm") & " ⇒ " & Now.ToString("HH:mm"))
            dmDuplicateFilePath.Add("  処理時間             : " & txtMinute.Text & " 分")


            If lstFolderExclusion.Items.Count = 0 Then
                'なにもしない
            Else
                dmDuplicateFilePath.Add("")
                dmDuplicateFilePath.Add("  除外フォルダ")
                For lngWork = 0 To lstFolderExclusion.Items.Count - 1
                    dmDuplicateFilePath.Add("             : " & lstFolderExclusion.Items(CInt(lngWork)).ToString)
                Next
            End If

        End If

        dmDuplicateFilePath.Add("")
        pPutLogListBox("", False, lstLog)

        lblMessageStatus.Text = ""
        pShowMessageLabel(Me, lblMessage, True, "重複件数調査中です...", 3)

        pPutLogListBox(" xx.終了処理中です(重複件数チェック).", False, lstLog)

        ' Duplicate counting runs after every started scan, including a stop or a caught error,
        ' and adds its lines to the same list the log file receives next.
        pRetVal = MDBUpDateFileDuplicateCount(txtFolderID.Text, datSt, dmDuplicateFilePath)

        ''Resultログファイルを出力
        PutLogToFile(strFolderId, dmDuplicateFilePath, datSt)

        '各フォルダのステイタスを状態に戻す.
        basFileCheck.pMDBWriteStatus(0, False)

        ' mbolStop is cleared only after every closing step has read it, so the next run starts
        ' unstopped.
        mbolStop = False
        txtEndTime.Visible = False

        Return pRetCode

    End Function

End Class
