' Manages the per-folder settings and maintenance jobs of the file-check form, all through the
' shared OleDb connection pDBConn. It counts matching file rows for a folder. It writes a
' tab-separated file listing for the root folder to the desktop, followed by a run log. It loads
' or saves four per-folder settings: two lists and two single text values. It also compacts and
' backs up the database file. The export sets a shared status flag to 1 before it starts and back
' to 0 on every path after that. The backup closes pDBConn and reopens it through pMDBConnect, so
' the other database methods here depend on that reconnect having run.
Imports System.IO

Partial Public Class frmFileCheck
    Inherits System.Windows.Forms.Form

#Region "MDB"


    ''' <summary>
    ''' Counts the T_FILEINFO rows for one folder whose invalid_flg is 0 and file_find_flg is 1. It
    ''' returns 0 when nothing is read or when any step throws, including CLng on a non-numeric
    ''' folder ID; an error is shown in a message box first.
    ''' </summary>
    Private Function MDBGetFileCount(strFolderID As String) As Long

        Dim strMessage As String = ""
        Dim strSQL As String = ""

        Dim lngTotal As Long = 0

        Dim objCmd As New OleDb.OleDbCommand
        Dim dr As OleDb.OleDbDataReader = Nothing

        Try
            ' pDBConn must already be open, because this method neither opens nor closes it.
            objCmd.Connection = pDBConn

            '検索
            strSQL = "SELECT "
            ' The alias 件数 is the column name read back from the reader below, so the two must
            ' stay identical.
            strSQL += " COUNT(t.folder_id) as 件数"
            strSQL += " FROM  T_FILEINFO as t"
            strSQL += " Where t.folder_id =     ?"
            strSQL += " AND   t.invalid_flg = 0 "
            strSQL += " AND   t.file_find_flg = 1 "

            objCmd.CommandText = strSQL
            ' OleDb binds parameters by the position of each ? marker, so the name given here is
            ' only a label and the order of additions is what counts.
            objCmd.Parameters.AddWithValue("@folder_id", CLng(strFolderID))

            dr = objCmd.ExecuteReader()
            ' A COUNT with no GROUP BY returns one row even when no rows match, so the read branch
            ' normally runs and yields 0 for an empty folder.
            If dr.HasRows = False Then
            Else
                dr.Read()

                lngTotal = pIn2Number(dr.Item("件数"))

            End If

            dr.Close()

        Catch ex As Exception

            strMessage = "MDBGetFileCount.で処理エラーがありました."
            strMessage = strMessage & vbCrLf & " " & ex.Message
            strMessage = strMessage & vbCrLf & "のエラーがありました."

            MessageBox.Show(Me, strMessage, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            objCmd.Dispose()
            objCmd = Nothing
        End Try

        Return lngTotal
    End Function

    ''' <summary>
    ''' Exports one line per file found under the root folder to a desktop file named after the
    ''' folder ID, then writes a summary log. Early checks (missing folder, status flag 1, locked
    ''' output file) return failed. Once past them, the method reaches the final Return eRetCode.ok
    ''' after both write blocks, whichever of their catches ran.
    ''' </summary>
    Private Function MDBFolderFileListCSV(strFolderID As String) As eRetCode

        MDBFolderFileListCSV = eRetCode.failed

        Dim strFolderRoot As String = TxtFolderRoot.Text.Trim

        ' The file is named after the ID, so folder ID 12 writes "12.csv" in the desktop path and
        ' a second run for the same ID replaces it.
        Dim strFileName As String = pAdd_PathFile(pGetPath2DeskTop, strFolderID & ".csv")

        Dim lstFile As New List(Of String) 'file name集合
        Dim strFileExtend As String = txtFileExtend.Text

        ' The timestamp has second precision, e.g. folder 12 gives "log_12_" plus 14 digits plus
        ' ".txt", so two runs in the same second share one log name.
        Dim strFileNameLog As String = pAdd_PathFile(pGetPathAppLog, "log_" & strFolderID & "_" & Format(Now, "yyyyMMddHHmmss") & ".txt")

        Dim dblCountTemp As Double = 0

        Dim strMessageBox As String = ""
        Dim strLogInUser As String = ""
        Dim strComputer As String = ""
        ' These three values are passed to pMDBGetStatus and shown to the user only when it
        ' returns 1.
        Dim dtStartDateTime As DateTime = Now

        Dim infFile As pinfFile = Nothing   'ファイル情報

        Dim lngCount As Long = 0
        Dim strLine As String = ""
        ' Start time of the listing, used for the start and duration lines of the log.
        Dim dtStartFileList As DateTime = Now

        pRetVal = pChk_Folder(strFolderRoot)
        If pRetVal = eRetCode.failed Then
            strMessageBox = "指定のフォルダが存在しませんでした."
            MessageBox.Show(Me, strMessageBox, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            Return eRetCode.failed
        End If

        '処理中フラグを確認する
        Dim intGetStatus As Integer = pMDBGetStatus(strLogInUser, strComputer, dtStartDateTime)

        '使用中のとき
        If intGetStatus = 1 Then
            ' A status of 1 means a run is recorded as in progress. The user, computer and start
            ' time filled in by the call are shown, and nothing is written. The "hh" format is the
            ' 12-hour clock with no AM/PM marker, so 13:05 shows as 01:05.
            strMessageBox = "他で処理中です."
            strMessageBox += vbCrLf & " ユーザー:" & strLogInUser.Trim
            strMessageBox += vbCrLf & " コンピュータ名:" & strComputer.Trim
            strMessageBox += vbCrLf & " 開始日:" & dtStartDateTime.ToString("MM/dd hh:mm:ss")
            MessageBox.Show(Me, strMessageBox, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            Return eRetCode.failed
        End If

        pShowMessageLabel(Me, lblMessage, True, "処理の準備中です...", 3)

        ' Marks a run as in progress. Every path after this line reaches pMDBWriteStatus(0,
        ' False), either at the locked-file exit or after the log block.
        pMDBWriteStatus(1, False)

        Try
            ' Any delete error is swallowed; the existence check that follows decides whether the
            ' file is still held open.
            If File.Exists(strFileName) Then
                Try
                    File.Delete(strFileName)
                Catch ex As Exception

                End Try

                '存在チェック
                If File.Exists(strFileName) Then
                    ' The file survived the delete, so writing would fail. The flag is cleared
                    ' before returning, because the normal reset at the end is skipped.
                    strMessageBox = "出力先ファイルが使用中のようです."
                    strMessageBox = strMessageBox & vbCrLf & " " & strFileName
                    MessageBox.Show(Me, strMessageBox, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                    pMDBWriteStatus(0, False)
                    Return eRetCode.failed
                End If
            End If

            ' Opened in overwrite mode with Shift-JIS encoding. The header written next has eight
            ' tab-separated columns, which the data lines must follow in the same order.
            Dim tw As New StreamWriter(strFileName, False, System.Text.Encoding.GetEncoding("Shift-JIS"))

            'タイトル
            tw.WriteLine("ファイル名(フル)" & vbTab & "ルートフォルダ名" & vbTab & "ファイル名" & vbTab & "拡張子" & vbTab & "容量(B)" & vbTab & "作成日" & vbTab & "更新日" & vbTab & "最終アクセス日")

            'フォルダ内のファイルリストを作成する
            pRetVal = pGetPath2FileFullNameListNetEnumerateFiles(strFolderRoot, lstFile, dblCountTemp, ChkSubFolder.Checked, strFileExtend, False, True, lblMessage, DateTime.MinValue)
            ' When enumeration fails, the output keeps only its header line and the log still
            ' records the total from lstFile.
            If pRetVal = eRetCode.failed Then
            Else
                objProgressBar.Visible = True
                objProgressBar.Minimum = 0
                ' Maximum is one above the last index, so Value (0 to Count-1) always stays in
                ' range. With an empty list Maximum is 1 and the loop body never runs.
                objProgressBar.Maximum = lstFile.Count + 1
                objProgressBar.Value = 0

                ' After a normal finish lngCount equals lstFile.Count. After Exit For it holds the
                ' zero-based index of the last row written, which the log's stop line reports.
                For lngCount = 0 To lstFile.Count - 1

                    objProgressBar.Value = lngCount

                    'ファイル情報CSV出力の準備
                    infFile = pGetFileInfo(lstFile.Item(lngCount), False, True)

                    ' "#,000" pads the index to at least three digits: 7 shows as "007" and 1234
                    ' as "1,234". The total uses "#,##0" and is not padded.
                    lblMessage.Text = "ファイル情報をCSV出力中です...(" & lngCount.ToString("#,000") & "/" & lstFile.Count.ToString("#,##0") & ")"

                    ' DoEvents runs on nine of every ten rows, skipping indexes 0, 10, 20 and so
                    ' on. It lets the label and progress bar repaint and lets queued UI events run
                    ' before mbolStop is tested below.
                    If lngCount Mod 10 <> 0 Then
                        Application.DoEvents()
                    End If

                    ' The columns match the header order. The three dates keep only yyyy/MM/dd and
                    ' drop the time, and the size is the raw byte count.
                    strLine = infFile.FullName

                    strLine = strLine & vbTab & infFile.FolderTop
                    strLine = strLine & vbTab & infFile.Name
                    strLine = strLine & vbTab & infFile.Extend
                    strLine = strLine & vbTab & infFile.Size
                    strLine = strLine & vbTab & Format(infFile.DateCreate, "yyyy/MM/dd")
                    strLine = strLine & vbTab & Format(infFile.DateWrite, "yyyy/MM/dd")
                    strLine = strLine & vbTab & Format(infFile.DateAccess, "yyyy/MM/dd")

                    tw.WriteLine(strLine)

                    ' The stop flag is tested after WriteLine, so the row in progress is always
                    ' included in the file.
                    If mbolStop = True Then
                        Exit For
                    End If
                Next
            End If

            'ファイルのCLOSE
            tw.Close()

        Catch ex As Exception

            strMessageBox = "MDBFolderFileListCSV.ファイル出力.で処理エラーがありました."
            strMessageBox = strMessageBox & vbCrLf & " " & ex.Message
            strMessageBox += vbCrLf & "のエラーがありました."

            MessageBox.Show(Me, strMessageBox, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        End Try

        'LOG出力
        Try
            ' The log is written whether or not the export block caught an error, and it
            ' overwrites any file with the same name.
            Dim twLOG As StreamWriter = New StreamWriter(strFileNameLog, False, System.Text.Encoding.GetEncoding("Shift-JIS"))

            ' The stop banner appears only when the loop was left through mbolStop. Its count is
            ' the loop index at that moment, not the number of rows written.
            If mbolStop = True Then
                twLOG.WriteLine("-----------------------------------------------------")
                twLOG.WriteLine(" 処理を中止しました." & lngCount.ToString("#,##0") & " 件目")
                twLOG.WriteLine("-----------------------------------------------------")
            End If

            twLOG.WriteLine("")
            twLOG.WriteLine(" ルートフォルダ:" & strFolderRoot)
            twLOG.WriteLine(" ルートID    :" & strFolderID)

            twLOG.WriteLine("")

            ' This is the number of files found, not the number of lines written. The two differ
            ' when the run was stopped.
            twLOG.WriteLine(" 全体件数    :" & lstFile.Count.ToString("#,##0"))
            twLOG.WriteLine(" 処理開始    :" & dtStartFileList.ToString(pFORMAT_DATE_YMDTIME))
            twLOG.WriteLine(" 処理終了    :" & Now.ToString(pFORMAT_DATE_YMDTIME))
            ' DateDiff in minutes counts minute boundaries crossed, so a start at 10:59:50 and an
            ' end at 11:00:10 log 1 minute.
            twLOG.WriteLine(" 処理時間(分):" & DateDiff(DateInterval.Minute, dtStartFileList, Now))

            twLOG.Close()

        Catch ex As Exception

            strMessageBox = "MDBFolderFileListCSV.log出力.で処理エラーがありました."
            strMessageBox = strMessageBox & vbCrLf & " " & ex.Message
            strMessageBox += vbCrLf & "のエラーがありました."

            MessageBox.Show(Me, strMessageBox, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try

        ' Clears the in-progress flag set before the export, after both the file and the log
        ' blocks.
        pMDBWriteStatus(0, False)

        ' This clears lblMessageStatus; lblMessage keeps whatever text the export loop last set.
        lblMessageStatus.Text = ""
        objProgressBar.Visible = False
        objProgressBar.Value = 0

        Return eRetCode.ok
    End Function
    ''' <summary>
    ''' フォルダごとの除外フォルダ
    ''' </summary>
    Private Function MDBWriteM_EXCLUSION_FOLDER(bolGetSave As eGetSave) As eRetCode

        ' In eGet mode, fills lstFolderExclusion from the table rows for the folder with
        ' invalid_flg 0. In any other mode, deletes every row for the folder and inserts one row
        ' per list item. The result stays failed unless every step finishes without throwing.
        MDBWriteM_EXCLUSION_FOLDER = eRetCode.failed

        Dim strMessage As String = ""
        ' CLng of this text throws for an empty or non-numeric ID. The catch then shows the
        ' message and the result stays failed.
        Dim strFolderID As String = Me.txtFolderID.Text.Trim
        Dim strFolderName As String = ""

        Dim lngI As Integer = 0

        Dim dtNow As DateTime = Now

        Dim strSQL As String = ""

        Dim objCmd As New OleDb.OleDbCommand
        Dim dr As OleDb.OleDbDataReader = Nothing

        Try
            objCmd.Connection = pDBConn

            If bolGetSave = eGetSave.eGet Then
                '読込

                'listbox CLEAR
                lstFolderExclusion.Items.Clear()
                ' Sorting is turned off so the list keeps the order given by ORDER BY FOLDER_NAME.
                lstFolderExclusion.Sorted = False

                strSQL = "SELECT "
                strSQL += " m.FOLDER_NAME "
                strSQL += " FROM  M_EXCLUSION_FOLDER as m"
                strSQL += " WHERE m.folder_id =     ?"
                strSQL += " AND   m.invalid_flg = 0 "
                strSQL += " ORDER BY m.FOLDER_NAME"

                objCmd.CommandText = strSQL
                objCmd.Parameters.Clear()
                objCmd.Parameters.AddWithValue("@folder_id", CLng(strFolderID))

                dr = objCmd.ExecuteReader()
                If dr.HasRows = False Then
                Else
                    Do While dr.Read()

                        strFolderName = pIn2String(dr.Item("FOLDER_NAME"), False, "", False)

                        '除外されるフォルダ
                        lstFolderExclusion.Items.Add(strFolderName)
                    Loop
                End If

                dr.Close()

            Else
                'データ削除
                strSQL = "DELETE "
                ' The delete has no invalid_flg filter, so it removes rows that the read above
                ' would have skipped.
                strSQL += " FROM  M_EXCLUSION_FOLDER"
                strSQL += " WHERE folder_id =     ?"
                objCmd.CommandText = strSQL
                objCmd.Parameters.Clear()
                objCmd.Parameters.AddWithValue("@folder_id", CLng(strFolderID))
                objCmd.ExecuteNonQuery()

                For lngI = 0 To lstFolderExclusion.Items.Count - 1

                    ' Single quotes in the item are passed through pReplaceSingleQuotation because
                    ' the folder name goes into the SQL as a quoted literal, not as a parameter.
                    strFolderName = pReplaceSingleQuotation(lstFolderExclusion.Items(lngI))

                    strSQL = " InSert Into M_EXCLUSION_FOLDER ( "
                    strSQL += "  FOLDER_ID"
                    strSQL += " ,FOLDER_NAME"
                    strSQL += " ,MK_DATE"
                    strSQL += " ,UP_DATE"

                    strSQL += " ,MK_LOGINUSER"
                    strSQL += " ,UP_LOGINUSER"

                    strSQL += " ,MK_COMPUTER"
                    strSQL += " ,UP_COMPUTER"

                    strSQL += " ,INVALID_FLG"
                    strSQL += " ) Values ("


                    ' FOLDER_ID is the only ? marker in this insert, so exactly one parameter is
                    ' added per row.
                    strSQL += "   ?"
                    strSQL += " ,'" & strFolderName & "'"

                    ' Both dates come from dtNow, taken once on entry, so every row saved in one
                    ' call shares the same creation and update time, wrapped on both sides by
                    ' pCDATE.
                    strSQL += " , " & pCDATE & dtNow.ToString(pFORMAT_DATE_YMDTIME) & pCDATE
                    strSQL += " , " & pCDATE & dtNow.ToString(pFORMAT_DATE_YMDTIME) & pCDATE

                    strSQL += " ,'" & pCompuerLogInUserName & "' "
                    strSQL += " ,'" & pCompuerLogInUserName & "' "

                    strSQL += " ,'" & pCompuerName & "' "
                    strSQL += " ,'" & pCompuerName & "' "

                    strSQL += " , " & pINT_INVALID_OFF.ToString

                    strSQL += " ) "

                    objCmd.CommandText = strSQL
                    ' The parameters are cleared on each pass; otherwise a second value would pile
                    ' up for the single marker.
                    objCmd.Parameters.Clear()
                    objCmd.Parameters.AddWithValue("@folder_id", CLng(strFolderID))
                    objCmd.ExecuteNonQuery()
                Next

            End If

            'OK
            MDBWriteM_EXCLUSION_FOLDER = eRetCode.ok
        Catch ex As Exception

            strMessage = "MDBWriteM_EXCLUSION_FOLDER.で処理エラーがありました."
            strMessage = strMessage & vbCrLf & " " & ex.Message
            strMessage = strMessage & vbCrLf & "のエラーがありました."

            MessageBox.Show(Me, strMessage, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        Finally
            objCmd.Dispose()
            objCmd = Nothing
        End Try

    End Function
    ''' <summary>
    ''' Keeps one text value per folder in M_EXTEND, stored trimmed and lower-cased from
    ''' txtFileExtend. The method always reads first. In eGet mode it copies the stored text to the
    ''' box. Otherwise it inserts when no row exists and updates when one does.
    ''' </summary>
    Private Function MDBWriteM_EXTEND(bolGetSave As eGetSave) As eRetCode

        MDBWriteM_EXTEND = eRetCode.failed

        Dim strMessage As String = ""
        Dim strFolderID As String = Me.txtFolderID.Text.Trim
        Dim strFileExtend As String = Me.txtFileExtend.Text.Trim.ToLower()
        Dim strFileExtendDB As String = ""

        Dim lngI As Integer = 0

        Dim dtNow As DateTime = Now

        Dim bolInsert As Boolean = False
        Dim strSQL As String = ""

        Dim objCmd As New OleDb.OleDbCommand
        Dim dr As OleDb.OleDbDataReader = Nothing

        Try
            objCmd.Connection = pDBConn

            'データの有無
            strSQL = "SELECT "
            strSQL += " m.FILE_EXTEND "
            strSQL += " FROM  M_EXTEND as m"
            ' Unlike the list tables, this query has no invalid_flg filter, and only the first
            ' returned row is used.
            strSQL += " WHERE m.folder_id = ?"

            objCmd.CommandText = strSQL
            objCmd.Parameters.Clear()
            objCmd.Parameters.AddWithValue("@folder_id", CLng(strFolderID))

            dr = objCmd.ExecuteReader()
            If dr.HasRows = False Then
                bolInsert = True
            Else
                bolInsert = False

                dr.Read()

                strFileExtendDB = pIn2String(dr.Item("FILE_EXTEND"), False, "", False)

            End If

            dr.Close()

            ' In eGet mode with no row, strFileExtendDB is still "", so the text box is emptied.
            If bolGetSave = eGetSave.eGet Then
                '読込

                '画面へ
                Me.txtFileExtend.Text = strFileExtendDB

            Else

                If bolInsert Then
                    strSQL = " InSert Into M_EXTEND ( "
                    strSQL += "  FOLDER_ID"
                    strSQL += " ,FILE_EXTEND"
                    strSQL += " ,MK_DATE"
                    strSQL += " ,UP_DATE"

                    strSQL += " ,MK_LOGINUSER"
                    strSQL += " ,UP_LOGINUSER"

                    strSQL += " ,MK_COMPUTER"
                    strSQL += " ,UP_COMPUTER"

                    strSQL += " ,INVALID_FLG"
                    strSQL += " ) Values ("

                    strSQL += "   ?"
                    strSQL += " ,?"

                    strSQL += " , " & pCDATE & dtNow.ToString(pFORMAT_DATE_YMDTIME) & pCDATE
                    strSQL += " , " & pCDATE & dtNow.ToString(pFORMAT_DATE_YMDTIME) & pCDATE

                    strSQL += " ,'" & pCompuerLogInUserName & "' "
                    strSQL += " ,'" & pCompuerLogInUserName & "' "

                    strSQL += " ,'" & pCompuerName & "' "
                    strSQL += " ,'" & pCompuerName & "' "

                    strSQL += " , " & pINT_INVALID_OFF.ToString

                    strSQL += " ) "

                    ' The values are added in marker order: folder_id then file_extend for the
                    ' insert, and the reverse for the update below.
                    objCmd.Parameters.Clear()
                    objCmd.Parameters.AddWithValue("@folder_id", CLng(strFolderID))
                    objCmd.Parameters.AddWithValue("@file_extend", strFileExtend)
                Else
                    strSQL = "UPDATE M_EXTEND"
                    strSQL += " SET "
                    strSQL += " FILE_EXTEND = ? "
                    strSQL += " WHERE folder_id = ?"

                    ' The update changes only FILE_EXTEND, so the stored dates, user and computer
                    ' keep their values from the insert.
                    objCmd.Parameters.Clear()
                    objCmd.Parameters.AddWithValue("@file_extend", strFileExtend)
                    objCmd.Parameters.AddWithValue("@folder_id", CLng(strFolderID))
                End If

                ' The same command runs either the insert or the update text, with the parameter
                ' set prepared in its branch.
                objCmd.CommandText = strSQL
                objCmd.ExecuteNonQuery()

            End If

            'OK
            MDBWriteM_EXTEND = eRetCode.ok
        Catch ex As Exception

            strMessage = "MDBWriteM_EXTEND.で処理エラーがありました."
            strMessage = strMessage & vbCrLf & " " & ex.Message
            strMessage = strMessage & vbCrLf & "のエラーがありました."

            MessageBox.Show(Me, strMessage, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            objCmd.Dispose()
            objCmd = Nothing
        End Try

    End Function
    ''' <summary>
    ''' Same load-or-replace pattern as the exclusion folder list, applied to M_EXTEND_LIST and the
    ''' lstExtension list box. In eGet mode it loads the rows with invalid_flg 0 sorted by
    ''' FILE_EXTEND. Otherwise it deletes every row for the folder and inserts each list item.
    ''' </summary>
    Private Function MDBWriteM_EXTEND_LIST(bolGetSave As eGetSave) As eRetCode

        MDBWriteM_EXTEND_LIST = eRetCode.failed

        Dim strMessage As String = ""
        Dim strFolderID As String = Me.txtFolderID.Text.Trim
        Dim strFileExtend As String = Me.txtFileExtend.Text.Trim.ToLower()
        Dim strFileExtendDB As String = ""

        Dim lngI As Integer = 0

        Dim dtNow As DateTime = Now

        Dim bolInsert As Boolean = False
        Dim strSQL As String = ""

        Dim objCmd As New OleDb.OleDbCommand
        Dim dr As OleDb.OleDbDataReader = Nothing

        Try
            objCmd.Connection = pDBConn

            If bolGetSave = eGetSave.eGet Then
                '読込

                'listbox CLEAR
                lstExtension.Items.Clear()
                lstExtension.Sorted = False

                'データの有無
                strSQL = "SELECT "
                strSQL += " m.FILE_EXTEND "
                strSQL += " FROM  M_EXTEND_LIST as m"
                strSQL += " WHERE m.folder_id =     ?"
                strSQL += " AND   m.invalid_flg = 0 "
                strSQL += " ORDER BY m.FILE_EXTEND"

                objCmd.CommandText = strSQL
                objCmd.Parameters.Clear()
                objCmd.Parameters.AddWithValue("@folder_id", CLng(strFolderID))

                dr = objCmd.ExecuteReader()

                If dr.HasRows = False Then
                Else
                    Do While dr.Read()

                        strFileExtendDB = pIn2String(dr.Item("FILE_EXTEND"), False, "", False)

                        lstExtension.Items.Add(strFileExtendDB)
                    Loop
                End If

                dr.Close()

            Else
                'データ削除
                strSQL = "DELETE "
                strSQL += " FROM M_EXTEND_LIST"
                strSQL += " WHERE folder_id =     ?"
                objCmd.CommandText = strSQL
                objCmd.Parameters.Clear()
                objCmd.Parameters.AddWithValue("@folder_id", CLng(strFolderID))
                objCmd.ExecuteNonQuery()

                For lngI = 0 To lstExtension.Items.Count - 1

                    ' Each item is passed through pReplaceSingleQuotation because it is placed in
                    ' the SQL as a quoted literal. The folder ID remains the one bound parameter.
                    strFileExtendDB = pReplaceSingleQuotation(lstExtension.Items(lngI))

                    strSQL = " InSert Into M_EXTEND_LIST ( "
                    strSQL += "  FOLDER_ID"
                    strSQL += " ,FILE_EXTEND"
                    strSQL += " ,MK_DATE"
                    strSQL += " ,UP_DATE"

                    strSQL += " ,MK_LOGINUSER"
                    strSQL += " ,UP_LOGINUSER"

                    strSQL += " ,MK_COMPUTER"
                    strSQL += " ,UP_COMPUTER"

                    strSQL += " ,INVALID_FLG"
                    strSQL += " ) Values ("

                    strSQL += "   ?"
                    strSQL += " ,'" & strFileExtendDB & "'"

                    ' Every row from one save shares the dtNow taken on entry for both its
                    ' creation and update dates.
                    strSQL += " , " & pCDATE & dtNow.ToString(pFORMAT_DATE_YMDTIME) & pCDATE
                    strSQL += " , " & pCDATE & dtNow.ToString(pFORMAT_DATE_YMDTIME) & pCDATE

                    strSQL += " ,'" & pCompuerLogInUserName & "' "
                    strSQL += " ,'" & pCompuerLogInUserName & "' "

                    strSQL += " ,'" & pCompuerName & "' "
                    strSQL += " ,'" & pCompuerName & "' "

                    strSQL += " , " & pINT_INVALID_OFF.ToString

                    strSQL += " ) "

                    objCmd.CommandText = strSQL
                    objCmd.Parameters.Clear()
                    objCmd.Parameters.AddWithValue("@folder_id", CLng(strFolderID))
                    objCmd.ExecuteNonQuery()
                Next

            End If

            'OK
            MDBWriteM_EXTEND_LIST = eRetCode.ok
        Catch ex As Exception

            strMessage = "MDBWriteM_EXTEND_LIST.で処理エラーがありました."
            strMessage = strMessage & vbCrLf & " " & ex.Message
            strMessage = strMessage & vbCrLf & "のエラーがありました."

            MessageBox.Show(Me, strMessage, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            objCmd.Dispose()
            objCmd = Nothing
        End Try

    End Function
    ''' <summary>
    ''' Mirrors MDBWriteM_EXTEND for M_EXCLUSION_EXTEND, using txtFileExclusionExtend: one text
    ''' value per folder, read first, then either copied to the box or inserted or updated.
    ''' </summary>
    Private Function MDBWriteM_EXCLUSION_EXTEND(bolGetSave As eGetSave) As eRetCode

        MDBWriteM_EXCLUSION_EXTEND = eRetCode.failed

        Dim strMessage As String = ""
        Dim strFolderID As String = Me.txtFolderID.Text.Trim
        Dim strFileExtend As String = Me.txtFileExclusionExtend.Text.Trim.ToLower()
        Dim strFileExtendDB As String = ""

        Dim lngI As Integer = 0

        Dim dtNow As DateTime = Now

        Dim bolInsert As Boolean = False
        Dim strSQL As String = ""

        Dim objCmd As New OleDb.OleDbCommand
        Dim dr As OleDb.OleDbDataReader = Nothing

        Try
            objCmd.Connection = pDBConn

            'データの有無
            strSQL = "SELECT "
            strSQL += " m.FILE_EXTEND "
            strSQL += " FROM  M_EXCLUSION_EXTEND as m"
            strSQL += " WHERE m.folder_id = ?"

            objCmd.CommandText = strSQL
            objCmd.Parameters.Clear()
            objCmd.Parameters.AddWithValue("@folder_id", CLng(strFolderID))

            dr = objCmd.ExecuteReader()
            If dr.HasRows = False Then
                bolInsert = True
            Else
                bolInsert = False

                dr.Read()

                ' Only the first row's value is used, and no invalid_flg filter applies.
                strFileExtendDB = pIn2String(dr.Item("FILE_EXTEND"), False, "", False)

            End If

            dr.Close()

            If bolGetSave = eGetSave.eGet Then
                '読込

                '画面へ
                Me.txtFileExclusionExtend.Text = strFileExtendDB

            Else

                ' An insert runs only when the read found no row for the folder; otherwise the
                ' existing row's text is overwritten.
                If bolInsert Then
                    strSQL = " InSert Into M_EXCLUSION_EXTEND ( "
                    strSQL += "  FOLDER_ID"
                    strSQL += " ,FILE_EXTEND"
                    strSQL += " ,MK_DATE"
                    strSQL += " ,UP_DATE"

                    strSQL += " ,MK_LOGINUSER"
                    strSQL += " ,UP_LOGINUSER"

                    strSQL += " ,MK_COMPUTER"
                    strSQL += " ,UP_COMPUTER"

                    strSQL += " ,INVALID_FLG"
                    strSQL += " ) Values ("

                    strSQL += "   ?"
                    strSQL += " ,?"

                    strSQL += " , " & pCDATE & dtNow.ToString(pFORMAT_DATE_YMDTIME) & pCDATE
                    strSQL += " , " & pCDATE & dtNow.ToString(pFORMAT_DATE_YMDTIME) & pCDATE

                    strSQL += " ,'" & pCompuerLogInUserName & "' "
                    strSQL += " ,'" & pCompuerLogInUserName & "' "

                    strSQL += " ,'" & pCompuerName & "' "
                    strSQL += " ,'" & pCompuerName & "' "

                    strSQL += " , " & pINT_INVALID_OFF.ToString

                    strSQL += " ) "

                    ' Values are added in the order of the ? markers, because OleDb binds by
                    ' position.
                    objCmd.Parameters.Clear()
                    objCmd.Parameters.AddWithValue("@folder_id", CLng(strFolderID))
                    objCmd.Parameters.AddWithValue("@file_extend", strFileExtend)
                Else
                    strSQL = "UPDATE M_EXCLUSION_EXTEND"
                    strSQL += " SET "
                    strSQL += " FILE_EXTEND = ? "
                    strSQL += " WHERE folder_id = ?"

                    objCmd.Parameters.Clear()
                    objCmd.Parameters.AddWithValue("@file_extend", strFileExtend)
                    objCmd.Parameters.AddWithValue("@folder_id", CLng(strFolderID))
                End If

                objCmd.CommandText = strSQL
                objCmd.ExecuteNonQuery()

            End If

            'OK
            MDBWriteM_EXCLUSION_EXTEND = eRetCode.ok
        Catch ex As Exception

            strMessage = "MDBWriteM_EXCLUSION_EXTEND.で処理エラーがありました."
            strMessage = strMessage & vbCrLf & " " & ex.Message
            strMessage = strMessage & vbCrLf & "のエラーがありました."

            MessageBox.Show(Me, strMessage, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            objCmd.Dispose()
            objCmd = Nothing
        End Try

    End Function


    ''' <summary>
    ''' Compacts the database file and copies it to the backup folder as one dated file per day. It
    ''' closes the shared connection for the duration and reconnects at the end or in the catch.
    ''' Progress and results go to lstLog.
    ''' </summary>
    Private Sub MDBBackUP(bolDaily As Boolean)

        Dim strMessageBox As String = ""
        Dim bolBackUP As Boolean = False
        ' The backup button's caption doubles as the stored date of the last backup, compared with
        ' today in yyyy/MM/dd form.
        Dim strupdate As String = cmdBackUpMDB.Text
        Dim strToday As String = Now.ToString("yyyy/MM/dd")

        Dim strFileNameMDBCurrent As String = pGetFileMDB()
        ' The source is the live file path, so the copy taken after compaction is the compacted
        ' file.
        Dim strFileNameMDBBackUpSrc As String = strFileNameMDBCurrent

        ' The name depends only on the date, so a second run on the same day replaces that day's
        ' backup.
        Dim strFileTail As String = Now.ToString("yyyyMMdd") & "_fileCheck.mdb"
        Dim strFileNameMDBBackUpDest As String = pAdd_PathFileNet(pGetPathBackUpMDB(), strFileTail)

        Dim bolCopy As Boolean = False

        Dim infFile As pinfFile = Nothing   'ファイル情報

        'ボタン
        pEnabledCommandBoutton(Me, False, False, True)

        ' Manual runs always back up. Daily runs skip when the caption already equals today, and
        ' run when the caption is not a date or holds another day.
        If bolDaily = False Then
            'Manual
            bolBackUP = True
        Else
            'Daily (Auto)
            If pIsDate(strupdate, True) = False Then
                '初期データの時
                bolBackUP = True
            Else
                If strupdate = strToday Then
                    '今日すでにバックアップ済
                    bolBackUP = False
                Else
                    '未バックアップ かつ 日付が異なる
                    bolBackUP = True
                End If
            End If
        End If

        'チェック
        If bolBackUP = False Then
            Exit Sub
        End If

        Try
            ' The connection is closed so the file can be compacted and copied. Both the success
            ' path and the catch call pMDBConnect afterwards.
            pDBConn.Close()
            pDBConn.Dispose()

            'ログのクリア
            lstLog.Items.Clear()

            'Logのパネルの準備
            panLog.Top = panBody.Top
            panLog.Visible = True

            pDoevents()

            pShowMessageLabel(Me, lblMessage, True, "MDB.最適化中です...", 3)

            'サイズ
            infFile = pGetFileInfo(strFileNameMDBCurrent, False, True)
            pPutLogListBox("最適化(開始) ..." & Now.ToString(pFORMAT_DATE_YMDTIME), False, Me.lstLog)
            ' Bytes divided by 1048576 gives MB, e.g. 157,286,400 bytes logs as "150 MB".
            pPutLogListBox("  File Size : " & (infFile.Size / 1048576).ToString("#,0") & " MB", False, Me.lstLog)

            ' A compaction failure is only logged, and the backup copy below is still attempted.
            pRetVal = pCompactDatabase40(strFileNameMDBCurrent, False, True, "", False)

            If pRetVal = eRetCode.failed Then
                pPutLogListBox("  最適化でエラーがありました.", True, Me.lstLog)
            Else
                infFile = pGetFileInfo(strFileNameMDBCurrent, False, True)
                pPutLogListBox("最適化(終了) ..." & Now.ToString(pFORMAT_DATE_YMDTIME), False, Me.lstLog)
                pPutLogListBox("  File Size : " & (infFile.Size / 1048576).ToString("#,0") & " MB", False, Me.lstLog)
            End If

            ' An existing backup for today is deleted first. If it is still there after the
            ' delete, the copy is skipped and the caption keeps its old date.
            pRetVal = pChk_File(strFileNameMDBBackUpDest)
            If pRetVal = eRetCode.ok Then
                pFileDelete(strFileNameMDBBackUpDest, "")
                pRetVal = pChk_File(strFileNameMDBBackUpDest)
                If pRetVal = eRetCode.failed Then
                    bolCopy = True
                Else
                    bolCopy = False

                    pPutLogListBox("バックアップ中止 : 既存ファイルを削除できませんでした.", True, Me.lstLog)
                End If
            Else
                bolCopy = True

            End If

            If bolCopy = False Then
            Else
                pShowMessageLabel(Me, lblMessage, True, "バックアップ中です...", 3)

                pPutLogListBox("バックアップ(開始) ..." & Now.ToString(pFORMAT_DATE_YMDTIME), False, Me.lstLog)

                '最適化後、バックアップの実施
                pFileCopy(strFileNameMDBBackUpSrc, strFileNameMDBBackUpDest, True)

                pPutLogListBox("バックアップ(終了) ..." & Now.ToString(pFORMAT_DATE_YMDTIME), False, Me.lstLog)
                pPutLogListBox("", False, Me.lstLog)

                ' The caption changes only after a copy was attempted, so a daily run that could
                ' not copy will try again next time.
                cmdBackUpMDB.Text = strToday
            End If

            ' Pauses briefly while pumping UI events before the connection is reopened.
            pSleepDoEvents(500)

            ' Reopens pDBConn so the other database methods work again after this routine.
            pRetVal = pMDBConnect(strMessageBox)

            pShowMessageLabel(Me, lblMessage, False, "MDB.最適化中です...", 3)

            ' Buttons are re-enabled here, on the path that did not throw.
            pEnabledCommandBoutton(Me, True, False, True)

        Catch ex As Exception

            strMessageBox = "MDBBackUP.で処理エラーがありました."
            strMessageBox = strMessageBox & vbCrLf & " " & ex.Message
            strMessageBox = strMessageBox & vbCrLf & "のエラーがありました."
            MessageBox.Show(Me, strMessageBox, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            ' The shared connection was closed above, so it is opened again for the later
            ' database calls.
            pRetVal = pMDBConnect(strMessageBox)

        End Try

        ' Reached after either the normal path or the catch.
        Return

    End Sub
#End Region


End Class
