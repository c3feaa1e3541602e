' Event handlers for the file-list form's comment editor, its stored comment phrases, the
' check-point and bookmark panels, and the grid toolbar (search, Excel export, status names,
' hidden columns, filters). Most handlers rely on form fields shared across the partial class.
' mbolEvents is a re-entry guard: a handler sets it on entry and clears it on exit, and any
' handler that finds it set returns at once. objTextComment records which comment text box the
' phrase list will fill. The grid flags (mbolGridEventsRowEnter, mbolSerchEvents,
' mbolCellValueChanging) keep RowEnter and CellValueChanged from acting on changes the code makes
' itself.
Imports System.Environment
Imports System.Data.OleDb

Partial Public Class frmFileList
    Inherits System.Windows.Forms.Form

#Region "コメント関連................."

    Private Sub cmdDeleteFileComment_Click(sender As Object, e As EventArgs) Handles cmdDeleteFileComment.Click

        ' The guard returns while another guarded handler is running, so a second click during the
        ' delete and reload does nothing.
        If mbolEvents = True Then Exit Sub
        mbolEvents = True
        Dim strMessage As String = ""
        Dim msgAns = MsgBoxResult.No

        ' An empty txtCommentId means the inputs hold an unsaved entry (cmdAddNew_Click clears
        ' it), so there is no stored row to delete.
        If Me.txtCommentId.Text.Trim.Length = 0 Then
            strMessage = "[新規]は削除できません."
            MessageBox.Show(Me, strMessage, "確認",
                       MessageBoxButtons.OK,
                       MessageBoxIcon.Exclamation)
        Else
            strMessage = "削除します."
            strMessage = strMessage & vbCrLf & "もとに戻すときは、直接[T_FILECOMMNET_EXT]を"
            strMessage = strMessage & vbCrLf & "メンテナンスしてください."

            msgAns = MessageBox.Show(Me, strMessage, "確認",
                           MessageBoxButtons.YesNo,
                           MessageBoxIcon.Question)
            If msgAns = MsgBoxResult.No Then
            Else
                pShowMessageLabel(Me, Me.lblMessage, True, "コメント削除中です...", 3)
                pEnabledCommandBoutton(Me, False, False, True)

                ' The delete is keyed by both the current file ID and the comment ID.
                pRetVal = MDBDeleteFileComment(TxtFileIDCurr.Text, Me.txtCommentId.Text.Trim)
                ' On failure nothing is reloaded, and control falls through to restore the label
                ' and buttons.
                If pRetVal = eRetCode.failed Then
                Else
                    ' The flag must be cleared before the reload, because CmdFindComment_Click
                    ' returns at once while mbolEvents is True. That handler sets and clears the
                    ' flag itself.
                    mbolEvents = False

                    pShowMessageLabel(Me, Me.lblMessage, True, "コメント読込です...", 3)
                    Me.CmdFindComment_Click(sender, e)
                End If
            End If
        End If

        ' Reached on every path (new entry, No answer, failure or success), so the buttons
        ' disabled above are always enabled again.
        pShowMessageLabel(Me, Me.lblMessage, False, "コメント保存です...", 3)
        pEnabledCommandBoutton(Me, True, False, True)

        objGrid.Cursor = Me.Cursor

        TxtFileComment01.Focus()

        mbolEvents = False


    End Sub

    ''' <summary>
    ''' txtCommentId is left as it is, so the cleared inputs still refer to the comment loaded last.
    ''' </summary>
    Private Sub cmdClearFileCommentInput_Click(sender As Object, e As EventArgs) Handles cmdClearFileCommentInput.Click

        Me.cmbCommentStatus.SelectedIndex = 0
        Me.TxtFileComment01.Text = ""
        Me.TxtFileComment02.Text = ""
        Me.TxtFileComment01.Focus()
    End Sub

    Private Sub CmdCloseList_Click(sender As Object, e As EventArgs) Handles cmdCloseList.Click
        Me.PanCommentList.Visible = False
        pDoevents()
    End Sub

    Private Sub CmdCheckClose_Click(sender As Object, e As EventArgs) Handles cmdCheckPointClose.Click
        Me.panCheckPoint.Visible = False
        pDoevents()
    End Sub
    ''' <summary>
    ''' The write uses the grid's current row. If it fails the panel stays open and its text is
    ''' kept.
    ''' </summary>
    Private Sub CmdUpdateCheck_Click(sender As Object, e As EventArgs) Handles cmdUpdateCheckPoint.Click
        If objGrid.Rows.Count = 0 Then Exit Sub
        pRetVal = MDBUpdateFileCheckPoint(Me.objGrid.CurrentCell.RowIndex)
        If pRetVal = eRetCode.failed Then
            Exit Sub
        End If
        Me.panCheckPoint.Visible = False
        pDoevents()
        Exit Sub

    End Sub
    ''' <summary>
    ''' Copies the chosen phrase into whichever text box objTextComment was last set to (by
    ''' CmdList_Click, cmdRef01/02_Click or lblNo_DoubleClick), then hides the list.
    ''' </summary>
    Private Sub CmdSet_Click(sender As Object, e As EventArgs) Handles cmdSet.Click
        If LstCommentList.SelectedIndex = -1 Then Exit Sub
        objTextComment.Text = LstCommentList.Text
        objTextComment.Focus()
        PanCommentList.Visible = False
    End Sub

    Private Sub cmdDeleteCommentList_Click(sender As Object, e As EventArgs) Handles cmdDeleteCommentList.Click
        If mbolEvents = True Then Exit Sub
        mbolEvents = True

        ' A missing selection or a blank item deletes nothing. The flag and buttons are still
        ' reset below.
        If LstCommentList.SelectedIndex = -1 Then
        ElseIf LstCommentList.Text.Trim.Length = 0 Then
        Else
            pShowMessageLabel(Me, Me.lblMessage, True, "コメント削除中です...", 3)
            pEnabledCommandBoutton(Me, False, False, True)

            pRetVal = MDBDeleteCommentList(LstCommentList.Text.Trim)
            If pRetVal = eRetCode.failed Then
            Else
                ' The guard is dropped before the list box is refilled, so handlers that check
                ' mbolEvents are not blocked while it is reloaded.
                mbolEvents = False

                pShowMessageLabel(Me, Me.lblMessage, True, "コメント読込です...", 3)
                MDBGetCommentListtoListBox()
            End If
        End If

        pShowMessageLabel(Me, Me.lblMessage, False, "コメント保存です...", 3)
        pEnabledCommandBoutton(Me, True, False, True)

        objGrid.Cursor = Me.Cursor

        mbolEvents = False
    End Sub
    ''' <summary>
    ''' Only the text box is cleared here. Nothing is stored until the check-point save button runs
    ''' CmdUpdateCheck_Click.
    ''' </summary>
    Private Sub CmdClearCheckPoint_Click(sender As Object, e As EventArgs) Handles cmdClearCheckPoint.Click
        Dim strMessage As String = "確認コメントをクリアします." & vbCrLf & "[確認状態の保存]を押してください."

        MessageBox.Show(Me, strMessage, "確認",
                     MessageBoxButtons.OK,
                     MessageBoxIcon.Information)

        txtCheckPoint.Text = ""
        txtCheckPoint.Focus()

    End Sub

    ''' <summary>
    ''' The digit buttons cmd00 to cmd09 append one digit to txtShiori. Setting Text moves the caret
    ''' to the start, so after focusing, SelectionStart is moved back to the end to let further
    ''' typing continue after the digit.
    ''' </summary>
    Private Sub cmd01_Click(sender As Object, e As EventArgs) Handles cmd01.Click
        Me.txtShiori.Text &= "1"
        Me.txtShiori.Focus()
        Me.txtShiori.SelectionStart = Me.txtShiori.Text.Length
    End Sub

    Private Sub cmd02_Click(sender As Object, e As EventArgs) Handles cmd02.Click
        Me.txtShiori.Text &= "2"
        Me.txtShiori.Focus()
        Me.txtShiori.SelectionStart = Me.txtShiori.Text.Length
    End Sub

    Private Sub cmd03_Click(sender As Object, e As EventArgs) Handles cmd03.Click
        Me.txtShiori.Text &= "3"
        Me.txtShiori.Focus()
        Me.txtShiori.SelectionStart = Me.txtShiori.Text.Length
    End Sub

    Private Sub cmd04_Click(sender As Object, e As EventArgs) Handles cmd04.Click
        Me.txtShiori.Text &= "4"
        Me.txtShiori.Focus()
        Me.txtShiori.SelectionStart = Me.txtShiori.Text.Length
    End Sub

    Private Sub cmd05_Click(sender As Object, e As EventArgs) Handles cmd05.Click
        Me.txtShiori.Text &= "5"
        Me.txtShiori.Focus()
        Me.txtShiori.SelectionStart = Me.txtShiori.Text.Length
    End Sub

    Private Sub cmd06_Click(sender As Object, e As EventArgs) Handles cmd06.Click
        Me.txtShiori.Text &= "6"
        Me.txtShiori.Focus()
        Me.txtShiori.SelectionStart = Me.txtShiori.Text.Length
    End Sub

    Private Sub cmd07_Click(sender As Object, e As EventArgs) Handles cmd07.Click
        Me.txtShiori.Text &= "7"
        Me.txtShiori.Focus()
        Me.txtShiori.SelectionStart = Me.txtShiori.Text.Length
    End Sub

    Private Sub cmd08_Click(sender As Object, e As EventArgs) Handles cmd08.Click
        Me.txtShiori.Text &= "8"
        Me.txtShiori.Focus()
        Me.txtShiori.SelectionStart = Me.txtShiori.Text.Length
    End Sub

    Private Sub cmd09_Click(sender As Object, e As EventArgs) Handles cmd09.Click
        Me.txtShiori.Text &= "9"
        Me.txtShiori.Focus()
        Me.txtShiori.SelectionStart = Me.txtShiori.Text.Length
    End Sub

    Private Sub cmd00_Click(sender As Object, e As EventArgs) Handles cmd00.Click
        Me.txtShiori.Text &= "0"
        Me.txtShiori.Focus()
        Me.txtShiori.SelectionStart = Me.txtShiori.Text.Length
    End Sub

    Private Sub LstCommentList_DoubleClick(sender As Object, e As EventArgs) Handles LstCommentList.DoubleClick
        Me.CmdSet_Click(sender, e)
    End Sub

    Private Sub lstRefFiles_DoubleClick(sender As Object, e As EventArgs) Handles lstRefFiles.DoubleClick
        Me.cmdRefFileOpen_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Both add buttons share this handler. The lower-cased control name picks the target box and
    ''' sets objTextComment, which CmdSet_Click later fills.
    ''' </summary>
    Private Sub CmdList_Click(sender As Object, e As EventArgs) Handles cmdListAdd01.Click, cmdListAdd02.Click
        Select Case sender.name.ToString.ToLower
            Case "cmdlistadd01"
                Me.TxtFileComment01.Focus()
                objTextComment = TxtFileComment01
            Case "cmdlistadd02"
                Me.TxtFileComment02.Focus()
                objTextComment = TxtFileComment02
        End Select

        If objTextComment.Text.Length = 0 Then
        Else
            ' The count is taken before the add, so a change shows that pAddListBoxItem really
            ' added the text. Example: 5 items before and 6 after means the text is written with
            ' MDBWriteComment. An unchanged count writes nothing.
            Dim intCnt As Integer = Me.LstCommentList.Items.Count
            ' Sorting is turned off for the insert and back on afterwards, so the list is sorted
            ' again with the new phrase in place.
            Me.LstCommentList.Sorted = False
            pAddListBoxItem(objTextComment.Text, LstCommentList, True)
            Me.LstCommentList.Sorted = True

            If intCnt <> Me.LstCommentList.Items.Count Then
                MDBWriteComment(objTextComment.Text)
            End If
        End If

        objTextComment.Focus()

        ' If the phrase panel is already open, its current selection is kept. Only the first
        ' opening selects item 0.
        If PanCommentList.Visible = True Then Exit Sub

        PanCommentList.Visible = True
        pDoevents()
        If LstCommentList.Items.Count > 0 Then
            LstCommentList.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Opens the phrase list for the first comment box without adding anything. cmdRef02_Click does
    ''' the same for the second box.
    ''' </summary>
    Private Sub cmdRef01_Click(sender As Object, e As EventArgs) Handles cmdRef01.Click
        Me.TxtFileComment01.Focus()
        objTextComment = TxtFileComment01
        PanCommentList.Visible = True
        LstCommentList.Focus()
    End Sub

    Private Sub cmdRef02_Click(sender As Object, e As EventArgs) Handles cmdRef02.Click
        Me.TxtFileComment02.Focus()
        objTextComment = TxtFileComment02
        PanCommentList.Visible = True
        LstCommentList.Focus()
    End Sub

    Private Sub CmdFindComment_Click(sender As Object, e As EventArgs) Handles cmdFindComment.Click

        ' Loads the comments of the file in TxtFileIDCurr into lstFileComment under the re-entry
        ' guard. cmdDeleteFileComment_Click calls this after clearing the flag.
        If mbolEvents = True Then Exit Sub

        mbolEvents = True
        MDBGetFileComment(Me.TxtFileIDCurr.Text, Me.lstFileComment, True)
        Me.TxtFileComment01.Focus()
        mbolEvents = False

    End Sub
    ''' <summary>
    ''' Returns the inputs to the new-entry state. It asks first only when the first comment box has
    ''' text. An empty box, or a Yes answer, clears txtCommentId so the delete handler treats the
    ''' input as new.
    ''' </summary>
    Private Sub cmdAddNew_Click(sender As Object, e As EventArgs) Handles cmdAddNew.Click
        Dim blnCanEditInpu As Boolean = False
        Dim strMessage As String =
            "コメントが設定されています." & vbCrLf &
            "クリアしますか ?"
        Dim msgAns = MsgBoxResult.No

        If Me.TxtFileComment01.Text.Trim.Length = 0 Then
            blnCanEditInpu = True
        Else
            msgAns = MessageBox.Show(Me, strMessage, "確認",
                       MessageBoxButtons.YesNo,
                       MessageBoxIcon.Question)
            If msgAns = MsgBoxResult.No Then
            Else
                blnCanEditInpu = True
            End If
        End If
        If blnCanEditInpu = True Then
            Me.txtCommentId.Text = ""
            Me.TxtFileComment01.Text = ""
            Me.TxtFileComment02.Text = ""
            Me.cmbCommentStatus.SelectedIndex = 0
        End If
        Me.TxtFileComment01.Focus()

    End Sub


#End Region


#Region "Grid関連..."
    ''' <summary>
    ''' 検索処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub CmdSerch_Click(sender As Object, e As EventArgs) Handles cmdSerchGrid.Click
        ' The search runs only when rows are listed (TxtNum is nonzero) and a search text is
        ' given.
        If pIn2Number(Me.TxtNum.Text) = 0 Then Exit Sub
        If txtFileNm.Text.Length = 0 Then Exit Sub

        ' The search starts on the row after the current one, so repeated clicks step through
        ' matches. Example: with 10 rows and row 9 current, the start of 10 is past the last row
        ' and resets to 0. The scan runs to the last row and does not wrap back to rows before the
        ' start.
        Dim intStartRow As Integer = Me.objGrid.CurrentCell.RowIndex + 1
        Dim i As Integer = 0
        ' Both sides are lower-cased and converted by StrConv Narrow (full-width to half-width),
        ' so "ＡＢＣ" in the box matches "abc" in a file name. IndexOf makes it a substring match.
        Dim strFileNm As String = StrConv(txtFileNm.Text.ToLower, VbStrConv.Narrow)
        Dim strValFileNm As String = ""
        Dim blnFind As Boolean = False

        If intStartRow >= objGrid.RowCount Then intStartRow = 0

        For i = intStartRow To objGrid.RowCount - 1
            strValFileNm = objGrid.Item(COL_FILE_NM, i).Value.ToString
            strValFileNm = StrConv(strValFileNm.ToLower, VbStrConv.Narrow)
            If strValFileNm.IndexOf(strFileNm) > -1 Then
                ' Moving CurrentCell selects the found row, which raises objGrid_RowEnter for that
                ' row.
                Me.objGrid.CurrentCell = objGrid.Item(COL_FILE_NM, i)
                blnFind = True
                Exit For
            End If

        Next


    End Sub

    ''' <summary>
    ''' Exports the list with putExcel (second argument False) only when rows are listed, then
    ''' offers to open whatever strExcelFileName holds after the call, using pExecuteFile. Buttons
    ''' and the label are restored on every path.
    ''' </summary>
    Private Sub CmdExcel_Click(sender As Object, e As EventArgs) Handles cmdExcel.Click
        If pIn2Number(Me.TxtNum.Text) = 0 Then
        Else
            Dim strExcelFileName As String = ""

            pShowMessageLabel(Me, Me.lblMessage, True, "Excel出力中です...", 3)
            pEnabledCommandBoutton(Me, False, False, True)

            pRetVal = putExcel(strExcelFileName, False)
            If pRetVal = eRetCode.failed Then
            Else
                Dim msgAns As MsgBoxResult = MsgBoxResult.No
                Dim strMessage As String = "一覧表を作成しました." & vbCrLf &
                        "Excelを開きますか?"


                msgAns = MessageBox.Show(Me, strMessage, "確認",
                           MessageBoxButtons.YesNo,
                           MessageBoxIcon.Question)
                If msgAns = MsgBoxResult.Yes Then
                    pExecuteFile(strExcelFileName)
                End If
            End If
        End If

        pEnabledCommandBoutton(Me, True, False, True)
        pShowMessageLabel(Me, Me.lblMessage, False, "Excel出力中です...", 3)
        objGrid.Cursor = Me.Cursor
        objGrid.Focus()
    End Sub
    ''' <summary>
    ''' Identical to CmdExcel_Click except that putExcel receives True as its second argument.
    ''' </summary>
    Private Sub cmdExcelHidden_Click(sender As Object, e As EventArgs) Handles cmdExcelHidden.Click

        If pIn2Number(Me.TxtNum.Text) = 0 Then
        Else
            Dim strExcelFileName As String = ""

            pShowMessageLabel(Me, Me.lblMessage, True, "Excel出力中です...", 3)
            pEnabledCommandBoutton(Me, False, False, True)

            pRetVal = putExcel(strExcelFileName, True)
            If pRetVal = eRetCode.failed Then
            Else
                Dim msgAns As MsgBoxResult = MsgBoxResult.No
                Dim strMessage As String = "一覧表を作成しました." & vbCrLf &
                        "Excelを開きますか?"


                msgAns = MessageBox.Show(Me, strMessage, "確認",
                           MessageBoxButtons.YesNo,
                           MessageBoxIcon.Question)
                If msgAns = MsgBoxResult.Yes Then
                    pExecuteFile(strExcelFileName)
                End If
            End If
        End If

        pEnabledCommandBoutton(Me, True, False, True)
        pShowMessageLabel(Me, Me.lblMessage, False, "Excel出力中です...", 3)
        objGrid.Cursor = Me.Cursor
        objGrid.Focus()
    End Sub


    ''' <summary>
    ''' フォルダ・ファイルコメント表示
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub CmdFolderMemo_Click(sender As Object, e As EventArgs) Handles cmdFolderMemo.Click
        ' My.Forms returns the form's default instance, so repeated clicks reuse one non-modal
        ' window and only update its folder ID.
        Dim objFrmFolderMemo As frmFolderMemo = My.Forms.frmFolderMemo

        objFrmFolderMemo.txtFolderID.Text = txtFolderID.Text
        objFrmFolderMemo.Show()
        objFrmFolderMemo.Focus()
    End Sub

    ''' <summary>
    ''' ステータス名称設定
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmdDivStatus_Click(sender As Object, e As EventArgs) Handles cmdDivStatus.Click
        ' This form hides while the modal status-name dialog is open. pbolUpdateSetting is reset
        ' first, so the status list is reloaded only if the dialog sets it to True.
        Dim objFrmStatusDiv As frmStatusDiv = New frmStatusDiv
        Me.Visible = False
        pbolUpdateSetting = False

        objFrmStatusDiv.txtFolderID.Text = txtFolderID.Text
        objFrmStatusDiv.ShowDialog()
        objFrmStatusDiv.Dispose()

        Me.Visible = True
        If pbolUpdateSetting = False Then Exit Sub

        MDBSetStatusDivlist(txtFolderID.Text)


    End Sub
    ''' <summary>
    ''' グリッド項目データ初期化を実行する
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmdGridWidth_Click(sender As Object, e As EventArgs) Handles cmdGridWidth.Click
        ' Runs GridIni with True, then saves the resulting layout through GetSaveGridIDFormWidth
        ' with eSave.
        GridIni(True)
        GetSaveGridIDFormWidth(eGetSave.eSave, Nothing)
    End Sub

    ''' <summary>
    ''' Toggles multi-select and colors the button to show the mode (light green on, light gray
    ''' off). While it is on, objGrid_RowEnter does nothing.
    ''' </summary>
    Private Sub cmdGridMulti_Click(sender As Object, e As EventArgs) Handles cmdGridMulti.Click
        objGrid.MultiSelect = Not objGrid.MultiSelect
        If objGrid.MultiSelect = False Then
            cmdGridMulti.BackColor = Color.LightGray
        Else
            cmdGridMulti.BackColor = Color.LightGreen
        End If
    End Sub
#End Region

    ' SelectedIndexChanged as well: Mono raises no TextChanged when a DropDownList item is picked.
    Private Sub CmbStatus_TextChanged(sender As Object, e As EventArgs) Handles cmbStatus.TextChanged, cmbStatus.SelectedIndexChanged
        ' The mbolShown check ignores changes made while the form is still being filled. The
        ' mbolEvents guard keeps a second event from re-running this while SetCheckBox is running,
        ' since picking an item can raise both handled events.
        If mbolEvents = True Then Exit Sub
        If mbolShown = False Then Exit Sub

        mbolEvents = True
        pDoevents()
        SetCheckBox(Me.cmbStatus.Text.ToLower)

        mbolEvents = False
    End Sub

    ''' <summary>
    ''' Unchecks every status box, including ChkCheck00, and blanks the status combo. With mbolShown
    ''' set, blanking the combo raises CmbStatus_TextChanged and runs SetCheckBox with an empty
    ''' string.
    ''' </summary>
    Private Sub CmdStatusClear_Click(sender As Object, e As EventArgs) Handles cmdStatusClear.Click

        Me.ChkStatus01.Checked = False
        Me.ChkStatus02.Checked = False
        Me.ChkStatus03.Checked = False
        Me.ChkStatus04.Checked = False
        Me.ChkStatus05.Checked = False
        Me.ChkStatus06.Checked = False
        Me.ChkStatus07.Checked = False
        Me.ChkCheck00.Checked = False
        Me.cmbStatus.Text = ""
    End Sub
    Private Sub CmdStop_Click(sender As Object, e As EventArgs) Handles cmdStop.Click
        ' mbolStop is only set here. Disabling the button makes a second press do nothing until
        ' code elsewhere enables it again.
        mbolStop = True
        cmdStop.Enabled = False
        pDoevents()
    End Sub
    Private Sub cmdWhereClearName_Click(sender As Object, e As EventArgs) Handles cmdWhereClearName.Click
        Dim strMessage As String = ""

        ' With no saved name conditions, the user is only told so. Otherwise the non-blank items
        ' are listed in the edit dialog.
        If Me.cmbName.Items.Count = 0 Then
            strMessage = "条件は設定されていません."
            MessageBox.Show(Me, strMessage, "確認",
                   MessageBoxButtons.OK,
                   MessageBoxIcon.Information)
            cmbName.Focus()
        Else
            Dim objFrmWhereList As frmWhereList = New frmWhereList
            Dim i As Integer = 0
            Dim iMax As Integer = cmbName.Items.Count - 1

            ' pintstrName is set to the current upper index before the dialog. A different value
            ' afterwards signals that the dialog changed the number of names.
            pintstrName = iMax
            For i = 0 To cmbName.Items.Count - 1
                If cmbName.Items.Item(i).ToString.Trim.Length = 0 Then Continue For
                objFrmWhereList.LstWhere.Items.Add(cmbName.Items.Item(i))
            Next

            pbolChangeData = False
            objFrmWhereList.ShowDialog()
            objFrmWhereList.Dispose()

            If pbolChangeData = True Then
                ' The three name combos are rebuilt only when the data changed and the count
                ' changed. A blank first item is added, then pstrName(0) to pstrName(pintstrName).
                ' Example: 6 items (iMax 5) and a dialog that deletes one and sets pintstrName to
                ' 4 gives a blank plus five names in each combo.
                If iMax <> pintstrName Then
                    cmbName.Items.Clear()
                    cmbName2.Items.Clear()
                    cmbName3.Items.Clear()

                    cmbName.Text = ""
                    cmbName2.Text = ""
                    cmbName3.Text = ""

                    ' Sorting is off while the items are added and is turned on once at the end,
                    ' so each combo is sorted a single time.
                    cmbName.Sorted = False
                    cmbName2.Sorted = False
                    cmbName3.Sorted = False

                    cmbName.Items.Add("")
                    cmbName2.Items.Add("")
                    cmbName3.Items.Add("")

                    For i = 0 To pintstrName
                        cmbName.Items.Add(pstrName(i))
                        cmbName2.Items.Add(pstrName(i))
                        cmbName3.Items.Add(pstrName(i))
                    Next
                    cmbName.Sorted = True
                    cmbName2.Sorted = True
                    cmbName3.Sorted = True
                End If
            End If
        End If

        txtFileNm.Focus()

    End Sub

    Private Sub CmbFontSize_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbFontSize.SelectedIndexChanged
        If mbolEvents = True Then Exit Sub

        ' A size text that pIn2Number turns into 0 falls back to COL_CHECKPOINT. Only lstFolder's
        ' font changes.
        Dim intFontSize As Integer = CInt(pIn2Number(Me.cmbFontSize.Text))
        If intFontSize = 0 Then intFontSize = COL_CHECKPOINT

        Me.lstFolder.Font = New Font(lstFolder.Font.FontFamily, intFontSize, FontStyle.Regular)


    End Sub

    ''' <summary>
    ''' Checks every hidden-column item. Nothing is stored until cmdSaveHidden_Click saves through
    ''' GetSaveIDLstHidden.
    ''' </summary>
    Private Sub cmdSelectAllHidden_Click(sender As Object, e As EventArgs) Handles cmdSelectAllHidden.Click
        Dim i As Integer = 0

        For i = 0 To lstHidden.Items.Count - 1
            lstHidden.SetItemChecked(i, True)
        Next

    End Sub

    Private Sub cmdSaveHidden_Click(sender As Object, e As EventArgs) Handles cmdSaveHidden.Click

        GetSaveIDLstHidden(eGetSave.eSave)

    End Sub

    Private Sub cmdCloseHidden_Click(sender As Object, e As EventArgs) Handles cmdCloseHidden.Click
        Me.panHidden.Visible = False
        objGrid.Focus()
    End Sub

    ''' <summary>
    ''' Toggles the hidden-column panel. Only when it becomes visible is it brought to the front and
    ''' given focus. cmdWhereExtend_Click works the same way for the extended filter panel.
    ''' </summary>
    Private Sub cmdListHidden_Click(sender As Object, e As EventArgs) Handles cmdListHidden.Click
        Me.panHidden.Visible = Not Me.panHidden.Visible
        If Me.panHidden.Visible = False Then
            Exit Sub
        End If
        Me.panHidden.BringToFront()
        lstHidden.Focus()

    End Sub

    Private Sub cmdWhereExtend_Click(sender As Object, e As EventArgs) Handles cmdWhereExtend.Click
        Me.panWhereExt.Visible = Not Me.panWhereExt.Visible
        If Me.panWhereExt.Visible = False Then
            Exit Sub
        End If

        Me.panWhereExt.BringToFront()
        lstCompany.Focus()

    End Sub

    Private Sub cmdComment_Click(sender As Object, e As EventArgs) Handles cmdComment.Click
        Me.objMenuComment_Click(sender, e)
    End Sub

    Private Sub cmdFolderView_Click(sender As Object, e As EventArgs) Handles cmdFolderView.Click

        ' Reuses the default instance as cmdFolderMemo_Click does. Activate brings it to the front
        ' when it is already open behind this form.
        Dim objFrmFolderView As frmFolderView = My.Forms.frmFolderView

        objFrmFolderView.txtFolderID.Text = txtFolderID.Text.Trim
        objFrmFolderView.Text = "フォルダリスト [ " & txtFolderID.Text.Trim & " ]"

        objFrmFolderView.Show()
        pDoevents()
        objFrmFolderView.Activate()
        objFrmFolderView.Focus()


    End Sub

    ''' <summary>
    ''' Without listed rows, the status label shows a notice and the panel is not toggled.
    ''' </summary>
    Private Sub cmdFileRef_Click(sender As Object, e As EventArgs) Handles cmdFileRef.Click
        If pIn2Number(Me.TxtNum.Text) = 0 Then
            Me.lblMessageStatus.Text = " データが表示されていない..."
            Me.lblMessageStatus.Visible = True
            Exit Sub
        End If

        Me.panFileRef.Visible = Not Me.panFileRef.Visible
        ' Showing the reference-file panel hides the comment panel, so the two are not shown
        ' together. The resize handler then lays the form out again.
        If Me.panFileRef.Visible = True Then
            Me.panComment.Visible = False
        End If

        frmFileList_Resize(sender, e)
    End Sub
    Private Sub cmdFileRefOpen_Click(sender As Object, e As EventArgs) Handles cmdFileRefOpen.Click
        Me.objMenuOpenRefDoc_Click(sender, e)


    End Sub

    Private Sub cmdOpenFileType_Click(sender As Object, e As EventArgs) Handles cmdOpenFileType.Click
        Me.panFileType.Visible = Not Me.panFileType.Visible
    End Sub

    ''' <summary>
    ''' When shown, the bookmark panel is aligned to the comment panel's left edge and brought to
    ''' the front before the layout is recomputed.
    ''' </summary>
    Private Sub cmdOpenBookMark_Click(sender As Object, e As EventArgs) Handles cmdOpenBookMark.Click
        Me.panBookMark.Visible = Not Me.panBookMark.Visible
        If Me.panBookMark.Visible = True Then
            Me.panBookMark.Left = panComment.Left
            Me.panBookMark.BringToFront()
        End If
        frmFileList_Resize(sender, e)
    End Sub


    ''' <summary>
    ''' 上部ラベル(フォルダ数,ファイル数の項目)クリック
    ''' ステータス設定を行う場面
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub lblStat_Click(sender As Object, e As EventArgs) Handles lblStat.Click
        ' Ignored in search-form mode and while another guarded handler runs. pReloadStatusDiv is
        ' reset before the dialog, so the status list is reloaded only when the dialog sets it.
        If pbolModeSerchForm = True Then Exit Sub
        If mbolEvents = True Then Exit Sub

        mbolEvents = True
        pDoevents()

        Dim objFrmStatusDiv As frmStatusDiv = New frmStatusDiv

        pReloadStatusDiv = False

        objFrmStatusDiv.txtFolderID.Text = txtFolderID.Text
        objFrmStatusDiv.ShowDialog()
        objFrmStatusDiv.Dispose()
        If pReloadStatusDiv = True Then
            pShowMessageLabel(Me, Me.lblMessage, True, "準備中です...", 3)
            MDBSetStatusDivlist(txtFolderID.Text)
            pShowMessageLabel(Me, Me.lblMessage, False, "準備中です...", 3)
        End If
        Me.txtFileNm.Focus()

        mbolEvents = False


    End Sub

    ''' <summary>
    ''' ボタンの上でのマウスダウン
    ''' 文字がかくれていてみえないときは
    ''' ダブルクリックで入力する
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub lblNo_DoubleClick(sender As Object, e As EventArgs)
        ' Only "lbl01" is matched. Any other sender leaves objTextComment at its last value, and
        ' that box is the one cleared below.
        Select Case sender.name.ToString.ToLower
            Case "lbl01"
                Me.TxtFileComment01.Focus()
                objTextComment = TxtFileComment01
        End Select

        objTextComment.Text = ""
        Me.objTextComment.Focus()

        If PanCommentList.Visible = True Then Exit Sub

        PanCommentList.Visible = True
        pDoevents()
        LstCommentList.Focus()
        If LstCommentList.Items.Count > 0 Then
            LstCommentList.SelectedIndex = 0
        End If

    End Sub

    ''' <summary>
    ''' Clears every file-name filter input (three name combos, name text, file ID and extension).
    ''' </summary>
    Private Sub lblFile_DoubleClick(sender As Object, e As EventArgs) Handles lblFile.DoubleClick
        Me.cmbName.Text = ""
        Me.cmbName2.Text = ""
        Me.cmbName3.Text = ""
        Me.txtFileNm.Text = ""
        Me.TxtFileIDWhere.Text = ""
        Me.cmbExtend.Text = ""
        Me.cmbName.Focus()
    End Sub

    Private Sub lblFolder_DoubleClick(sender As Object, e As EventArgs) Handles lblFolder.DoubleClick
        Me.cmbFolder.Text = ""
        cmbFolder.Focus()

    End Sub
    Private Sub lblComment_DoubleClick(sender As Object, e As EventArgs) Handles lblComment.DoubleClick

        Me.cmbWhereComment1.Text = ""
        Me.cmbWhereComment2.Text = ""
        Me.cmbWhereComment1.Focus()

    End Sub

    Private Sub lstFileComment_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstFileComment.SelectedIndexChanged
        ' Skipped while mbolReadData is set, and for an empty list or a blank line.
        If mbolReadData = True Then Exit Sub
        If lstFileComment.Items.Count = 0 Then Exit Sub
        If lstFileComment.Text.Trim.Length = 0 Then Exit Sub

        ' Each comment line holds four tab-separated fields: status, comment 1, comment 2 and
        ' comment ID. Example: "A\tx\ty\t12" fills the status combo with "A", the boxes with "x"
        ' and "y", and txtCommentId with "12". A line with any other field count is ignored.
        Dim strItem() As String = lstFileComment.Text.Split(vbTab)
        If strItem.Length <> 4 Then Exit Sub


        ' The status field is not trimmed, unlike the other three.
        Me.cmbCommentStatus.Text = strItem(0)
        Me.TxtFileComment01.Text = strItem(1).Trim
        Me.TxtFileComment02.Text = strItem(2).Trim
        Me.txtCommentId.Text = strItem(3).Trim

    End Sub

    Private Sub objGrid_RowEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles objGrid.RowEnter

        ' Every guard branch is empty, so only the final Else does work. While multi-select is on,
        ' or another grid event is being handled, the row change is ignored.
        If mbolGridEventsOn = True Then
        ElseIf mbolGridEventsRowEnter = True Then
        ElseIf mbolGridEventsDoubleClick = True Then
        ElseIf objGrid.Rows.Count = 0 Then
        ElseIf objGrid.MultiSelect = True Then
        Else
            ' Set while this row is processed so that objGrid_CellValueChanged skips any edits
            ' this causes.
            mbolGridEventsRowEnter = True
            Dim strItem() As String

            If pbolDebugMode = True Then
                Dim pstr As New List(Of String)
                ' In debug mode each logged grid event gets a running number, used both in the log
                ' line and, zero-padded to three digits, in the log file name.
                mintCountEvents += 1
                pstr.Add("objGrid_RowEnter..." & mintCountEvents.ToString("#,0"))

                pLogPutToFile(pstr, (mintCountEvents.ToString("000") & "_objGrid_RowEnter"))

                pDoevents()

            End If

            ' The row's short folder value is lower-cased to match the folder list entries, which
            ' have the form "text<Tab>key".
            Dim strWork As String = pIn2String(Me.objGrid.Item(COL_FOLDER_SHORT, e.RowIndex).Value).ToLower
            setSelectGridRow(e.RowIndex)
            If Me.ChkTree.Checked = True Then
                strItem = Nothing

                ' This flag is set while lstFolder's selection is moved to match the grid row, and
                ' cleared right after.
                mbolEventsLstFolderSelectChange = True
                Try
                    For i As Integer = 0 To lstFolder.Items.Count - 1
                        strItem = lstFolder.Items.Item(i).ToString.Split(vbTab)
                        If strItem.Length <> 2 Then
                            Continue For
                        End If
                        ' The key field is compared exactly, so only entries whose second field is
                        ' already lower case can match. The first match wins, and errors in the
                        ' scan are swallowed.
                        If strItem(1) = strWork Then
                            lstFolder.SelectedIndex = i
                            Exit For
                        End If

                    Next
                Catch ex As Exception
                End Try
                mbolEventsLstFolderSelectChange = False
            End If
        End If

        ' Runs on every path, including the skip branches, so the flag is always clear when the
        ' handler ends.
        mbolGridEventsRowEnter = False
    End Sub

    ''' <summary>
    ''' セル変更時の処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub objGrid_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles objGrid.CellValueChanged
        Try

            ' Writes to columns 0 and 4 below raise this event again. Those nested calls find
            ' mbolSerchEvents set and return here.
            If mbolSerchEvents = True Then Exit Sub

            If mbolGridEventsOn = True Then
            ElseIf mbolGridEventsRowEnter = True Then
            ElseIf mbolGridEventsDoubleClick = True Then
            ElseIf mbolCellValueChanging = True Then
                If pbolDebugMode = True Then
                    Dim pstr As New List(Of String)
                    mintCountEvents += 1
                    pstr.Add("objGrid_CellValueChanged...mbolCellValueChanging" & mintCountEvents.ToString("#,0"))

                    pLogPutToFile(pstr, (mintCountEvents.ToString("000") & "_objGrid_CellValueChanged.mbolCellValueChanging"))
                End If
            Else
                If pbolDebugMode = True Then
                    Dim pstr As New List(Of String)
                    mintCountEvents += 1
                    pstr.Add("objGrid_CellValueChanged..." & mintCountEvents.ToString("#,0"))

                    pLogPutToFile(pstr, (mintCountEvents.ToString("000") & "_objGrid_CellValueChanged"))

                End If
                mbolCellValueChanging = True
                mbolSerchEvents = True

                '日付セット
                'ステータス
                objGrid.Item(0, e.RowIndex).Value = mMSG_変更
                ' Column 0 is set to the changed marker mMSG_変更 and the row's status, folder and
                ' date cells are colored pink, which flags the row as edited.
                objGrid.Item(0, e.RowIndex).Style.ForeColor = Color.Black
                objGrid.Item(0, e.RowIndex).Style.BackColor = Color.LightPink

                'フォルダ名はここではかえないが色だけはかえる
                objGrid.Item(5, e.RowIndex).Style.ForeColor = Color.Black
                objGrid.Item(5, e.RowIndex).Style.BackColor = Color.LightPink

                ' The timestamp follows the edited cell's value: a non-empty value stamps column 4
                ' with the current time as "yyyy/MM/dd HH:mm", and clearing the cell clears column
                ' 4.
                Dim strDateCheck As String = pIn2String(objGrid.Item(e.ColumnIndex, e.RowIndex).Value)
                If strDateCheck.Length = 0 Then
                    objGrid.Item(4, e.RowIndex).Value = ""
                Else
                    objGrid.Item(4, e.RowIndex).Value = Now.ToString("yyyy/MM/dd HH:mm")
                End If
                objGrid.Item(4, e.RowIndex).Style.ForeColor = Color.Black
                objGrid.Item(4, e.RowIndex).Style.BackColor = Color.LightPink
                '矢印切り替えた時は更新しない
                If mbolMultiSelect = False Then MDBUpdateFileStatus(e.RowIndex)

                ' mChangeData records that the grid holds an edit. It is set even when the save
                ' above was skipped because mbolMultiSelect is on.
                mChangeData = True
                mbolSerchEvents = False
            End If
        Catch ex As Exception
        End Try
        ' These resets sit after the Catch so that a failed update cannot leave either flag set.
        ' Left set, mbolCellValueChanging would route every later edit into the logging-only
        ' branch, and mbolSerchEvents would make every later edit return at once. The nested
        ' calls return from inside the Try and do not reach them.
        mbolSerchEvents = False
        mbolCellValueChanging = False

    End Sub

End Class
