' Runs the file-list form's startup, layout and button handlers. Load fixes panel positions and
' list settings. Shown does the one-time initialisation, and Resize lays the form out only after
' that has run. Long-running handlers share the same pattern: check and raise mbolEvents, show a
' message in lblMessage, disable the command buttons through basCommForm, do the work, then undo
' each step in reverse. Side panels (info, comment, bookmark, reference files) are toggled by
' their buttons, and Resize reads their visibility to decide where the grid starts.
Imports System
Imports Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Strings
Imports Microsoft.VisualBasic.ApplicationServices

Partial Public Class frmFileList
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' 初期処理
    ''' </summary>
    Private Sub frmFileList_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The client size is captured before the saved form settings are applied, so panFileType's
        ' Left below is based on the client width from before that call.
        Dim Size As Size = Me.ClientSize
        Call basCommForm.pGetSaveFormSetting(eGetSave.eGet, Me, True, False, True, False, False, False, False, False)

        ' The status check boxes lose their captions here, so only their check state is shown.
        ChkStatus01.Text = ""
        ChkStatus02.Text = ""
        ChkStatus03.Text = ""
        ChkStatus04.Text = ""
        ChkStatus05.Text = ""
        ChkStatus06.Text = ""
        ChkStatus07.Text = ""

        ' These text boxes stay hidden but still carry data that the handlers read, such as the
        ' folder ID and root used in the title and in cmdSettingFolder.
        Me.txtFolderID.Visible = False
        Me.lblMessageUpdate.Visible = False
        Me.lblMessage.Visible = False
        Me.txtFolderChange.Visible = False
        Me.TxtFolderRoot.Visible = False
        Me.txtFolderSashi.Visible = False
        Me.txtRefFolderRoot.Visible = False
        Me.txtRefFileFull.Visible = False
        Me.txtSerchYMDLast.Visible = False

        Me.panInfo.Visible = False
        Me.panComment.Visible = False
        Me.PanCommentList.Visible = False
        Me.panCheckPoint.Visible = False
        Me.panFileRef.Visible = False
        Me.panBookMark.Visible = False
        Me.objProgressBar.Visible = False
        Me.cmdStop.Visible = False
        Me.objTreeA.Visible = False

        ' With OwnerDrawFixed the list raises DrawItem for each row instead of drawing the item
        ' text itself.
        Me.lstFolder.Visible = False
        Me.lstFolder.DrawMode = DrawMode.OwnerDrawFixed

        ' KeyPreview lets the form's KeyDown handler see Enter before the focused control does.
        Me.KeyPreview = True

        ' The folder ID and root are appended to the caption, for example "Title-(12)-D:\Docs"
        ' when the ID is 12.
        Me.Text = Me.Text & "-(" & txtFolderID.Text & ")-" & Me.TxtFolderRoot.Text.Trim

        Me.lblMessageStatus.Text = ""


        ' パラメータのセーブ取得
        Call GetSaveIDWhereName(eGetSave.eGet)
        Call GetSaveIDWhereComment(eGetSave.eGet)

        ' The font-size and match-mode choices are filled here, and the middle size and the
        ' "starts with" mode are preselected.
        Me.cmbFontSize.Items.Add(mFONT_SIZE_09)
        Me.cmbFontSize.Items.Add(mFONT_SIZE_10)
        Me.cmbFontSize.Items.Add(mFONT_SIZE_11)
        Me.cmbFontSize.Items.Add(mFONT_SIZE_12)
        Me.cmbFontSize.Text = mFONT_SIZE_10

        Me.cmbFolderWhere.Items.Add(mWHERE_MATCH)
        Me.cmbFolderWhere.Items.Add(mWHERE_LIKESTART)
        Me.cmbFolderWhere.Items.Add(mWHERE_LIKEALL)
        Me.cmbFolderWhere.Text = mWHERE_LIKESTART

        Me.objGrid.Left = 5

        ' panInfo sits inside the grid's top-left corner, inset by one close-button height in both
        ' directions.
        Me.panInfo.Top = Me.objGrid.Top + Me.cmdClose.Height
        Me.panInfo.Left = Me.objGrid.Left + Me.cmdClose.Height

        ' Each overlay panel takes the same place as the control it covers: the comment list sits
        ' over lstFileComment, and the bookmark panel sits over the comment panel.
        Me.PanCommentList.Top = Me.lstFileComment.Top
        Me.PanCommentList.Left = Me.lstFileComment.Left

        Me.panBookMark.Top = Me.panComment.Top
        Me.panBookMark.Left = Me.panComment.Left

        Me.panFileSetting.Top = Me.panWhere.Top
        ' The file-setting panel's right edge is aligned with panWhere's right edge.
        Me.panFileSetting.Left = Me.panWhere.Left + Me.panWhere.Width - panFileSetting.Width
        Me.panFileSetting.Visible = False


        Me.panCheckPoint.Top = Me.panInfo.Top
        Me.panCheckPoint.Left = Me.panInfo.Left

        Me.panFileType.Top = Me.objGrid.Top
        Me.panFileType.Left = Size.Width - Me.panFileType.Width - 3
        Me.panFileType.Visible = False

        Me.panHidden.Top = Me.cmdListHidden.Top + Me.cmdListHidden.Height + 5
        ' panHidden opens just below cmdListHidden with their right edges aligned. For example, a
        ' button at Left 500 and Width 80 with a panel 200 wide gives the panel a Left of 380, so
        ' both end at 580.
        Me.panHidden.Left = Me.cmdListHidden.Left - Me.panHidden.Width + Me.cmdListHidden.Width
        Me.panHidden.Visible = False

        Me.panWhereExt.Visible = False

        ' The close button is brought to the front so the panels placed above cannot cover it.
        Me.cmdClose.BringToFront()

        Return

    End Sub
    ''' <summary>
    ''' 初期ロード
    ''' </summary>
    Private Sub frmFileList_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown

        ' mbolShown makes this block run only once. It also unblocks Resize, which returns early
        ' until the flag is set.
        If Not mbolShown Then
            mbolShown = True
            mbolEvents = True

            ' With no change-folder path there is nothing to copy to or open, so the copy menu
            ' item and the open-folder button are hidden.
            If basComm.pIn2String(Me.txtFolderChange.Text, False, "", False) = "" Then
                Me.objMenuFileCopy.Visible = False
                Me.cmdOpenFolder.Visible = False
            End If

            ' ChkNewFile is offered only outside pbolModeSashi and only when a last search date
            ' was passed in through txtSerchYMDLast.
            If pbolModeSashi Then
                Me.ChkNewFile.Visible = False
            Else
                If Me.txtSerchYMDLast.Text.Length = 0 Then
                    Me.ChkNewFile.Visible = False
                Else
                    Me.ChkNewFile.Visible = True
                End If
            End If

            Call basCommForm.pShowMessageLabel(Me, Me.lblMessage, True, "準備中です...", 3)
            ' Command buttons stay disabled while AppInitial loads data. They are re-enabled after
            ' the block on every Shown call.
            Call basCommForm.pEnabledCommandBoutton(Me, False, False, True)

            Call basCommForm.pShowMessageLabel(Me, Me.lblMessage, True, "準備中です(状態取得)...", 3)

            ' Layout is applied once before AppInitial and again after it, because AppInitial and
            ' hiding lblMessageStatus can change what needs to fit.
            Call frmFileList_Resize(sender, e)

            Call AppInitial()
            Me.lblMessageStatus.Visible = False

            Call frmFileList_Resize(sender, e)
        End If

        Call basCommForm.pEnabledCommandBoutton(Me, True, False, True)
        Call basCommForm.pShowMessageLabel(Me, Me.lblMessage, False, "準備中です...", 3)

        Me.objGrid.Cursor = Me.Cursor
        Call basComm.pDoevents()
        ' mbolEvents was raised for the first-time setup and is lowered here, so the guarded
        ' handlers can act afterwards.
        mbolEvents = False
        Return

    End Sub

    Private Sub frmFileList_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize

        ' Layout is skipped until Shown has set mbolShown, and while the form is minimized, when
        ' the client size would be too small to use.
        If Not mbolShown Then Return
        If Me.WindowState = FormWindowState.Minimized Then Return

        Dim Size As Size = Me.ClientSize
        Dim WidthBase As Integer = 0
        Dim TopBase As Integer = Me.panWhere.Top
        Dim LeftBase As Integer = Me.panWhere.Left
        Dim ListTopBase As Integer = Me.panWhere.Top + Me.panWhere.Height

        TxtFolderRootClick.Visible = pbolModeSerchForm

        ' If either client dimension is below its minimum, both outer dimensions are reset to the
        ' minimum and the client size is read again.
        If Size.Width < mMIN_WIDTH Or Size.Height < mMIN_HEIGHT Then
            Me.Width = mMIN_WIDTH
            Me.Height = mMIN_HEIGHT
            Size = Me.ClientSize
        End If

        ' The folder list has a fixed width of 240 and is aligned with panWhere's left margin.
        Me.lstFolder.Width = 240
        Me.lstFolder.Left = LeftBase
        ' In normal mode the grid starts just below panWhere, or below whichever top panel is
        ' open, with the comment panel checked first, then the bookmark panel, then the
        ' file-reference panel. For example, with panWhere at Top 5 and Height 100, and an open
        ' comment panel 200 high, the grid Top is 105 + 200 + 10 = 315.
        If Not pbolModeSerchForm Then
            Me.lstFolder.Top = ListTopBase
            Me.lstFolder.Height = Size.Height - ListTopBase - Me.objStatus.Height
            If Not Me.panComment.Visible And Not Me.panFileRef.Visible And Not Me.panBookMark.Visible Then
                Me.objGrid.Top = ListTopBase
            ElseIf Me.panComment.Visible Then
                Me.panComment.Top = ListTopBase
                Me.objGrid.Top = Me.panComment.Top + Me.panComment.Height + (TopBase * 2)
            ElseIf Me.panBookMark.Visible Then
                Me.panBookMark.Top = ListTopBase
                Me.objGrid.Top = Me.panBookMark.Top + Me.panBookMark.Height + (TopBase * 2)
            Else
                Me.panFileRef.Top = ListTopBase
                Me.objGrid.Top = Me.panFileRef.Top + Me.panFileRef.Height + (TopBase * 2)
            End If
            Me.objGrid.Height = Size.Height - Me.objGrid.Top - Me.objStatus.Height
        Else
            Me.objGrid.Top = Me.panWhere.Top + Me.panWhere.Height + TopBase + TxtFolderRootClick.Height
            Me.lstFolder.Top = Me.objGrid.Top
            Me.lstFolder.Height = Size.Height - Me.objGrid.Top - Me.objStatus.Height - TopBase
            Me.objGrid.Height = Size.Height - Me.objGrid.Top - Me.objStatus.Height - TopBase

        End If

        ' With the tree on, the grid moves to the right of the folder list. At a client width of
        ' 1000 and a LeftBase of 5, the grid gets Left 250 and Width 750, so it ends at the right
        ' edge.
        If ChkTree.Checked Then
            Me.objGrid.Left = Me.lstFolder.Left + Me.lstFolder.Width + LeftBase
            Me.objGrid.Width = Size.Width - LeftBase * 2 - Me.lstFolder.Width
        Else
            Me.objGrid.Left = Me.panWhere.Left
            Me.objGrid.Width = Size.Width - LeftBase * 2
            Me.TxtFolderRootClick.Left = Me.objGrid.Left
            Me.TxtFolderRootClick.Width = Me.objGrid.Width
        End If

        Me.panComment.Left = Me.objGrid.Left
        Me.panFileRef.Left = Me.objGrid.Left

        ' The top-right buttons are placed right to left. Each one steps left by the width of the
        ' button to its right plus the margin.
        Me.cmdClose.Left = Size.Width - Me.cmdClose.Width - LeftBase
        Me.cmdSave.Left = Me.cmdClose.Left - Me.cmdClose.Width - LeftBase
        Me.cmdInfo.Left = Me.cmdSave.Left - Me.cmdSave.Width - LeftBase
        Me.cmdExcel.Left = Me.cmdInfo.Left - Me.cmdInfo.Width - LeftBase
        Me.cmdMin.Left = Me.cmdClose.Left
        Me.cmdExcelHidden.Top = Me.cmdExcel.Top + Me.cmdExcel.Height + LeftBase
        Me.cmdExcelHidden.Left = Me.cmdExcel.Left
        Me.cmdOpenFolder.Top = Me.cmdExcelHidden.Top
        Me.cmdOpenFolder.Left = Me.cmdExcelHidden.Left - Me.cmdOpenFolder.Width - LeftBase

        ' cmdStop is placed over the search button, so it takes the search button's spot while a
        ' stoppable job runs.
        Me.cmdStop.Top = Me.cmdSerachFile.Top
        Me.cmdStop.Left = Me.cmdSerachFile.Left

        Me.LstCommentCurr.Left = Size.Width - Me.LstCommentCurr.Width - LeftBase

        Me.lblMessageUpdate.Top = Me.cmdExcelHidden.Top
        Me.lblMessageUpdate.Left = Me.cmdInfo.Left

        Me.panFileType.Top = Me.objGrid.Top
        Me.panFileType.Left = Size.Width - Me.panFileType.Width - LeftBase

        Me.panWhereExt.Left = Me.objGrid.Left
        Me.panWhereExt.Top = Me.objGrid.Top

        Return

    End Sub

    ''' <summary>
    ''' Enter works like Tab: it moves focus to the next control, or to the previous one when Shift
    ''' is the only modifier held. Marking the key handled keeps the focused control from also
    ''' acting on it.
    ''' </summary>
    Private Sub frmFileList_KeyDown(ByVal sender As Object,
           ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        If e.KeyCode = Keys.Enter Then
            ' コントロールの移動方向
            ' シフトが押されていたら逆
            mbolKeyReturn = False
            ' The direction is False only when Shift alone is held, so Ctrl+Shift+Enter still
            ' moves forward.
            Dim direction As Boolean = (e.Modifiers <> Keys.Shift)

            ' コントロールの移動
            Me.SelectNextControl(Me.ActiveControl, direction, True, True, True)

            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' After confirmation, all pending status changes are written through MDBUpdateFileStatus(-1),
    ''' and the save button and pending-update label are hidden. The message label and buttons are
    ''' reset whether or not the user confirmed.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Dim ANS As MsgBoxResult = MsgBoxResult.No
        Dim MSG As String = "変更分を一括更新します."

        ANS = MessageBox.Show(Me, MSG, "確認",
              MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If ANS = MsgBoxResult.Yes Then
            Call basCommForm.pShowMessageLabel(Me, Me.lblMessage, True, "一括更新中です...", 3)
            Call basCommForm.pEnabledCommandBoutton(Me, False, False, True)

            Call MDBUpdateFileStatus(-1)

            Me.cmdSave.Visible = False
            lblMessageUpdate.Visible = False


        End If
        Call basCommForm.pShowMessageLabel(Me, Me.lblMessage, False, "属性をセット中です...", 3)
        Call basCommForm.pEnabledCommandBoutton(Me, True, False, True)

        Me.objGrid.Cursor = Me.Cursor
        Me.objGrid.Focus()
        Return

    End Sub
    ''' <summary>
    ''' The bookmark is stored only when the current file ID gives a non-zero number, together with
    ''' the grid row of the current cell. Focus then goes back to the bookmark text box either way.
    ''' </summary>
    Private Sub cmdSaveShiori_Click(sender As Object, e As EventArgs) Handles cmdSaveShiori.Click

        If basComm.pIn2Number(Me.TxtFileIDCurr.Text) = 0 Then
        Else
            pRetVal = MDBWriteFileShioriBookMark(Me.TxtFileIDCurr.Text.Trim, Me.objGrid.CurrentCell.RowIndex)
            If pRetVal = eRetCode.failed Then
            Else
            End If
        End If

        txtShiori.Focus()

    End Sub
    ''' <summary>
    ''' After confirmation, the bookmark master is updated through MDBUpdateM_BOOKMARK. This reuses
    ''' the save flow, including hiding the save button and the pending-update label.
    ''' </summary>
    Private Sub cmdBookMarkCheck_Click(sender As System.Object,
                                   e As System.EventArgs) Handles cmdBookMarkCheck.Click

        Dim ANS As MsgBoxResult = MsgBoxResult.No
        Dim MSG As String = "BookMarkを更新します."

        ANS = MessageBox.Show(Me, MSG, "確認",
              MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If ANS = MsgBoxResult.Yes Then
            Call basCommForm.pShowMessageLabel(Me, Me.lblMessage, True, "一括更新中です...", 3)
            Call basCommForm.pEnabledCommandBoutton(Me, False, False, True)

            Call MDBUpdateM_BOOKMARK()

            Me.cmdSave.Visible = False
            lblMessageUpdate.Visible = False

        End If
        Call basCommForm.pShowMessageLabel(Me, Me.lblMessage, False, "属性をセット中です...", 3)
        Call basCommForm.pEnabledCommandBoutton(Me, True, False, True)

        Me.objGrid.Cursor = Me.Cursor
        Me.objGrid.Focus()
        Return

    End Sub
    ''' <summary>
    ''' The text is cleared first, so that the save handler writes the emptied value.
    ''' </summary>
    Private Sub cmdClearShiori_Click(sender As Object, e As EventArgs) Handles cmdClearShiori.Click

        txtShiori.Text = ""
        Call cmdSaveShiori_Click(sender, e)
    End Sub
    Private Sub cmdClearBookMark_Click(sender As Object, e As EventArgs) Handles cmdClearBookMark.Click

        cmbBookMark.Text = ""
        Call cmdSaveShiori_Click(sender, e)
    End Sub
    Public Sub cmdClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdClose.Click

        Me.Close()
        Return

    End Sub
    ''' <summary>
    ''' Sets the form to its minimum size. Resize then rearranges the controls for it.
    ''' </summary>
    Private Sub cmdMin_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdMin.Click
        Me.Width = mMIN_WIDTH
        Me.Height = mMIN_HEIGHT
        Return
    End Sub

    ''' <summary>
    ''' pDoevents lets the hidden panel repaint away before the grid, which cmdInfo disabled, is
    ''' enabled and focused again.
    ''' </summary>
    Private Sub cmdCloseInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCloseInfo.Click

        Me.panInfo.Visible = False
        Call basComm.pDoevents()
        Me.objGrid.Enabled = True
        Me.objGrid.Focus()
        Return

    End Sub
    ''' <summary>
    ''' INFO更新
    ''' </summary>
    Private Sub cmdUpdateInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUpdateInfo.Click

        Dim ANS As MsgBoxResult = MsgBoxResult.No
        Dim MSG As String = "ファイル属性を更新します."
        ' The row and FILE_ID are read from the current cell once the checks pass.
        Dim RowIdx As Integer = -1
        Dim FileID As String = ""

        ' There are two early checks: an empty list, taken from TxtNum as zero, and no attribute
        ' entered, meaning all four combo boxes are blank and neither read-only option is chosen.
        ' Either check shows a warning and nothing is written.
        If basComm.pIn2Number(Me.TxtNum.Text) = 0 Then
            MSG = "ファイル一覧がありません."
            MSG = MSG & vbCrLf & "検索条件を見直してください."
            Call MessageBox.Show(Me, MSG, "確認",
                                    MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        ElseIf Me.cmbTitle.Text.Length = 0 And Me.cmbSubject.Text.Length = 0 And Me.cmbDiv.Text.Length = 0 And
                Me.cmbComment.Text.Length = 0 And Me.rdoReadOnlyOn.Checked = False And Me.rdoReadOnlyOff.Checked = False Then
            MSG = "属性値がセットされていません."
            MSG = MSG & vbCrLf & "何かをセットする設定する必要があります."
            Call MessageBox.Show(Me, MSG, "確認",
                                    MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            ' The row index and FILE_ID are taken from the current cell before the confirmation
            ' dialog opens.
            RowIdx = Me.objGrid.CurrentCell.RowIndex
            FileID = Me.objGrid.Item(COL_FILE_ID, objGrid.CurrentCell.RowIndex).Value.ToString

            ' With "all displayed files" checked, -1 is passed to MDBUpdateTFILEINFO instead of a
            ' row index.
            If Me.ChkAllDispFiles.Checked Then
                MSG = "表示されている全てのファイル属性を更新します."
            Else
                MSG = "FILE_ID:" & FileID & "のファイル属性を更新します."
            End If

            ANS = MessageBox.Show(Me, MSG, "確認",
                MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If ANS = MsgBoxResult.Yes Then
                ' mbolStop is cleared before and after the update, and cmdStop is shown and
                ' enabled while it runs. pDoevents lets the stop button paint before the work
                ' starts.
                mbolStop = False
                Call basCommForm.pShowMessageLabel(Me, Me.lblMessage, True, "属性をセット中です...", 3)
                Call basCommForm.pEnabledCommandBoutton(Me, False, False, True)


                Me.cmdStop.Visible = True
                Me.cmdStop.Enabled = True
                Call basComm.pDoevents()

                If Me.ChkAllDispFiles.Checked Then
                    MDBUpdateTFILEINFO(-1)
                Else
                    MDBUpdateTFILEINFO(RowIdx)
                End If

                '-----------------------------------------------------------------------
                Call GetSaveFileInfoAll(basComm.eGetSave.eSave)
                '-----------------------------------------------------------------------

                Me.cmdStop.Visible = False
                mbolStop = False

            End If
        End If

        Call basCommForm.pEnabledCommandBoutton(Me, True, False, True)
        Call basCommForm.pShowMessageLabel(Me, Me.lblMessage, False, "属性をセット中です...", 3)

        Me.objGrid.Cursor = Me.Cursor

    End Sub

    Private Sub cmdCloseFileSetting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCloseFileSetting.Click

        Me.panFileSetting.Visible = False

    End Sub
    ''' <summary>
    ''' Output-file settings are saved for the current folder ID. The name must not be blank and
    ''' must not contain ".XLS" in any case. For example, "report.xlsx" is rejected because its
    ''' upper-case form contains ".XLS".
    ''' </summary>
    Private Sub cmdSaveFileSetting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSaveFileSetting.Click
        If mbolEvents Then Return
        Dim MSG As String = ""


        If Me.txtFileSettingPut.Text.Trim.Length = 0 Then
            MSG = "出力ファイル名が未設定です."
            Call MessageBox.Show(Me, MSG, "確認",
                                           MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        ElseIf Me.txtFileSettingPut.Text.ToUpper.IndexOf(".XLS") > -1 Then
            MSG = "拡張子は不要です."
            Call MessageBox.Show(Me, MSG, "確認",
                                           MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            ' mbolEvents is raised for the database write. It is lowered at the end on every path,
            ' including the two warning paths.
            mbolEvents = True

            pRetVal = MDBUpdateMFolder(Me.txtFolderID.Text.Trim)
            If pRetVal = eRetCode.failed Then
            Else
            End If
        End If

        Me.txtFileSettingPut.Focus()
        mbolEvents = False

        Return

    End Sub
    ''' <summary>
    ''' These check boxes turn light green when checked and take the panel's colour when unchecked.
    ''' No colour change is made while mbolReadData is set.
    ''' </summary>
    Private Sub chkFileNameYMD_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkFileNameYMD.CheckedChanged

        If mbolReadData Then Return
        If chkFileNameYMD.Checked = False Then
            chkFileNameYMD.BackColor = Me.panFileSetting.BackColor
        Else
            chkFileNameYMD.BackColor = Color.LightGreen
        End If

        Return

    End Sub
    Private Sub chkDelColumn_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkDelColumn.CheckedChanged

        If mbolReadData Then Return
        If chkDelColumn.Checked = False Then
            chkDelColumn.BackColor = Me.panFileSetting.BackColor
        Else
            chkDelColumn.BackColor = Color.LightGreen
        End If

    End Sub

    ''' <summary>
    ''' The same green-when-checked colouring is applied to the info panel's check box and read-only
    ''' options, but without the mbolReadData check.
    ''' </summary>
    Private Sub ChkAllDispFiles_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkAllDispFiles.CheckedChanged

        If ChkAllDispFiles.Checked = False Then
            ChkAllDispFiles.BackColor = Me.panInfo.BackColor
        Else
            ChkAllDispFiles.BackColor = Color.LightGreen
        End If

    End Sub

    Private Sub rdoReadOnlyOn_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoReadOnlyOn.CheckedChanged

        If rdoReadOnlyOn.Checked = False Then
            rdoReadOnlyOn.BackColor = Me.panInfo.BackColor
        Else
            rdoReadOnlyOn.BackColor = Color.LightGreen
        End If

    End Sub

    Private Sub rdoReadOnlyOff_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoReadOnlyOff.CheckedChanged

        If rdoReadOnlyOff.Checked = False Then
            rdoReadOnlyOff.BackColor = Me.panInfo.BackColor
        Else
            rdoReadOnlyOff.BackColor = Color.LightGreen
        End If

    End Sub


    ''' <summary>
    ''' Toggles the attribute panel, and only when the list has rows. The colour of the "all
    ''' displayed" box is set again here, because its own handler runs only when its value changes.
    ''' </summary>
    Private Sub cmdInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdInfo.Click

        If basComm.pIn2Number(Me.TxtNum.Text) = 0 Then
            Return
        End If

        If Me.ChkAllDispFiles.Checked = False Then
            Me.ChkAllDispFiles.BackColor = panInfo.BackColor
        Else
            Me.ChkAllDispFiles.BackColor = Color.LightGreen
        End If

        Me.panInfo.Visible = Not Me.panInfo.Visible
        Call basComm.pDoevents()

        ' On opening, both read-only options are cleared (their handlers then reset their
        ' colours), and the grid is disabled so that the panel must be closed before the grid is
        ' used again.
        If Me.panInfo.Visible Then
            rdoReadOnlyOn.Checked = False
            rdoReadOnlyOff.Checked = False
            Me.panInfo.BringToFront()
            Me.objGrid.Enabled = False

            Me.cmbTitle.Focus()
        Else
            Me.objGrid.Enabled = True
            Me.objGrid.Focus()
        End If

        Return

    End Sub
    ''' <summary>
    ''' 検索ボタン
    ''' </summary>
    Public Sub cmdSerachFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSerachFile.Click

        ' Runs the search through FindFileList inside the mbolEvents guard, after closing the
        ' condition and settings panels. It then focuses the file-name box when nothing was found,
        ' or the first row's name cell when rows were found.
        If mbolEvents Then Return
        mbolEvents = True
        Call basCommForm.pShowMessageLabel(Me, Me.lblMessage, True, "検索中です...", 3)
        Call basCommForm.pEnabledCommandBoutton(Me, False, False, True)

        Me.panFileSetting.Visible = False
        Me.panCheckPoint.Visible = False
        Me.panWhereExt.Visible = False
        Me.panHidden.Visible = False

        '-----------------------------------------------------------------------
        FindFileList()
        '-----------------------------------------------------------------------

        If Me.objGrid.Rows.Count = 0 Then
            Me.txtFileNm.Focus()
        Else
            Me.objGrid.Focus()
            Me.objGrid.Item(COL_FILE_NM, 0).Selected = True

            '-------------------------------------------
            Dim FolderShort As String = basComm.pIn2String(Me.objGrid.Item(COL_FOLDER_SHORT, 0).Value, False, "", False).ToLower
            ' With the tree on, the folder list is moved to the first row's folder. Each item is
            ' "text<TAB>short name", and the second field is compared exactly against the
            ' lower-cased name. For example, first-row folder "Docs" selects the item
            ' "Documents\tdocs", but not one ending in "Docs". Items without exactly two fields
            ' are skipped.
            If Me.ChkTree.Checked Then
                If mbolEventsLstFolderMatch Then Return

                ' mbolEventsLstFolderMatch is held while the selection is changed here, and any
                ' error during matching is ignored, which leaves the selection unchanged.
                mbolEventsLstFolderMatch = True
                Dim Fields As String() = Nothing
                Try

                    For Idx As Integer = 0 To Me.lstFolder.Items.Count - 1
                        Fields = Me.lstFolder.Items.Item(Idx).ToString.Split(vbTab)
                        If Fields.Length = 2 Then
                            If Fields(1) = FolderShort Then
                                Me.lstFolder.SelectedIndex = Idx
                                Exit For
                            End If
                        End If
                    Next
                Catch ex As Exception
                End Try
                mbolEventsLstFolderMatch = False
            End If
            '-------------------------------------------
        End If

        mbolEvents = False
        Call basCommForm.pShowMessageLabel(Me, Me.lblMessage, False, "検索中です...", 3)
        Call basCommForm.pEnabledCommandBoutton(Me, True, False, True)
        Me.objGrid.Cursor = Me.Cursor
        ' cmdStop is hidden and mbolStop is cleared at the end, so the next run starts with no
        ' stop request.
        Me.cmdStop.Visible = False
        mbolStop = False

        Call basComm.pDoevents()

        Return

    End Sub
    ''' <summary>
    ''' フォルダリストを更新
    ''' </summary>
    Private Sub cmdRefrashTree_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdRefrashTree.Click
        ' Reloads the folder list through MDBGetTFolder3ListtoComboBox under the same guard and
        ' busy-message pattern as the search.
        If mbolEvents Then Return
        mbolEvents = True
        Call basCommForm.pShowMessageLabel(Me, Me.lblMessage, True, "準備中です(フォルダリスト取得)...", 3)
        Call basCommForm.pEnabledCommandBoutton(Me, False, False, True)
        MDBGetTFolder3ListtoComboBox(True)
        Call basCommForm.pShowMessageLabel(Me, Me.lblMessage, False, "検索中です...", 3)
        Call basCommForm.pEnabledCommandBoutton(Me, True, False, True)
        Me.objGrid.Cursor = Me.Cursor
        Call basComm.pDoevents()
        mbolEvents = False

        Return
    End Sub
    ''' <summary>
    ''' Resets every search condition, both text and check boxes, and puts focus on the first name
    ''' box for the next entry.
    ''' </summary>
    Private Sub cmdWhereClearAll_Click(sender As System.Object, e As System.EventArgs) Handles cmdWhereClearAll.Click

        cmbFolder.Text = ""
        cmbName.Text = ""
        cmbName2.Text = ""
        cmbName3.Text = ""
        cmbStatus.Text = ""
        cmbExtend.Text = ""
        cmbWhereBookMark.Text = ""
        txtFileNm.Text = ""
        TxtFileIDWhere.Text = ""
        ChkFileSashi.Checked = False
        ChkFileDelete.Checked = False

        Me.cmbName.Focus()

    End Sub
    ''' <summary>
    ''' フォルダーをオープン
    ''' </summary>
    Private Sub cmdOpenFolder_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOpenFolder.Click

        ' Explorer is opened only when a change-folder path exists. Shown also hides this button
        ' when that path is empty.
        If txtFolderChange.Text.Length = 0 Then
        Else
            Call basFile.pOpenExplorer(txtFolderChange.Text)
        End If

        objGrid.Focus()

    End Sub
    Private Sub cmdFileSetting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFileSetting.Click

        ' Toggles the output-settings panel. On opening, the file-name box goes back to a white
        ' background and takes focus.
        Me.panFileSetting.Visible = Not Me.panFileSetting.Visible
        If Me.panFileSetting.Visible Then

            Me.txtFileSettingPut.BackColor = Color.White
            Me.panFileSetting.BringToFront()

            Me.txtFileSettingPut.Focus()
            Call basComm.pDoevents()

        End If

        Return

    End Sub
    ''' <summary>
    ''' Closing the comment panel writes a summary back to the current grid row. Column 8 gets "*"
    ''' when the comment list has any items, and column 9 gets the comment lines joined with line
    ''' breaks.
    ''' </summary>
    Private Sub CmdCloseComment_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCloseComment.Click
        Me.panComment.Visible = False
        Me.PanCommentList.Visible = False
        Call basComm.pDoevents()
        Me.objGrid.Enabled = True
        Me.objGrid.Focus()
        ' Any error, such as no current cell or a comment line with too few tab fields, ends the
        ' update silently, and then the layout is not refreshed either.
        Try
            Dim RowIdx As Integer = Me.objGrid.CurrentCell.RowIndex
            Dim Fields() As String = Nothing
            Dim Flg As String = ""
            Dim CommentAll As String = ""
            Dim CommentLine As String = ""
            Dim Idx As Integer = 0

            If Me.lstFileComment.Items.Count = 0 Then
                Flg = ""
            Else
                Flg = "*"
                LstCommentCurr.Items.Clear()

                For Idx = 0 To Me.lstFileComment.Items.Count - 1
                    ' Blank list items are skipped.
                    If Me.lstFileComment.Items(Idx).trim.ToString.Length = 0 Then Continue For
                    ' Each line is rebuilt as "field0:field1", and the third field is appended
                    ' only when the second is non-empty. For example, "1\tA\tmemo" becomes
                    ' "1:Amemo", while "2\t\tmemo" becomes "2:".
                    Fields = Me.lstFileComment.Items(Idx).ToString.Split(vbTab)
                    CommentLine = Fields(0).Trim & ":" & Fields(1).Trim
                    If Fields(1).Trim.Length = 0 Then

                    Else
                        CommentLine = CommentLine & Fields(2).Trim
                    End If
                    Call basComm.pAddTextCRLF(CommentAll, CommentLine)
                    LstCommentCurr.Items.Add(CommentLine)

                Next Idx

            End If
            ' mbolGridEventsOn is held True only while the two cells are written.
            mbolGridEventsOn = True

            Me.objGrid.Item(8, RowIdx).Value = Flg
            Me.objGrid.Item(9, RowIdx).Value = CommentAll

            mbolGridEventsOn = False


            ' The comment panel is now hidden, so Resize moves the grid back up to where the
            ' panels start.
            Call frmFileList_Resize(sender, e)
        Catch ex As Exception

        End Try

        Return
    End Sub
    ''' <summary>
    ''' Closing either the reference-file panel or the bookmark panel hides all three top panels.
    ''' Resize can then return the grid to its top position.
    ''' </summary>
    Private Sub CmdCloseFileRef_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCloseFileRef.Click

        Me.panFileRef.Visible = False
        Me.objGrid.Focus()
        Me.panBookMark.Visible = False
        Me.panComment.Visible = False
        Me.PanCommentList.Visible = False

        Call basComm.pDoevents()
        Me.objGrid.Enabled = True
        Me.objGrid.Focus()

        Call frmFileList_Resize(sender, e)
        Return

    End Sub

    Private Sub cmdCloseBookMark_Click(sender As System.Object, e As System.EventArgs) Handles cmdCloseBookMark.Click
        Me.panBookMark.Visible = False
        Me.objGrid.Focus()
        Me.panFileRef.Visible = False
        Me.panComment.Visible = False
        Me.PanCommentList.Visible = False

        Call basComm.pDoevents()
        Me.objGrid.Enabled = True
        Me.objGrid.Focus()

        Call frmFileList_Resize(sender, e)
        Return

    End Sub

    ''' <summary>
    ''' Copies a template for the current row through CopyTemplateFile, which supplies NewFilePath.
    ''' On success the reference-file list of the current file ID is reloaded, and the user is
    ''' offered to open the new file.
    ''' </summary>
    Private Sub cmdFileRefAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFileRefAdd.Click

        If mbolEvents Then Return

        Dim NewFilePath As String = ""
        Dim MSG As String = ""
        Dim ANS As MsgBoxResult = MsgBoxResult.No

        Dim RowIdx As Integer = Me.objGrid.CurrentCell.RowIndex

        mbolEvents = True
        Call basCommForm.pShowMessageLabel(Me, Me.lblMessage, True, "複写中です...", 3)
        Call basCommForm.pEnabledCommandBoutton(Me, False, False, True)

        pRetVal = CopyTemplateFile(RowIdx, NewFilePath)

        If pRetVal = eRetCode.failed Then
        Else
            'リスト更新
            Call GetFileIDtoRefFiles(Me.TxtFileIDCurr.Text, False)

            MSG = "関連ファイルを開きますか?"

            ANS = MessageBox.Show(Me, MSG, "確認",
                MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If ANS = MsgBoxResult.No Then
            Else
                Call basFile.pOpenExplorer(NewFilePath)
            End If
        End If
        Call basCommForm.pEnabledCommandBoutton(Me, True, False, True)
        Call basCommForm.pShowMessageLabel(Me, Me.lblMessage, False, "準備中です...", 3)
        Me.objGrid.Cursor = Me.Cursor

        mbolEvents = False
    End Sub

    Private Sub cmdFileTemplateRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFileTemplateRefresh.Click

        ' The template folder is the reference folder combined with the template subfolder. The
        ' list is filled only when that path is non-empty and exists.
        Dim TemplateFolder As String = basFile.pAdd_PathFileNet(Me.txtFileRefFolder.Text, Me.txtFileRefFolderTemplate.Text)
        If TemplateFolder.Length = 0 Then Return
        If basFile.pChk_Folder(TemplateFolder) = eRetCode.failed Then Return
        Call basFileCheck.pSetTemplateFilesToListBox(TemplateFolder, Me.lstRefFilesTemplate)


    End Sub

    ''' <summary>
    ''' The status label is hidden first, so an old "not found" message does not stay after a later
    ''' successful open.
    ''' </summary>
    Private Sub cmdRefFileOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRefFileOpen.Click
        Me.lblMessageStatus.Visible = False
        If Me.lstRefFiles.Items.Count = 0 Then Return
        If Me.lstRefFiles.SelectedIndex = -1 Then Return

        Dim FileRefFolder As String = Me.txtFileRefFolder.Text.Trim
        Dim RefFiles As String = Me.lstRefFiles.Text
        Dim RefFilePathFileNet As String = ""

        ' The selected list text is treated as a path relative to the reference folder. When that
        ' file is missing, a notice is shown in the status label instead of opening Explorer.
        RefFilePathFileNet = basFile.pAdd_PathFileNet(FileRefFolder, RefFiles)

        pRetVal = basFile.pChk_File(RefFilePathFileNet)
        If pRetVal = eRetCode.failed Then
            Me.lblMessageStatus.Visible = True
            Me.lblMessageStatus.Text = " 関連ファイルが存在しない..."
            Call basComm.pDoevents()
            Return
        End If

        Call basFile.pOpenExplorer(RefFilePathFileNet)

    End Sub
    ''' <summary>
    ''' 更新
    ''' </summary>
    Private Sub cmdRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRefresh.Click

        If mbolEvents Then Return
        mbolEvents = True

        Call GetFileIDtoRefFiles(Me.TxtFileIDCurr.Text, False)

        mbolEvents = False

        Return
    End Sub
    Private Sub cmdCloseWhereExtend_Click(sender As System.Object, e As System.EventArgs) Handles cmdCloseWhereExtend.Click
        Me.panWhereExt.Visible = False
    End Sub

    Private Sub cmdCloseFileType_Click(sender As System.Object, e As System.EventArgs) Handles cmdCloseFileType.Click
        Me.panFileType.Visible = False
    End Sub
    ''' <summary>
    ''' Opens the folder settings dialog at this form's position, passing the folder ID and root,
    ''' with this form hidden while the dialog is modal.
    ''' </summary>
    Private Sub cmdSettingFolder_Click(sender As System.Object, e As System.EventArgs) Handles cmdSettingFolder.Click

        Dim frmFolder As New frmSettingFolder
        frmFolder.pintLeft = Me.Left
        frmFolder.pintTop = Me.Top
        frmFolder.txtFolderID.Text = txtFolderID.Text.Trim
        frmFolder.TxtFolderRoot.Text = " " & TxtFolderRoot.Text.Trim
        Me.Visible = False
        frmFolder.ShowDialog()
        frmFolder.Dispose()
        Call basComm.pDoevents()
        Me.Visible = True
        ' The reference and template settings are reloaded only when the dialog set
        ' basFileCheck.pbolUpdateSetting.
        If basFileCheck.pbolUpdateSetting Then
            MDBGetFolderSettingRefTemplate()
        End If
        lstFolder.Focus()

        Return

    End Sub
    ''' <summary>
    ''' These two handlers open, respectively, the reference folder or its template subfolder in
    ''' Explorer. A blank or missing folder is ignored.
    ''' </summary>
    Private Sub cmdRefFolderOpen_Click(sender As System.Object, e As System.EventArgs) Handles cmdRefFolderOpen.Click

        Dim TemplateFolder As String = Me.txtFileRefFolder.Text
        If TemplateFolder.Length = 0 Then Return
        If basFile.pChk_Folder(TemplateFolder) = eRetCode.failed Then Return
        Call basFile.pOpenExplorer(TemplateFolder)

    End Sub
    Private Sub cmdRefTemplateFolderOpen_Click(sender As System.Object, e As System.EventArgs) Handles cmdRefTemplateFolderOpen.Click

        Dim TemplateFolder As String = basFile.pAdd_PathFileNet(Me.txtFileRefFolder.Text, Me.txtFileRefFolderTemplate.Text)
        If TemplateFolder.Length = 0 Then Return
        If basFile.pChk_Folder(TemplateFolder) = eRetCode.failed Then Return
        Call basFile.pOpenExplorer(TemplateFolder)

    End Sub

    ''' <summary>
    ''' Saves the comment for the current file ID and comment ID. It requires comment 1 to be
    ''' non-blank, and after a successful write it reloads the comments through
    ''' CmdFindComment_Click.
    ''' </summary>
    Private Sub CmdUpdateComment_Click(sender As System.Object, e As System.EventArgs) Handles cmdUpdateComment.Click

        Dim MSG As String

        If mbolEvents Then Return
        mbolEvents = True

        MSG = "コメント1は必須です."
        If Me.TxtFileComment01.Text.Trim.Length = 0 Then
            Call MessageBox.Show(Me, MSG, "確認",
                                   MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            Call basCommForm.pShowMessageLabel(Me, Me.lblMessage, True, "コメント保存です...", 3)
            Call basCommForm.pEnabledCommandBoutton(Me, False, False, True)

            pRetVal = MDBWriteFileComment(Me.TxtFileIDCurr.Text, Me.txtCommentId.Text.Trim)
            If pRetVal = eRetCode.failed Then
            Else
                ' mbolEvents is lowered before CmdFindComment_Click is called, so the re-read
                ' starts with the guard flag clear. It is lowered again at the end in every case.
                mbolEvents = False
                Call basCommForm.pShowMessageLabel(Me, Me.lblMessage, True, "コメント読込です...", 3)
                Call CmdFindComment_Click(sender, e)

            End If
        End If
        Call basCommForm.pShowMessageLabel(Me, Me.lblMessage, False, "コメント保存です...", 3)
        Call basCommForm.pEnabledCommandBoutton(Me, True, False, True)

        Me.objGrid.Cursor = Me.Cursor
        Me.TxtFileComment01.Focus()
        mbolEvents = False

        Return
    End Sub

End Class
