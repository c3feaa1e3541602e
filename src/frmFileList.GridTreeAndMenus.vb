' Event handlers behind the file list form's main grid, the secondary pick grid, the folder tree
' and folder list, the context menus, the filter check boxes and startup loading. Folder
' selections in the tree or list run a search that refills the grid. Menu items and double-clicks
' then act on the grid's current row or on every row that holds a selected cell. Re-entry is
' blocked by shared Boolean flags: each handler returns at once while its own flag, or a related
' one, is set, and clears the flag when it finishes. Sorting is split across two grid events: the
' first comparison sets a flag and shows a progress label, and the Sorted event hides the label
' and clears the flag.
Option Explicit On
Imports Microsoft.VisualBasic.Strings
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports weldaVex.frmFileList
Partial Public Class frmFileList
    Inherits System.Windows.Forms.Form
#Region "ファイル閲覧・ダブルクリック"

    ''' <summary>
    ''' Opens the file in the double-clicked row when the file-name column was clicked. In read-only
    ''' mode it can first mark the file read-only. In selection mode a click on the FILE_ID column
    ''' passes the ID on instead.
    ''' </summary>
    Private Sub objGrid_DoubleClick(sender As Object, e As System.EventArgs) Handles objGrid.DoubleClick
        '***2023/05/15　Grid_DoubleClick.
        Try
            ' Exit Sub while another handler holds a guard flag, so that handler's flags are left
            ' as they are.
            If mbolGridEventsOn Then Exit Sub
            If mbolGridEventsRowEnter Then Exit Sub
            If mbolGridEventsDoubleClick Then Exit Sub
            If objGrid.Rows.Count = 0 Then Exit Try
            '******2022/04/19 add start
            If pbolDebugMode Then
                Dim strLogs As New List(Of String)
                ' The event counter is shared by every logging handler, so each log file gets a
                ' distinct name; a count of 7 gives the name "007_objGrid_DoubleClick", and "#,0"
                ' writes large counts with digit grouping.
                mintCountEvents += 1
                strLogs.Add("objGrid_DoubleClick..." & mintCountEvents.ToString("#,0"))
                Call pLogPutToFile(strLogs, mintCountEvents.ToString("000") & "_objGrid_DoubleClick", False)
            End If
            '******2022/04/19 add end
            mbolGridEventsDoubleClick = True
            Dim intRow As Integer = objGrid.CurrentCell.RowIndex
            Dim msgRetVal As MsgBoxResult = MsgBoxResult.No
            Dim strMSG As String = ""
            ' ID, short folder and full path are read once from the clicked row and reused by the
            ' read-only update and by the status text shown at the end.
            Dim strFileID As String = pIn2String(objGrid.Item(COL_FILE_ID, intRow).Value, False, "", False)
            Dim strFolderShort As String = pIn2String(objGrid.Item(COL_FOLDER_SHORT, intRow).Value, False, "", False)
            Dim strFileFull As String = pIn2String(objGrid.Item(COL_FILEFULL, intRow).Value, False, "", False)
            Dim intPage As Integer = 0
            ' Only the FILE_ID and file name columns react to a double-click. Any other column does nothing.
            Select Case objGrid.CurrentCell.ColumnIndex
                '***ダブルクリックOpenパターン
                Case COL_FILE_ID
                    '***2023/05/15　pOpenFileToClick()が入っていたため、見直し.
                    '***列移動指定がないためここには到達しない
                    If pbolModeSashi Then
                        Call SetfrmSashiToFileID()
                    End If
                Case COL_FILE_NM
                    ' Held while the file is opened, so any handler that checks this flag,
                    ' including this one at entry, returns at once until it is cleared below.
                    mbolGridEventsOn = True
                    ' The read-only offer is made only when the read-only label is visible and the
                    ' row's read-only column is still empty; a row that already has a mark skips
                    ' the question.
                    If lblReadOnly.Visible Then
                        If pIn2String(objGrid.Item(COL_ファイル読取専用, intRow).Value, False, "", False).Length > 0 Then
                            '***設定済み
                        Else
                            '***確認
                            strMSG = "Read Onlyモードです."
                            strMSG = strMSG & vbCrLf & "このファイルは、読取専用となっていません."
                            strMSG = strMSG & vbCrLf & "読取専用に変更します."
                            '******2022/04/19 change end
                            msgRetVal = MessageBox.Show(Me, strMSG, "確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                            ' Answering No leaves the file alone but still goes on to open it.
                            If msgRetVal = MsgBoxResult.No Then
                            Else
                                '***SET Read Only
                                pRetVal = pFile2SetReadOnly(strFileFull, False)
                                ' The three steps run in order, and each runs only when the one
                                ' before did not fail: the file attribute, then the database flag,
                                ' then the grid mark. The mark therefore appears only after both
                                ' the file and the database were changed.
                                If pRetVal = eRetCode.failed Then
                                Else
                                    pRetVal = MDBUpdateFileReadOnlyflg(strFileID)
                                    If pRetVal = eRetCode.failed Then '***更新
                                    Else
                                        ' The same mark is written both to the read-only column
                                        ' and to column 47 of the row.
                                        objGrid.Item(COL_ファイル読取専用, intRow).Value = pMSG_MARK_ON
                                        objGrid.Item(47, intRow).Value = (pMSG_MARK_ON)
                                    End If
                                End If
                            End If
                        End If
                    End If
                    ' Built before the open so the status line names the row that was clicked; ID
                    ' "0000123" in folder "Docs" gives "0000123  -  Docs".
                    strMSG = strFileID & "  -  " & strFolderShort
                    '******2022/04/19 change start
                    Call pShowMessageLabel(Me, lblMessage, True, "準備中です...", 3)
                    ' Grid repainting is suspended only around the open call, and the progress
                    ' label is shown before it and hidden after it.
                    Call pControlRedrawOff(objGrid)
                    pRetVal = OpenChkSakiFileChange(False)
                    Call pControlRedrawOn(objGrid)
                    Call pShowMessageLabel(Me, lblMessage, False, "準備中です...", 3)
                    ' Selection and current cell are put back on the file-name cell of the row
                    ' that was double-clicked.
                    objGrid.Item(COL_FILE_NM, intRow).Selected = True
                    objGrid.CurrentCell = objGrid.Item(COL_FILE_NM, intRow)
                    ' Cleared before DoEvents and the focus calls so events raised there are no
                    ' longer blocked by this flag; the double-click flag stays set until the
                    ' handler ends.
                    mbolGridEventsOn = False
                    pDoevents()
                    Me.Focus()
                    objGrid.Focus()
                    ' Re-selects the saved row through the shared row-selection routine.
                    Call setSelectGridRow(intRow)
                    lblMessageStatus.Visible = True
                    lblMessageStatus.Text = strMSG
            End Select
        Catch ex As Exception
            Dim strMsg As String
            strMsg = ""
            ' The error text is shown in a message box and the handler then falls through to clear
            ' both flags.
            strMsg = "objGrid_DoubleClick.で処理エラーがありました."
            strMsg = strMsg & vbCrLf & " " & ex.Message
            strMsg = strMsg & vbCrLf & "のエラーがありました."
            MessageBox.Show(Me, strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
        ' Reached on every path except the guard-flag exits, including the empty-grid Exit Try and
        ' the Catch, so both flags are cleared once this handler finishes.
        mbolGridEventsOn = False
        mbolGridEventsDoubleClick = False
    End Sub
#End Region
    ''' <summary>
    ''' Fires once the sort has finished; it hides the label and clears the flag only if SortCompare
    ''' set them, so a sort that never compared rows leaves the label untouched.
    ''' </summary>
    Private Sub objGrid_Sorted(sender As Object, e As System.EventArgs) Handles objGrid.Sorted
        '***2023/04/24　並べ替え
        '***SortCompare後に行う
        Try
            If pbolDebugMode Then
                Dim strLogs As New List(Of String)
                mintCountEvents += 1
                strLogs.Add("objGrid_Sorted..." & mintCountEvents.ToString("#,0") & " : " & mbolGridEventsSort.ToString)
                Call pLogPutToFile(strLogs, mintCountEvents.ToString("000") & "_objGrid_Sorted", False)
            End If
            '*PageOFF
            If mbolGridEventsSort Then
                Call pShowMessageLabel(Me, lblMessage, False, "並べ替え中です...", 3)
                mbolGridEventsSort = False
            End If

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Raised for every pair of cells compared. Only the first call in a sort gets past the flag
    ''' check to show the label, and later calls return at once. Because e.Handled is never set, the
    ''' grid's default comparison decides the order.
    ''' </summary>
    Private Sub objGrid_SortCompare(sender As Object, e As System.Windows.Forms.DataGridViewSortCompareEventArgs) Handles objGrid.SortCompare
        '***2023/04/24　並べ替え
        Try
            If mbolGridEventsSort Then Exit Sub
            If pbolDebugMode Then
                Dim strLogs As New List(Of String)
                mintCountEvents += 1
                strLogs.Add("objGrid_SortCompare..." & mintCountEvents.ToString("#,0") & " : " & mbolGridEventsSort.ToString)
                Call pLogPutToFile(strLogs, mintCountEvents.ToString("000") & "_objGrid_SortCompare", False)
            End If

            '*PageOn
            mbolGridEventsSort = True
            Call pShowMessageLabel(Me, lblMessage, True, "並べ替え中です...", 3)
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Copies the chosen entry of the pick grid into column 7 of every main-grid row that has a
    ''' selected cell, along with that entry's back and fore colors.
    ''' </summary>
    Private Sub objGridF_DoubleClick(sender As Object, e As System.EventArgs) Handles objGridF.DoubleClick
        '***2021/06/05
        '***ダブルクリックでコピーする項目
        Try
            If objGridF.Rows.Count = 0 Then Exit Sub
            Dim intRow As Integer = objGridF.CurrentCell.RowIndex
            Dim strItem As String = pIn2String(objGridF.Item(0, intRow).Value, False, "", False)
            ' Numeric ID from column 1 of the pick row; it is used below both as the test for
            ' clearing and as the prefix of the copied text.
            Dim strFid As Integer = pIn2Number(objGridF.Item(1, intRow).Value)
            Dim colorBack As Color = objGridF.Item(0, intRow).Style.BackColor
            Dim colorFore As Color = objGridF.Item(0, intRow).Style.ForeColor
            ' Any count other than one, including zero, counts as a multi-selection, which later
            ' reveals the save button.
            If objGrid.SelectedCells.Count = 1 Then
                mbolMultiSelect = False
            Else
                mbolMultiSelect = True
            End If
            Dim c As DataGridViewCell
            For Each c In objGrid.SelectedCells
                ' An ID of 0 empties the cell but still copies the colors; ID 5 with item "A"
                ' writes "5:A". A row with several selected cells is written once per cell, each
                ' time with the same value.
                If strFid = 0 Then
                    objGrid.Item(7, c.RowIndex).Value = ""
                Else
                    objGrid.Item(7, c.RowIndex).Value = CStr(strFid) & ":" & strItem
                End If
                objGrid.Item(7, c.RowIndex).Style.BackColor = colorBack
                objGrid.Item(7, c.RowIndex).Style.ForeColor = colorFore
            Next


            If objGrid.MultiSelect Then
            Else
            End If

            ' After a multi-row change the save button and the pending-update label are shown, and
            ' the flag is reset for the next use.
            If mbolMultiSelect Then
                cmdSave.Visible = True
                lblMessageUpdate.Visible = True
                lblMessageUpdate.BringToFront()
                mbolMultiSelect = False
                pDoevents()
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' The flag makes any AfterSelect raised while the search runs return at once. A node with
    ''' empty text clears the folder combo instead of searching.
    ''' </summary>
    Private Sub objTree_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles objTreeA.AfterSelect
        If mbolEventsTreeNode Then Exit Sub
        mbolEventsTreeNode = True
        If objTreeA.SelectedNode.Text.Length = 0 Then
            cmbFolder.SelectedIndex = -1
        Else
            Call NodeSelectToFindFileList()
            Call frmFileList_Resize(sender, e)
        End If
        mbolEventsTreeNode = False
    End Sub
    ''' <summary>
    ''' Returns while the combo is being filled, while a list match is in progress or while this
    ''' handler is already running.
    ''' </summary>
    Private Sub LstFolder_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstFolder.SelectedIndexChanged
        If mMDBGetFolderListtoComboBox Then Exit Sub
        If mbolEventsLstFolderMatch Then Exit Sub
        If mbolEventsLstFolderSelectChange Then Exit Sub
        mbolEventsLstFolderSelectChange = True
        If lstFolder.SelectedIndex = -1 Then
            '***do nothing
        Else
            If lstFolder.Items.Count = 0 Then
            Else
                ' The stop button is shown during the search and hidden again on every path,
                ' including when no item is selected.
                cmdStop.Visible = True
                cmdStop.Enabled = True
                pDoevents()
                Call ListFolderSelectToFindFileList(lstFolder.SelectedIndex)
                If objGrid.Rows.Count = 0 Then
                Else
                    ' Any exception from reading the current cell after the search is ignored, so
                    ' the resize and focus steps still run.
                    Try
                        Call setSelectGridRow(objGrid.CurrentCell.RowIndex)
                    Catch ex As Exception
                    End Try
                End If
                Call frmFileList_Resize(sender, e)
                lstFolder.Focus()
            End If
        End If
        cmdStop.Visible = False
        pDoevents()
        mbolEventsLstFolderSelectChange = False
    End Sub
    ''' <summary>
    ''' Owner-draws each folder entry. Unselected items whose text contains "&lt; 0 &gt;" get black
    ''' text on a light gray fill. Selected items and all others use the list's fore color over the
    ''' normal background.
    ''' </summary>
    Private Sub LstFolder_DrawItem(sender As Object, e As DrawItemEventArgs) Handles lstFolder.DrawItem
        If e.Index = -1 Then Exit Sub
        Dim objForeBrush As Brush = New SolidBrush(lstFolder.ForeColor)
        Try
            Dim objComboBoxBrush As Brush = objForeBrush
            Dim strFolder As String = CStr(lstFolder.Items(e.Index))
            'バックグラウンドを描画します。
            e.DrawBackground()
            'テキスト描画
            If strFolder.IndexOf("< 0 >") = -1 Or
                (e.State And DrawItemState.Selected) Then
            Else
                objComboBoxBrush = Brushes.Black
                e.Graphics.FillRectangle(Brushes.LightGray,
                New RectangleF(e.Bounds.X,
                               e.Bounds.Y,
                               e.Bounds.Width,
                               e.Bounds.Height))
            End If

            e.Graphics.DrawString(
                    CStr(lstFolder.Items(e.Index)),
                    e.Font,
                    objComboBoxBrush,
                    New RectangleF(e.Bounds.X,
                                   e.Bounds.Y,
                                   e.Bounds.Width,
                                   e.Bounds.Height))
            'フォーカス枠を描画します。
            e.DrawFocusRectangle()
        Catch ex As Exception
        Finally
            ' Only the brush created here is disposed; Brushes.Black is a shared system brush and
            ' is left alone.
            objForeBrush.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Runs the same search as AfterSelect, so the list can be reloaded for a node that is already
    ''' selected, which selecting it again would not do.
    ''' </summary>
    Private Sub objTree_DoubleClick(sender As Object, e As EventArgs) Handles objTreeA.DoubleClick
        Call NodeSelectToFindFileList()
        Call frmFileList_Resize(sender, e)
    End Sub
    Private Sub objMenuFileCopy_Click(sender As Object, e As EventArgs) Handles objMenuFileCopy.Click
        ' A count of zero in TxtNum means no rows are listed, so the menu does nothing.
        If pIn2Number(TxtNum.Text) = 0 Then
            Exit Sub
        End If
        ' Passes True here, where the grid double-click passes False.
        Call OpenChkSakiFileChange(True)
        Call setSelectGridRow(objGrid.CurrentCell.RowIndex)
    End Sub
    Private Sub objMenuCheckPoint_Click(sender As Object, e As EventArgs) Handles objMenuCheckPoint.Click
        ' Toggles the panel; it is loaded only when the toggle makes it visible.
        panCheckPoint.Visible = Not panCheckPoint.Visible
        pDoevents()
        If panCheckPoint.Visible Then
            panCheckPoint.BringToFront()
            Dim strCheckPoint As String = ""
            If objGrid.Rows.Count = 0 Then
            Else
                strCheckPoint = pIn2String(objGrid.Item(COL_CHECKPOINT, objGrid.CurrentCell.RowIndex).Value, False, "", False)
                ' Stored check points separate lines with tabs; "a<TAB>b" becomes two lines in the
                ' text box.
                strCheckPoint = strCheckPoint.Replace(vbTab, vbCrLf)
            End If

            txtCheckPoint.Text = strCheckPoint
            If strCheckPoint.Length = 0 Then
            Else
                ' Places the caret after the last character so typing continues at the end.
                txtCheckPoint.Select(txtCheckPoint.Text.Length, 0)
            End If
            txtCheckPoint.Focus()
        End If
    End Sub
    Private Sub objMenuFolderOpen_Click(sender As Object, e As EventArgs) Handles objMenuFolderOpen.Click
        If pIn2Number(TxtNum.Text) = 0 Then
            Exit Sub
        End If
        Try
            ' A null folder cell throws on ToString and the Catch ends the handler without opening
            ' anything.
            Dim strFolderOpen As String = objGrid.Item(COL_FOLDER, objGrid.CurrentCell.RowIndex).Value.ToString.Trim
            If strFolderOpen.Length = 0 Then
            Else
                Call pOpenExplorer(strFolderOpen)
            End If

        Catch ex As Exception
        End Try
    End Sub
    Private Sub objMenuOpenRefDoc_Click(sender As Object, e As EventArgs) Handles objMenuOpenRefDoc.Click
        '******2022/07/19
        If mbolEvents Then Exit Sub
        ' This flag is shared with the filter check-box handler, so those color changes are
        ' skipped while the template opens.
        mbolEvents = True
        If objGrid.Rows.Count = 0 Then
        Else
            Call OpenRefTemplateFile(objGrid.CurrentCell.RowIndex)
        End If
        mbolEvents = False
    End Sub
    Private Sub objMenuComment_Click(sender As Object, e As EventArgs) Handles objMenuComment.Click
        If pIn2Number(TxtNum.Text) = 0 Then
            lblMessageStatus.Text = " データが表示されていない..."
            lblMessageStatus.Visible = True
            Exit Sub
        End If
        lblMessageStatus.Visible = False
        ' Toggles the comment panel and hides the bookmark and file-reference panels, so only one
        ' of them is shown.
        panComment.Visible = Not panComment.Visible
        panBookMark.Visible = False
        panFileRef.Visible = False
        If panComment.Visible Then
            panComment.BringToFront()
            pDoevents()
            ' Loads the current row's comments into the comment list box.
            Call MDBGetFileComment(objGrid.Item(COL_FILE_ID, objGrid.CurrentCell.RowIndex).Value.ToString.Trim, lstFileComment, True)
            pDoevents()
            TxtFileComment01.Focus()
        Else
            objGrid.Focus()
        End If
        Call frmFileList_Resize(sender, e)
    End Sub
    Private Sub objMenuSelectNo_Click(sender As Object, e As EventArgs) Handles _
        objMenuSelect00.Click, objMenuSelect01.Click, objMenuSelect02.Click, objMenuSelect03.Click, objMenuSelect04.Click, objMenuSelect05.Click, objMenuSelect06.Click, objMenuSelect07.Click
        ' The menu item's display text is what gets written into column 5.
        Dim strValue As String = sender.ToString
        If pIn2Number(TxtNum.Text) = 0 Then
            Exit Sub
        End If
        Dim intValue As Integer = 0
        ' The status number comes from the clicked item's control name, so "objMenuSelect03" gives
        ' 3; the name is read through late binding on sender.
        Select Case sender.name.ToString.ToLower
            Case "objmenuselect00"
                intValue = 0
            Case "objmenuselect01"
                intValue = 1
            Case "objmenuselect02"
                intValue = 2
            Case "objmenuselect03"
                intValue = 3
            Case "objmenuselect04"
                intValue = 4
            Case "objmenuselect05"
                intValue = 5
            Case "objmenuselect06"
                intValue = 6
            Case "objmenuselect07"
                intValue = 7
        End Select
        If objGrid.SelectedCells.Count = 1 Then
            mbolMultiSelect = False
        Else
            mbolMultiSelect = True
        End If
        Dim c As DataGridViewCell
        For Each c In objGrid.SelectedCells
            ' The item whose text equals the "none" message clears column 5 and sets status 0. Any
            ' other item writes its text and its index.
            If strValue = mMSG_00 Then '"0:無し" Then
                objGrid.Item(5, c.RowIndex).Value = ""
                objGrid.Item(COL_確認状態番号, c.RowIndex).Value = 0
            Else
                objGrid.Item(5, c.RowIndex).Value = strValue
                objGrid.Item(COL_確認状態番号, c.RowIndex).Value = intValue
            End If
        Next

        ' When the grid allows multi-selection the multi-row command also runs with the same
        ' sender.
        If objGrid.MultiSelect Then
            Call cmdGridMulti_Click(sender, e)
        Else
        End If

        If mbolMultiSelect Then
            cmdSave.Visible = True
            lblMessageUpdate.Visible = True
            lblMessageUpdate.BringToFront()
            mbolMultiSelect = False
            pDoevents()
        End If
    End Sub
    Private Sub objMenuInfo_Click(sender As Object, e As EventArgs) Handles objMenuInfo.Click
        Call cmdInfo_Click(sender, e)
    End Sub
    Private Sub objMenuSerch_Click(sender As Object, e As EventArgs) Handles objMenuSerch.Click
        ' Opens a second instance of this form in search mode. It copies this form's folder
        ' settings, plus the current row's file name and ID, and disables most menus and buttons
        ' before showing it.
        Dim objFormSerch As New frmFileList
        objFormSerch.txtFolderID.Text = txtFolderID.Text
        objFormSerch.txtFolderChange.Text = txtFolderChange.Text
        objFormSerch.TxtFolderRoot.Text = TxtFolderRoot.Text.Trim
        objFormSerch.txtFileNm.Text = pIn2String(objGrid.Item(COL_FILE_NM, objGrid.CurrentCell.RowIndex).Value, False, "", False)
        objFormSerch.pstrFileId = pIn2String(objGrid.Item(COL_FILE_ID, objGrid.CurrentCell.RowIndex).Value, False, "", False)
        objFormSerch.pbolModeSerchForm = True
        objFormSerch.Tag = mMSG_TAG_SEACH
        objFormSerch.FormBorderStyle = FormBorderStyle.Sizable
        objFormSerch.ChkToday.Visible = False
        objFormSerch.objMenuEdit.Enabled = True
        objFormSerch.objMenuFileCopy.Enabled = False
        objFormSerch.objMenuFolderOpen.Enabled = True '***2021/12/16
        objFormSerch.objMenuComment.Enabled = False
        objFormSerch.objMenuInfo.Enabled = False
        objFormSerch.objMenuOpenHistory.Enabled = False
        objFormSerch.objMenuSelect.Enabled = False
        objFormSerch.objMenuSerch.Enabled = False
        objFormSerch.ChkTree.Enabled = False
        objFormSerch.cmbFolder.Enabled = False
        objFormSerch.cmdInfo.Visible = False
        objFormSerch.cmdExcel.Visible = False
        objFormSerch.cmdOpenFolder.Visible = False
        objFormSerch.cmdSerchGrid.Visible = False
        objFormSerch.Show()
        '***2021/02/12
        objFormSerch.Width = CInt(Me.Width / 1.5)
        objFormSerch.Height = Me.Height - SystemInformation.CaptionHeight
        objFormSerch.Top = Me.Top + SystemInformation.CaptionHeight
        objFormSerch.Left = Me.Left + (Me.Width - objFormSerch.Width) + SystemInformation.CaptionHeight
        ' The search runs only after the form is shown and sized.
        Call objFormSerch.cmdSerachFile_Click(sender, e)
    End Sub
    Private Sub objMenuOpenHistory_Click(sender As Object, e As EventArgs) Handles objMenuOpenHistory.Click
        If pIn2Number(TxtNum.Text) = 0 Then Exit Sub
        ' The history form opens only for files replaced at least once; a count of zero shows a
        ' message instead.
        Dim intSashiCount As Integer = pIn2Number(objGrid.Item(COL_差換回数, objGrid.CurrentCell.RowIndex).Value)
        Dim strMsg As String = ""
        If intSashiCount = 0 Then
            strMsg = "差換えは行われていません."
            MessageBox.Show(Me, strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        Else
            Dim objFormHistory As New frmHistory

            objFormHistory.txtFileID.Text = pIn2String(objGrid.Item(COL_FILE_ID, objGrid.CurrentCell.RowIndex).Value, False, "", False)
            objFormHistory.txtFileNm.Text = pIn2String(objGrid.Item(COL_FILE_NM, objGrid.CurrentCell.RowIndex).Value, False, "", False)
            objFormHistory.txtFileFull.Text = pIn2String(objGrid.Item(COL_FILEFULL, objGrid.CurrentCell.RowIndex).Value, False, "", False)
            ' With an empty replacement folder the history form gets an empty path; otherwise it
            ' gets the subfolder "退避_オリジナル" inside it.
            If txtFolderSashi.Text.Length = 0 Then
                objFormHistory.txtFolderSashi.Text = ""
            Else
                objFormHistory.txtFolderSashi.Text = pAdd_PathFile(txtFolderSashi.Text, "退避_オリジナル") '2022/10/04
            End If
            objFormHistory.Show()
            objFormHistory.Top = Me.Top
            objFormHistory.Left = 0
            objFormHistory.Focus()
        End If
    End Sub
    Private Sub objMenuFileProperties_Click(sender As Object, e As EventArgs) Handles objMenuFileProperties.Click
        If pIn2Number(TxtNum.Text) = 0 Then
            Exit Sub
        End If
        Dim strFileFull As String = pIn2String(objGrid.Item(COL_FILEFULL, objGrid.CurrentCell.RowIndex).Value, False, "", False)
        ' Properties are opened only when pChk_File does not report failure for the path.
        pRetVal = pChk_File(strFileFull)
        If pRetVal = eRetCode.failed Then
            Exit Sub
        End If
        pOpenFileProperties(strFileFull)
    End Sub
    Private Sub ChkTree_CheckedChanged(sender As Object, e As EventArgs) Handles ChkTree.CheckedChanged
        ' ChkTree is also handled by the filter check-box handler, so one change both shows or
        ' hides the folder list and recolors the box.
        lstFolder.Visible = ChkTree.Checked
        Call frmFileList_Resize(sender, e)
    End Sub
    Private Sub ChkBox_CheckedChanged(sender As Object, e As EventArgs) Handles _
        ChkTodayUpdate.CheckedChanged, ChkFileSashi.CheckedChanged, ChkFileDelete.CheckedChanged, ChkNewFile.CheckedChanged,
        ChkToday.CheckedChanged, ChkCheck00.CheckedChanged,
        ChkStatus01.CheckedChanged, ChkStatus02.CheckedChanged, ChkStatus03.CheckedChanged, ChkStatus04.CheckedChanged, ChkStatus05.CheckedChanged, ChkStatus06.CheckedChanged, ChkStatus07.CheckedChanged,
       ChkTree.CheckedChanged, Chk3Day.CheckedChanged
        ' Skipped while mbolEvents is set. A checked box turns light green and an unchecked one
        ' takes its panel's color, and then the summary button color is recomputed.
        If mbolEvents Then Exit Sub
        Dim chk As CheckBox = sender
        If chk.Checked Then chk.BackColor = Color.LightGreen Else chk.BackColor = panWhere.BackColor
        Call SetcmdWhereExtendBackColor()
    End Sub
    Private Sub chkCompany_CheckedChanged(sender As Object, e As EventArgs) Handles chkCompany.CheckedChanged
        ' Unlike the shared handler this one has no flag check, and it restores the extended
        ' panel's color.
        If Me.chkCompany.Checked Then Me.chkCompany.BackColor = Color.LightGreen Else Me.chkCompany.BackColor = panWhereExt.BackColor
        Call SetcmdWhereExtendBackColor()
    End Sub
    Private Sub chkExtend_CheckedChanged(sender As Object, e As EventArgs) Handles chkExtend.CheckedChanged
        If Me.chkExtend.Checked Then chkExtend.BackColor = Color.LightGreen Else chkExtend.BackColor = panWhereExt.BackColor
        Call SetcmdWhereExtendBackColor()
    End Sub
    Private Sub TextBox_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtFileComment01.KeyPress
        ' Marking Enter and Escape as handled keeps them from being processed as input in the
        ' first comment box.
        If e.KeyChar = vbCr OrElse e.KeyChar = ChrW(Keys.Escape) Then e.Handled = True
    End Sub
    Private Sub Text_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles _
      TxtFileComment01.GotFocus, TxtFileComment02.GotFocus
        ' Remembers which comment box last received focus.
        objTextComment = Me.ActiveControl
    End Sub

    Private Sub Text_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles _
      TxtFileComment01.DoubleClick, TxtFileComment02.DoubleClick
        ' Double-clicking either comment box toggles the preset comment list and moves focus to it
        ' when shown.
        PanCommentList.Visible = Not PanCommentList.Visible
        If PanCommentList.Visible Then
            PanCommentList.BringToFront()
            LstCommentList.Focus()
        End If
    End Sub
#Region "Sub AppInitial"
    ''' <summary>
    ''' Loads everything the form needs at startup in a fixed order, updating the progress label
    ''' before each stage. Grid setup and master lists come first. Search-form mode skips the folder
    ''' combo and the saved form settings. Replacement mode skips every stage after the extension
    ''' settings and hides the folder view button.
    ''' </summary>
    Private Sub AppInitial()
        Call GridIni(False)
        Call MDBGetM_FILE_TYPE()
        pDoevents()
        Call SetListBoxExtend()
        Call MDBSetStatusDivlist(txtFolderID.Text)
        Call pShowMessageLabel(Me, lblMessage, True, "準備中です(Grid準備)...", 3)
        Call GetSaveIDLstHidden(eGetSave.eGet)
        Call pShowMessageLabel(Me, lblMessage, True, "準備中です(フォルダリスト取得)...", 3)
        If pbolModeSerchForm Then
        Else
            Call MDBGetTFolder3ListtoComboBox(False)
        End If
        Call pShowMessageLabel(Me, lblMessage, True, "準備中です(ファイル属性)...", 3)
        Call GetSaveFileInfoAll(eGetSave.eGet)
        Call pShowMessageLabel(Me, lblMessage, True, "準備中です(コメント取得)...", 3)
        Call MDBGetCommentListtoListBox()
        Call pShowMessageLabel(Me, lblMessage, True, "準備中です(会社リスト)...", 3)
        Call MDBGetCompanyListtoListBox()
        Call pShowMessageLabel(Me, lblMessage, True, "準備中です(BookMark)...", 3)
        Call MDBGetM_BOOKMARK()
        Call pShowMessageLabel(Me, lblMessage, True, "準備中です(拡張子リスト)...", 3)
        Call GetSaveIDFormExtension(eGetSave.eGet)
        If pbolModeSashi Then
            cmdFolderView.Visible = False
        Else
            Call pShowMessageLabel(Me, lblMessage, True, "準備中です(拡張子取得)...", 3)
            Call MDBGetExtendListtoListBox()
            Call pShowMessageLabel(Me, lblMessage, True, "準備中です(最終準備)...", 3)
            If pbolModeSerchForm Then
            Else
                Call GetSaveIDFormSetting(eGetSave.eGet)
                Call SetCheckBoxForeColor()
                lstFolder.Font = New Font(lstFolder.Font.FontFamily, 10, FontStyle.Regular)
                lstFolder.ItemHeight = COL_重複件数
            End If
            Call pShowMessageLabel(Me, lblMessage, True, "準備中です...", 3)
            lblMessageStatus.Visible = True
            lblMessageStatus.Text = "コメントの移行中です..."
            pDoevents()
            ' Comment migration runs before the comment status check for the folder, and both run
            ' before the status combo is filled.
            pRetVal = MDBInSertComment()
            lblMessageStatus.Text = "コメント状態の確認中です..."
            pDoevents()
            pRetVal = pMDBInSertCommentStatus(txtFolderID.Text.Trim)
            Call MDBSetcmbCommentStatus()
            pRetVal = MDBGetMFolderInfo(txtFolderID.Text.Trim)
            Call pShowMessageLabel(Me, lblMessage, True, "準備中です(テンプレート)...", 3)
            Call MDBGetFolderSettingRefTemplate()
        End If
    End Sub
#End Region
#Region "関数"
    ''' <summary>
    ''' Returns True when any reference file's name starts with the given file ID. The ID is first
    ''' converted to a number and formatted with the seven-digit format, so the text matched is the
    ''' formatted ID. An empty list returns False.
    ''' </summary>
    Private Function ChkFileIDtoRefFile(ByVal strFileID As String, ByVal infRefFiles As List(Of minfFiles)) As Boolean
        Dim bolFind As Boolean = False
        Dim intCount As Integer = 0
        Dim infFile As minfFiles = Nothing
        strFileID = pIn2Number(strFileID).ToString(pFORMAT_NUM7)
        If infRefFiles.Count = 0 Then
        Else
            For intCount = 0 To infRefFiles.Count - 1
                infFile = infRefFiles(intCount)
                ' Only a match at the very start of the name counts; the ID appearing later in the
                ' name does not.
                If infFile.strFileNm.IndexOf(strFileID) = 0 Then
                    bolFind = True
                    Exit For
                End If
            Next
        End If
        Return bolFind
    End Function
#End Region
End Class
