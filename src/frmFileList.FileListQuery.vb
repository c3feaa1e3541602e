' Loads the file records that match the form's filter into objGrid, running a count query first
' and asking for confirmation when more than 10,000 rows would be shown. It then reads the joined
' rows and fills one grid row per file. Each row gets text columns, marker columns, colours picked
' from the status, folder, missing-file, status-division, search-target, date and file-type rules,
' and the file's comments from a second query run for that file. Auto-sizing and redraw stay off
' while the grid fills and are restored afterwards. The method returns eRetCode.ok only once the
' data reader has produced rows and the read loop has ended.
Imports weldaVex.basCommForm
Imports weldaVex.basComm
Imports weldaVex.basFile
Imports weldaVex.basFileCheck
Imports weldaVex.basDB
Imports weldaVex.basDirectory

Partial Public Class frmFileList
    Inherits System.Windows.Forms.Form

    '**************************************************
    '    概要：T_FILEINFO を読み込む
    '    機能：
    '    備考：
    '**************************************************
    Private Function MDBGetTFILEINFO_List() As eRetCode

        ' Stays eRetCode.failed on every path that shows no data: zero matches, a declined
        ' confirmation, an empty data reader, or an exception before the loop finishes.
        Dim lngRetCode As eRetCode = eRetCode.failed
        Dim strSQL As String = ""
        Dim strSQL_Part1 As String = ""
        Dim strSQL_Part2 As String = ""
        Dim strSQL_Part3 As String = ""

        Dim objCmd As New OleDb.OleDbCommand
        Dim objRecord As OleDb.OleDbDataReader = Nothing

        Dim objCmdComment As New OleDb.OleDbCommand
        Dim objRecordComment As OleDb.OleDbDataReader = Nothing

        Dim strErrMsg As String = ""
        Dim blnRecordRead As Boolean = False
        Dim lngCurRowNo As Integer = 0
        Dim lngFolderIdCur As Long = 0
        ' Folder ID taken from the form; a row whose folder_id differs from it gets the
        ' folder-mismatch row colours.
        Dim lngFolderId As Long = pIn2Number(txtFolderID.Text)
        Dim lngRecCount As Long = 0
        Dim strCurFileID As String = ""
        Dim strFolderChange As String = txtFolderChange.Text
        Dim strDestFile As String = ""
        Dim strComment2 As String = ""

        Dim strSearchFile As String = ""
        ' Starts as the status combo text, but each row overwrites it with that row's 状態 value
        ' while status data is loaded; the status-division colouring further down compares against
        ' this value.
        Dim strDiv As String = cmbStatus.Text.Trim
        Dim lngFileType As Integer = 0
        Dim strFileTypeNm As String = ""
        Dim strFileComment As String = ""
        Dim lngCheckFlg As Integer = 0
        Dim strCommWk As String = ""
        Dim lngComment As Integer = 0
        Dim intFileComment As Integer = 0
        ' Optional search date; when it is not empty it is compared as text with mk_date formatted
        ' "yyyy/MM/dd", so it must be in that same form to match.
        Dim strSerchDate As String = pIn2String(txtSerchYMDLast.Text)
        Dim strFolderFull As String = ""
        Dim lngDiv As Integer = 0
        Dim lngDiv_prev As Integer = 0
        Dim lngCountSashi As Integer = 0
        Dim lngCountSashi_prev As Integer = 0
        ' The current year is read once, so every row's check date is compared against the same
        ' year.
        Dim lngYear_now As Integer = Year(Now)
        Dim lngYear_file As Integer = 0

        ' Status colours and the folder-mismatch, missing-file and today colours, loaded once for
        ' the selected folder and then read for every row; bolReadData tells whether status data
        ' was found.
        Dim pinfStatusDiv As New weldaVex.basFileCheck.pinfStatusDiv

        Dim colBack As System.Drawing.Color = System.Drawing.Color.White
        Dim colFont As System.Drawing.Color = System.Drawing.Color.Black
        Dim bolColor As Boolean = False
        Dim bolRouteUnMatch As Boolean = False

        '共通情報取得
        Call GridIni(False)
        ' Grid redraw is switched off here and back on near the end, after the column sizing, and
        ' that restore runs on every exit path, including a cancel or an error.
        Call pControlRedrawOff(objGrid)
        Call pMDBGetStatusDiv(txtFolderID.Text.Trim, pinfStatusDiv)
        TxtNum.Text = ""
        LstCommentCurr.Items.Clear()

        ' Counts the rows added by the loop; sashi mode may later set it to 1.
        pintSerchCount = 0
        Call SetCheckBoxForeColor()

        Try
            objCmd.Connection = pDBConn
            objCmdComment.Connection = pDBConn

            ' Auto-sizing is turned off while rows are added, so the grid does not re-measure its
            ' columns for each new row; the pass after the Try sets the sizes again.
            objGrid.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
            objGrid.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None
            For Each col As DataGridViewColumn In objGrid.Columns
                col.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            Next
            mbolGridEventsOn = True

            strSQL_Part1 = "SELECT "
            strSQL_Part1 &= " t.* "
            strSQL_Part1 &= " ,m.folder_name as folder_name_root"
            strSQL_Part1 &= " ,f.FILE_TYPE_NM "
            strSQL_Part1 &= " ,f.COLOR_BACK "
            strSQL_Part1 &= " ,f.COLOR_FONT "

            ' The parentheses around the first join follow the Access (Jet) rule for chaining more
            ' than one join in one FROM clause.
            strSQL_Part2 = " From ("
            strSQL_Part2 &= " T_FILEINFO as t"
            strSQL_Part2 &= "     LEFT OUTER JOIN M_FOLDER as m"
            strSQL_Part2 &= "        ON t.folder_id = m.folder_id"
            strSQL_Part2 &= "  ) "
            strSQL_Part2 &= "     LEFT OUTER JOIN M_FILE_TYPE as f"
            strSQL_Part2 &= "        ON t.FILE_TYPE_NO = f.FILE_TYPE_NO"

            'Where句 を取得 ( メインテーブル は t )
            strSQL_Part3 = GetSQLWhere(True)


            '件数取得
            strSQL = "SELECT "
            strSQL &= " COUNT(file_id) as 件数"
            strSQL &= vbCrLf & " " & strSQL_Part2
            strSQL &= vbCrLf & " " & strSQL_Part3

            objCmd.CommandText = strSQL
            objRecord = objCmd.ExecuteReader()

            ' A COUNT query returns one row even when nothing matches, so this branch is a guard;
            ' either way an empty result gives a count of 0.
            If objRecord.HasRows = False Then
                '該当レコードにない
                lngRecCount = 0
            Else
                Call objRecord.Read()
                lngRecCount = pIn2Number(objRecord("件数"))
            End If

            objRecord.Close()

            ' Large result sets need the user's confirmation; answering No sets the sentinel -1,
            ' which is handled just below.
            If lngRecCount > 10000 Then
                Dim mRet As MsgBoxResult = vbNo
                strErrMsg = " " & lngRecCount.ToString("#,0") & " 行のデータを表示します."
                strErrMsg &= vbCrLf & " 出力に時間がかかります."
                strErrMsg &= vbCrLf & " よいですか?"
                mRet = MessageBox.Show(Me, strErrMsg, "確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                '中断する場合はここで
                If mRet = MsgBoxResult.Yes Then
                Else
                    lngRecCount = -1 '該当レコードを読込んでいない
                End If
            End If

            If lngRecCount = 0 Then
                '該当レコードにない

                strErrMsg = "条件に一致するデータはありませんでした."
                Call MessageBox.Show(Me, strErrMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            Else
                ' Exit Try jumps to the Finally block and then to the column-sizing part, leaving
                ' the result as failed and the grid without data rows.
                If lngRecCount = -1 Then
                    'メッセージの後 ユーザーが中断を指定した
                    Exit Try
                End If
                '該当レコードにあり
                mbolStop = False
                TxtNum.Text = lngRecCount.ToString("#,0")

                objProgressBar.Visible = True
                ' The progress value is the index of the newest row, which runs from 0 to count-1,
                ' so the maximum of count+2 leaves headroom as long as the data query returns no
                ' more rows than it counted.
                objProgressBar.Maximum = lngRecCount + 2
                objProgressBar.Minimum = 0
                objProgressBar.Value = 0
                Call pDoevents()

                strSQL = strSQL_Part1
                strSQL &= vbCrLf & " " & strSQL_Part2
                strSQL &= vbCrLf & " " & strSQL_Part3
                ' Rows come in order of their original full path, so the grid lists files path by
                ' path.
                strSQL &= " Order by t.file_fullname_org "

                objCmd.CommandText = strSQL
                objRecord = objCmd.ExecuteReader()

                If objRecord.HasRows = False Then
                Else
                    blnRecordRead = True
                    lblMessage.Text = "出力中です..."
                    Call pDoevents()

                    ' mbolStop is checked at the start of each record, so a stop takes effect
                    ' between rows, and the rows already added stay in the grid.
                    Do While objRecord.Read = True
                        If mbolStop = True Then
                            Exit Do
                        End If

                        '行Add
                        objGrid.Rows.Add(New Object() _
                                     {"ROW_" & Format(lngCurRowNo, pFORMAT_NUM5)})
                        ' The index of the row just added; every cell write below for this record
                        ' uses it.
                        lngCurRowNo = objGrid.RowCount - 1
                        objProgressBar.Value = lngCurRowNo
                        ' Every 100th row, the label is updated and pDoevents is called, giving
                        ' the form a chance to update the screen and take input during a long
                        ' load.
                        If lngCurRowNo Mod 100 = 0 Then
                            lblMessage.Text = "出力中です... ( " & lngCurRowNo.ToString("#,0") & " / " & lngRecCount.ToString("#,0") & " )"
                            Call pDoevents()
                        End If
                        pintSerchCount += 1

                        ' The formatted file ID is the key used for the linked-file check, the
                        ' comment query (converted back to a number), the COL_FILE_EDIT name and
                        ' the search-form match.
                        strCurFileID = pIn2String(objRecord("file_id"), False, pFORMAT_NUM5)

                        objGrid.Item(COL_FILE_ID, lngCurRowNo).Value = strCurFileID                       'FILE_ID
                        objGrid.Item(COL_COPY, lngCurRowNo).Value = ""                                    '選択
                        bolRouteUnMatch = ChkFileIDtoRefFile(strCurFileID, minfRefFiles) '成り済まし関連調査結果
                        If bolRouteUnMatch = False Then
                        Else
                            objGrid.Item(COL_関連F, lngCurRowNo).Value = pMSG_MARK_ON
                        End If


                        ' A check date in the current year is shown as month, day and time; a date
                        ' from any other year is shown as the full date without the time; an empty
                        ' or non-date value leaves the cell blank.
                        If pIn2String(objRecord("確認日"), False, "").Length = 0 Then
                        Else
                            If pIsDate(objRecord("確認日"), False) = False Then
                            Else
                                lngYear_file = Year(objRecord("確認日"))
                                If lngYear_file = lngYear_now Then
                                    objGrid.Item(COL_確認日, lngCurRowNo).Value = pIn2String(objRecord("確認日"), False, "MM/dd HH:mm")                       '確認日
                                Else
                                    objGrid.Item(COL_確認日, lngCurRowNo).Value = pIn2String(objRecord("確認日"), False, "yyyy/MM/dd")                       '確認日
                                End If
                            End If
                        End If
                        bolColor = False
                        lngDiv = CInt(pIn2Number(objRecord("状態番号")))
                        objGrid.Item(COL_確認状態番号, lngCurRowNo).Value = lngDiv '状態番号
                        ' The status cell and its colours are set only when status data was loaded
                        ' for the folder and the record has a non-empty 状態 text.
                        If pinfStatusDiv.bolReadData = True Then
                            'ステータス背景色・文字色の設定
                            Call basFileCheck.pGetStatusNotoBacFontColor(lngDiv, pinfStatusDiv, colBack, colFont, bolColor, "")

                            strDiv = pIn2String(objRecord("状態"), False, "")
                            If strDiv.Length = 0 Then

                            Else
                                objGrid.Item(COL_確認状態, lngCurRowNo).Value = strDiv
                                ' When bolColor is still False after the lookup, the colours apply
                                ' only to the status cell (marked in COL_確認状態背景); otherwise they
                                ' colour the whole row (marked in COL_行背景).
                                If bolColor = False Then
                                    objGrid.Item(COL_確認状態, lngCurRowNo).Style.BackColor = colBack
                                    objGrid.Item(COL_確認状態, lngCurRowNo).Style.ForeColor = colFont
                                    objGrid.Item(COL_確認状態背景, lngCurRowNo).Value = pMSG_MARK_ON
                                Else
                                    bolColor = True
                                    objGrid.Rows(lngCurRowNo).DefaultCellStyle.BackColor = colBack
                                    objGrid.Rows(lngCurRowNo).DefaultCellStyle.ForeColor = colFont
                                    objGrid.Item(COL_行背景, lngCurRowNo).Value = pMSG_MARK_ON
                                End If
                                ' Whichever colours were applied are also stored as Win32 colour
                                ' integers in text form in the two colour columns.
                                objGrid.Item(COL_背景色, lngCurRowNo).Value = System.Drawing.ColorTranslator.ToWin32(colBack).ToString
                                objGrid.Item(COL_文字色, lngCurRowNo).Value = System.Drawing.ColorTranslator.ToWin32(colFont).ToString
                            End If
                        End If
                        objGrid.Item(COL_FILE_NM, lngCurRowNo).Value = pIn2String(objRecord("file_name_org"), False, "")                            'ファイル名
                        strFolderFull = pIn2String(objRecord("folder_name_root"), False, "")
                        objGrid.Item(COL_FOLDER_ROOT, lngCurRowNo).Value = pIn2String(objRecord("folder_name_root"), False, "")  'フォルダ
                        ' The folder path is made by joining the root folder name and the stored
                        ' relative folder with plain concatenation, with no separator added.
                        objGrid.Item(COL_FOLDER, lngCurRowNo).Value = strFolderFull & pIn2String(objRecord("file_foldername_org"), False, "")  'フォルダ
                        objGrid.Item(COL_重複件数, lngCurRowNo).Value = pIn2Number(objRecord("file_duplicate_count"))         '重複件数
                        If pIn2Number(objRecord("file_readonly")) = 0 Then                                                              '読専（True:未設定の場合があり数値にする）
                        Else
                            objGrid.Item(COL_ファイル読取専用, lngCurRowNo).Value = pMSG_MARK_ON
                        End If
                        ' A non-zero FILE_READONLY_CHANGE marks both the read-only column and the
                        ' read-only-changed column, whatever file_readonly holds.
                        If pIn2Number(objRecord("FILE_READONLY_CHANGE")) = 0 Then                                                              '読専（True:未設定の場合があり数値にする）
                        Else
                            objGrid.Item(COL_ファイル読取専用, lngCurRowNo).Value = pMSG_MARK_ON
                            objGrid.Item(COL_ファイル読取専用変更, lngCurRowNo).Value = pMSG_MARK_ON
                        End If
                        objGrid.Item(COL_拡張子, lngCurRowNo).Value = pIn2String(objRecord("file_extend_org"), False, "")                     '拡張子
                        objGrid.Item(COL_ファイル属性タイトル, lngCurRowNo).Value = pIn2String(objRecord("DSO_タイトル"), False, "")         'タイトル
                        objGrid.Item(COL_ファイル属性件名, lngCurRowNo).Value = pIn2String(objRecord("DSO_件名"), False, "")          '件名
                        objGrid.Item(COL_ファイル属性項目分類, lngCurRowNo).Value = pIn2String(objRecord("DSO_項目分類"), False, "")  '項目分類
                        objGrid.Item(COL_ファイル属性コメント, lngCurRowNo).Value = pIn2String(objRecord("DSO_コメント"), False, "")  'コメント
                        objGrid.Item(COL_ファイル属性作成者, lngCurRowNo).Value = pIn2String(objRecord("DSO_作成者"), False, "")  '作成者
                        objGrid.Item(COL_ファイル属性会社名, lngCurRowNo).Value = pIn2String(objRecord("DSO_会社名"), False, "")  '会社名

                        If pIn2String(objRecord("open_file_date"), False, "").Length = 0 Then
                        Else
                            objGrid.Item(COL_FILEOPEN, lngCurRowNo).Value = pIn2String(objRecord("open_file_date"), False, "yy/MM/dd HH:mm")   'FILE_OPEN確認日
                        End If

                        ' Line breaks in the check-point text become tabs, so the value fits in
                        ' one line of the cell.
                        objGrid.Item(COL_CHECKPOINT, lngCurRowNo).Value = pIn2String(objRecord("確認状態"), False, "").Replace(vbCrLf, vbTab) 'チェックポイント
                        objGrid.Item(COL_リスト追加日, lngCurRowNo).Value = pIn2String(objRecord("mk_date"), False, "yy/MM/dd HH:mm")  'リスト追加日

                        objGrid.Item(COL_ファイル変更日, lngCurRowNo).Value = pIn2String(objRecord("file_write_ymd"), False, "yy/MM/dd HH:mm") 'ファイル変更日
                        ' The full path is joined the same way as the folder, from the root folder
                        ' name and the stored relative full name.
                        objGrid.Item(COL_FILEFULL, lngCurRowNo).Value = strFolderFull & pIn2String(objRecord("file_fullname_org"), False, "")  'FILE_FULL
                        ' Example: file ID "<id>" and original name "a.txt" give "<id>_a.txt".
                        objGrid.Item(COL_FILE_EDIT, lngCurRowNo).Value = objGrid.Item(COL_FILE_ID, lngCurRowNo).Value & "_" _
                            & pIn2String(objRecord("file_name_org"), False, "")   'EDITファイル名

                        ' If pChk_File does not return failed for that name inside
                        ' txtFolderChange, COL_COPY gets "*", and otherwise it keeps the "" set
                        ' above; the check uses the name as stored, before any quote replacement
                        ' further down.
                        strDestFile = pAdd_PathFile(strFolderChange, objGrid.Item(COL_FILE_EDIT, lngCurRowNo).Value) '変更後フルパス
                        pRetVal = pChk_File(strDestFile)                                                                                'チェック
                        If pRetVal = eRetCode.failed Then
                        Else
                            objGrid.Item(COL_COPY, lngCurRowNo).Value = "*"                                'チェックフラグ
                        End If

                        ' Lower-case copies of the full name and the folder, kept in their own
                        ' columns next to the values as shown.
                        objGrid.Item(COL_FILEFULL_SHORT, lngCurRowNo).Value = pIn2String(objRecord("file_fullname_org"), False, "").ToLower  'FILE_FULL_SHORT
                        objGrid.Item(COL_FOLDER_SHORT, lngCurRowNo).Value = pIn2String(objRecord("file_foldername_org"), False, "").ToLower  'FOLDER_SHORT

                        objGrid.Item(COL_REF_FILE_FULL, lngCurRowNo).Value = pIn2String(objRecord("REF_FILE_FULL"), False, "")  '成り済まし情報

                        'コメント
                        strCommWk = ""
                        lngComment = 0
                        ' One comment query per grid row, on the second command; only comments
                        ' whose invalid_flg is 0 are read, in ren_no order.
                        strSQL = "Select file_id, ren_no, comment1, comment2, status"
                        strSQL &= " FROM T_FILECOMMNET_EXT "
                        strSQL &= " WHERE file_id = ?"
                        strSQL &= " And   invalid_flg = 0"
                        strSQL &= " Order by ren_no"

                        objCmdComment.CommandText = strSQL
                        ' The command is reused for each row, so its parameters are cleared first;
                        ' OleDb binds ? markers by position, and the name given to the parameter
                        ' is not used to match.
                        objCmdComment.Parameters.Clear()
                        objCmdComment.Parameters.AddWithValue("@file_id", CLng(pIn2Number(strCurFileID)))
                        objRecordComment = objCmdComment.ExecuteReader()

                        If objRecordComment.HasRows = False Then
                        Else
                            strCommWk = ""

                            Do While objRecordComment.Read = True
                                ' Each line is built as "status:comment1.comment2", with no prefix
                                ' when status is "-" and no ".comment2" when comment2 is empty;
                                ' for example, status "A", comment1 "x" and comment2 "y" give
                                ' "A:x.y".
                                strFileComment = pIn2String(objRecordComment("status"), False, "") & ":"
                                If strFileComment = "-:" Then strFileComment = ""
                                strSearchFile = pIn2String(objRecordComment("comment1"), False, "")
                                strComment2 = pIn2String(objRecordComment("comment2"), False, "")
                                If strComment2.Length = 0 Then
                                Else
                                    strComment2 = "." & strComment2
                                End If
                                ' A comment with an empty comment1 is skipped entirely, even if it
                                ' has a comment2, and it does not count toward lngComment.
                                If strSearchFile.Length = 0 Then
                                Else
                                    lngComment += 1
                                    Call pAddTextCRLF(strCommWk, strFileComment & strSearchFile & strComment2)
                                End If
                            Loop
                        End If
                        objRecordComment.Close()

                        ' Only when at least one comment line was built does the row get the "*"
                        ' mark and the joined comment text.
                        If lngComment = 0 Then
                        Else
                            objGrid.Item(COL_COMMENT, lngCurRowNo).Value = "*"                'コメントあり
                            objGrid.Item(COL_COMMENT_PUT, lngCurRowNo).Value = strCommWk      'コメント
                        End If


                        lngFolderIdCur = pIn2Number(objRecord("folder_id"))
                        objGrid.Item(COL_FOLDER_ID, lngCurRowNo).Value = lngFolderIdCur
                        ' Rows from a folder other than the one on the form get the
                        ' folder-mismatch colours, replacing any row colour set from the status.
                        If lngFolderIdCur <> lngFolderId Then
                            bolColor = True
                            objGrid.Rows(lngCurRowNo).DefaultCellStyle.BackColor = pinfStatusDiv.colFolderUnMatchBack
                            objGrid.Rows(lngCurRowNo).DefaultCellStyle.ForeColor = pinfStatusDiv.colFolderUnMatchFont
                            objGrid.Item(COL_背景色, lngCurRowNo).Value = System.Drawing.ColorTranslator.ToWin32(pinfStatusDiv.colFolderUnMatchBack).ToString
                            objGrid.Item(COL_文字色, lngCurRowNo).Value = System.Drawing.ColorTranslator.ToWin32(pinfStatusDiv.colFolderUnMatchFont).ToString
                            objGrid.Item(COL_行背景, lngCurRowNo).Value = pMSG_MARK_ON
                        End If

                        lngCountSashi = CInt(pIn2Number(objRecord("差換え回数")))
                        objGrid.Item(COL_差換回数, lngCurRowNo).Value = lngCountSashi

                        ' Takes the status text as it stands at this point, before a missing file
                        ' replaces it with "No File" below.
                        objGrid.Item(COL_確認日PREV, lngCurRowNo).Value = objGrid.Item(COL_確認状態, lngCurRowNo).Value '確認日PREV

                        'FILEが存在する フラグ
                        objGrid.Item(COL_FILE_DELETE, lngCurRowNo).Value = pIn2Number(objRecord("file_find_flg"))

                        ' A file_find_flg of 0 shows the row in the missing-file colours with "No
                        ' File" as its status; the status-division colours below are then skipped.
                        If pIn2Number(objRecord("file_find_flg")) = 0 Then
                            bolColor = True
                            objGrid.Rows(lngCurRowNo).DefaultCellStyle.BackColor = pinfStatusDiv.colFiledelBack
                            objGrid.Rows(lngCurRowNo).DefaultCellStyle.ForeColor = pinfStatusDiv.colFiledelFont
                            objGrid.Item(COL_確認状態, lngCurRowNo).Value = "No File"
                            objGrid.Item(COL_背景色, lngCurRowNo).Value = System.Drawing.ColorTranslator.ToWin32(pinfStatusDiv.colFiledelBack).ToString
                            objGrid.Item(COL_文字色, lngCurRowNo).Value = System.Drawing.ColorTranslator.ToWin32(pinfStatusDiv.colFiledelFont).ToString
                            objGrid.Item(COL_行背景, lngCurRowNo).Value = pMSG_MARK_ON

                        Else
                            If pinfStatusDiv.bolReadData = False Then
                            Else
                                ' Divisions 01 to 04 leave the row colours as they are, 05 and 06
                                ' colour the row light blue, and 07 colours it light gray; these
                                ' overwrite a folder-mismatch colour set above.
                                Select Case strDiv
                                    Case minfDiv.strDiv01, minfDiv.strDiv02, minfDiv.strDiv03, minfDiv.strDiv04
                                    Case minfDiv.strDiv05, minfDiv.strDiv06
                                        bolColor = True
                                        objGrid.Rows(lngCurRowNo).DefaultCellStyle.BackColor = System.Drawing.Color.LightBlue
                                        objGrid.Rows(lngCurRowNo).DefaultCellStyle.ForeColor = System.Drawing.Color.Black
                                        objGrid.Item(COL_背景色, lngCurRowNo).Value = System.Drawing.ColorTranslator.ToWin32(System.Drawing.Color.LightBlue).ToString
                                        objGrid.Item(COL_文字色, lngCurRowNo).Value = System.Drawing.ColorTranslator.ToWin32(System.Drawing.Color.Black).ToString
                                        objGrid.Item(COL_行背景, lngCurRowNo).Value = pMSG_MARK_ON
                                    Case minfDiv.strDiv07
                                        bolColor = True
                                        objGrid.Rows(lngCurRowNo).DefaultCellStyle.BackColor = System.Drawing.Color.LightGray
                                        objGrid.Rows(lngCurRowNo).DefaultCellStyle.ForeColor = System.Drawing.Color.Black
                                        objGrid.Item(COL_背景色, lngCurRowNo).Value = System.Drawing.ColorTranslator.ToWin32(System.Drawing.Color.LightGray).ToString
                                        objGrid.Item(COL_文字色, lngCurRowNo).Value = System.Drawing.ColorTranslator.ToWin32(System.Drawing.Color.Black).ToString
                                        objGrid.Item(COL_行背景, lngCurRowNo).Value = pMSG_MARK_ON
                                End Select
                            End If
                        End If

                        '検索用
                        If pbolModeSerchForm = True Then
                            If strCurFileID = pstrFileId Then
                                bolColor = True
                                objGrid.Rows(lngCurRowNo).DefaultCellStyle.BackColor = System.Drawing.Color.LightBlue
                                objGrid.Rows(lngCurRowNo).DefaultCellStyle.ForeColor = System.Drawing.Color.Gray
                            End If
                        End If

                        ' A row whose mk_date falls on the search date gets the "today" colours,
                        ' but only when no earlier rule has already set a row colour.
                        If strSerchDate.Length = 0 Then

                        Else
                            If strSerchDate = pIn2String(objRecord("mk_date"), False, "yyyy/MM/dd") Then
                                '本日
                                If bolColor = True Then
                                Else
                                    bolColor = True
                                    objGrid.Rows(lngCurRowNo).DefaultCellStyle.BackColor = pinfStatusDiv.colTodayBack
                                    objGrid.Rows(lngCurRowNo).DefaultCellStyle.ForeColor = pinfStatusDiv.colTodayFont
                                    objGrid.Item(COL_背景色, lngCurRowNo).Value = System.Drawing.ColorTranslator.ToWin32(pinfStatusDiv.colTodayBack).ToString
                                    objGrid.Item(COL_文字色, lngCurRowNo).Value = System.Drawing.ColorTranslator.ToWin32(pinfStatusDiv.colTodayFont).ToString
                                    objGrid.Item(COL_行背景, lngCurRowNo).Value = pMSG_MARK_ON
                                End If
                            End If
                        End If


                        ' File type 0 shows a blank type on white and black; any other type shows
                        ' "number:name" with the back and font colours stored for that type in
                        ' M_FILE_TYPE.
                        lngFileType = CInt(pIn2Number(objRecord("FILE_TYPE_NO")))
                        If lngFileType = 0 Then
                            strFileTypeNm = ""
                            colBack = System.Drawing.Color.White
                            colFont = System.Drawing.Color.Black
                        Else
                            strFileTypeNm = lngFileType & ":" & pIn2String(objRecord("FILE_TYPE_NM"), False, "")
                            colBack = System.Drawing.ColorTranslator.FromWin32(pIn2Number(objRecord("COLOR_BACK")))
                            colFont = System.Drawing.ColorTranslator.FromWin32(pIn2Number(objRecord("COLOR_FONT")))
                        End If
                        objGrid.Item(COL_FILE_TYPE, lngCurRowNo).Value = strFileTypeNm
                        ' The type colours are applied to the type cell only when no rule has
                        ' coloured the whole row, so a row colour is never broken by one
                        ' differently coloured cell.
                        If bolColor = False Then
                            objGrid.Item(COL_FILE_TYPE, lngCurRowNo).Style.BackColor = colBack
                            objGrid.Item(COL_FILE_TYPE, lngCurRowNo).Style.ForeColor = colFont
                        End If

                        '" 'シングルコーテーション" を置換されたファイル名有
                        objGrid.Item(COL_SINGLE_FLG, lngCurRowNo).Value = pIn2Number(objRecord("シングルコーテーションフラグ"))
                        ' When the flag is 1, the full-width quote ’ in the six name and path
                        ' columns is turned back into an ASCII apostrophe; the root folder and
                        ' reference columns are left as read.
                        If pIn2Number(objRecord("シングルコーテーションフラグ")) = 1 Then
                            objGrid.Item(COL_FILE_NM, lngCurRowNo).Value = objGrid.Item(COL_FILE_NM, lngCurRowNo).Value.ToString.Replace("’", "'")
                            objGrid.Item(COL_FILEFULL_SHORT, lngCurRowNo).Value = objGrid.Item(COL_FILEFULL_SHORT, lngCurRowNo).Value.ToString.Replace("’", "'")
                            objGrid.Item(COL_FOLDER, lngCurRowNo).Value = objGrid.Item(COL_FOLDER, lngCurRowNo).Value.ToString.Replace("’", "'")
                            objGrid.Item(COL_FOLDER_SHORT, lngCurRowNo).Value = objGrid.Item(COL_FOLDER_SHORT, lngCurRowNo).Value.ToString.Replace("’", "'")
                            objGrid.Item(COL_FILEFULL, lngCurRowNo).Value = objGrid.Item(COL_FILEFULL, lngCurRowNo).Value.ToString.Replace("’", "'")
                            objGrid.Item(COL_FILE_EDIT, lngCurRowNo).Value = objGrid.Item(COL_FILE_EDIT, lngCurRowNo).Value.ToString.Replace("’", "'")
                        End If

                        'FILEバージョン
                        objGrid.Item(COL_FILE_VERSION, lngCurRowNo).Value = pIn2String(objRecord("ファイル_バージョン番号"), False, "")
                        'FILE会社名
                        objGrid.Item(COL_FILE_COMP, lngCurRowNo).Value = pIn2String(objRecord("ファイル_会社名"), False, "")
                        'FILE著作権
                        objGrid.Item(COL_FILE_著作権, lngCurRowNo).Value = pIn2String(objRecord("ファイル_著作権"), False, "")
                        'FILE商標
                        objGrid.Item(COL_FILE_商標, lngCurRowNo).Value = pIn2String(objRecord("ファイル_商標"), False, "")
                        'FILE製品名
                        objGrid.Item(COL_FILE_製品名, lngCurRowNo).Value = pIn2String(objRecord("ファイル_製品名"), False, "")

                        'bookmark
                        objGrid.Item(COL_BOOKMARK, lngCurRowNo).Value = pIn2String(objRecord("BOOK_MARK_NM"), False, "")
                        'ExcelWord用しおり
                        objGrid.Item(COL_しおり, lngCurRowNo).Value = pIn2String(objRecord("しおり"), False, "")

                        ' Only in sashi mode with pbolChangeSashi set: the strict > keeps the
                        ' first row with the highest replacement count, and a row with count 0 is
                        ' never chosen, because the previous best starts at 0.
                        If pbolModeSashi = False Then
                        Else
                            If pbolChangeSashi = False Then
                            Else
                                '差換えが一番ある行を求める
                                If lngCountSashi > lngCountSashi_prev Then
                                    lngCountSashi_prev = lngCountSashi
                                    lngDiv_prev = pIn2Number(strCurFileID)
                                    mlngSashiRowNo = lngCurRowNo
                                End If
                            End If
                        End If

                    Loop

                    ' Set even when the loop ended early through mbolStop, so a cancelled load
                    ' that has already added rows still returns ok.
                    lngRetCode = eRetCode.ok

                End If
                objRecord.Close()

            End If

            ' In normal mode, the first row is selected whenever the grid has rows; in sashi mode
            ' with the change flag, a row found by the replacement tracking sets the search count
            ' to 1, and -1 in mlngSashiRowNo means no row was found.
            If pbolModeSashi = False Then
                If objGrid.Rows.Count = 0 Then
                Else
                    Call setSelectGridRow(0)
                End If
            Else
                If pbolChangeSashi = False Then
                Else
                    If mlngSashiRowNo = -1 Then
                    Else
                        pintSerchCount = 1
                    End If
                End If
            End If

        Catch ex As Exception
            ' The error is only shown to the user; the result stays failed unless the failure
            ' happened after lngRetCode was set to ok.
            strErrMsg = "MDBGetTFILEINFO_List.で処理エラーがありました."
            strErrMsg &= vbCrLf & " " & ex.Message
            strErrMsg &= vbCrLf & "のエラーがありました."

            Call MessageBox.Show(Me, strErrMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        Finally
            ' Runs on every exit, including Exit Try, and closes whichever readers are still open
            ' before the commands are disposed.
            If objRecordComment IsNot Nothing AndAlso Not objRecordComment.IsClosed Then objRecordComment.Close()
            If objRecord IsNot Nothing AndAlso Not objRecord.IsClosed Then objRecord.Close()
            objCmdComment.Dispose()
            objCmd.Dispose()
        End Try

        ' Everything from here runs on every path, so the grid's layout and redraw are restored
        ' even after a cancel or an error.
        objProgressBar.Visible = False
        lblMessage.Text = "表示の調整中です...( " & objGrid.Rows.Count.ToString("#,0") & " )"
        Call pDoevents()

        ' Each column is first set to NotSet, which takes the grid-wide mode; that mode was set to
        ' None above, so the columns whose Case does not set a mode keep fixed widths, just like
        ' those set to None.
        For Each col As DataGridViewColumn In objGrid.Columns
            col.AutoSizeMode = DataGridViewAutoSizeColumnMode.NotSet
            ' Hidden columns and the wide text columns keep fixed widths, and any other visible
            ' column is sized to fit all its cells.
            If col.Visible = False Then
                col.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            Else
                Select Case col.Index
                    Case COL_行背景
                        col.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                    Case COL_FILE_NM   'Hidden
                    Case COL_確認状態背景    'Hidden
                    Case COL_拡張子   'Hidden
                    Case COL_CHECKPOINT   'Hidden
                    Case COL_確認状態, COL_FILE_TYPE
                        col.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                    Case COL_ファイル属性タイトル, COL_ファイル属性件名, COL_ファイル属性項目分類, COL_ファイル属性コメント 'ファイル属性
                        col.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                    Case COL_ファイル属性作成者, COL_ファイル属性会社名
                        col.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                    Case COL_FOLDER_ROOT, COL_FOLDER, COL_確認日
                        col.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                    Case COL_FILE_EDIT, COL_SINGLE_FLG
                    Case Else
                        col.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
                End Select

                ' In search-form mode, some of the columns that are still visible are hidden, with
                ' the check-point column hidden only outside sashi mode, while the full-path
                ' column is always shown.
                If pbolModeSerchForm = True Then
                    Select Case col.Index
                        Case COL_行背景, COL_COPY, COL_COMMENT_PUT, COL_ファイル属性タイトル 'hidden
                            col.Visible = False
                        Case COL_CHECKPOINT 'hidden
                            If pbolModeSashi = False Then
                                col.Visible = False
                            End If
                        Case COL_FILEFULL
                            col.Visible = True
                    End Select
                End If
            End If
        Next
        Call pControlRedrawOn(objGrid)

        ' A cancel is reported only after the grid has been redrawn, and the flag is cleared so
        ' the next load starts fresh.
        If mbolStop = True Then
            strErrMsg = "検索(出力)を中止しました."
            Call MessageBox.Show(Me, strErrMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            mbolStop = False
        End If

        ' Replaces the total count shown earlier with the number of rows actually loaded: if the
        ' load stops after 250 of 1,000 rows, the last index is 249 and 250 is shown.
        If blnRecordRead = True Then
            TxtNum.Text = Format(lngCurRowNo + 1, "#,##0")
        End If

        objProgressBar.Visible = False

        MDBGetTFILEINFO_List = lngRetCode
    End Function


End Class
