' Post-processes file-scan rows in an OLE DB database for one folder id and drives the form's
' progress and status controls while doing so. MDBCreateTFolder rebuilds T_FOLDER from the found
' rows of T_FILEINFO, then adds any missing T_FOLDER3 summary rows grouped by a path of up to
' three levels. MDBUpDateFileDuplicateCount writes a duplicate count onto T_FILEINFO rows and
' appends summary lines to a caller's list, and PutLogToFile writes a list of that kind to a
' Shift-JIS text file. All database methods share pDBConn, and every method takes strFolderId
' unquoted into its SQL. SetCheckBoxForeColor and MDBFolderSerchExcelFullText only update the
' form's look and its progress bar.
Option Explicit On

Imports System.IO
Imports System.Data.OleDb
Imports Microsoft.Win32.Registry
Imports VB = Microsoft.VisualBasic

Partial Public Class frmFileCheck
    Inherits System.Windows.Forms.Form

    'Windows フォーム デザイナーで必要です。

    '------------------------------------------------------------------------------------
    ' 機能      : ファイルフォルダ情報を生成する(T_FOLDER)
    ' 
    ' 返り値    : True  - 登録成功
    '           : False - 登録失敗
    ' 
    ' 機能説明  : TFOLDER情報を生成する
    ' 
    ' 備考      : 
    ' 
    '------------------------------------------------------------------------------------
    Private Function MDBCreateTFolder(ByVal strFolderId As String) As eRetCode

        ' The result stays failed unless every statement succeeds and ok is set at the end of the
        ' Try; the Exit Function in Catch therefore returns failed.
        MDBCreateTFolder = eRetCode.failed

        '***************************************************************************
        ' 変数定義
        '***************************************************************************
        Dim strSQL As String = ""
        ' objDBCmd runs the reader and the existence lookups, while objFolderCmd runs the updates,
        ' because those updates run while the reader on objDBCmd is still open.
        Dim objDBCmd As New OleDbCommand
        Dim objFolderCmd As New OleDbCommand
        Dim MsgText As String = ""
        Dim RsSet As OleDbDataReader = Nothing

        Dim strFolderNameOrg As String = ""
        Dim strParentDir As String = ""
        Dim strFileList() As String = Nothing

        Dim lngFilesCount As Integer = 0
        Dim lngInsertCnt As Integer = 0

        ' -1 means no path has been queued; strFileList still has one slot from ReDim
        ' strFileList(0), but the later For 0 To lngCount loop runs no times.
        Dim lngCount As Integer = -1
        Dim lngIdx As Integer = 0
        Dim strFolders() As String = Nothing
        Dim lngFolderLevel As Integer = -1
        Dim bolSame As Boolean = False

        '***************************************************************************
        ' メイン処理
        '***************************************************************************
        Dim strUser As String = pGetUserName()
        Dim strComputer As String = pGetComputerName()

        'セットフォルダを調査する
        ReDim strFileList(0)

        Try
            objDBCmd.Connection = pDBConn
            objFolderCmd.Connection = pDBConn

            '登録済みのデータを削除する
            'シングルコーテーションあり、フォルダ名が°を含む場合、DB登録できないため
            strSQL = " DELETE From T_FOLDER"
            ' strFolderId is placed unquoted into the SQL text, so it must already be a valid SQL
            ' literal such as a numeric id; deleting first lets a rerun rebuild the rows instead
            ' of adding to them.
            strSQL &= " Where folder_id = " & strFolderId

            objDBCmd.CommandText = strSQL
            objDBCmd.ExecuteNonQuery()

            ' Adds one row per distinct file_foldername_org among found files (file_find_flg = 1),
            ' with ファイル数 as that folder's row count; the level fields start at 0 and
            ' FILE_FOLDERNAME3 at the pMSG_HYPHEN text until the update below fills them.
            strSQL = " InSert Into T_FOLDER "
            strSQL &= " Select "
            strSQL &= " folder_id"
            strSQL &= " ,file_foldername_org"
            strSQL &= " ,MAX(シングルコーテーションフラグ) as シングルコーテーションフラグ"
            strSQL &= " ,COUNT(シングルコーテーションフラグ) as ファイル数"
            strSQL &= " ,0 as 階層数"
            strSQL &= " ,'" & pMSG_HYPHEN & "' as FILE_FOLDERNAME3 "
            strSQL &= " ,0 as 階層数3"
            strSQL &= " From T_FILEINFO"
            strSQL &= " Where folder_id = " & strFolderId
            strSQL &= " And file_find_flg  = 1 "
            strSQL &= " Group by folder_id,file_foldername_org"
            objDBCmd.CommandText = strSQL
            objDBCmd.ExecuteNonQuery()

            'フォルダー情報を読み込む
            strSQL = "Select "
            strSQL &= " * "
            strSQL &= " From T_FOLDER"
            strSQL &= " Where folder_id = " & strFolderId
            strSQL &= " Order by file_foldername_org"
            objDBCmd.CommandText = strSQL
            RsSet = objDBCmd.ExecuteReader

            ' With no rows the T_FOLDER3 step below is skipped as well, yet the function still
            ' returns ok.
            If RsSet.HasRows = False Then
                '該当するレコードがありません
            Else
                Do While RsSet.Read
                    strFolderNameOrg = pIn2String(RsSet.Item("file_foldername_org"), False, "", False)
                    ' lngFilesCount is the pCountChar result for "\" and is stored as 階層数; 0 skips
                    ' the update below and 1 skips queuing.
                    lngFilesCount = pCountChar(strFolderNameOrg, "\")

                    strParentDir = ""
                    Dim strFolder As String() = strFolderNameOrg.Split("\"c)

                    ' Limits the level to at most 3 segments after the first one, e.g. "x\a\b\c\d"
                    ' splits into 5 parts, giving 3, while "x\a" gives 1.
                    If strFolder.Count > 3 Then
                        lngFolderLevel = 3
                    Else
                        lngFolderLevel = strFolder.Count - 1
                    End If
                    ' The loop starts at 1, so the first segment is never included and the result
                    ' always begins with "\": "x\a\b\c\d" builds "\a\b\c", and "x\a" builds "\a".
                    For i As Integer = 1 To lngFolderLevel
                        If i = 0 Then
                            strParentDir = strFolder(i).Trim
                        Else
                            strParentDir &= "\" & strFolder(i).Trim
                        End If
                    Next


                    ' Names with a count of 0 keep the placeholder values from the grouped insert,
                    ' so they later group under the pMSG_HYPHEN text in T_FOLDER3.
                    If lngFilesCount = 0 Then
                        '最上階層処理なにもしない
                    Else
                        strSQL = "UPDATE T_FOLDER"
                        strSQL &= " SET "
                        strSQL &= " 階層数           = " & lngFilesCount.ToString
                        ' OleDb binds "?" markers by position and ignores parameter names, so the
                        ' Add calls below must stay in the order FILE_FOLDERNAME3, then
                        ' file_foldername_org.
                        strSQL &= ",FILE_FOLDERNAME3 = ?"
                        strSQL &= ",階層数3          = " & lngFolderLevel.ToString
                        strSQL &= " Where folder_id = " & strFolderId
                        strSQL &= " And   file_foldername_org = ? "

                        objFolderCmd.CommandText = strSQL
                        objFolderCmd.Parameters.Clear()
                        objFolderCmd.Parameters.AddWithValue("@FILE_FOLDERNAME3", strParentDir.Trim)
                        objFolderCmd.Parameters.AddWithValue("@file_foldername_org", pIn2String(RsSet.Item("file_foldername_org"), False, "", False))
                        objFolderCmd.ExecuteNonQuery()
                    End If


                    ' Every count other than 1, including 0, queues the name after it is converted
                    ' by pGetFilePathName2PathNameNet.
                    If lngFilesCount = 1 Then
                        '1階層目はフォルダではない
                    Else
                        lngCount = lngCount + 1
                        ' ReDim Preserve grows the array by one slot per queued name while keeping
                        ' earlier entries.
                        ReDim Preserve strFileList(lngCount)
                        strFileList(lngCount) = pGetFilePathName2PathNameNet(strFolderNameOrg)
                    End If

                Loop

                RsSet.Close()

                'フォルダ数分のパスを作成
                'フォルダ一覧に無いフォルダ追加
                For lngIdx = 0 To lngCount
                    strSQL = "Select "
                    strSQL &= " COUNT(folder_id) as 件数 "
                    strSQL &= " From T_FOLDER"
                    strSQL &= " Where folder_id = " & strFolderId
                    strSQL &= " And   file_foldername_org = ? "
                    objDBCmd.CommandText = strSQL
                    objDBCmd.Parameters.Clear()
                    ' If(..., "") turns Nothing into an empty string, so the parameter always
                    ' carries a value.
                    objDBCmd.Parameters.AddWithValue("@file_foldername_org", If(strFileList(lngIdx), ""))
                    RsSet = objDBCmd.ExecuteReader

                    ' The COUNT query always returns one row, and bolSame becomes True when it is
                    ' nonzero; because the check runs before each insert, a path queued twice is
                    ' inserted only once.
                    bolSame = False
                    If RsSet.HasRows = False Then
                        bolSame = False
                    Else
                        RsSet.Read()
                        If pIn2Number(RsSet.Item("件数")) = 0 Then
                            '該当するレコードがありません
                        Else
                            bolSame = True
                        End If
                    End If
                    ' The reader must be closed before the insert and before the next
                    ' ExecuteReader, because both use the same connection and command.
                    RsSet.Close()
                    If bolSame Then
                        '重複は追加しない
                    Else
                        ' Depth, level and parent path are derived exactly as in the first loop,
                        ' so added rows group the same way in T_FOLDER3.
                        lngFilesCount = pCountChar(strFileList(lngIdx), "\")

                        strFolderNameOrg = strFileList(lngIdx)
                        lngFilesCount = pCountChar(strFolderNameOrg, "\")

                        strParentDir = ""
                        Dim strFolder As String() = strFolderNameOrg.Split("\"c)

                        If strFolder.Count > 3 Then
                            lngFolderLevel = 3
                        Else
                            lngFolderLevel = strFolder.Count - 1
                        End If

                        For i As Integer = 1 To lngFolderLevel
                            If i = 0 Then
                                strParentDir = strFolder(i).Trim
                            Else
                                strParentDir &= "\" & strFolder(i).Trim
                            End If
                        Next

                        ' Values map in column order: name (?), quote flag 0, file count 0, 階層数 =
                        ' depth, 階層数3 = level, FILE_FOLDERNAME3 (?); parameters are therefore
                        ' added name first, then parent path.
                        strSQL = " InSert Into T_FOLDER ( "
                        strSQL &= " folder_id"
                        strSQL &= " ,file_foldername_org"
                        strSQL &= " ,シングルコーテーションフラグ"
                        strSQL &= " ,ファイル数"
                        strSQL &= " ,階層数"
                        strSQL &= " ,階層数3"
                        strSQL &= " ,FILE_FOLDERNAME3"
                        strSQL &= " ) Values ("
                        strSQL &= " " & strFolderId
                        strSQL &= " ,? "
                        strSQL &= " ,0"
                        strSQL &= " ,0 "
                        strSQL &= " ," & lngFilesCount.ToString
                        strSQL &= " ," & lngFolderLevel.ToString
                        strSQL &= " ,? "
                        strSQL &= " ) "
                        objFolderCmd.CommandText = strSQL
                        objFolderCmd.Parameters.Clear()
                        objFolderCmd.Parameters.AddWithValue("@file_foldername_org", If(strFileList(lngIdx), ""))
                        objFolderCmd.Parameters.AddWithValue("@FILE_FOLDERNAME3", strParentDir)
                        objFolderCmd.ExecuteNonQuery()
                    End If
                Next

                ' Groups this folder id's T_FOLDER rows by FILE_FOLDERNAME3, summing ファイル数 and
                ' taking the smallest 階層数3, e.g. "x\a\b\c\d" (3 files) and "x\a\b\c\e" (2 files)
                ' yield one "\a\b\c" row with 5. The LEFT JOIN with the IS NULL filter inserts
                ' only groups not already in T_FOLDER3, which is never deleted here, so existing
                ' rows are kept as they are.
                strSQL = " InSert Into T_FOLDER3 ( "
                strSQL &= "  FOLDER_ID"
                strSQL &= " ,FILE_FOLDERNAME3"
                strSQL &= " ,ファイル数"
                strSQL &= " ,階層数3"
                strSQL &= " ,COMMENT"
                strSQL &= " ,INVALID_FLG"
                strSQL &= " ,MK_DATE"
                strSQL &= " ,UP_DATE"
                strSQL &= " ,MK_LOGINUSER"
                strSQL &= " ,UP_LOGINUSER"
                strSQL &= " ,MK_COMPUTER"
                strSQL &= " ,UP_COMPUTER"
                strSQL &= " ) "

                strSQL &= " SELECT"
                strSQL &= "  " & strFolderId
                strSQL &= ", t.FILE_FOLDERNAME3"
                strSQL &= ", t.FILE_COUNT"
                strSQL &= ", t.階層数3"
                strSQL &= ",'" & pMSG_HYPHEN & "'"
                strSQL &= ",  " & pINT_INVALID_OFF.ToString
                ' Creation and update times are both the current time, written as quoted text in
                ' pFORMAT_DATE_YMDTIME.
                strSQL &= ", '" & Now.ToString(pFORMAT_DATE_YMDTIME) & "' "
                strSQL &= ", '" & Now.ToString(pFORMAT_DATE_YMDTIME) & "' "
                strSQL &= ", ?"
                strSQL &= ", ?"
                strSQL &= ", ?"
                strSQL &= ", ?"
                strSQL &= " FROM( "
                strSQL &= "      SELECT "
                strSQL &= "       t.folder_id "
                strSQL &= "      ,t.FILE_FOLDERNAME3"
                strSQL &= "      ,SUM(t.ファイル数) as FILE_COUNT"
                strSQL &= "      ,MIN(t.階層数3) as 階層数3"
                strSQL &= "      FROM T_FOLDER AS t"
                strSQL &= "      WHERE t.folder_id = " & strFolderId
                strSQL &= "      GROUP BY t.folder_id,t.FILE_FOLDERNAME3"
                strSQL &= " ) as T"
                strSQL &= " LEFT OUTER JOIN T_FOLDER3 as t3"
                strSQL &= "    ON  t.folder_id        = t3.folder_id"
                strSQL &= "    AND t.FILE_FOLDERNAME3 = t3.FILE_FOLDERNAME3"
                strSQL &= " WHERE t3.FILE_FOLDERNAME3 is null"
                objDBCmd.CommandText = strSQL
                objDBCmd.Parameters.Clear()
                ' The four "?" markers are bound by position: creating user, updating user,
                ' creating computer, updating computer.
                objDBCmd.Parameters.AddWithValue("@MK_LOGINUSER", If(strUser, ""))
                objDBCmd.Parameters.AddWithValue("@UP_LOGINUSER", If(strUser, ""))
                objDBCmd.Parameters.AddWithValue("@MK_COMPUTER", If(strComputer, ""))
                objDBCmd.Parameters.AddWithValue("@UP_COMPUTER", If(strComputer, ""))
                lngInsertCnt = objDBCmd.ExecuteNonQuery()

            End If

            MDBCreateTFolder = eRetCode.ok

        Catch ex As Exception
            ' Any database error is shown in a message box, and the function returns failed.
            MsgText = "CreatetFolder.で処理エラーがありました."
            MsgText &= vbCrLf & " " & ex.Message
            MsgText &= vbCrLf & "のエラーがありました."
            MessageBox.Show(Me, MsgText, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Function
        Finally
            ' Runs on every exit path, including the Exit Function in Catch, so a reader left open
            ' by an exception is closed.
            If RsSet IsNot Nothing AndAlso Not RsSet.IsClosed Then RsSet.Close()
        End Try

    End Function

    '------------------------------------------------------------------------------------
    ' 機能      : ファイル情報更新(T_FILEINFO)
    ' 
    ' 返り値    : True  - 登録成功
    '           : False - 登録失敗
    ' 
    ' 機能説明  : 
    ' 
    ' 備考      : 
    ' 
    '------------------------------------------------------------------------------------
    Private Function MDBUpDateFileDuplicateCount(ByVal strFolderId As String, ByVal datSt As Date, ByVal strLogs As List(Of String)) As eRetCode
        ' Returns failed on error; the cleanup after End Try runs on both success and failure.
        MDBUpDateFileDuplicateCount = eRetCode.failed

        '***************************************************************************
        ' 変数定義
        '***************************************************************************
        Dim strSQL As String = ""
        Dim strSQL2 As String = ""
        Dim objDBCmd As New OleDbCommand
        Dim objDBCmd2 As New OleDbCommand
        Dim RsSet As OleDbDataReader = Nothing
        Dim MsgText As String = ""
        Dim colList As New List(Of minfFile)
        Dim objinfFile As New minfFile

        ' The base message is captured once so the row counter is appended to it each time instead
        ' of piling up.
        Dim lblMsg As String = lblMessage.Text.Trim

        Dim catchErr As String = ""
        Dim lngData As Long = 0
        Dim lngMsgCount As Long = 0
        Dim lngMsgPoint As Long = 0
        Dim lngCount As Long = 0
        Dim lngReadCount As Long = 0
        Dim bolMsg As Boolean = True

        ' datStart is this method's own start time and is the base of the finish estimate, while
        ' the elapsed seconds are measured from the caller's datSt.
        Dim datStart As Date = Now
        Dim lngSec As Long = 0
        Dim dblTime As Single = 0
        Dim strTime As String = ""
        ' Holds the previous estimate, shown before the arrow; "--:--" is shown until a first
        ' estimate exists.
        Dim strTimeOVer As String = "--:--"

        ' The stop button stays hidden, and mbolStop is cleared so that an earlier stop request
        ' cannot end this loop.
        lblMessageStatus.Visible = True
        txtEndTime.Text = "計算中"
        txtEndTime.Visible = True
        txtEndTime.BringToFront()
        CmdStop.Visible = False
        lblStop.Visible = False
        mbolStop = False
        pDoevents()

        'フルテキスト調査
        Try
            objDBCmd.Connection = pDBConn
            objDBCmd2.Connection = pDBConn

            ' The subquery picks the names of this folder's flagged rows updated at or after
            ' datSt; the outer query then counts all flagged rows of the folder with those names,
            ' whatever their date, and HAVING keeps only names seen more than once. For example, a
            ' name on 3 rows, one of them updated in this run, returns 件数 3.
            strSQL = "Select "
            strSQL &= "  t.file_name_find "
            strSQL &= " ,COUNT(t.file_name_find) as 件数"
            strSQL &= " From T_FILEINFO as t"
            strSQL &= "    INNER JOIN ("
            strSQL &= "        SELECT DISTINCT folder_id,file_name_find"
            strSQL &= "        FROM T_FILEINFO "
            strSQL &= "        WHERE folder_id  = " & strFolderId
            ' pCDATE is placed on both sides of the formatted date to form the date literal.
            strSQL &= "        AND   up_date   >= " & pCDATE & datSt.ToString(pFORMAT_DATE_YMDTIME) & pCDATE
            strSQL &= "        AND   file_find_flg <> 0"
            strSQL &= "  ) t1"
            strSQL &= "    ON   t.folder_id      = t1.folder_id"
            strSQL &= "    AND  t.file_name_find = t1.file_name_find"
            strSQL &= " Where t.folder_id = " & strFolderId
            strSQL &= " And   t.file_find_flg <> 0"
            strSQL &= " Group by t1.folder_id,t.file_name_find"
            strSQL &= " HAVING Count(t.file_name_find) > 1"

            objDBCmd.CommandText = strSQL
            RsSet = objDBCmd.ExecuteReader

            If RsSet.HasRows = False Then
                '該当するレコードがありません
            Else
                Do While RsSet.Read
                    objinfFile.strFolderId = strFolderId

                    '検索ファイル名
                    objinfFile.strFile_namefind = pIn2String(RsSet.Item("file_name_find"), False, "", False).ToLower

                    '重複数
                    lngData = pIn2Number(RsSet.Item("件数"))
                    ' Caps the stored count at 9999, so 12000 is stored as 9999.
                    If lngData > 9999 Then
                        lngData = 9999
                    End If
                    objinfFile.lngCount = lngData

                    colList.Add(objinfFile)
                Loop
            End If
            RsSet.Close()

            If colList.Count > 0 Then
                ' "/" yields a Double, and assigning it to a Long rounds half to even: 120 names
                ' give 121/50 = 2.42, which becomes 2; 25 names give 0.52, which becomes 1; 24
                ' names give 0.5, which becomes 0 and turns the estimate off, avoiding Mod by
                ' zero.
                lngMsgCount = ((colList.Count + 1) / 50)
                If lngMsgCount = 0 Then
                    bolMsg = False
                End If
                objProgressBar.Visible = True
                objProgressBar.Minimum = 0
                ' The maximum is one above the number of names, so Value (at most the number of
                ' names) never exceeds it.
                objProgressBar.Maximum = colList.Count + 1
                objProgressBar.Value = 0

                For lngCount = 0 To colList.Count - 1
                    lngReadCount += 1
                    objinfFile = colList(lngCount)

                    If lngReadCount = 1 Then
                    Else
                        If bolMsg Then
                            ' The estimate is refreshed every lngMsgCount rows, at most 50 times,
                            ' with the first row skipped.
                            If (lngReadCount Mod lngMsgCount) = 0 Then
                                If (lngMsgPoint < 50) Then
                                    lngMsgPoint += 1
                                    lngSec = DateDiff(DateInterval.Second, datSt, Now)
                                    ' Seconds per checkpoint times the checkpoints left (51 -
                                    ' lngMsgPoint); e.g. 60 s at checkpoint 3 gives 20 × 48 = 960
                                    ' s, shown as datStart plus 16 minutes.
                                    dblTime = (lngSec / lngMsgPoint) * (51 - lngMsgPoint)
                                    strTime = DateAdd(DateInterval.Second, dblTime, datStart).ToString("HH:mm")
                                    txtEndTime.Text = strTimeOVer & " -> " & strTime
                                    strTimeOVer = strTime
                                End If
                                System.Windows.Forms.Application.DoEvents()
                            End If
                        End If
                    End If

                    ' The counter label is refreshed on each row whose number is not a multiple of
                    ' 100.
                    If (lngReadCount Mod 100) <> 0 Then
                        lblMessage.Text = lblMsg & " ( " & lngReadCount.ToString("#,0") & " / " & colList.Count.ToString("#,0") & " )"
                        System.Windows.Forms.Application.DoEvents()
                    End If

                    objProgressBar.Value = lngReadCount
                    lblMessageStatus.Text = catchErr


                    ' Sets the count on every row of this folder with the name, with no
                    ' file_find_flg filter, so unflagged rows sharing the name also receive it.
                    strSQL2 = "Update T_FILEINFO "
                    strSQL2 &= " Set "
                    strSQL2 &= " file_duplicate_count = " & objinfFile.lngCount.ToString
                    strSQL2 &= " Where folder_id      = " & strFolderId
                    strSQL2 &= " And   file_name_find = ? "
                    objDBCmd2.CommandText = strSQL2
                    objDBCmd2.Parameters.Clear()
                    objDBCmd2.Parameters.AddWithValue("@file_name_find", objinfFile.strFile_namefind)
                    objDBCmd2.ExecuteNonQuery()

                    ' mbolStop can change during the DoEvents calls above; the loop then ends
                    ' after the current row's update, and the log lines are still written.
                    If mbolStop = True Then
                        Exit For
                    End If

                Next

            End If

            ' 重複件数 is the number of duplicated names, not the number of rows updated.
            strLogs.Add("ファイルの重複調査")
            strLogs.Add("              開始 : " & datSt.ToString("HH:mm"))
            strLogs.Add("　　　　　　　終了 : " & Now.ToString("HH:mm"))
            strLogs.Add("          重複件数 : " & colList.Count.ToString("#,0"))

            MDBUpDateFileDuplicateCount = eRetCode.ok

        Catch ex As Exception
            MsgText = "MDBUpDateFileDuplicateCount.で処理エラーがありました."
            MsgText &= vbCrLf & " " & ex.Message
            MsgText &= vbCrLf & "のエラーがありました."
            MessageBox.Show(Me, MsgText, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ' vbCrLf is replaced by "." so the error text stays on one log line.
            strLogs.Add("処理エラー : MDBUpDateFileDuplicateCount")
            strLogs.Add("　　　　　　 " & MsgText.Replace(vbCrLf, "."))
        End Try

        '終了処理
        objProgressBar.Visible = False
        objProgressBar.Value = 0

        lblMessageStatus.Text = ""
        lblMessageStatus.Visible = False
        lblStop.Visible = False
        mbolStop = False

        txtEndTime.Visible = False
        System.Windows.Forms.Application.DoEvents()
    End Function

    '------------------------------------------------------------------------------------
    ' 機能      : SetCheckBoxForeColor
    ' 
    ' 返り値    : 
    ' 
    ' 機能説明  : 
    ' 
    ' 備考      : 
    ' 
    '------------------------------------------------------------------------------------
    Private Sub SetCheckBoxForeColor()

        '***************************************************************************
        ' 変数定義
        '***************************************************************************
        Dim objControl1 As Control
        Dim objControl2 As Control
        Dim objCheckBox As CheckBox

        '***************************************************************************
        ' メイン処理
        '***************************************************************************

        'チェックボックスのチェックを初期化する
        For Each objControl1 In Me.Controls
            ' Controls with a non-empty Tag are left as they are; a Panel with a Tag is skipped
            ' along with all its children.
            If pIn2String(objControl1.Tag, False, "", False) <> "" Then
                'Tagに値がある場合は処理をしない
                Continue For
            End If

            ' Matches the exact runtime type name, so subclasses with other names are not treated
            ' as check boxes or panels, and only one level of Panel nesting is visited.
            If objControl1.GetType().Name.ToLower = "checkbox" Then
                '-----------------------------------
                'チェックボックスの場合
                '-----------------------------------
                objCheckBox = objControl1
                ' Changes BackColor only: checked boxes turn LightGreen, and unchecked ones take
                ' the form's BackColor.
                If objCheckBox.Checked = False Then
                    objCheckBox.BackColor = Me.BackColor
                Else
                    objCheckBox.BackColor = Color.LightGreen
                End If
            ElseIf objControl1.GetType().Name.ToLower = "panel" Then
                '-----------------------------------
                'パネルの場合
                '-----------------------------------
                For Each objControl2 In objControl1.Controls
                    If pIn2String(objControl2.Tag, False, "", False) <> "" Then
                        'Tagに値がある場合は処理をしない
                        Continue For
                    End If

                    If objControl2.GetType().Name.ToLower = "checkbox" Then
                        '-----------------------------------
                        'チェックボックスの場合
                        '-----------------------------------
                        objCheckBox = objControl2
                        If objCheckBox.Checked = False Then
                            objCheckBox.BackColor = Me.BackColor
                        Else
                            objCheckBox.BackColor = Color.LightGreen
                        End If
                    End If
                Next
            End If
        Next

        ' Lets the form repaint the new colours at once.
        System.Windows.Forms.Application.DoEvents()

    End Sub

    '------------------------------------------------------------------------------------
    ' 機能      : ファイルフォルダ情報を生成する(T_FOLDER)
    ' 
    ' 返り値    : True  - 登録成功
    '           : False - 登録失敗
    ' 
    ' 機能説明  : TFOLDER情報を生成する
    ' 
    ' 備考      : 
    ' 
    '------------------------------------------------------------------------------------
    Private Function MDBFolderSerchExcelFullText(ByVal strFolderId As String) As eRetCode

        ' Returns failed only when an exception occurs, and does so without any message.
        MDBFolderSerchExcelFullText = eRetCode.failed

        '***************************************************************************
        ' 変数定義
        '***************************************************************************
        Dim strSQL As String = ""
        Dim objDBCmd As New OleDbCommand
        Dim objDBCmd2 As New OleDbCommand
        Dim RsSet As OleDbDataReader = Nothing
        Dim catchErr As String = ""
        Dim lngCount As Long = 0

        'フルテキスト調査
        Try
            objDBCmd.Connection = pDBConn

            ' Extensions are compared with these three literal values, so stored values must match
            ' them exactly, e.g. xls without a dot.
            strSQL = "Select "
            strSQL &= " COUNT(t.file_name_find) as 件数"
            strSQL &= " From T_FILEINFO as t"

            strSQL &= " Where t.folder_id = " & strFolderId
            strSQL &= " And   t.file_find_flg <> 0"
            strSQL &= " And   t.file_extend in('xls','xlsx','xlsm')"

            objDBCmd.CommandText = strSQL
            RsSet = objDBCmd.ExecuteReader

            If RsSet.HasRows = False Then
                '該当するレコードがありません
            Else
                ' The aggregate returns a single row; the loop just adds its count.
                Do While RsSet.Read
                    lngCount = lngCount + pIn2Number(RsSet.Item("件数"))
                Loop
            End If

            RsSet.Close()

            ' When no Excel rows are found, nothing more is done and ok is returned.
            If lngCount > 0 Then
                objProgressBar.Visible = True
                objProgressBar.Minimum = 0
                objProgressBar.Maximum = lngCount + 1
                objProgressBar.Value = 0

                ' Uses the same filter as the count, so each row read advances the bar by one and
                ' the bar stops at the count, below its maximum; the column values are not used.
                strSQL = "Select "
                strSQL &= "  t.file_fullname_org"
                strSQL &= " ,t.シングルコーテーションフラグ"
                strSQL &= " From T_FILEINFO as t"

                strSQL &= " Where t.folder_id = " & strFolderId
                strSQL &= " And   t.file_find_flg <> 0"
                strSQL &= " And   t.file_extend in('xls','xlsx','xlsm')"
                strSQL &= " Order by t.file_fullname_org"

                objDBCmd.CommandText = strSQL
                RsSet = objDBCmd.ExecuteReader

                If RsSet.HasRows = False Then
                    '該当するレコードがありません
                Else
                    Do While RsSet.Read
                        objProgressBar.Value += 1
                    Loop
                End If
                RsSet.Close()
            End If

            MDBFolderSerchExcelFullText = eRetCode.ok

        Catch ex As Exception
            ' Errors are swallowed, and the caller sees only the failed code.
            Exit Function
        End Try

    End Function

    '------------------------------------------------------------------------------------
    ' 機能      : ログ出力を行う
    '
    ' 返り値    : 
    '
    ' 機能説明  : 
    ' 
    ' 備考      : 
    ' 
    '------------------------------------------------------------------------------------
    Private Sub PutLogToFile(ByVal strFolderId As String, ByVal strLogs As List(Of String), ByVal datSt As Date)

        '***************************************************************************
        ' 変数定義
        '***************************************************************************
        Dim objSW As StreamWriter = Nothing
        ' The file is named log_<folder id>_<start time to the second>.txt in the pGetPathAppLog
        ' folder, so two runs for the same id started in the same second write the same file.
        Dim strPath As String = pAdd_PathFileNet(pGetPathAppLog(), "log_" & strFolderId & "_" & datSt.ToString("yyyyMMddHHmmss") & ".txt")
        Dim lngLoop As Integer = 0
        Dim strFolder As String = LstFolder.Text.Trim

        Try
            ' False means overwrite, and the text is written in Shift-JIS.
            objSW = New StreamWriter(strPath, False, System.Text.Encoding.GetEncoding("Shift-JIS"))
            objSW.WriteLine("#--------------------------------------------------")
            objSW.WriteLine("# App Name    : " & pGetAppExeName())
            objSW.WriteLine("# App Version : " & pGetAppVersion(True))
            objSW.WriteLine("#")
            ' The header records the root folder text from TxtFolderRoot.
            objSW.WriteLine("# Foder       : " & TxtFolderRoot.Text.Trim)
            objSW.WriteLine("#--------------------------------------------------")

            objSW.WriteLine("")
            ' Writes each collected line on its own line, with a blank line before and after the
            ' block.
            For lngLoop = 0 To strLogs.Count - 1
                objSW.WriteLine(strLogs(lngLoop))
            Next
            objSW.WriteLine("")

            ' Closing flushes the buffered text to disk.
            objSW.Close()

        Catch ex As Exception
            ' A write failure is swallowed silently; the caller gets no indication.
            Exit Sub
        End Try

    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Disposes designer components only during an explicit dispose, and the Finally always
            ' passes the call on to the base form.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
