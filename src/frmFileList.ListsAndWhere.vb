' Loads the lists of the file-list form from the OleDb connection pDBConn and builds the WHERE
' clause used to filter files. File types fill the objGridF grid, bookmarks fill two combos, and
' T_FOLDER3 paths fill cmbFolder and an outline in lstFolder. GetSQLWhere then reads those combos
' and the other filter controls into a single " Where ..." string over alias t. txtFolderID is the
' key that the folder, bookmark and template loaders share. MDBGetFolderSettingRefTemplate fills
' txtFileRefFolder, the folder that GetFileIDtoRefFiles later searches, so after a folder change
' it has to run before the reference files are listed.
Imports System.Data.OleDb
Imports System.IO

Partial Public Class frmFileList
    Inherits System.Windows.Forms.Form

    'マスタデータ取得(Fider種別)
    Private Function MDBGetM_FILE_TYPE() As basComm.eRetCode
        ' The result stays failed unless the whole load finishes; a caught exception shows a
        ' message box and leaves any rows already added in the grid.
        MDBGetM_FILE_TYPE = eRetCode.failed

        Dim strErrMsg As String = ""

        'データリーダー
        Dim intRowsCnt As Integer = 0
        Dim intColCnt As Integer = 0

        Dim objDBComm As New OleDbCommand
        Dim objDBReaderMaster As OleDbDataReader = Nothing
        Dim strSQL As String = ""

        ' This call sits before the Try, so an exception raised inside it is not handled by this
        ' function's Catch.
        Call GridIniFileType()

        Try
            objDBComm.Connection = pDBConn

            strSQL = "SELECT "
            strSQL = strSQL & " FILE_TYPE_NO , FILE_TYPE_NM "
            strSQL = strSQL & ",COLOR_BACK , COLOR_FONT "
            strSQL = strSQL & " FROM  M_FILE_TYPE"
            ' The grid shows the rows in this order, by DISP_NUM first and then by name.
            strSQL = strSQL & " ORDER BY DISP_NUM,FILE_TYPE_NM"

            objDBComm.CommandText = strSQL
            objDBReaderMaster = objDBComm.ExecuteReader

            ' An empty table adds nothing here, but the extra row below is still appended.
            If objDBReaderMaster.HasRows = False Then
            Else
                lblMessage.Text = "出力中です..."

                pDoevents()
                Do While objDBReaderMaster.Read()

                    ' The row label is formatted from intRowsCnt as it stood before this Add, so
                    ' it carries the index of the previously added row (0 for the first).
                    objGridF.Rows.Add("ROW_" & Format(intRowsCnt, pFORMAT_NUM5))

                    ' RowCount - 1 addresses the row just added so its cells can be filled.
                    intRowsCnt = objGridF.RowCount - 1

                    ' Column 1 holds the type number as text and column 0 the visible name; only
                    ' column 0 gets the colours.
                    objGridF.Item(1, intRowsCnt).Value = pIn2String(objDBReaderMaster.Item("FILE_TYPE_NO"), False, "", False)
                    objGridF.Item(0, intRowsCnt).Value = pIn2String(objDBReaderMaster.Item("FILE_TYPE_NM"), False, "", False)

                    ' The stored colours are Win32 COLORREF integers in BGR order, so a COLOR_BACK
                    ' of 255 converts to pure red.
                    objGridF.Item(0, intRowsCnt).Style.BackColor = _
                        ColorTranslator.FromWin32(pIn2Number(objDBReaderMaster.Item("COLOR_BACK")))
                    objGridF.Item(0, intRowsCnt).Style.ForeColor = _
                        ColorTranslator.FromWin32(pIn2Number(objDBReaderMaster.Item("COLOR_FONT")))
                Loop
            End If

            objDBReaderMaster.Close()

            ' After any successful query, even one with no rows, a last row with value 0 and a
            ' "clear (unset)" caption is appended, so the grid always ends with this entry.
            objGridF.Rows.Add("ROW_" & Format(intRowsCnt, pFORMAT_NUM5))
            intRowsCnt = objGridF.RowCount - 1
            objGridF.Item(1, intRowsCnt).Value = 0
            objGridF.Item(0, intRowsCnt).Value = "クリア(未設定)"

            MDBGetM_FILE_TYPE = eRetCode.ok

        Catch ex As Exception
            strErrMsg = "MDBGetM_FILE_TYPE.で処理エラーがありました."
            strErrMsg = strErrMsg & vbCrLf & " " & ex.Message
            strErrMsg = strErrMsg & vbCrLf & "のエラーがありました."

            Call MessageBox.Show(Me, strErrMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Only the command is disposed here; the reader is closed inside the Try.
            objDBComm.Dispose()
        End Try
    End Function

    Private Function MDBGetM_BOOKMARK() As basComm.eRetCode
        ' Fills cmbBookMark and cmbWhereBookMark with the valid bookmark names of the folder in
        ' txtFolderID. Returns ok when the query runs, even if it finds none.
        MDBGetM_BOOKMARK = eRetCode.failed

        Dim strErrMsg As String = ""

        'データリーダー
        Dim intRowsCnt As Integer = 0
        Dim intColCnt As Integer = 0

        ' The folder ID text goes through pIn2Number before it is put into the SQL, so the WHERE
        ' compares FOLDER_ID with a number.
        Dim lngFolderID As String = txtFolderID.Text.Trim
        Dim strBOOK_MARK_NM As String = ""

        Dim objDBComm As New OleDbCommand
        Dim objDBReaderMaster As OleDbDataReader = Nothing
        Dim strSQL As String = ""

        Call cmbBookMark.Items.Clear()
        cmbBookMark.Sorted = False
        ' cmbWhereBookMark also gets a leading blank item. GetSQLWhere adds no bookmark condition
        ' when that blank is chosen.
        Call cmbWhereBookMark.Items.Clear()
        cmbBookMark.Sorted = False
        cmbWhereBookMark.Items.Add("")

        Try
            objDBComm.Connection = pDBConn

            strSQL = "SELECT "
            strSQL = strSQL & " BOOK_MARK_NM"
            strSQL = strSQL & " FROM  M_BOOKMARK"
            strSQL = strSQL & " WHERE FOLDER_ID   = " & pIn2Number(lngFolderID)
            ' Only bookmarks whose INVALID_FLG equals pINT_INVALID_OFF are listed.
            strSQL = strSQL & " AND   INVALID_FLG = " & pINT_INVALID_OFF.ToString
            strSQL = strSQL & " ORDER BY BOOK_MARK_NM"

            objDBComm.CommandText = strSQL
            objDBReaderMaster = objDBComm.ExecuteReader

            If objDBReaderMaster.HasRows = False Then
            Else
                lblMessage.Text = "出力中です..."

                pDoevents()
                Do While objDBReaderMaster.Read()

                    strBOOK_MARK_NM = pIn2String(objDBReaderMaster.Item("BOOK_MARK_NM"), False, "", False)

                    ' Each name goes into both combos in query order, so cmbWhereBookMark always
                    ' has one more item (the blank) than cmbBookMark.
                    cmbBookMark.Items.Add(strBOOK_MARK_NM)
                    cmbWhereBookMark.Items.Add(strBOOK_MARK_NM)

                Loop
            End If

            objDBReaderMaster.Close()

            MDBGetM_BOOKMARK = eRetCode.ok

        Catch ex As Exception
            strErrMsg = "MDBGetM_BOOKMARK.で処理エラーがありました."
            strErrMsg = strErrMsg & vbCrLf & " " & ex.Message
            strErrMsg = strErrMsg & vbCrLf & "のエラーがありました."

            Call MessageBox.Show(Me, strErrMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            objDBComm.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Runs two queries on T_FOLDER3 for the current folder ID: a count, then the paths with their
    ''' file counts. It fills cmbFolder with each path relative to the root and lstFolder with a
    ''' two-level outline. Returns ok only when the second query returns rows.
    ''' </summary>
    Private Function MDBGetTFolder3ListtoComboBox(ByVal bolWhere As Boolean) As basComm.eRetCode

        MDBGetTFolder3ListtoComboBox = eRetCode.failed

        Dim strSQL As String = ""
        Dim objDBComm As New OleDbCommand
        Dim objDBReader As OleDbDataReader = Nothing
        Dim strErr As String = ""

        Dim strSashiFolderNew1 As String = ""
        Dim intSashiSU As Integer = 0
        Dim strTmp As String = ""
        Dim strArr() As String = Nothing
        Dim strFolderOrg0 As String = ""
        Dim strFolderOrg1 As String = ""
        Dim strFolderOrg1Sub As String = ""
        ' The root and every stored path are lowercased before the root is removed, so the match
        ' ignores case and the listed paths appear in lowercase.
        Dim strFolderRoot As String = TxtFolderRoot.Text.Trim.ToLower

        Dim lngREC_COUNT As Long = 0
        Dim lngSU As Integer = 0
        Dim lngCntBase0 As Integer = 0
        Dim lngCnt As Integer = 0
        Dim lngFolderLen As Integer = 0
        Dim lngFolderLenChk As Integer = 0

        ' The flag is raised while the lists are rebuilt. It is lowered after the Try, so that
        ' also happens after a caught error.
        mMDBGetFolderListtoComboBox = True

        Call cmbFolder.Items.Clear()
        ' The blank first entry lets cmbFolder mean "no folder"; GetSQLWhere skips the folder
        ' condition when the text is empty.
        cmbFolder.Items.Add("")

        Call lstFolder.Items.Clear()

        Try
            objDBComm.Connection = pDBConn

            strSQL = "SELECT "
            strSQL = strSQL & " COUNT(t.folder_id) as 件数"
            strSQL = strSQL & " FROM T_FOLDER3 as t "
            strSQL = strSQL & " Where t.FOLDER_ID = " & pIn2Number(txtFolderID.Text.Trim)

            objDBComm.CommandText = strSQL

            ' This first query only gives the row count, used to skip empty folders and to size
            ' the progress bar.
            objDBReader = objDBComm.ExecuteReader

            If objDBReader.HasRows = False Then
            Else
                objDBReader.Read()

                lngREC_COUNT = pIn2Number(objDBReader.Item("件数"))
            End If

            objDBReader.Close()
            ' With no records the user is warned and the result stays failed; the listing query is
            ' not run.
            If lngREC_COUNT = 0 Then
                strErr = "対象レコードが存在しませんでした."
                Call MessageBox.Show(Me, strErr, "確認", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Else
                strSQL = "SELECT "
                strSQL = strSQL & "  t.FILE_FOLDERNAME3 as file_foldername_org"
                strSQL = strSQL & " ,t.ファイル数 as 件数"
                strSQL = strSQL & " FROM T_FOLDER3 as t "
                strSQL = strSQL & " Where t.FOLDER_ID = " & pIn2Number(txtFolderID.Text.Trim)
                strSQL = strSQL & " ORDER BY t.FILE_FOLDERNAME3"

                objDBComm.CommandText = strSQL

                objDBReader = objDBComm.ExecuteReader

                If objDBReader.HasRows = False Then
                Else
                    objProgressBar.Value = 0
                    objProgressBar.Minimum = 0
                    ' The bar advances once per row, so a Maximum of count + 1 leaves room for
                    ' every counted row.
                    objProgressBar.Maximum = lngREC_COUNT + 1
                    objProgressBar.Visible = True
                    pDoevents()
                    Do While objDBReader.Read()
                        objProgressBar.Value += 1
                        strFolderOrg0 = pIn2String(objDBReader.Item("file_foldername_org"), False, "", False).ToLower
                        ' Replace removes the root text wherever it occurs. With root "c:\data",
                        ' the stored path "C:\Data\A\B" becomes "\a\b".
                        strFolderOrg0 = Replace(strFolderOrg0, strFolderRoot, "")

                        ' A path equal to the root becomes empty and is skipped.
                        If strFolderOrg0.Length = 0 Then
                            GoTo continue_do0
                        End If

                        ' Folders more than five levels below the root are left out.
                        strTmp = strFolderOrg0
                        ' Counts backslashes: "\a\b\c" gives 3. Paths with more than 5 are
                        ' skipped.
                        lngFolderLenChk = strTmp.Length - strTmp.Replace("\", "").Length
                        If lngFolderLenChk > 5 Then
                            GoTo continue_do0
                        End If
                        ' A bare "\" is the root's own record, and it is shown under the mMSG_TOP
                        ' label.
                        If strFolderOrg0 = "\" Then
                            strFolderOrg0 = mMSG_TOP
                        End If

                        cmbFolder.Items.Add(strFolderOrg0)

                        ' The file count (the ファイル数 column) is shown in the outline, but only on
                        ' lines that belong to the row's own folder.
                        lngCntBase0 = pIn2Number(objDBReader.Item("件数"))
                        lngCnt = lngCntBase0
                        ' Splitting "\a\b" gives {"", "a", "b"}, so element 1 is the first-level
                        ' folder and the group key becomes "\a". With an empty element 1 the top
                        ' label is used. With no backslash the key from the previous row is kept.
                        strArr = strFolderOrg0.Split("\")
                        If strArr.Length > 1 Then
                            If strArr(1).Length = 0 Then
                                strFolderOrg1Sub = mMSG_TOP
                            Else
                                strFolderOrg1Sub = "\" & strArr(1)
                            End If
                        End If

                        ' A group header is written for the first row and whenever the first-level
                        ' key changes from the previous row. The count is kept only when the row
                        ' is the first-level folder itself and is otherwise 0. For example, rows
                        ' "\a" (3 files) and "\a\b" (2) give "\a < 3 >", then "    \b < 2 >".
                        If strFolderOrg1.Length = 0 Then
                            If strFolderOrg1Sub <> strFolderOrg0 Then
                                lngCnt = 0
                            End If
                            ' Each item ends with mSPACE200, a tab and the full relative path, so
                            ' the path is stored in the item text after the visible label.
                            lstFolder.Items.Add(strFolderOrg1Sub & " < " & lngCnt & " > " & mSPACE200 & vbTab & strFolderOrg0)
                        Else
                            If strFolderOrg1Sub <> strFolderOrg1 Then
                                If strFolderOrg1Sub <> strFolderOrg0 Then
                                    lngCnt = 0
                                End If
                                lstFolder.Items.Add(strFolderOrg1Sub & " < " & lngCnt & " > " & mSPACE200 & vbTab & strFolderOrg0)

                            End If
                        End If
                        ' A row deeper than the first level also gets an indented line. That line
                        ' holds the path with the group key removed: "\a\b" minus "\a" gives "\b".
                        If strFolderOrg1Sub <> strFolderOrg0 Then
                            ' String.Replace removes every occurrence of the group key, not only
                            ' the leading one.
                            strSashiFolderNew1 = strFolderOrg0.Replace(strFolderOrg1Sub, "")
                            lstFolder.Items.Add("    " & strSashiFolderNew1 & " < " & lngCnt & " > " & mSPACE200 & vbTab & strFolderOrg0)
                        End If

                        ' The group key is remembered so that the next row starts a new header
                        ' only when its first level differs.
                        strFolderOrg1 = strFolderOrg1Sub
continue_do0:
                    Loop

                    If lstFolder.Items.Count > 0 Then
                        ' The first outline line is selected whenever the outline has any lines.
                        lstFolder.SelectedIndex = 0
                    End If

                    MDBGetTFolder3ListtoComboBox = eRetCode.ok
                End If
            End If
            objDBReader.Close()
        Catch ex As Exception
            strErr = "MDBGetFolderListtoComboBox.で処理エラーがありました."
            strErr = strErr & vbCrLf & " " & ex.Message
            strErr = strErr & vbCrLf & "のエラーがありました."

            Call MessageBox.Show(Me, strErr, "確認", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Finally
            objDBComm.Dispose()
        End Try

        ' These run after the Try in every case: success, zero count, or a caught error.
        mMDBGetFolderListtoComboBox = False
        objProgressBar.Visible = False
        pDoevents()

    End Function

    'WHERE文作成
    Private Function GetSQLWhere(ByVal bolFileLit As Boolean) As String

        ' Builds the filter text from the form controls, starting with " Where" on alias t. A file
        ' ID in TxtFileIDWhere overrides the folder, date, name and status filters. The company,
        ' extension and bookmark conditions are appended at the end in every case. Text put inside
        ' quotes has each apostrophe doubled, so O'Neil becomes O''Neil.
        Dim bolLikeFolderChk As Boolean = False
        Dim strWhere As String = ""
        Dim strWhereDiv As String = ""
        Dim strWhereCompany As String = ""
        Dim strWhereExtend As String = ""
        Dim strComment1 As String = cmbWhereComment1.Text.Trim.Replace("'", "''")
        Dim strComment2 As String = cmbWhereComment2.Text.Trim.Replace("'", "''")
        Dim strBookMark As String = cmbWhereBookMark.Text.Trim.Replace("'", "''")

        Dim strFolder As String = cmbFolder.Text.Trim.Replace("'", "''")

        ' Today's bounds are built as text, for example ".../10 0:00:00" to ".../10 23:59:59", for
        ' the opened-date filters below.
        Dim strTodayStart As String = Format(Now, "yyyy/MM/dd") & " 0:00:00"
        Dim strTodayEnd As String = Format(Now, "yyyy/MM/dd") & " 23:59:59"

        Dim strFileExtend() As String = Nothing
        Dim strFileNm As String = cmbName.Text.Trim.Replace("'", "''")
        Dim strFileNm2 As String = cmbName2.Text.Trim.Replace("'", "''")
        Dim strFileNm3 As String = cmbName3.Text.Trim.Replace("'", "''")
        Dim strFileNmFind As String = txtFileNm.Text.Trim.Replace("'", "''")
        Dim strFileFind() As String = Nothing

        Dim intTmp As Integer

        ' When bolFileLit is False the folder text is dropped, so no folder condition is added in
        ' any branch.
        If bolFileLit = True Then
            '絞込の時
            '何もしない
        Else
            strFolder = ""
        End If
        ' In folder view the match is always exact. Otherwise the match is exact only when
        ' cmbFolderWhere shows mWHERE_MATCH. With any other text a LIKE form is chosen later, and
        ' no folder condition is added if the text matches neither LIKE constant.
        If mbolEventsLstFolderSelectChange = True Then
            bolLikeFolderChk = False
        Else
            If cmbFolderWhere.Text = mWHERE_MATCH Then
                bolLikeFolderChk = False
            Else
                bolLikeFolderChk = True
            End If
        End If

        If chkCompany.Checked = False Then
        Else

            ' The checked companies become OR terms. Checking A and B gives "t.DSO_会社名 = 'A'  OR
            ' t.DSO_会社名 = 'B'", which is wrapped in AND ( ) at the end. If the box is ticked but
            ' no company is checked, nothing is added.
            For intRow As Integer = 0 To lstCompany.Items.Count - 1
                If lstCompany.GetItemChecked(intRow) = False Then
                    Continue For
                Else
                    If strWhereCompany.Length = 0 Then
                        strWhereCompany = "     t.DSO_会社名 = '" & lstCompany.Items.Item(intRow).ToString.Replace("'", "''") & "' "
                    Else
                        strWhereCompany = strWhereCompany & " OR t.DSO_会社名 = '" & lstCompany.Items.Item(intRow).ToString.Replace("'", "''") & "' "
                    End If
                End If
            Next
        End If

        'DSO拡張プロパティ
        If chkExtend.Checked = False Then
        Else
            For intRow As Integer = 0 To lstExtension.Items.Count - 1
                If lstExtension.GetItemChecked(intRow) = False Then
                    Continue For
                Else
                    ' A checked item may hold several comma-separated extensions, and each gets
                    ' its own OR term; "xls,xlsx" gives two. The parts are not trimmed, so spaces
                    ' around commas stay in the values.
                    strFileExtend = lstExtension.Items.Item(intRow).ToString.Replace("'", "''").Split(",")

                    For intCnt As Integer = 0 To strFileExtend.Length - 1
                        If strWhereExtend.Length = 0 Then
                            strWhereExtend = "     t.file_extend = '" & strFileExtend(intCnt) & "' "
                        Else
                            strWhereExtend = strWhereExtend & " OR t.file_extend = '" & strFileExtend(intCnt) & "' "
                        End If
                    Next
                End If
            Next
        End If

        ' The search text is split on backslashes into words, and every word must match.
        ' "plan\2020" gives two LIKE terms joined by And.
        If strFileNmFind.Length = 0 Then
            strFileFind = Nothing
        Else
            If strFileNmFind.IndexOf("\") = -1 Then
                strFileFind = New String() {strFileNmFind.Trim}
            Else
                strFileFind = strFileNmFind.Split("\")
            End If
        End If

        ' Any text in the file ID box restricts the result to that one file_id and skips all the
        ' filters in the Else branch.
        If TxtFileIDWhere.Text.Length <> 0 Then
            strWhere = " Where t.file_id = " & pIn2Number(TxtFileIDWhere.Text)
        Else
            ' Outside the search form the filter is the current folder. The replace mode of the
            ' search form also adds the deleted-file rule. Otherwise "1 = 1" is used, so every
            ' later condition can start with And.
            If pbolModeSerchForm = False Then
                strWhere = " Where t.folder_id = " & pIn2Number(txtFolderID.Text)
            Else
                '差換え用サーチフォーム
                If pbolModeSashi = True Then
                    strWhere = " Where t.folder_id = " & pIn2Number(txtFolderID.Text)
                    If ChkFileDelete.Checked = False Then
                        strWhere = strWhere & " And   t.file_find_flg  = 1"
                    Else
                        'チェックしているときは全部だから条件なし
                    End If

                Else
                    strWhere = " Where 1 = 1"
                End If
            End If

            ' New-file mode keeps files whose mk_date falls within one day. pCDATE is stripped
            ' before parsing and wrapped around both bounds. If the text does not parse as a date
            ' it is used as typed.
            If ChkNewFile.Checked = True Then
                Dim strSerchYMDLast As String = Replace(txtSerchYMDLast.Text, pCDATE, "")
                Dim dtmSerchYMDLast As Date
                If Date.TryParse(strSerchYMDLast.Trim, dtmSerchYMDLast) = True Then
                    strSerchYMDLast = Format(dtmSerchYMDLast, "yyyy/MM/dd")
                End If
                strWhere = strWhere & " And ("
                strWhere = strWhere & "      t.mk_date >= " & pCDATE & strSerchYMDLast & " 0:00:00" & pCDATE
                strWhere = strWhere & " And  t.mk_date <= " & pCDATE & strSerchYMDLast & " 23:59:59" & pCDATE
                strWhere = strWhere & " ) "

            ElseIf mbolEventsLstFolderSelectChange = True Then
                'フォルダービュー・・・
                If strFolder.Length = 0 Then
                ElseIf strFolder.IndexOf(mMSG_TOP) = 0 Then
                    ' Folder names that begin with the top label map to the stored root name '\',
                    ' matching how the folder list shows the root.
                    If bolLikeFolderChk = False Then
                        strWhere = strWhere & " And   t.file_foldername_org = '\'"
                    Else
                        If cmbFolderWhere.Text = mWHERE_LIKESTART Then
                            strWhere = strWhere & " And   t.file_foldername_org like('\%')"
                        ElseIf cmbFolderWhere.Text = mWHERE_LIKEALL Then
                            strWhere = strWhere & " And   t.file_foldername_org like('%\%')"
                        End If
                    End If

                Else
                    If bolLikeFolderChk = False Then
                        strWhere = strWhere & " And   t.file_foldername_org = '" & strFolder & "' "
                    Else
                        If cmbFolderWhere.Text = mWHERE_LIKESTART Then
                            strWhere = strWhere & " And   t.file_foldername_org like('" & strFolder & "%')"
                        ElseIf cmbFolderWhere.Text = mWHERE_LIKEALL Then
                            strWhere = strWhere & " And   t.file_foldername_org like('%" & strFolder & "%')"
                        End If
                    End If
                End If
            Else
                '※条件抽出したよう
                If Chk3Day.Checked = True Then
                    '新しい日　調査。2010/09/13
                    intTmp = Now.DayOfWeek '(0:日,1:月,2:火,3:水,4:木,5:金,6:土)
                    ' On a Monday the opened-date window reaches back 5 days, and on other days 3
                    ' days. Run on Monday the 10th, it covers the 5th at 0:00:00 to the 10th at
                    ' 23:59:59. Chk3Day takes precedence over ChkToday.
                    If intTmp = 1 Then
                        strTodayStart = Format(DateAdd(DateInterval.Day, -5, Now), "yyyy/MM/dd") & " 0:00:00"
                    Else
                        strTodayStart = Format(DateAdd(DateInterval.Day, -3, Now), "yyyy/MM/dd") & " 0:00:00"
                    End If
                    strWhere = strWhere & " And ("
                    strWhere = strWhere & "      t.open_file_date >= " & pCDATE & strTodayStart & pCDATE
                    strWhere = strWhere & " And  t.open_file_date <= " & pCDATE & strTodayEnd & pCDATE
                    strWhere = strWhere & " ) "
                ElseIf ChkToday.Checked = True Then
                    strWhere = strWhere & " And ("
                    strWhere = strWhere & "      t.open_file_date >= " & pCDATE & strTodayStart & pCDATE
                    strWhere = strWhere & " And  t.open_file_date <= " & pCDATE & strTodayEnd & pCDATE
                    strWhere = strWhere & " ) "
                End If

                If ChkTodayUpdate.Checked = True Then
                    strWhere = strWhere & " And ("
                    ' Keeps rows updated after 23:59:00 of yesterday; run on the 10th, the bound
                    ' is ".../09 23:59:00".
                    strWhere = strWhere & "      t.up_date > " & pCDATE & Format(DateAdd(DateInterval.Day, -1, Now), "yyyy/MM/dd") & " 23:59:00" & pCDATE
                    strWhere = strWhere & " ) "
                End If

                ' Unless deleted files are requested, only rows with file_find_flg = 1 pass.
                If ChkFileDelete.Checked = False Then
                    strWhere = strWhere & " And   t.file_find_flg  = 1"
                Else
                    'チェックしているときは全部だから条件なし
                End If

                If ChkFileSashi.Checked = False Then
                Else
                    strWhere = strWhere & " And   t.差換え回数  > 0"
                End If

                If strFileFind Is Nothing = True Then
                Else
                    ' With words "x\y" and pstrFileIdWhere "5", this gives " And  ((
                    ' t.file_name_find Like('%x%') And t.file_name_find Like('%y%')) Or t.file_id
                    ' = 5  )". The outer brackets keep the Or from escaping the other And terms.
                    strWhere = strWhere & " And  ("
                    For intCnt As Integer = 0 To strFileFind.Length - 1
                        If intCnt = 0 Then
                            strWhere = strWhere & "( t.file_name_find Like('%" & strFileFind(intCnt).Trim & "%')"
                        Else
                            strWhere = strWhere & " And t.file_name_find Like('%" & strFileFind(intCnt).Trim & "%')"
                        End If
                    Next
                    strWhere = strWhere & ") "
                    If pstrFileIdWhere.Length = 0 Then
                    Else
                        'file_idで抽出
                        strWhere = strWhere & " Or t.file_id = " & pstrFileIdWhere
                    End If

                    strWhere = strWhere & "  )"
                End If

                ' The three name boxes each add their own And LIKE term, independent of the words
                ' from txtFileNm.
                If strFileNm.Length = 0 Then
                Else
                    strWhere = strWhere & " And   t.file_name_find like('%" & strFileNm & "%')"
                End If

                If strFileNm2.Length = 0 Then
                Else
                    strWhere = strWhere & " And   t.file_name_find like('%" & strFileNm2 & "%')"
                End If

                If strFileNm3.Length = 0 Then
                Else
                    strWhere = strWhere & " And   t.file_name_find like('%" & strFileNm3 & "%')"
                End If

                ' In this branch the top label always gives an exact '\' match, whatever LIKE form
                ' is chosen.
                If strFolder.Length = 0 Then
                ElseIf strFolder.IndexOf(mMSG_TOP) = 0 Then
                    strWhere = strWhere & " And   t.file_foldername_org = '\'"
                Else
                    If bolLikeFolderChk = False Then
                        strWhere = strWhere & " And   t.file_foldername_org = '" & strFolder & "' "
                    Else
                        If cmbFolderWhere.Text = mWHERE_LIKESTART Then
                            strWhere = strWhere & " And   t.file_foldername_org like('" & strFolder & "%')"
                        ElseIf cmbFolderWhere.Text = mWHERE_LIKEALL Then
                            strWhere = strWhere & " And   t.file_foldername_org like('%" & strFolder & "%')"
                        End If
                    End If
                End If

                ' cmbExtend is an exact match on file_extend_org, a different column from the
                ' file_extend list above.
                If cmbExtend.Text.Trim.Length = 0 Then
                Else
                    strWhere = strWhere & " And   t.file_extend_org  = '" & cmbExtend.Text.Trim.Replace("'", "''") & "' "
                End If

                If strComment1.Length > 0 Or strComment2.Length > 0 Then
                    ' A file passes when one of its valid comments (T_FILECOMMNET_EXT comment1 or
                    ' comment2) holds either text.
                    strWhere = strWhere & " AND t.file_id IN (SELECT file_id FROM T_FILECOMMNET_EXT WHERE invalid_flg = 0 AND (1 = 0"
                    ' "1 = 0" seeds the OR chain so that each term can start with "or". With only
                    ' "abc" the result is "(1 = 0 or comment1 like('%abc%') or comment2
                    ' like('%abc%') ))".
                    For Each strComment As String In {strComment1, strComment2}
                        If strComment.Length > 0 Then strWhere = strWhere & " or comment1 like('%" & strComment & "%') or comment2 like('%" & strComment & "%')"
                    Next
                    strWhere = strWhere & " ))"
                End If

                ' Each checked status box passes its minfDiv value to SetStringWhereIn, and the
                ' text gathered in strWhereDiv is used below as an IN list.
                For Index As Integer = 1 To 7
                    Select Case Index
                        Case 1
                            If ChkStatus01.Checked = True Then
                                Call SetStringWhereIn(minfDiv.strDiv01, strWhereDiv)
                            End If
                        Case 2
                            If ChkStatus02.Checked = True Then
                                Call SetStringWhereIn(minfDiv.strDiv02, strWhereDiv)
                            End If
                        Case 3
                            If ChkStatus03.Checked = True Then
                                Call SetStringWhereIn(minfDiv.strDiv03, strWhereDiv)
                            End If
                        Case 4
                            If ChkStatus04.Checked = True Then
                                Call SetStringWhereIn(minfDiv.strDiv04, strWhereDiv)
                            End If
                        Case 5
                            If ChkStatus05.Checked = True Then
                                Call SetStringWhereIn(minfDiv.strDiv05, strWhereDiv)
                            End If
                        Case 6
                            If ChkStatus06.Checked = True Then
                                Call SetStringWhereIn(minfDiv.strDiv06, strWhereDiv)
                            End If
                        Case 7
                            If ChkStatus07.Checked = True Then
                                Call SetStringWhereIn(minfDiv.strDiv07, strWhereDiv)
                            End If
                    End Select
                Next

                ' If no status is gathered, ChkCheck00 alone keeps only null statuses, and without
                ' it there is no status filter. If some are gathered, ChkCheck00 widens the IN
                ' list with "or is null".
                If strWhereDiv.Length = 0 Then
                    If ChkCheck00.Checked = True Then
                        strWhere = strWhere & " And   t.状態 is null "
                    End If
                Else
                    If ChkCheck00.Checked = False Then
                        strWhere = strWhere & " And  t.状態 IN(" & strWhereDiv & ")"
                    Else
                        strWhere = strWhere & " And( "
                        strWhere = strWhere & "      t.状態 IN(" & strWhereDiv & ")"
                        strWhere = strWhere & "  Or "
                        strWhere = strWhere & "      t.状態 is null "
                        strWhere = strWhere & "  ) "
                    End If
                End If

            End If
        End If

        ' These run after every branch, including the file ID case, so a ticked company or
        ' extension list can still exclude the requested file.
        If strWhereCompany.Length = 0 Then
        Else
            strWhere = strWhere & " AND ( "
            strWhere = strWhere & strWhereCompany
            strWhere = strWhere & " ) "
        End If

        If strWhereExtend.Length = 0 Then
        Else
            strWhere = strWhere & " AND ( "
            strWhere = strWhere & strWhereExtend
            strWhere = strWhere & " ) "
        End If

        ' A bookmark name is an exact match; the blank entry adds nothing.
        If strBookMark.Length = 0 Then
        ElseIf strBookMark = "" Then
        Else
            strWhere = strWhere & " AND ( "
            strWhere = strWhere & " BOOK_MARK_NM = '" & strBookMark & "' "
            strWhere = strWhere & " ) "
        End If

        Return strWhere

    End Function

    'フォルダーツリーのすべてのノードを取得する
    Private Function GetAllNodes(ByVal Nodes As TreeNodeCollection) As ArrayList
        ' Returns all nodes depth first, each parent before its children: A with children B and C
        ' gives A, B, C. An exception is swallowed and the list gathered so far is returned.
        Dim list As New ArrayList()

        Try
            For Each n As TreeNode In Nodes
                list.Add(n)
                '子ノードがあるときは、再問い合わせ
                If 0 < n.GetNodeCount(False) Then
                    list.AddRange(GetAllNodes(n.Nodes))
                End If
            Next n

        Catch ex As Exception

        End Try

        Return list
    End Function

    'ファイルID設定
    Public Sub pSetFileID()
        ' Nothing happens on an empty grid. A single row, or a row already chosen in
        ' mlngSashiRowNo, is sent to frmSashi. With several rows and mlngSashiRowNo = -1 nothing
        ' is sent.
        If objGrid.Rows.Count = 0 Then
        ElseIf objGrid.Rows.Count = 1 Or mlngSashiRowNo <> -1 Then
            If mlngSashiRowNo = -1 Then
                mlngSashiRowNo = 0
            End If
            ' SetfrmSashiToFileID reads the current cell, so the row is made current.
            objGrid.CurrentCell = objGrid.Item(COL_FILE_NM, mlngSashiRowNo)

            Call SetfrmSashiToFileID()
        End If
    End Sub

    'ファイルID設定
    Private Sub SetfrmSashiToFileID()
        ' Referencing My.Forms.frmSashi supplies the default instance, but it is used here only
        ' for its Name. The text boxes are written only when a form with that name, compared
        ' without case, is among Application.OpenForms.
        Dim frmSash As frmSashi = My.Forms.frmSashi
        Dim blcChk As Boolean = False
        Dim lngRow As Integer = objGrid.CurrentCell.RowIndex

        For Each frm As Form In Application.OpenForms
            If frm.Name.ToLower = frmSash.Name.ToLower Then
                frmSash = CType(frm, frmSashi)
                blcChk = True
                Exit For
            End If
        Next
        If blcChk = False Then
        Else
            With frmSash
                ' File ID, folder, file name and replacement count are copied as text from the
                ' current row.
                .TxtFileIDSashi.Text = pIn2String(objGrid.Item(COL_FILE_ID, lngRow).Value, False, "", False)
                .txtFileFolderSashi.Text = pIn2String(objGrid.Item(COL_FOLDER, lngRow).Value, False, "", False)
                .txtFileNameSashi.Text = pIn2String(objGrid.Item(COL_FILE_NM, lngRow).Value, False, "", False)
                .TxtSashiCount.Text = pIn2String(objGrid.Item(COL_差換回数, lngRow).Value, False, "", False)
            End With
        End If

    End Sub

    'マスタデータ取得(参照用テンプレートデータ取得)
    Private Function MDBGetFolderSettingRefTemplate() As basComm.eRetCode

        ' The result is the return value of pMDBGetSettingFolderTemplate for the folder in
        ' txtFolderID. On failed the text boxes and lists keep their previous contents.
        MDBGetFolderSettingRefTemplate = eRetCode.failed

        Dim strFileRefTemplate As String = ""
        Dim inf As New pinfM_FOLDER_Template

        With inf
            .lngFolderID = pIn2Number(txtFolderID.Text.Trim)
        End With

        MDBGetFolderSettingRefTemplate = pMDBGetSettingFolderTemplate(inf, True)

        If MDBGetFolderSettingRefTemplate = eRetCode.failed Then
            GoTo exit_sub
        Else
            With inf
                txtFileRefFolder.Text = .strFolderTop
                txtFileRefFolderTemplate.Text = .strFolderTemplate
                txtSheetNm.Text = .strSheetNm
                txtFileTemplate.Text = .strFileTemplate

                txtCell00.Text = .strCell00
                txtCell01.Text = .strCell01
                txtCell02.Text = .strCell02

                txtCell00data.Text = .strCell00data
                txtCell01data.Text = .strCell01data
                txtCell02data.Text = .strCell02data

                ' The template folder is the top folder joined with the template sub-path. Its
                ' files are listed into lstRefFilesTemplate.
                strFileRefTemplate = pAdd_PathFileNet(.strFolderTop, .strFolderTemplate)

                txtRefFolderRoot.Text = .strFolderTop
                txtRefFileFull.Text = .strFileTemplateFull
                Call pSetTemplateFilesToListBox(strFileRefTemplate, lstRefFilesTemplate)
                ' The menu for opening the reference document is shown only when bolFileCheck is
                ' set.
                objMenuOpenRefDoc.Visible = .bolFileCheck
            End With

        End If

exit_sub:

    End Function

    'ref参照ファイルを取得する
    Private Function GetFileIDtoRefFiles(ByVal strFileID As String, ByVal bolMemoryOnly As Boolean) As basComm.eRetCode
        ' Lists the files directly in txtFileRefFolder whose names start with the given file ID.
        ' With bolMemoryOnly the entries go to minfRefFiles, and otherwise their names go to
        ' lstRefFiles. minfRefFiles is cleared on every call.
        GetFileIDtoRefFiles = eRetCode.failed

        Dim strErrMsg As String = ""
        Dim strFiles() As String = Nothing
        Dim strFileNm As String = ""

        Dim strRefFolder As String = txtFileRefFolder.Text.Trim
        Dim minf As New minfFiles

        '①マスタに設定情報あり
        '②if 配下に同じタイプのフォルダーあり
        '   タイプがInspection や　設変となっていれば
        '　 そのタイプのフォルダーよりの[strFolderYMD]を取得

        '　②最初にマッチしたフォルダー2009
        '　③フォルダーによるファイル一覧を取得する
        '   ④テンプレートと対比しマスタのVは飛ばす

        Call lstRefFiles.Items.Clear()

        lstRefFiles.Sorted = False

        minfRefFiles.Clear()
        ' An ID without "_" becomes its number formatted with pFORMAT_NUM7 plus "_", so it matches
        ' the fixed ID prefix of the file names. An ID that already has "_" is used as given, and
        ' an empty one makes the pattern "*.*".
        If strFileID.Length = 0 Then
            strFileID = ""
        Else
            If strFileID.IndexOf("_") = -1 Then
                'ファイルIDをファイル名として入る部分の厳守する
                strFileID = pIn2Number(strFileID).ToString(pFORMAT_NUM7) & "_"
            End If

        End If
        Try

            ' An empty or failing folder jumps to exit_sub, which still returns ok, so ok does not
            ' mean that any file was found.
            If strRefFolder.Length = 0 Then
                GoTo exit_sub
            End If
            If pChk_Folder(strRefFolder) = eRetCode.failed Then
                GoTo exit_sub

            End If
            '配下ファイル名一覧取得する（操作日時）

            strFiles = Directory.GetFiles(strRefFolder, strFileID & "*.*", SearchOption.TopDirectoryOnly)

            ' No match also ends with ok and an empty list.
            If strFiles.Length = 0 Then
                GoTo exit_sub
            End If

            If IsNothing(strFiles) = True Then
                GoTo exit_sub
            End If

            For i As Integer = 0 To strFiles.Count - 1
                If strFiles(i).Trim.Length = 0 Then
                    Continue For
                End If
                strFileNm = pGetFilePathName2FileNameNet(strFiles(i))
                minf.strFileFull = strFiles(i)
                minf.strFileNm = strFileNm
                minf.bolCheck = False
                If bolMemoryOnly = True Then
                    minfRefFiles.Add(minf)
                Else
                    Call lstRefFiles.Items.Add(strFileNm)
                End If
            Next
exit_sub:
            ' Sorting is off while adding and switched on here. After an exception this line is
            ' skipped, so Sorted stays False and the result is failed.
            lstRefFiles.Sorted = True
            GetFileIDtoRefFiles = eRetCode.ok
        Catch ex As Exception
            ' The message names GetRefFiles, not this function's name.
            strErrMsg = "GetRefFiles.で処理エラーがありました."
            strErrMsg = strErrMsg & vbCrLf & " " & ex.Message
            strErrMsg = strErrMsg & vbCrLf & "のエラーがありました."
            Call MessageBox.Show(Me, strErrMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try

    End Function

End Class
