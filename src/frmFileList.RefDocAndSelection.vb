' Handles several form jobs that share the grid, the folder controls and the status labels. One
' job writes up to three configured cell values into a named sheet of an Excel workbook through
' COM interop and then releases every COM reference it holds. Picking a folder, either from the
' folder list or from the tree, fills cmbFolder and runs FindFileList with mbolFolderNameMatch
' raised only for that call. Picking a grid row copies that row's file details into the "current"
' fields, then loads the file's comments and references. Small helpers build a quoted
' comma-separated SQL IN list and fill the extension checklist.
Partial Public Class frmFileList
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Keeps a file's short name and full path together with its checked state.
    ''' </summary>
    Private Structure minfFiles
        Public strFileNm As String
        Public strFileFull As String
        Public bolCheck As Boolean
    End Structure

    ''' <summary>
    ''' Returns ok when no exception escapes the main block, even when no sheet matches txtSheetNm;
    ''' any error shows a warning dialog and returns failed. Excel is quit and released afterwards
    ''' whenever the Application object was created.
    ''' </summary>
    Private Function PutExcelRefDoc(strFileFull As String) As basComm.eRetCode
        PutExcelRefDoc = basComm.eRetCode.failed
        Dim lngIndex As Integer = 0
        Dim strMessage As String = ""
        Dim strRange As String = ""
        Dim strMemo As String = ""
        Dim strSheet As String = txtSheetNm.Text.Trim
        Dim strCell00 As String = txtCell00.Text.Trim
        Dim strCell01 As String = txtCell01.Text.Trim
        Dim strCell02 As String = txtCell02.Text.Trim
        Dim strCell00data As String = txtCell00data.Text.Trim
        Dim strCell01data As String = txtCell01data.Text.Trim
        Dim strCell02data As String = txtCell02data.Text.Trim
        Dim bolExcelCreated As Boolean = False
        Dim bolExcelDocOpened As Boolean = False

        Dim objExcelApp As Microsoft.Office.Interop.Excel.Application = Nothing
        Dim objWorkBook As Microsoft.Office.Interop.Excel.Workbook = Nothing
        Dim objSheet As Microsoft.Office.Interop.Excel.Worksheet = Nothing
        Dim objItem As Microsoft.Office.Interop.Excel.Worksheet = Nothing
        Dim objWorkBooks As Microsoft.Office.Interop.Excel.Workbooks = Nothing
        Dim objSheets As Microsoft.Office.Interop.Excel.Sheets = Nothing
        Dim bolItemFound As Boolean = False

        Try
            objExcelApp = New Microsoft.Office.Interop.Excel.Application
            bolExcelCreated = True
            objWorkBooks = objExcelApp.Workbooks
            objWorkBook = objWorkBooks.Open(strFileFull)
            objSheets = objWorkBook.Sheets
            ' Sheets that do not match are released at once. Only the matching sheet is kept in
            ' objSheet, and it is released in the cleanup block.
            For Each objItem In objSheets
                If objItem.Name = strSheet Then
                    objSheet = objItem
                    bolItemFound = True
                    Exit For
                Else
                    pReleaseComObject(objItem)
                End If
            Next
            If bolItemFound = True Then
                ' Indexes 3 and 4 fall into Case Else and get an empty range, so they are skipped.
                ' In practice only the three cell/data text box pairs are written.
                For lngIndex = 0 To 4
                    Select Case lngIndex
                        Case 0
                            strRange = strCell00
                            strMemo = strCell00data
                        Case 1
                            strRange = strCell01
                            strMemo = strCell01data
                        Case 2
                            strRange = strCell02
                            strMemo = strCell02data
                        Case Else
                            strRange = ""
                    End Select
                    If strRange.Length = 0 Then
                        Continue For
                    Else
                        Try
                            ' Every occurrence of pMSG_KEYWD_FILE_NAME in the cell text is
                            ' replaced by the trimmed current file name before the text is
                            ' written.
                            If strMemo.IndexOf(pMSG_KEYWD_FILE_NAME) = -1 Then
                                ' none
                            Else
                                strMemo = strMemo.Replace(pMSG_KEYWD_FILE_NAME, TxtFileNmCurr.Text.Trim)
                            End If
                            ' A failed write, such as an invalid range address, is swallowed here
                            ' so the remaining cells are still attempted.
                            objSheet.Range(strRange).Value = strMemo
                        Catch ex As Exception
                        End Try
                    End If
                Next

                ' The workbook is saved only when the sheet was found; otherwise it is left
                ' unchanged.
                objWorkBook.Save()
            End If
            ' Marking the workbook as saved lets Close finish without Excel asking about unsaved
            ' changes.
            objWorkBook.Saved = True
            objWorkBook.Close()

            MDBGetFolderSettingRefTemplate()

            PutExcelRefDoc = basComm.eRetCode.ok
        Catch ex As Exception
            strMessage = "PutExcelRefDoc." +
                         "で処理エラーがありました."
            strMessage = strMessage + ControlChars.NewLine + " " + ex.Message
            strMessage = strMessage + ControlChars.NewLine + "のエラーがありました."
            MessageBox.Show(Me, strMessage,
                            "確認",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Warning)
        End Try
        ' If constructing Excel threw, there are no COM objects to release.
        If bolExcelCreated = False Then Exit Function
        Try
            ' Alerts, events and screen updating are restored before Quit. References are then
            ' released from the sheet outward to the application.
            objExcelApp.DisplayAlerts = True
            objExcelApp.EnableEvents = True
            objExcelApp.ScreenUpdating = True
            objExcelApp.Quit()
            pReleaseComObject(objSheet)
            pReleaseComObject(objSheets)
            pReleaseComObject(objWorkBook)
            pReleaseComObject(objWorkBooks)
            pReleaseComObject(objExcelApp)
        Catch ex As Exception
            strMessage = "PutExcelRefDoc." +
                             "でエラーがありました."
            strMessage = strMessage + ControlChars.NewLine + " " + ex.Message
            MessageBox.Show(Me, strMessage,
                            "確認",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Warning)
        End Try
    End Function

    ''' <summary>
    ''' Adds strIn in single quotes, with a leading comma when the list is not empty. For example,
    ''' "" then "A" gives "'A'", and a following "B" gives "'A','B'".
    ''' </summary>
    Private Sub SetStringWhereIn(strIn As String,
                                 ByRef strWhereIn As String)
        If strWhereIn.Length = 0 Then
            strWhereIn = "'" + strIn + "'"
        Else
            strWhereIn = strWhereIn + ",'" + strIn + "'"
        End If
    End Sub

    ''' <summary>
    ''' An intIndex of -1 leaves cmbFolder unchanged. A list item is tab-separated, and only an item
    ''' that splits into exactly two parts puts its second part into cmbFolder.
    ''' </summary>
    Private Sub ListFolderSelectToFindFileList(intIndex As Integer)
        Dim strText As String = ""
        Dim strChang() As String = Nothing
        If intIndex <> -1 Then
            strText = lstFolder.Items.Item(intIndex)
            strChang = strText.Split(vbTab)
            If strChang.Length = 2 Then
                cmbFolder.Text = strChang(1).Trim
            End If
        End If
        ' While grid row-enter handling is active, or when no folder is set, the search is
        ' skipped.
        If mbolGridEventsRowEnter Then
            Exit Sub
        End If
        If cmbFolder.Text.Length = 0 Then
            Exit Sub
        End If
        ' mbolFolderNameMatch is true only for the duration of this FindFileList call and is
        ' cleared straight after it.
        mbolFolderNameMatch = True
        FindFileList()
        lblMessageStatus.Text = ""
        mbolFolderNameMatch = False
    End Sub

    ''' <summary>
    ''' Saves the visibility and text of lblMessage on entry and restores them at the end, so the
    ''' temporary "fetching" message does not replace what was showing. While mbolSetSelectGridRow
    ''' is set, only the grid cursor is reset.
    ''' </summary>
    Private Sub setSelectGridRow(intRow As Integer)
        Dim strText As String = ""
        Dim bolLBLMessage_VISIBLE As Boolean = True
        Dim strLBLMessage_TEXT As String = ""

        bolLBLMessage_VISIBLE = lblMessage.Visible
        strLBLMessage_TEXT = lblMessage.Text

        If mbolSetSelectGridRow = True Then
            GoTo EndRoutine
        End If
        Try
            Dim strSEQ As String = pIn2String(objGrid(COL_FILE_ID, intRow).Value, False, "", False)
            Dim strFolder As String = pIn2String(objGrid(COL_FOLDER_ID, intRow).Value, False, "00000", False)
            Dim strFolderID As String = txtFolderID.Text
            Dim strFolderShort As String = pIn2String(objGrid(COL_FOLDER_SHORT, intRow).Value, False, "", False).ToLower
            Dim strFolderRoot As String = pIn2String(objGrid(COL_FOLDER_ROOT, intRow).Value, False, "", False).ToLower
            Dim strFolderRootText As String = TxtFolderRoot.Text.Trim.ToLower
            Dim tvnText As New TreeNode
            Dim strMessage As String = ""

            strText = strSEQ + "  -  " + strFolderShort
            TxtFileIDCurr.Text = pIn2String(objGrid(COL_FILE_ID, intRow).Value, False, "", False)
            TxtFileNmCurr.Text = pIn2String(objGrid(COL_FILE_NM, intRow).Value, False, "", False)
            pShowMessageLabel(Me, lblMessage, True, "取得中です...", 3)
            objStatus.Refresh()
            lblMessageStatus.Visible = True
            lblMessageStatus.Text = " " + "ファイルコメントを取得中..."
            MDBGetFileComment(TxtFileIDCurr.Text, LstCommentCurr, False)
            ' The tool tip shows the file name when the root box is hidden. Otherwise it shows the
            ' lower-cased folder root, which is also copied into TxtFolderRootClick.
            If TxtFolderRootClick.Visible = False Then
                objToolTip.SetToolTip(objGrid, pIn2String(objGrid(COL_FILE_NM, intRow).Value, False, "", False))
            Else
                TxtFolderRootClick.Text = " " + strFolderRoot
                objToolTip.SetToolTip(objGrid, strFolderRoot)
            End If

            cmbBookMark.Text = pIn2String(objGrid(COL_BOOKMARK, intRow).Value, False, "", False)
            txtShiori.Text = pIn2String(objGrid(COL_しおり, intRow).Value, False, "", False)
            txtBookMarkCurr.Text = cmbBookMark.Text.Trim
            txtShioriCurr.Text = txtShiori.Text.Trim

            '' ファイル参照を取得 20190613
            lblMessageStatus.Text = Mid(strText, 1, 80)
            ' Before loading references, the status line shows at most the first 80 characters of
            ' the "sequence  -  folder" text.
            GetFileIDtoRefFiles(TxtFileIDCurr.Text, False)
        Catch ex As Exception
            ' Any failure while filling the fields is reported in the status label rather than in
            ' a dialog.
            strText = " " + ex.Message
            lblMessageStatus.Text = strText
        End Try

        pDoevents()
        If bolLBLMessage_VISIBLE = True Then
            pShowMessageLabel(Me, lblMessage, True, strLBLMessage_TEXT, 3)
        Else
            pShowMessageLabel(Me, lblMessage, False, "取得中です...", 3)
        End If
' Both the normal path and the guarded early exit arrive here to reset the grid cursor.
EndRoutine:
        objGrid.Cursor = Me.Cursor
    End Sub

    ''' <summary>
    ''' Builds cmbFolder from the parent node text followed by the selected node text, each cut at
    ''' its first "&lt;" and trimmed. For example, parent "D:\work\ &lt;2&gt;" and node "sub
    ''' &lt;5&gt;" give "D:\work\sub". A root node has no Parent, so the exception path uses the
    ''' node text alone.
    ''' </summary>
    Private Sub NodeSelectToFindFileList()
        Dim tvnNODE As New TreeNode
        Dim strParent As String = ""
        Dim strFolder As String = pIn2String(objTreeA.SelectedNode.Text, False, "", False)
        Dim strPATH() As String = Nothing

        Try
            strPATH = strFolder.Split("<"c)
            If strPATH.Length > 1 Then strFolder = strPATH(0).Trim
            strParent = objTreeA.SelectedNode.Parent.Text
            strPATH = strParent.Split("<"c)
            If strPATH.Length > 1 Then strParent = strPATH(0).Trim
            cmbFolder.Text = strParent + strFolder
        Catch ex As Exception
            cmbFolder.Text = strFolder
        End Try
        ' The same guards and flag handling as the list-box path apply before FindFileList runs.
        If mbolGridEventsRowEnter Then
            Exit Sub
        End If
        If cmbFolder.Text.Length = 0 Then
            Exit Sub
        End If
        mbolFolderNameMatch = True
        FindFileList()
        lblMessageStatus.Text = ""
        mbolFolderNameMatch = False
    End Sub

    ''' <summary>
    ''' Adds five extension groups in a fixed order and checks every entry. Turning Sorted off first
    ''' keeps the insertion order, so indexes 0 to 4 match the added items.
    ''' </summary>
    Private Sub SetListBoxExtend()
        Dim lngIndex As Integer = 0
        Dim lngMAX As Integer = 0
        lstExtension.Sorted = False
        lstExtension.Items.Add("xls,xlsx")
        lstExtension.Items.Add("doc,docx")
        lstExtension.Items.Add("ppt,pptx")
        lstExtension.Items.Add("pdf")
        lstExtension.Items.Add("txt")
        lngMAX = lstExtension.Items.Count - 1
        For lngIndex = 0 To lngMAX
            lstExtension.SetItemChecked(lngIndex, True)
        Next
    End Sub

End Class
