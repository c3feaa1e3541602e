''' <summary>
''' Windows form that lists the T_FOLDER3 rows for the folder ID held in txtFolderID, lets the user
''' edit each row's comment and set its status, and writes those changes back through the shared
''' connection pDBConn. On its first Shown it fills the folder-filter combo, then both status combos
''' from pMDBGetStatusDiv, then the grid. Status combo items and status grid cells share a
''' tab-separated layout, which SetCurrRowToTextBox and MDBUpdateTFolderStatus split apart. Pending
''' comment edits are tracked by a marker in the 変更 column and by CmdSave's visibility, which
''' cmdClose treats as the unsaved flag. mbolEvents keeps the command handlers from overlapping,
''' while mbolGridDataRead and mbolGridDataUpdate stop CellValueChanged from marking rows while the
''' code itself writes cells.
''' </summary>
Public Class frmFolderView
    ''' <summary>
    ''' Re-entry guard for the command handlers. Each handler returns at once if it is set, sets it
    ''' while its work and pDoevents pumping run, and clears it afterwards.
    ''' </summary>
    Dim mbolEvents As Boolean = False
    ''' <summary>
    ''' Set on the first Shown event. Until then Resize is ignored and the start-up loading is not
    ''' repeated when the form is shown again.
    ''' </summary>
    Dim mbolShown As Boolean = False
    ''' <summary>
    ''' Set while GridIni rebuilds the grid, so a nested call made during its pDoevents pumping
    ''' returns without clearing the columns a second time.
    ''' </summary>
    Dim mbolGridEventsIni As Boolean = False
    ''' <summary>
    ''' True while MDBGetFolderListtoComboBox is filling cmbFolderSearch. MDBGetTfolderList also
    ''' resets it to False.
    ''' </summary>
    Dim mMDBGetFolderListtoComboBox As Boolean = False

    ''' <summary>
    ''' While True, RowEnter and RowLeave skip their row handling. The shown code only ever assigns
    ''' it its False initial value.
    ''' </summary>
    Dim mbolGridEventsRowEnter As Boolean = False
    ''' <summary>
    ''' True while MDBGetTfolderList fills the grid, so CellValueChanged does not mark freshly
    ''' loaded rows as changed.
    ''' </summary>
    Dim mbolGridDataRead As Boolean = False
    ''' <summary>
    ''' True while the two update functions write grid cells (clearing markers, repainting status),
    ''' so those writes are not taken as user edits.
    ''' </summary>
    Dim mbolGridDataUpdate As Boolean = False
    ''' <summary>
    ''' Index of the row last entered, used by RowEnter to ignore a repeated entry into the same
    ''' row. It is not reset when the grid reloads.
    ''' </summary>
    Dim mintCurrRow As Integer = 0
    ''' <summary>
    ''' Running counter that numbers the grid-event trace lines printed in debug mode.
    ''' </summary>
    Dim mintGridEvents As Integer = 0

    ''' <summary>
    ''' Minimum client width and height in pixels that FormResize enforces.
    ''' </summary>
    Const mMIN_WIDTH = 600
    Const mMIN_HEIGHT = 600

    Const mMSG_NON As String = ""
    ''' <summary>
    ''' Shown in cmbFolderSearch in place of a folder that reduces to a bare "\" once the root is
    ''' stripped. Choosing it in the combo applies no folder filter.
    ''' </summary>
    Const mMSG_TOP As String = "\(root)"
    ''' <summary>
    ''' Marker written into the 変更 column of a row whose comment was edited. A non-empty value there
    ''' is what MDBUpdateTFolder and CmdSaveStatus_Click test for.
    ''' </summary>
    Const mMSG_変更 As String = "○"

    ''' <summary>
    ''' Grid column indexes. GridIni adds the columns in exactly this order, so each constant equals
    ''' the column's Index.
    ''' </summary>
    Const COL_変更 = 0
    Const COL_NUM = 1
    Const COL_確認状態 = 2

    Const COL_FOLDER_NAME_VIEW = 3
    Const COL_COMMENT = 4

    Const COL_開始日時 = 5
    Const COL_完了日時 = 6

    ''' <summary>
    ''' Hidden helper columns, shown only in debug mode. COL_COMMENT_READ keeps the comment as
    ''' loaded, for change detection. COL_FOLDER_NAME keeps the raw folder name used as the update
    ''' key and handed to the file list form.
    ''' </summary>
    Const COL_COMMENT_READ = 7
    Const COL_FOLDER_NAME = 8

    ''' <summary>
    ''' Saves the window position and size. It passes the same flag arguments as the restoring call
    ''' in Load.
    ''' </summary>
    Private Sub frmFileFolder_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        '起動時の画面位置サイズを記録
        Call basCommForm.pGetSaveFormSetting(basComm.eGetSave.eSave, Me, False, False, True, False, False, False, False, False)
    End Sub

    Private Sub frmFileFolder_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'フォームの初期位置
        Call basCommForm.pGetSaveFormSetting(basComm.eGetSave.eGet, Me, False, False, True, False, False, False, False, False)
        ' These text boxes hold working state rather than user input: txtFolderID feeds every
        ' query, TxtFolderRoot is stripped from folder names, and txtCommentRead and txtRowNo
        ' mirror the selected row.
        lblMessage.Visible = False
        lblMessageStatus.Visible = False
        objProgressBar.Visible = False
        txtFolderID.Visible = False
        TxtFolderRoot.Visible = False
        txtCommentRead.Visible = False
        txtRowNo.Visible = False
    End Sub

    ''' <summary>
    ''' Start-up loading happens on the first Shown, not in Load, so the "preparing" label is
    ''' visible while the queries run. Later Shown events only re-enable the buttons.
    ''' </summary>
    Private Sub frmFolderView_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        If mbolShown = False Then
            mbolShown = True
            Call basCommForm.pShowMessageLabel(Me, lblMessage, True, "準備中です...", 3)
            Call basCommForm.pEnabledCommandBoutton(Me, False, False, True)
            ' Order matters: the status combos must be filled before the grid loads, because
            ' MDBGetTfolderList reads cmbStatusSearch.Text and SetCurrRowToTextBox selects within
            ' cmbStatus.
            Call MDBGetFolderListtoComboBox()            '指定フォルダ配下のコンボボックスセット
            Call MDBGetMDivtoComboBox()                            '状態欄のセット
            Call basCommForm.pShowMessageLabel(Me, lblMessage, True, "準備中です (階層取得中)...", 3)
            Call MDBGetTfolderList()                               'フォルダ一覧の表示
            ' Called explicitly because no Resize has been handled yet, so the grid and buttons
            ' are laid out once now that mbolShown is set.
            Call frmFolderView_Resize(sender, e)
        End If
        'コマンドボダンを有効にする
        Call basCommForm.pEnabledCommandBoutton(Me, True, False, True)
        Call basCommForm.pShowMessageLabel(Me, lblMessage, False, "準備中です...", 3)
        objGrid.Cursor = Me.Cursor
    End Sub

    ''' <summary>
    ''' Layout is skipped until the first Shown event, when the grid and controls have been set up.
    ''' </summary>
    Private Sub frmFolderView_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        If mbolShown = False Then Return
        Call FormResize()
    End Sub

    ''' <summary>
    ''' Sets the outer window size. The resulting Resize event then runs FormResize, which applies
    ''' the mMIN_WIDTH/mMIN_HEIGHT client-size check.
    ''' </summary>
    Private Sub cmdMin_Click(sender As Object, e As EventArgs) Handles cmdMin.Click
        Me.Width = 610
        Me.Height = 610
    End Sub

    ''' <summary>
    ''' Asks for confirmation only when CmdSave is still visible, that is, when comment edits are
    ''' marked but not saved.
    ''' </summary>
    Private Sub cmdClose_Click(sender As Object, e As EventArgs) Handles cmdClose.Click
        Dim strMsg As String = ""
        Dim intRetCode As MsgBoxResult = MsgBoxResult.No

        '保存欄が表示継続なら未保存
        If CmdSave.Visible = False Then
            intRetCode = MsgBoxResult.Yes
        Else
            strMsg = "保存されていません."
            strMsg = strMsg & vbCrLf & "画面を閉じます."
            intRetCode = MessageBox.Show(Me, strMsg, "確認",
                                             MessageBoxButtons.YesNo,
                                             MessageBoxIcon.Question)
        End If
        ' MessageBox.Show returns a DialogResult. DialogResult.No and MsgBoxResult.No share the
        ' value 7, so this comparison still catches the user's No.
        If intRetCode = MsgBoxResult.No Then Return

        '画面を閉じます.
        Me.Close()
    End Sub
    ''' <summary>
    ''' 変更内容の保存
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub CmdSave_Click(sender As Object, e As EventArgs) Handles CmdSave.Click
        ' Saves the comment edits of the marked rows. On failure CmdSave stays visible, so the
        ' edits still count as unsaved and closing will prompt.
        If mbolEvents = True Then Return
        mbolEvents = True
        Call basCommForm.pShowMessageLabel(Me, lblMessage, True, "保存中です...", 3)
        Call basCommForm.pEnabledCommandBoutton(Me, False, False, True)
        pRetVal = MDBUpdateTFolder()
        If pRetVal = eRetCode.failed Then
        Else
            '保存ボタンを非表示
            CmdSave.Visible = False
        End If
        mbolEvents = False
        Call basCommForm.pEnabledCommandBoutton(Me, True, False, True)
        Call basCommForm.pShowMessageLabel(Me, lblMessage, False, "準備中です...", 3)
        objGrid.Cursor = Me.Cursor
    End Sub
    ''' <summary>
    ''' Writes the status chosen in cmbStatus for the folder shown in txtFolderName, then repaints
    ''' that grid row.
    ''' </summary>
    Private Sub CmdSaveStatus_Click(sender As Object, e As EventArgs) Handles CmdSaveStatus.Click
        If mbolEvents = True Then Return
        mbolEvents = True
        If objGrid.Rows.Count = 0 Then
            '未作成 あり得ない ?
        Else
            Call basCommForm.pShowMessageLabel(Me, lblMessage, True, "保存中です...", 3)
            Call basCommForm.pEnabledCommandBoutton(Me, False, False, True)
            ' cmbStatus.Text is the whole tab-separated item built by MDBGetMDivtoComboBox. Trim
            ' removes only the outer padding, so the inner tab fields stay intact for splitting.
            pRetVal = MDBUpdateTFolderStatus(txtFolderName.Text.Trim, cmbStatus.Text.Trim)
            If pRetVal = eRetCode.failed Then
            Else
                '保存ボタンを非表示
                CmdSave.Visible = False
                ' A status save does not touch comment edits, so CmdSave is shown again if any row
                ' still carries the change marker.
                For Each objRow As DataGridViewRow In objGrid.Rows
                    If pIn2String(objRow.Cells(COL_変更).Value, False, "", False).Length > 0 Then CmdSave.Visible = True
                Next
            End If
        End If
        mbolEvents = False
        Call basCommForm.pEnabledCommandBoutton(Me, True, False, True)
        Call basCommForm.pShowMessageLabel(Me, lblMessage, False, "準備中です...", 3)
        objGrid.Cursor = Me.Cursor
    End Sub

    ''' <summary>
    ''' Reloads the grid using the current folder, status and depth filters. Rebuilding the grid
    ''' drops any unsaved marks.
    ''' </summary>
    Private Sub cmdSerachFolder_Click(sender As Object, e As EventArgs) Handles cmdSerachFolder.Click
        If mbolEvents = True Then Return
        mbolEvents = True
        Call basCommForm.pShowMessageLabel(Me, lblMessage, True, "検索中です...", 3)
        Call basCommForm.pEnabledCommandBoutton(Me, False, False, True)
        Call MDBGetTfolderList()                                   'フォルダ一覧の表示
        mbolEvents = False
        Call basCommForm.pEnabledCommandBoutton(Me, True, False, True)
        Call basCommForm.pShowMessageLabel(Me, lblMessage, False, "準備中です...", 3)
        objGrid.Cursor = Me.Cursor
    End Sub

    ''' <summary>
    ''' Buttons 1 to 3 set the depth limit and rebuild the folder combo. cmdRefresh_Click does
    ''' nothing if another handler holds mbolEvents.
    ''' </summary>
    Private Sub cmdFolder1_Click(sender As Object, e As EventArgs) Handles cmdFolder1.Click
        txtNum.Text = "1"
        txtNum.Focus()
        cmdRefresh_Click(sender, e)
    End Sub

    Private Sub cmdFolder2_Click(sender As Object, e As EventArgs) Handles cmdFolder2.Click
        txtNum.Text = "2"
        txtNum.Focus()
        cmdRefresh_Click(sender, e)
    End Sub

    Private Sub cmdFolder3_Click(sender As Object, e As EventArgs) Handles cmdFolder3.Click
        txtNum.Text = "3"
        txtNum.Focus()
        cmdRefresh_Click(sender, e)
    End Sub
    ''' <summary>
    ''' リフレッシュ
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmdRefresh_Click(sender As Object, e As EventArgs) Handles cmdRefresh.Click
        ' Rebuilds cmbFolderSearch only, using the depth in txtNum. The grid keeps its rows until
        ' the next search.
        If mbolEvents = True Then Return
        mbolEvents = True
        Call basCommForm.pShowMessageLabel(Me, lblMessage, True, "検索中です...", 3)
        Call basCommForm.pEnabledCommandBoutton(Me, False, False, True)
        pRetVal = MDBGetFolderListtoComboBox()                                   '指定フォルダ配下のコンボボックスセット
        mbolEvents = False
        Call basCommForm.pEnabledCommandBoutton(Me, True, False, True)
        Call basCommForm.pShowMessageLabel(Me, lblMessage, False, "準備中です...", 3)
        objGrid.Cursor = Me.Cursor
    End Sub
    ''' <summary>
    ''' Copies the entered row into the edit boxes. The debug block numbers each grid event so their
    ''' firing order can be traced.
    ''' </summary>
    Private Sub objGrid_RowEnter(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles objGrid.RowEnter
        If pbolDebugMode = True Then
            mintGridEvents = mintGridEvents + 1
            Debug.Print(mintGridEvents.ToString("0000") & " : objGrid_RowEnter = " & e.RowIndex.ToString("0000"))
            Debug.Print("---#----#---#----#---#----#---#----#---#----#")
        End If
        '前に選択した行と一緒なら抜ける. 
        If mintCurrRow = e.RowIndex Then Return
        If mbolGridEventsRowEnter = True Then
        Else
            ' With no rows, or with multi-select on, nothing is copied, but mintCurrRow is still
            ' updated at loope1.
            If objGrid.Rows.Count = 0 Then GoTo loope1
            If objGrid.MultiSelect = True Then GoTo loope1
            Call SetCurrRowToTextBox(e.RowIndex)
        End If
loope1:
        mintCurrRow = e.RowIndex
    End Sub

    Private Sub objGrid_RowLeave(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles objGrid.RowLeave
        If pbolDebugMode = True Then
            mintGridEvents = mintGridEvents + 1
            Debug.Print(mintGridEvents.ToString("0000") & " : objGrid_RowLeave = " & e.RowIndex.ToString("0000"))
        End If
        If mbolGridEventsRowEnter = True Then
        Else
            If objGrid.Rows.Count = 0 Then Return
            If objGrid.MultiSelect = True Then Return
        End If
    End Sub
    Private Sub objGrid_RowValidated(sender As Object, e As DataGridViewCellEventArgs) Handles objGrid.RowValidated
        If pbolDebugMode = True Then
            mintGridEvents = mintGridEvents + 1
            Debug.Print(mintGridEvents.ToString("0000") & " : objGrid_RowValidated = " & e.RowIndex.ToString("0000"))
        End If
    End Sub
    Private Sub objGrid_RowValidating(sender As Object, e As DataGridViewCellCancelEventArgs) Handles objGrid.RowValidating
        If pbolDebugMode = True Then
            mintGridEvents = mintGridEvents + 1
            Debug.Print(mintGridEvents.ToString("0000") & " : objGrid_RowValidating = " & e.RowIndex.ToString("0000"))
        End If
    End Sub
    Private Sub objGrid_CellValidated(sender As Object, e As DataGridViewCellEventArgs) Handles objGrid.CellValidated
        If pbolDebugMode = True Then
            mintGridEvents = mintGridEvents + 1
            Debug.Print(mintGridEvents.ToString("0000") & " : objGrid_CellValidated = " & e.RowIndex.ToString("0000"))
        End If
    End Sub

    Private Sub objGrid_CellLeave(sender As Object, e As DataGridViewCellEventArgs) Handles objGrid.CellLeave
        If pbolDebugMode = True Then
            mintGridEvents = mintGridEvents + 1
            Debug.Print(mintGridEvents.ToString("0000") & " : objGrid_CellLeave = " & e.RowIndex.ToString("0000"))
        End If
    End Sub

    Private Sub objGrid_VisibleChanged(sender As Object, e As EventArgs) Handles objGrid.VisibleChanged
        Exit Sub
    End Sub

    Private Sub objGrid_TextChanged(sender As Object, e As EventArgs) Handles objGrid.TextChanged
        If objGrid.Rows.Count = 0 Then Return
        If pbolDebugMode = True Then
            mintGridEvents = mintGridEvents + 1
            Debug.Print(mintGridEvents.ToString("0000") & " : objGrid_VisibleChanged = " & objGrid.CurrentCell.RowIndex.ToString("0000"))
        End If
        Exit Sub
    End Sub
    ''' <summary>
    ''' セルの値の変更 ( チェック )
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub objGrid_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles objGrid.CellValueChanged
        ' Any cell value change on a loaded row counts as a user edit, except while the code is
        ' loading (mbolGridDataRead) or saving (mbolGridDataUpdate).
        If objGrid.Rows.Count = 0 Then Return
        If mbolGridDataRead = True Then Return
        If mbolGridDataUpdate = True Then Return

        Try
            ' Only the comment column is editable, and only while chkUpdate is checked, so these
            ' marks come from comment edits. Any exception here leaves the row unmarked.
            objGrid(COL_変更, e.RowIndex).Value = mMSG_変更
            objGrid(COL_変更, e.RowIndex).Style.BackColor = Color.LightPink
            CmdSave.Visible = True
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Sends the double-clicked row's folder to an open frmFileList and runs its file search there.
    ''' If no such form is open, nothing happens.
    ''' </summary>
    Private Sub objGrid_DoubleClick(sender As Object, e As EventArgs) Handles objGrid.DoubleClick
        Dim strFolderName As String = ""
        If mbolEvents = True Then Return
        mbolEvents = True
        Try
            strFolderName = pIn2String(objGrid(COL_FOLDER_NAME, objGrid.CurrentCell.RowIndex).Value, False, "", False)
            Dim _frmFileList As frmFileList = Nothing
            Dim bolFormShown As Boolean = False

            ' The form is found by a case-insensitive name match among Application.OpenForms. The
            ' first match is used.
            For Each _form As Form In Application.OpenForms
                If _form.Name.ToLower = "frmfilelist" Then
                    _frmFileList = _form
                    bolFormShown = True
                    Exit For
                End If
            Next

            ' Exit Try skips straight to resetting mbolEvents. An exception, for example when no
            ' cell is current, is swallowed in the same way.
            If bolFormShown = False Then Exit Try
            _frmFileList.Activate()
            _frmFileList.Focus()
            ' The raw COL_FOLDER_NAME value is passed, not the display text with its file count.
            _frmFileList.cmbFolder.Text = strFolderName
            '検索実行
            _frmFileList.cmdSerachFile_Click(sender, e)
        Catch ex As Exception
            '2017.03.22 対応 
        End Try
        mbolEvents = False
        objGrid.Cursor = Me.Cursor
    End Sub

    ''' <summary>
    ''' The background colour shows the edit mode. The grid is reloaded because GridIni decides from
    ''' chkUpdate whether the comment column is read-only and highlighted.
    ''' </summary>
    Private Sub chkUpdate_CheckedChanged(sender As Object, e As EventArgs) Handles chkUpdate.CheckedChanged
        If chkUpdate.Checked = False Then
            chkUpdate.BackColor = Me.BackColor
        Else
            chkUpdate.BackColor = Color.LightGreen
        End If
        If mbolEvents = True Then Return
        mbolEvents = True
        Call basCommForm.pShowMessageLabel(Me, lblMessage, True, "検索中です...", 3)
        Call basCommForm.pEnabledCommandBoutton(Me, False, False, True)
        ' The reload rebuilds the grid and hides CmdSave, so comment edits not yet saved are
        ' dropped.
        Call MDBGetTfolderList()                                   'フォルダ一覧の表示
        mbolEvents = False
        Call basCommForm.pEnabledCommandBoutton(Me, True, False, True)
        Call basCommForm.pShowMessageLabel(Me, lblMessage, False, "準備中です...", 3)
        objGrid.Cursor = Me.Cursor
    End Sub

    ''' <summary>
    ''' Lays out the grid and buttons from the client size. Example: client 800x700 with
    ''' objGrid.Left 10 gives a grid width of 780 and cmdClose.Left = 800 - cmdClose.Width - 10.
    ''' </summary>
    Private Sub FormResize()
        Dim sz As Size = Me.ClientSize
        Dim intTopPadding As Integer = 0
        Dim intObjLeft As Integer = objGrid.Left

        '最小サイズ指定
        If sz.Width < mMIN_WIDTH Or sz.Height < mMIN_HEIGHT Then
            Me.Width = mMIN_WIDTH
            Me.Height = mMIN_HEIGHT
            sz = Me.ClientSize
        End If

        objGrid.Width = sz.Width - intObjLeft * 2
        ' The grid fills the space from its top edge down to the status strip.
        objGrid.Height = sz.Height - objGrid.Top - objStatus.Height
        cmdClose.Left = sz.Width - cmdClose.Width - intObjLeft
        cmdMin.Left = cmdClose.Left
        ' CmdSave and cmdSerachFolder are placed right to left from cmdClose, with gaps equal to
        ' the grid's left margin. cmdMin shares cmdClose's left edge.
        CmdSave.Left = cmdClose.Left - CmdSave.Width - intObjLeft
        cmdSerachFolder.Left = CmdSave.Left - cmdSerachFolder.Width - intObjLeft
    End Sub
    ''' <summary>
    ''' グリッドコントロールの初期値セット
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub GridIni()
        Dim strMsg As String = ""
        Dim objCol As DataGridViewColumn
        Dim objColValue As New DataGridViewComboBoxColumn()
        Dim fntSize As Integer = 10
        Dim bolFirst As Boolean = False
        Dim strItmes As String = ""
        Dim sngColwidth As Single = 0
        Dim g As Graphics = Me.CreateGraphics()
        '２重処理防止
        If mbolGridEventsIni = True Then g.Dispose() : Return
        mbolGridEventsIni = True
        Call pDoevents()
        objGrid.Rows.Clear()
        objGrid.Columns.Clear()
        objGrid.AllowUserToAddRows = False
        objGrid.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
        objGrid.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None
        objGrid.Rows.Clear()                                                 '行のクリア
        objGrid.Columns.Clear()                                              '列のクリア
        ' EditOnEnter starts editing as soon as a cell is entered. Columns that are not read-only
        ' therefore open for typing on a single click.
        objGrid.EditMode = DataGridViewEditMode.EditOnEnter                  'セル編集のタイミング
        objGrid.RowTemplate.Height = 38                                      '行の高さ
        objGrid.RowTemplate.MinimumHeight = 25          '1行の最小の高さ
        objGrid.RowHeadersWidth = 20                                         '行見出し幅
        objGrid.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing '列ヘッダの高さを固定にする
        objGrid.ColumnHeadersHeight = 34                                     '列見出しの高さ
        objGrid.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        objGrid.RowCount = 0
        objGrid.MultiSelect = False
        objGrid.SelectionMode = DataGridViewSelectionMode.CellSelect         'セル単位で選択
        objGrid.DefaultCellStyle.Font = New Font(Me.Font.FontFamily, fntSize, FontStyle.Regular)
        objGrid.EnableHeadersVisualStyles = False                            '固有の出現効果を無効
        objGrid.ColumnHeadersDefaultCellStyle.BackColor = Me.BackColor
        objGrid.RowHeadersDefaultCellStyle.BackColor = Me.BackColor

        'ヘッダーテキストの設定
        objGrid.Columns.Add("COL_" & COL_変更.ToString, "変更")
        objGrid.Columns.Add("COL_" & COL_NUM.ToString, "階層")
        objGrid.Columns.Add("COL_" & COL_確認状態.ToString, "確認状態")

        objGrid.Columns.Add("COL_" & COL_FOLDER_NAME_VIEW.ToString, "Folder")
        objGrid.Columns.Add("COL_" & COL_COMMENT.ToString, "コメント(説明)")

        objGrid.Columns.Add("COL_" & COL_開始日時.ToString, "開始日時")
        objGrid.Columns.Add("COL_" & COL_完了日時.ToString, "完了日時")

        objGrid.Columns.Add("COL_" & COL_COMMENT_READ.ToString, "コメント_Read")
        objGrid.Columns.Add("COL_" & COL_FOLDER_NAME.ToString, "Folder")
        ' Every column starts read-only and unsortable. Only COL_COMMENT can become editable
        ' below.
        For Each objCol In objGrid.Columns
            objCol.ReadOnly = True
            objCol.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            objCol.SortMode = DataGridViewColumnSortMode.NotSortable
            Select Case objCol.Index
                Case COL_変更
                    sngColwidth = 25
                    objCol.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                Case COL_NUM
                    sngColwidth = 25
                    objCol.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                Case COL_確認状態                        '  20170309
                    sngColwidth = 90
                    objCol.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                Case COL_FOLDER_NAME_VIEW
                    sngColwidth = 200
                    objCol.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    objCol.DefaultCellStyle.WrapMode = DataGridViewTriState.True
                Case COL_開始日時, COL_完了日時
                    sngColwidth = 90
                    objCol.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    objCol.DefaultCellStyle.WrapMode = DataGridViewTriState.True
                Case COL_COMMENT
                    sngColwidth = 200
                    objCol.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    ' The comment column becomes editable, with a light-yellow background, only
                    ' while chkUpdate is checked.
                    objCol.ReadOnly = If(chkUpdate.Checked = False, True, False)
                    If chkUpdate.Checked = False Then
                    Else
                        objCol.DefaultCellStyle.BackColor = Color.LightYellow
                    End If
                ' Columns 7 and 8 fall here. They are visible only in debug mode and keep the
                ' width left over from the previous case (90).
                Case Else
                    objCol.Visible = pbolDebugMode
            End Select
            objCol.Width = sngColwidth
        Next
        ' Freezing COL_FOLDER_NAME_VIEW also freezes the columns to its left, so 変更, 階層, 確認状態 and
        ' the folder name stay in place when scrolling sideways.
        objGrid.Columns(COL_FOLDER_NAME_VIEW).Frozen = True
        Call pDoevents()
        g.Dispose()
        '２重処理防止
        mbolGridEventsIni = False
    End Sub
    ''' <summary>
    ''' 指定フォルダ配下のコンボボックスセット
    ''' </summary>
    ''' <remarks></remarks>
    Private Function MDBGetFolderListtoComboBox() As eRetCode
        ' Fills cmbFolderSearch with folder paths relative to TxtFolderRoot, down to the depth in
        ' txtNum. It returns failed on an error and also when the query returns no rows.
        Dim retValue As eRetCode = eRetCode.failed
        Dim strSQL As String = ""
        Dim objCmd As New OleDb.OleDbCommand
        Dim objDr As OleDb.OleDbDataReader = Nothing
        Dim strMsg As String = ""
        Dim strFolder As String = ""
        Dim strSerachFolderName As String = TxtFolderRoot.Text.Trim.ToLower
        Dim strFileFolderName As String = ""
        Dim intIdx As Integer = 0
        Dim strArray() As String = Nothing
        Dim strFolder1 As String = ""
        Dim strFolder2 As String = ""
        Dim strFolder2Save As String = ""
        Dim lngFiles As Long = 0
        Dim intIdx1 As Integer = 0
        Dim intCnt As Integer = 0
        Dim intCntSave As Integer = 0
        Dim intIdx2 As Integer = 0
        Dim intCntF As Integer = 0
        ' A depth of zero or less, or text that pIn2Number reads as zero, falls back to 2.
        Dim intNum As Integer = pIn2Number(txtNum.Text)
        mMDBGetFolderListtoComboBox = True
        cmbFolderSearch.Items.Clear()
        ' The blank first item means no folder filter in MDBGetTfolderList.
        cmbFolderSearch.Items.Add("")
        If intNum <= 0 Then intNum = 2
        Try
            objCmd.Connection = pDBConn
            strSQL = "SELECT "
            strSQL = strSQL & "  t.FILE_FOLDERNAME3 as file_foldername_org"          'フォルダ
            strSQL = strSQL & " ,t.ファイル数 as 件数"
            strSQL = strSQL & " FROM T_FOLDER3 as t "
            strSQL = strSQL & " Where t.FOLDER_ID = " & txtFolderID.Text.Trim
            strSQL = strSQL & " And   t.階層数3  <= " & intNum.ToString
            strSQL = strSQL & " ORDER BY t.FILE_FOLDERNAME3"
            objCmd.CommandText = strSQL
            objDr = objCmd.ExecuteReader()
            If objDr.HasRows = False Then GoTo loope1
            Do While objDr.Read
                'フォルダ名
                strFolder = pIn2String(objDr("file_foldername_org"), False, "", False).ToLower 'フォルダ名
                'ルートの除去
                strFolder = Replace(strFolder, strSerachFolderName, "")
                If strFolder.Length = 0 Then Continue Do
                'フォルダ階層の取得
                strFolder1 = strFolder.Replace(strSerachFolderName, "")
                ' Depth equals the number of backslashes left. Example: "\a\b\c" gives 3. Anything
                ' deeper than 5 is left out of the combo even if txtNum allows more.
                intCntF = strFolder1.Length - strFolder1.Replace("\", "").Length
                '5階層までの制限
                If intCntF > 5 Then Continue Do
                'コンボボックスセット
                If strFolder = "\" Then
                    strFolder = mMSG_TOP
                End If

                cmbFolderSearch.Items.Add(strFolder)

                intCnt = pIn2Number(objDr("件数"))
                intCntSave = intCnt
                strArray = strFolder.Split("\")
                If strArray.Length > 1 Then
                    If strArray(1).Length = 0 Then
                        strFolder2 = mMSG_TOP
                    Else
                        strFolder2 = "\" & strArray(1)
                    End If

                End If
                strFolder2Save = strFolder2
            Loop
            ' Reached only when rows were read. The HasRows jump at the empty case skips it,
            ' leaving failed.
            retValue = eRetCode.ok
loope1:
            objDr.Close()
        Catch ex As Exception
            strMsg = "MDBGetFolderListtoComboBox.で処理エラーがありました."
            strMsg = strMsg & vbCrLf & " " & ex.Message
            strMsg = strMsg & vbCrLf & "のエラーがありました."
            Call MessageBox.Show(Me, strMsg, "確認",
                             MessageBoxButtons.OK,
                             MessageBoxIcon.Warning)
        Finally
            objCmd.Dispose()
        End Try
        mMDBGetFolderListtoComboBox = False
        objProgressBar.Visible = False
        Call pDoevents()
        Return retValue
    End Function
    ''' <summary>
    ''' 状態のセット
    ''' </summary>
    ''' <remarks></remarks>
    Private Function MDBGetMDivtoComboBox() As eRetCode
        ' Fills both status combos from the folder's status definitions, slots 1 to 7. It always
        ' returns ok.
        Dim retValue As eRetCode = eRetCode.ok
        Dim strFolderID As String = txtFolderID.Text.Trim
        'ファイル種別&色分け定数定義
        Dim infStatusDiv As New pinfStatusDiv
        Dim intCntG As Integer = 0
        Dim strDiv As String = ""
        Dim strDivColor As String = ""
        cmbStatus.Items.Clear()                       'コンボボックスのクリアー
        cmbStatus.Sorted = False
        cmbStatusSearch.Items.Clear()                       'コンボボックスのクリアー
        cmbStatusSearch.Sorted = False

        ' Item 0 "-" stands for no status: in the search combo it means no filter, and in the edit
        ' combo it is the fallback selection.
        cmbStatus.Items.Add("-")
        cmbStatusSearch.Items.Add("-")
        '対象フォルダの状態一覧
        pRetVal = pMDBGetStatusDiv(strFolderID, infStatusDiv)
        If pRetVal = eRetCode.failed Then
            Call pCreateDivDefault(strFolderID, infStatusDiv)
        Else
        End If
        intCntG = 1
        Do
            Select Case intCntG
                Case 1
                    strDiv = infStatusDiv.strDiv01.ToString
                    strDivColor = infStatusDiv.strDiv01Color & vbTab & infStatusDiv.strDiv01ColorFont & vbTab & infStatusDiv.intDiv01flg.ToString
                Case 2
                    strDiv = infStatusDiv.strDiv02.ToString
                    strDivColor = infStatusDiv.strDiv02Color & vbTab & infStatusDiv.strDiv02ColorFont & vbTab & infStatusDiv.intDiv02flg.ToString
                Case 3
                    strDiv = infStatusDiv.strDiv03.ToString
                    strDivColor = infStatusDiv.strDiv03Color & vbTab & infStatusDiv.strDiv03ColorFont & vbTab & infStatusDiv.intDiv03flg.ToString
                Case 4
                    strDiv = infStatusDiv.strDiv04.ToString
                    strDivColor = infStatusDiv.strDiv04Color & vbTab & infStatusDiv.strDiv04ColorFont & vbTab & infStatusDiv.intDiv04flg.ToString
                Case 5
                    strDiv = infStatusDiv.strDiv05.ToString
                    strDivColor = infStatusDiv.strDiv05Color & vbTab & infStatusDiv.strDiv05ColorFont & vbTab & infStatusDiv.intDiv05flg.ToString
                Case 6
                    strDiv = infStatusDiv.strDiv06.ToString
                    strDivColor = infStatusDiv.strDiv06Color & vbTab & infStatusDiv.strDiv06ColorFont & vbTab & infStatusDiv.intDiv06flg.ToString
                Case 7
                    strDiv = infStatusDiv.strDiv07.ToString
                    strDivColor = infStatusDiv.strDiv07Color & vbTab & infStatusDiv.strDiv07ColorFont & vbTab & infStatusDiv.intDiv07flg.ToString
            End Select
            ' Slots named "-" or left empty are not offered, so a combo index need not equal the
            ' slot number.
            If strDiv = "-" Or strDiv = "" Then
            Else
                ' Layout: name TAB 20 spaces plus two-digit slot TAB back colour TAB font colour
                ' TAB flag. Example: slot 3 gives "name<TAB>" + 20 spaces + "03" +
                ' "<TAB>back<TAB>font<TAB>flag". Split(vbTab) then yields [0] name, [1] slot, [2]
                ' and [3] colours, [4] flag.
                cmbStatus.Items.Add(strDiv & vbTab & Space(20) & intCntG.ToString("00") & vbTab & strDivColor)
                cmbStatusSearch.Items.Add(strDiv & vbTab & Space(20) & intCntG.ToString("00") & vbTab & strDivColor)
            End If
            intCntG = intCntG + 1
        Loop Until intCntG > 7
        ' Both combos start on "-" (no status / no filter).
        cmbStatus.SelectedIndex = 0
        cmbStatusSearch.SelectedIndex = 0
        Return retValue
    End Function
    ''' <summary>
    ''' フォルダ一覧の表示
    ''' </summary>
    ''' <remarks></remarks>
    Private Function MDBGetTfolderList() As eGetSave
        ' Rebuilds the grid from T_FOLDER3 for the current folder ID, depth, folder prefix and
        ' status filters, then copies row 0 into the edit boxes.
        Dim retValue As eRetCode = eRetCode.failed
        Dim strMsg As String = ""
        Dim intRowNo As Integer = 0
        Dim strFileFolderName As String = cmbFolderSearch.Text.Trim
        Dim strText As String = ""
        Dim itmG As Integer = 0
        'ファイル種別&色分け定数定義
        Dim infStatusDiv As New pinfStatusDiv

        Dim bk01 As Color = Color.White
        Dim ft01 As Color = Color.Black
        Dim bolFlg1 As Boolean = False
        Dim strStatusName As String = ""
        Dim strPickup As String = cmbStatusSearch.Text.Trim
        Dim arryStatus() As String = Nothing

        Dim objCmd As New OleDb.OleDbCommand
        Dim objDr As OleDb.OleDbDataReader = Nothing
        Dim strSQL As String = ""
        Dim strWhere As String = ""
        ' Held True for the whole load, so the cell writes below do not trigger the change marker.
        mbolGridDataRead = True
        'データグリッドの初期値を設定する
        Call GridIni()
        Call pMDBGetStatusDiv(txtFolderID.Text.Trim, infStatusDiv)
        CmdSave.Visible = False
        Try
            objCmd.Connection = pDBConn

            ' A status filter uses field [1] of the combo item, the padded slot number, which
            ' pIn2Number reads as the status number.
            If strPickup = "-" Then
            Else
                arryStatus = strPickup.Split(vbTab)
                strWhere = " AND 状態番号 = " & pIn2Number(arryStatus(1)).ToString
            End If


            strSQL = "SELECT "
            strSQL = strSQL & "  t.* "

            strSQL = strSQL & " FROM T_FOLDER3 as t "
            strSQL = strSQL & "    LEFT OUTER JOIN M_DIV as m"
            strSQL = strSQL & "    ON t.FOLDER_ID = m.FOLDER_ID"

            strSQL = strSQL & " Where t.FOLDER_ID = " & txtFolderID.Text.Trim     'フォルダID
            ' Unlike MDBGetFolderListtoComboBox, this reads txtNum without the fallback to 2.
            strSQL = strSQL & " AND   t.階層数3  <= " & pIn2Number(txtNum.Text)

            ' A blank combo or mMSG_TOP applies no name filter. Any other entry becomes a prefix
            ' match via LIKE with a trailing "%", passed as a parameter.
            If strFileFolderName.Trim.Length = 0 Then
            Else
                If strFileFolderName = mMSG_TOP Then
                Else
                    strSQL = strSQL & " AND file_foldername3 LIKE ?"
                    objCmd.Parameters.AddWithValue("@FolderName", strFileFolderName & "%")
                End If
            End If
            If strWhere.Length = 0 Then
            Else
                strSQL = strSQL & " " & strWhere
            End If
            strSQL = strSQL & " ORDER BY t.FILE_FOLDERNAME3"
            objCmd.CommandText = strSQL

            objDr = objCmd.ExecuteReader()
            If objDr.HasRows = False Then GoTo loope1
            Do While objDr.Read
                ' Rows are appended one at a time, and intRowNo is the index of the row just
                ' added.
                objGrid.Rows.Add()
                intRowNo = objGrid.Rows.Count - 1
                objGrid(COL_変更, intRowNo).Value = ""                                                           '変更欄
                objGrid(COL_NUM, intRowNo).Value = pIn2Number(objDr("階層数3"))                                '階層数
                strStatusName = ""
                itmG = pIn2Number(objDr("状態番号"))
                ' Status number 0 leaves the status cell empty. SetCurrRowToTextBox then selects
                ' "-" for it.
                If itmG = 0 Then
                Else

                    Call pGetStatusNotoBacFontColor(itmG, infStatusDiv, bk01, ft01, bolFlg1, strStatusName)

                    objGrid(COL_確認状態, intRowNo).Style.BackColor = bk01
                    objGrid(COL_確認状態, intRowNo).Style.ForeColor = ft01
                    ' The cell keeps the status number after a tab, for SetCurrRowToTextBox to
                    ' split on. Example: status 3 gives name + 20 spaces + TAB + "3".
                    objGrid(COL_確認状態, intRowNo).Value = strStatusName & Space(20) & vbTab & itmG.ToString

                End If
                'フォルダ名 階層表示
                strText = pIn2String(objDr("FILE_FOLDERNAME3"), False, "", False) & " [ " & pIn2Number(objDr("ファイル数")).ToString("0000") & " ] "
                objGrid(COL_FOLDER_NAME_VIEW, intRowNo).Value = strText                             'フォルダ名 階層表示
                objGrid(COL_COMMENT, intRowNo).Value = pIn2String(objDr("COMMENT"), False, "", False) 'コメント(説明)

                '開始日時
                strText = pIn2String(objDr("開始日時"), False, pFORMAT_DATE_YMDTIME, False)
                If strText.Length = 0 Then
                Else
                    objGrid(COL_開始日時, intRowNo).Value = strText
                End If

                '完了日時
                strText = pIn2String(objDr("完了日時"), False, pFORMAT_DATE_YMDTIME, False)
                If strText.Length = 0 Then
                Else
                    objGrid(COL_完了日時, intRowNo).Value = strText
                End If

                ' This copy of the loaded comment is what MDBUpdateTFolder compares against to
                ' decide whether a marked row really changed.
                objGrid(COL_COMMENT_READ, intRowNo).Value = objGrid(COL_COMMENT, intRowNo).Value   'コメント(説明) Read 
                objGrid(COL_FOLDER_NAME, intRowNo).Value = pIn2String(objDr("FILE_FOLDERNAME3"), False, "", False)                           'フォルダ名
            Loop
            ' The first row became current while still empty; its values are copied now.
            Call SetCurrRowToTextBox(0)
            retValue = eRetCode.ok
loope1:
            objDr.Close()
        Catch ex As Exception
            strMsg = "MDBGetTfolderList.で処理エラーがありました."
            strMsg = strMsg & vbCrLf & " " & ex.Message
            strMsg = strMsg & vbCrLf & "のエラーがありました."
            Call MessageBox.Show(Me, strMsg, "確認",
                             MessageBoxButtons.OK,
                             MessageBoxIcon.Warning)
        Finally
            objCmd.Dispose()
        End Try
        mMDBGetFolderListtoComboBox = False
        objProgressBar.Visible = False
        Call pDoevents()
        mbolGridDataRead = False
        Return retValue
    End Function

    ''' <summary>
    ''' Writes back the comments of rows carrying the change marker. Rows whose comment matches the
    ''' loaded copy are unmarked without any database write.
    ''' </summary>
    Private Function MDBUpdateTFolder() As eRetCode
        Dim retValue As eRetCode = eRetCode.failed
        Dim strSQL As String = ""
        Dim objCmd As New OleDb.OleDbCommand
        Dim objDr As OleDb.OleDbDataReader = Nothing
        Dim strMsg As String = ""

        Dim intIdx As Integer = 0
        Dim strFolderID As String = txtFolderID.Text.Trim
        Dim strFolderName As String = ""
        Dim strComment As String = ""
        Dim strCommentRead As String = ""
        Dim lngCnt As Integer = 0
        mbolGridDataUpdate = True
        Try
            objCmd.Connection = pDBConn

            ' If an exception stops the loop, rows already handled are written and unmarked, the
            ' rest keep their marks, and failed is returned so CmdSave stays visible.
            For intIdx = 0 To objGrid.Rows.Count - 1
                '詳細指定があるか?
                If pIn2String(objGrid(COL_変更, intIdx).Value, False, "", False).Length = 0 Then Continue For
                strFolderName = pIn2String(objGrid(COL_FOLDER_NAME, intIdx).Value, False, "", False)
                ' Both the edited comment and the loaded copy get the same quote replacement, so
                ' the comparison below is between like values.
                strComment = pIn2String(objGrid(COL_COMMENT, intIdx).Value, False, "", False).Replace("'", "’")
                strCommentRead = pIn2String(objGrid(COL_COMMENT_READ, intIdx).Value, False, "", False).Replace("'", "’")
                '変更があったか?
                If strComment = strCommentRead Then
                Else
                    strSQL = " UpDate T_FOLDER3"
                    strSQL = strSQL & " Set "
                    strSQL = strSQL & "   COMMENT = ? "
                    strSQL = strSQL & " Where FOLDER_ID      = " & strFolderID
                    strSQL = strSQL & " And FILE_FOLDERNAME3 = ? "
                    ' OleDb parameters are positional: the values must be added in the same order
                    ' as the ? marks, comment first and folder name second.
                    objCmd.CommandText = strSQL
                    ' The command is reused for each row, so the previous row's parameters must be
                    ' cleared first.
                    objCmd.Parameters.Clear()
                    objCmd.Parameters.AddWithValue("@Comment", strComment)
                    objCmd.Parameters.AddWithValue("@FolderName", strFolderName)
                    lngCnt = lngCnt + objCmd.ExecuteNonQuery()
                End If
                ' The marker is cleared even when nothing was written, for example when the user
                ' typed the original text back. mbolGridDataUpdate keeps this write from
                ' re-marking the row.
                objGrid(COL_変更, intIdx).Value = ""
                objGrid(COL_変更, intIdx).Style.BackColor = Color.White
            Next
            retValue = eRetCode.ok
        Catch ex As Exception
            strMsg = "MDBUpdateTFolder.で処理エラーがありました."
            strMsg = strMsg & vbCrLf & " " & ex.Message
            strMsg = strMsg & vbCrLf & "のエラーがありました."
            Call MessageBox.Show(Me, strMsg, "確認",
                             MessageBoxButtons.OK,
                             MessageBoxIcon.Warning)
        Finally
            objCmd.Dispose()
        End Try
        mbolGridDataUpdate = False
        Return retValue
    End Function

    ''' <summary>
    ''' Sets the status of one folder row in T_FOLDER3 and mirrors the change in the grid row whose
    ''' index SetCurrRowToTextBox stored in txtRowNo.
    ''' </summary>
    Private Function MDBUpdateTFolderStatus(strFolderName As String, strSelect As String) As eGetSave
        Dim retValue As eRetCode = eRetCode.failed
        Dim strSQL As String = ""
        Dim objCmd As New OleDb.OleDbCommand
        Dim objDr As OleDb.OleDbDataReader = Nothing
        Dim strMsg As String = ""

        Dim strFolderID As String = txtFolderID.Text.Trim

        ' strSelect is a cmbStatus item: [0] name, [1] padded slot number, [2] back colour, [3]
        ' font colour, [4] flag.
        Dim arrySelect() As String = strSelect.Split(vbTab)
        Dim intRowNo As Integer = pIn2Number(txtRowNo.Text)
        Dim bk01 As Color = System.Drawing.Color.White
        Dim ft01 As Color = System.Drawing.Color.Black
        Dim dtmNow As DateTime = Now
        Dim intStatus As Integer = 0
        Dim bolDate1 As Boolean = False
        Dim bolDate2 As Boolean = False

        mbolGridDataUpdate = True
        Try
            objCmd.Connection = pDBConn
            ' The flag field [4], not the slot number, decides how the start and end date columns
            ' change.
            intStatus = pIn2Number(arrySelect(4))
            strSQL = "UPDATE T_FOLDER3"
            strSQL = strSQL & " SET "
            strSQL = strSQL & " 状態番号 = " & arrySelect(1).Trim    ''ステータス
            ' Per flag: 未処理 clears both dates, 処理中 sets the start date to now and clears the end
            ' date, 完了 sets only the end date, and any other flag clears both.
            If intStatus = pDIV__INT_STATUS_未処理 Then
                strSQL = strSQL & ", 開始日時 = NULL"
                strSQL = strSQL & ", 完了日時 = NULL"
            ElseIf intStatus = pDIV0_INT_STATUS_処理中 Then
                bolDate1 = True
                strSQL = strSQL & ", 開始日時 = '" & dtmNow.ToString(pFORMAT_DATE_YMDTIME) & "' "
                strSQL = strSQL & ", 完了日時 = NULL"
            ElseIf intStatus = pDIV1_INT_STATUS_完了 Then
                bolDate2 = True
                strSQL = strSQL & ", 完了日時 = '" & dtmNow.ToString(pFORMAT_DATE_YMDTIME) & "' "
            Else
                strSQL = strSQL & ", 開始日時 = NULL"
                strSQL = strSQL & ", 完了日時 = NULL"
            End If
            strSQL = strSQL & " WHERE FOLDER_ID       = " & strFolderID
            strSQL = strSQL & " AND FILE_FOLDERNAME3  = ? "
            objCmd.CommandText = strSQL
            objCmd.Parameters.AddWithValue("@FolderName", strFolderName)
            objCmd.ExecuteNonQuery()

            ' The cell is written as name TAB slot, the same split layout that SetCurrRowToTextBox
            ' reads.
            objGrid(COL_確認状態, intRowNo).Value = arrySelect(0) & vbTab & arrySelect(1)
            ' The stored colours are read as Win32 COLORREF values, in which red sits in the low
            ' byte.
            ' Colours never saved in M_DIV are empty; the cell then keeps black text on white.
            If arrySelect(2).Length > 0 Then bk01 = System.Drawing.ColorTranslator.FromWin32(pIn2Number(arrySelect(2)))
            If arrySelect(3).Length > 0 Then ft01 = System.Drawing.ColorTranslator.FromWin32(pIn2Number(arrySelect(3)))
            objGrid(COL_確認状態, intRowNo).Style.BackColor = bk01
            objGrid(COL_確認状態, intRowNo).Style.ForeColor = ft01
            ' Grid dates follow the SQL above. A 完了 status leaves the start-date cell as it was,
            ' matching the database, where the start date is not touched.
            If bolDate1 = True Then
                objGrid(COL_開始日時, intRowNo).Value = dtmNow.ToString(pFORMAT_DATE_YMDTIME)
            ElseIf bolDate2 = False Then
                objGrid(COL_開始日時, intRowNo).Value = ""
            End If
            If bolDate2 = False Then objGrid(COL_完了日時, intRowNo).Value = "" Else objGrid(COL_完了日時, intRowNo).Value = dtmNow.ToString(pFORMAT_DATE_YMDTIME)

            retValue = eRetCode.ok
        Catch ex As Exception
            strMsg = "MDBUpdateTFolderStatus.で処理エラーがありました."
            strMsg = strMsg & vbCrLf & " " & ex.Message
            strMsg = strMsg & vbCrLf & "のエラーがありました."
            Call MessageBox.Show(Me, strMsg, "確認",
                             MessageBoxButtons.OK,
                             MessageBoxIcon.Warning)
        Finally
            objCmd.Dispose()
        End Try
        mbolGridDataUpdate = False
        Return retValue
    End Function

    ''' <summary>
    ''' Copies one grid row into the edit boxes and selects the matching cmbStatus item. Any
    ''' exception is swallowed before txtRowNo is updated, so txtRowNo keeps the previous row.
    ''' </summary>
    Private Sub SetCurrRowToTextBox(intRowNo As Integer)
        Dim strTextTest As String = ""
        Dim itmG As Integer = 0
        Dim intIdx As Integer = 0
        Dim arrySet() As String = Nothing

        Try
            txtFolderName.Text = pIn2String(objGrid(COL_FOLDER_NAME, intRowNo).Value, False, "", False)  'フォルダ名
            txtComment.Text = pIn2String(objGrid(COL_COMMENT, intRowNo).Value, False, "", False)          'コメント(説明)
            ' txtCommentRead keeps the comment as it was when the row was entered.
            txtCommentRead.Text = txtComment.Text
            strTextTest = pIn2String(objGrid(COL_確認状態, intRowNo).Value, False, "", False)
            ' An empty status, "-", or a value without a tab selects item 0, "-".
            If strTextTest.Length = 0 Then
                cmbStatus.SelectedIndex = 0
            ElseIf strTextTest = "-" Then
                cmbStatus.SelectedIndex = 0
            Else
                arrySet = strTextTest.Split(vbTab)
                If arrySet.Length = 1 Then
                    cmbStatus.SelectedIndex = 0
                Else
                    ' The status number sits after the tab. It is matched against field [1] of
                    ' each combo item, starting after "-". If nothing matches, the previous
                    ' selection stays.
                    itmG = pIn2Number(arrySet(1).Trim)
                    For intIdx = 1 To cmbStatus.Items.Count - 1
                        arrySet = cmbStatus.Items(intIdx).trim.ToString.Split(vbTab)
                        If itmG = pIn2Number(arrySet(1)) Then
                            cmbStatus.SelectedIndex = intIdx
                            Exit For
                        End If
                    Next
                End If
            End If
            ' Recorded last, so MDBUpdateTFolderStatus repaints the row whose values were just
            ' copied.
            txtRowNo.Text = intRowNo.ToString
        Catch ex As Exception
        End Try
    End Sub
End Class
