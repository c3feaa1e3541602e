' Runs a folder-inspection window: the user picks a registered folder in LstFolder, checks its
' settings, and starts a database-backed scan, a CSV export or a full-text export over it, with
' progress shown in labels and a log list. Load lays out the panels and defaults, Shown connects
' to the database and fills the folder list once, and FormClosing saves form, folder and exclusion
' settings and writes the log list to a file. The field mbolEvents is a re-entrancy guard: the
' long-running click handlers return at once while it is True, set it while they work and clear it
' afterwards. mbolStop is raised by CmdStop and cleared before a scan or export begins. Long
' operations disable the command buttons through pEnabledCommandBoutton before starting and enable
' them again when they finish.
Imports System.Management
Imports System.Windows.Forms.ListView

Partial Public Class frmFileCheck
    Inherits Form

    ''' <summary>
    ''' InitializeComponent has to run before any handler touches the designer-created controls used
    ''' throughout this form.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Set on the first Shown event so the connection and list-loading block runs once for this
    ''' form instance.
    ''' </summary>
    Private mbolShown As Boolean = False

    ''' <summary>
    ''' The steps run in a fixed order: lock the buttons, optionally back up the MDB, save form and
    ''' AppINI settings, save the exclusion folders, write out the log, then unlock. Closing is
    ''' never cancelled here.
    ''' </summary>
    Private Sub frmFileInfo_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        pShowMessageLabel(Me, lblMessage, True, "MDB.最適化中です...", 3)
        Call pEnabledCommandBoutton(Me, False, False, True)

        ' The backup runs only when pbolDebugMode is True and the connection is not SQL Server;
        ' with debug mode off, or on SQL Server, this block does nothing.
        If pbolDebugMode = False Then

        ElseIf pbolConnectDBSQLServer Then

        Else
            Call MDBBackUP(True)
        End If

        ' フォームサイズ.
        Call pGetSaveFormSetting(eGetSave.eSave, Me, False, False, True, False, False, False, False, False)
        ' AppINI.
        Call GetSaveFormSetting(eGetSave.eSave)
        ' Exclusion folders are saved under the folder ID, so they are written only when
        ' txtFolderID holds a nonzero number.
        If pIn2Number(txtFolderID.Text) = 0 Then

        Else
            Call GetSaveFormExclusionFolder(eGetSave.eSave, txtFolderID.Text.Trim)
        End If

        ' ログ.
        If lstLog.Items.Count = 0 Then
        Else
            ' The log is written to a file only when the list has entries, so an empty session
            ' produces no log output from this handler.
            Call pShowMessageLabel(Me, lblMessage, True, "ログ出力中です...", 3)
            Call pLogListBoxPutToFile(lstLog, "", False)
        End If

        Call pShowMessageLabel(Me, lblMessage, False, "", 3)
        Call pEnabledCommandBoutton(Me, True, False, True)

    End Sub

    Private mSPACE200 As String = Space(300)

    Private mbolFolderDrawDelete As Boolean = False

    ''' <summary>
    ''' Shown keeps this True while it loads the folder list and clears it just before calling
    ''' LstFolder_SelectedIndexChanged directly.
    ''' </summary>
    Private mbolEvents As Boolean = False

    ''' <summary>
    ''' Set True by CmdStop_Click. CmdSerch_Click and CmdFileListCSV_Click reset it to False before
    ''' their run, and CmdSerch_Click resets it again afterwards.
    ''' </summary>
    Private mbolStop As Boolean = False

    Private mintCountlstExtensionPrev As Integer = -1

    ''' <summary>
    ''' Holds the title after Load has appended the version, before Shown may add the SQL Server
    ''' marker.
    ''' </summary>
    Private mstrAppTitle As String = ""

    ''' <summary>
    ''' Applies the fixed default size first, then pGetSaveFormSetting with eGet restores the saved
    ''' size and position, so saved values override the defaults. Reversing the two would discard
    ''' the saved layout.
    ''' </summary>
    Private Sub frmFileInfo_Load(sender As Object, e As EventArgs) Handles Me.Load

        ' フォームサイズ.
        Me.Height = mFORM_H
        Me.Width = mFORM_W
        panBody.Height = mPANEL_BODY_H
        panBody.Width = mPANEL_BODY_W

        ' フォームのサイズ、位置を取る。
        Call pGetSaveFormSetting(eGetSave.eGet, Me, False, False, True, False, False, False, False, False)

        ' Read here because FormClosing uses pbolDebugMode to decide whether the MDB backup runs.
        pbolDebugMode = pGetDebugMode()

        ' タイトル.
        Me.Text = Me.Text + " ver:" + pGetAppVersion(True)

        ' SubFolder.
        txtFolderApp.Text = " " + pGetAppPath()
        mstrAppTitle = Me.Text

        lblMessage.Visible = False
        lblMessage.Text = ""
        lblMessageStatus.Text = ""
        lblStop.Visible = False

        ' プログレス.
        objProgressBar.Visible = False

        Me.AllowDrop = True
        LstFolder.AllowDrop = True
        txtFolderChange.AllowDrop = True
        txtFolderSashi.AllowDrop = True

        ' 初期起動時は参照ボタンのみ住み
        panBody.Enabled = False

        ' 拡張子一覧
        panExtendList.Visible = False

        ' 除外フォルダー追加.
        panFolderExclusion.Visible = False
        lstFolderExclusion.AllowDrop = True
        ' Aligns the exclusion panel to panBody's right side with a 5-pixel gap; for a body 800
        ' wide and a panel 300 wide, Left = 800 - 300 - 5 = 495.
        panFolderExclusion.Left = panBody.Width - panFolderExclusion.Width - 5
        panFolderExclusion.Top = 0

        ' The extension, replacement and log panels share panBody's Top and Left, so when made
        ' visible they cover the body instead of sitting beside it.
        panExtendList.Left = panBody.Left
        panExtendList.Top = panBody.Top

        txtCountAllprev.Visible = False
        txtMinuteprev.Visible = False

        txtEndTime.Visible = False
        ' Places txtEndTime directly below txtSerchYMDprev with a 5-pixel gap; for Top 40 and
        ' Height 20, the new Top is 40 + 20 + 5 = 65.
        txtEndTime.Left = txtSerchYMDprev.Left
        txtEndTime.Top = txtSerchYMDprev.Top + txtSerchYMDprev.Height + 5

        ' 差し替え.
        panSashi.Top = panBody.Top
        panSashi.Left = panBody.Left
        panSashi.Width = panBody.Width
        panSashi.Visible = False

        ' With OwnerDrawFixed, a DrawItem handler paints each folder item in place of the default
        ' list rendering; lstLog is set the same way below.
        LstFolder.DrawMode = DrawMode.OwnerDrawFixed

        ' コンピュータ名.
        pCompuerName = pGetComputerName()

        ' ログインユーザー.
        pCompuerLogInUserName = pGetUserName()

        ' ログパネル.
        panLog.Visible = False
        panLog.Top = panBody.Top
        panLog.Left = panBody.Left
        lstLog.DrawMode = DrawMode.OwnerDrawFixed

        ' 文字サイズ.
        CmbFontSize.Items.Add(mFONT_SIZE_10)
        ' The combo offers three font sizes, and mFONT_SIZE_10 is selected as the starting value.
        CmbFontSize.Items.Add(mFONT_SIZE_11)
        CmbFontSize.Items.Add(mFONT_SIZE_12)
        CmbFontSize.Text = mFONT_SIZE_10

        CmdStop.Visible = False

        ' Resets the body fields so the form starts with no folder shown, matching panBody being
        ' disabled above.
        Call ClearBody(True)

    End Sub

    Private mSET_OFFICE() As String

    Private mbolUserForm As Boolean

    ''' <summary>
    ''' If pNGDomainTOA reports True, the application exits. Otherwise, on the first showing only,
    ''' it checks the table fields, reads the saved SQL Server settings, connects, loads file types
    ''' and the folder list, restores AppINI settings and, when a folder ends up selected, loads its
    ''' details by calling the selection handler directly.
    ''' </summary>
    Private Sub frmFileInfo_Shown(sender As Object, e As EventArgs) Handles Me.Shown

        Dim bolNGDomain As Boolean = pNGDomainTOA(False)

        If bolNGDomain Then
            Call Application.Exit()
        ElseIf mbolShown = False Then

            ' Init.
            mbolShown = True

            Call pEnabledCommandBoutton(Me, False, False, True)
            Call pShowMessageLabel(Me, lblMessage, True, "準備中です...", 3)

            Dim strMessage As String = ""

            ' M_FILE_TYPE
            Call pChkTableField()

            ' MDB1
            Dim infDbSetting As pinfDbSetting
            infDbSetting = New pinfDbSetting
            ' The connection parameters come from the saved SQL Server settings; pDBConnect fills
            ' strMessage with the text shown to the user if it fails.
            Call pGetSaveSQLServerSetting(eGetSave.eGet, infDbSetting)

            pRetVal = pDBConnect(infDbSetting, strMessage)
            If pRetVal = eRetCode.failed Then

                MessageBox.Show(Me, strMessage, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                Call pShowMessageLabel(Me, lblMessage, True, "利用でません.", 3)
                lblMessageStatus.Text = "MDBに接続できませんでした."
                lblMessageStatus.BackColor = Color.Red
                lblMessageStatus.ForeColor = Color.White

                ' After a failed connection, every command button is disabled and cmdClose is
                ' re-enabled, so closing the window is the one action left.
                Call pEnabledCommandBoutton(Me, False, False, True)
                cmdClose.Enabled = True

            Else

                If pbolConnectDBSQLServer Then
                    Me.Text = Me.Text + " 【Connect SQL Server】"
                Else

                End If

                ' Holding the guard during initialisation makes the other guarded handlers return
                ' at once while lists and settings are being filled.
                mbolEvents = True

                Call ChkOfficeExtensionFile()

                ' DB In2 M_FILE_TYPE .
                Call pMDBInSertM_FILE_TYPE()

                Call MDBGetFolderList()

                ' AppINI.
                Call GetSaveFormSetting(eGetSave.eGet)

                ' Restoring AppINI settings may leave a folder selected. In that case the guard is
                ' cleared first so the selection handler is not blocked, and it is then called
                ' directly to load that folder's details; with no selection, this step is skipped.
                If LstFolder.SelectedIndex = -1 Then
                Else
                    mbolEvents = False
                    Call LstFolder_SelectedIndexChanged(sender, e)
                End If

                ' The settings are loaded into minfSetting, which CmdCreateFolder and CmdFileList
                ' read later. Both outcomes continue with startup, so a failed read does not stop
                ' the form.
                pRetVal = pMDBGetINI_SETTING(minfSetting, True)
                If pRetVal = eRetCode.failed Then

                    ' 設定は各PCの設定ファイル.

                    ' 使用しない
                Else

                    ' 設定は各PCの設定ファイル.

                    ' 使用しない
                End If

                Call pEnabledCommandBoutton(Me, True, False, True)
            End If

        End If

        ' Runs on every path, including a failed connection, so the preparation message is hidden
        ' and the guard is released in all cases.
        Call pShowMessageLabel(Me, lblMessage, False, "準備中です...", 3)

        mbolEvents = False

        ' Lets pending paints and events run before Activate brings the window to the front.
        Call Application.DoEvents()

        Me.Activate()

    End Sub

    Private Sub CmdClose_Click(sender As Object, e As EventArgs) Handles cmdClose.Click
        Call Me.Close()
    End Sub

    Private Sub cmdHelp_Click(sender As Object, e As EventArgs) Handles cmdHelp.Click
        Dim strfullPath As String = "http://docs.example/files/FILECHECK.pdf"
        ' Any exception from opening the help document is caught and ignored, so the form keeps
        ' running if it cannot be opened.
        Try
            Call pOpenExplorer(strfullPath)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Hiding the log panel also writes its entries to a file when the list is not empty.
    ''' </summary>
    Private Sub cmdCloseLog_Click(sender As Object, e As EventArgs) Handles cmdCloseLog.Click
        ' ログフォルダー.
        panLog.Visible = False

        If lstLog.Items.Count = 0 Then
        Else
            Call pLogListBoxPutToFile(lstLog, "", False)
        End If
    End Sub

    ''' <summary>
    ''' Needs a selected folder and valid folder settings from ChkFolderInfo(False). After one or
    ''' two confirmations, it logs the run conditions, saves the current settings through
    ''' CmdSave_Click, and runs MDBFolderSerchFiles. The result is judged from the insert, update
    ''' and delete counters.
    ''' </summary>
    Private Sub CmdSerch_Click(sender As Object, e As EventArgs) Handles CmdSerch.Click
        ' The early exits at this point and below leave the form unchanged, because the guard and
        ' panBody are changed only after the confirmations.
        If mbolEvents Then Exit Sub

        lblStop.Visible = False

        If LstFolder.SelectedIndex = -1 Then
            Exit Sub
        End If

        Dim msgResult As MsgBoxResult = MsgBoxResult.No
        Dim strMessage As String = ""

        Dim RetVal As eRetCode = eRetCode.ok
        Dim strFilter As String = ""
        Dim strTitle As String = ""
        Dim SplitBuf0() As String = Nothing
        Dim i As Integer = Nothing

        ' Captured before any dialog and passed to MDBFolderSerchFiles, so the time given to the
        ' run is the moment of the click, not the moment the user confirmed.
        Dim dateS As DateTime = Now

        txtFolderChange.Focus()
        panExtendList.Visible = False
        panFolderExclusion.Visible = False

        ' 変更保存フォルダー.
        RetVal = ChkFolderInfo(False)
        If RetVal = eRetCode.ok Then

            ' The extra confirmation about writing FILE_ID appears only when txtSerchYMD is blank
            ' and ChkFileID is checked. Answering No leaves before anything is changed.
            If pIn2String(txtSerchYMD.Text, False, "", False).Length = 0 And ChkFileID.Checked = True Then

                strMessage = "FILE_IDをファイル属性に書き込みます."
                strMessage += vbCrLf & "よろしいですか?"
                strMessage += vbCrLf & "※実行モジュール(exe,dll等)には書き込みしません. "
                msgResult = MessageBox.Show(Me, strMessage, "確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                If msgResult = MsgBoxResult.No Then
                    Exit Sub
                End If

            End If

            ' 再調査する?. 
            If chkAllSeach.Checked Then

                strMessage = "フォルダを調査します.(全件調査)"
                strMessage += vbCrLf & "更新も再調査します."

            Else
                strMessage = "フォルダを調査します."

            End If

            msgResult = MessageBox.Show(Me, strMessage, "確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

            If msgResult = MsgBoxResult.Yes Then

                ' ログフォルダー.
                If lstLog.Items.Count = 0 Then
                Else
                    ' Entries from an earlier run are written out before the new run's header is
                    ' added to the list.
                    Call pLogListBoxPutToFile(lstLog, "", False)
                End If
                panLog.Top = panBody.Top
                panLog.Visible = True
                pDoevents()

                Call pShowMessageLabel(Me, lblMessage, True, "調査中です...", 3)

                ' ログ出力 開始
                Call pPutLogListBox(" 開始しました. : " & TxtFolderRoot.Text.Trim, False, lstLog)
                Call pPutLogListBox("               : " & Now.ToString(pFORMAT_DATE_YMDTIME), False, lstLog)

                ' ログ 調査条件.
                If txtFileExtend.Text.Trim.Length > 0 Then
                    strFilter = "・" & txtFileExtend.Text.Trim
                End If
                If txtFileExclusionExtend.Text.Trim.Length > 0 Then
                    pAddString("・" & txtFileExclusionExtend.Text.Trim, strFilter, False, True)
                End If

                If ChkSubFolder.Checked Then pAddString("・サブフォルダーを検索", strFilter, False, True)
                If ChkRenameBat.Checked Then pAddString("・bat.vbs.exe 等の拡張子を txt 変更(追加)にする。(要注意)", strFilter, False, True)
                If ChkFileID.Checked Then pAddString("・ファイルプロパティの件名にFILE_IDをセットする", strFilter, False, True)
                If chkModeReadOnly.Checked Then pAddString("・MODE Read Only.", strFilter, False, True)
                If chkDSONoSerach.Checked Then pAddString("・DSOによる調査はしない.", strFilter, False, True)

                If strFilter.Length = 0 Then
                Else

                    Call pPutLogListBox(" 調査条件      : ", False, lstLog)

                    ' Any CR or LF left on a piece is stripped, so each condition appears in the
                    ' log as one line.
                    SplitBuf0 = strFilter.Split(vbCrLf)
                    For i = 0 To SplitBuf0.Count - 1
                        strTitle = SplitBuf0(i).Replace(vbLf, "")
                        strTitle = strTitle.Replace(vbCr, "")
                        Call pPutLogListBox("   " & strTitle, False, lstLog)
                    Next
                    Call pPutLogListBox("", False, lstLog)
                End If

                ' Disabled Bautton.
                pEnabledCommandBoutton(Me, False, False, True)
                ' The stop flag is cleared, CmdStop is shown and enabled, and the body is locked.
                ' DoEvents then repaints before the long call blocks the UI thread.
                mbolStop = False
                CmdStop.Visible = True
                CmdStop.Enabled = True
                panBody.Enabled = False
                Call Application.DoEvents()

                ' 調査処理中画面.
                Call CmdSave_Click(sender, e)

                mbolEvents = True

                ' The guard is set only after CmdSave_Click returns. CmdSave_Click does not check
                ' it, so the order does not block the save.
                pRetVal = MDBFolderSerchFiles(txtFolderID.Text, dateS)

                ' A failed run shows no dialog. If txtCountInsert, txtCountUpdate and
                ' txtCountDelete all read 0 afterwards, a "no changes" message is shown and
                ' logged. Any other result logs the finish time.
                If pRetVal = eRetCode.failed Then
                    ' Abort.

                ElseIf pIn2Number(txtCountInsert.Text) = 0 _
                    And pIn2Number(txtCountUpdate.Text) = 0 _
                    And pIn2Number(txtCountDelete.Text) = 0 Then

                    ' 変更なし
                    strMessage = "調査が終了しました."
                    strMessage += vbCrLf & "変更はありませんでした。"

                    MessageBox.Show(Me, strMessage, "確認", MessageBoxButtons.OK, MessageBoxIcon.Information)

                    Call pPutLogListBox(strMessage.Replace(vbCrLf, " "), False, lstLog)
                    Call pPutLogListBox(" 終了しました. : 変更はありませんでした.", False, lstLog)
                Else
                    strMessage = "調査が終了しました."

                    MessageBox.Show(Me, strMessage, "確認", MessageBoxButtons.OK, MessageBoxIcon.Information)

                    Call pPutLogListBox(" 終了しました.  ", False, lstLog)
                    Call pPutLogListBox("               : " & Now.ToString(pFORMAT_DATE_YMDTIME), False, lstLog)

                End If

                Call pShowMessageLabel(Me, lblMessage, False, "調査中です...", 3)

                ' Buttons are re-enabled after any confirmed run, including a failed one.
                Call pEnabledCommandBoutton(Me, True, False, True)

                ' The separator marks the end of this run in the log, so the entries of successive
                ' runs can be told apart.
                Call pPutLogListBox("----#----#----#----#----#----#----#", False, lstLog)

            End If

        End If

        ' Cleanup runs on every path that gets past the confirmations. The stop flag is cleared
        ' both before and after the run.
        panBody.Enabled = True
        mbolStop = False
        CmdStop.Visible = False

        Call Application.DoEvents()

        mbolEvents = False

    End Sub

    ''' <summary>
    ''' Validates the folder settings with ChkFolderInfo(False) and asks for confirmation. It then
    ''' shows a centred stop button, runs MDBFolderSerchFiles' sibling MDBFolderFileListCSV for the
    ''' current folder ID, and restores the buttons whatever the result.
    ''' </summary>
    Private Sub CmdFileListCSV_Click(sender As Object, e As EventArgs) Handles CmdFileListCSV.Click
        If mbolEvents Then Exit Sub

        Dim msgResult As MsgBoxResult = MsgBoxResult.No
        Dim strMessage As String = ""

        Dim RetVal As eRetCode = eRetCode.ok

        txtFolderChange.Focus()

        ' 変更保存フォルダー.
        RetVal = ChkFolderInfo(False)
        If RetVal = eRetCode.ok Then

            ' 調査処理する?. 

            strMessage = "フォルダを調査し、CSVファイルを作成します."
            msgResult = MessageBox.Show(Me, strMessage, "確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

            If msgResult = vbYes Then

                ' 調査処理中画面.

                Call pShowMessageLabel(Me, lblMessage, True, "調査中です...", 3)
                Call pEnabledCommandBoutton(Me, False, False, True)
                ' Centres CmdStop horizontally in the form and places it half a label height below
                ' lblMessage's bottom edge; for a form 800 wide, a button 120 wide and a label at
                ' Top 200 with Height 20, Left = 340 and Top = 230.
                CmdStop.Left = (Me.Width - CmdStop.Width) / 2
                CmdStop.Top = lblMessage.Top + (lblMessage.Height * 1.5)

                CmdStop.BringToFront()

                CmdStop.Enabled = True
                CmdStop.Visible = True
                Call Application.DoEvents()

                mbolEvents = True
                ' Like the search, this clears the stop flag before the run, so an earlier stop
                ' click does not end the export at once.
                mbolStop = False

                ' CSVファイルを作成します.
                pRetVal = MDBFolderFileListCSV(txtFolderID.Text)
                ' The completion dialog is skipped when the export fails, but the cleanup below
                ' still runs.
                If pRetVal <> eRetCode.failed Then
                    strMessage = "調査が終了しました."
                    MessageBox.Show(Me, strMessage, "確認", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If

                Call pShowMessageLabel(Me, lblMessage, False, "調査中です...", 3)
                Call pEnabledCommandBoutton(Me, True, False, True)

                CmdStop.Visible = False

            End If
        End If

        mbolEvents = False

    End Sub


    ''' <summary>
    ''' Disabling the button after the first click keeps the request from being repeated. lblStop
    ''' stays visible until CmdSerch_Click, CmdFileList_Click or CmdSave_Click hides it again.
    ''' </summary>
    Private Sub CmdStop_Click(sender As Object, e As EventArgs) Handles CmdStop.Click
        mbolStop = True
        CmdStop.Enabled = False
        lblStop.Visible = True
        Call Application.DoEvents()

    End Sub

    ''' <summary>
    ''' Asks for confirmation and then runs MDBFolderSerchExcelFullText for the current folder ID.
    ''' Unlike the scan and CSV handlers, it does not check mbolEvents or ChkFolderInfo first; it
    ''' holds the guard only while the export runs.
    ''' </summary>
    Private Sub CmdSerchText_Click(sender As Object, e As EventArgs) Handles CmdSerchText.Click

        '全文検索用テキスト出力
        Dim strMessage As String = ""
        strMessage = "Excel全文検索用データを作成します." _
            & vbCrLf & "時間がかかります."

        Dim msgResult As MsgBoxResult = MsgBoxResult.No
        msgResult = MessageBox.Show(Me, strMessage, "確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If msgResult = vbYes Then

            ' 調査処理中画面.

            Call pShowMessageLabel(Me, lblMessage, True, "全文検索テキスト作成中です...", 3)
            Call pEnabledCommandBoutton(Me, False, False, True)

            mbolEvents = True

            pRetVal = MDBFolderSerchExcelFullText(txtFolderID.Text)

            Call pShowMessageLabel(Me, lblMessage, False, "調査中です...", 3)
            Call pEnabledCommandBoutton(Me, True, False, True)

            mbolEvents = False

        End If
    End Sub

    Private Sub CmdFolderMemo_Click(sender As Object, e As EventArgs) Handles CmdFolderMemo.Click

        panExtendList.Visible = False
        panFolderExclusion.Visible = False

        Dim frmF As New frmFolderMemo

        frmF.txtFolderID.Text = txtFolderID.Text

        ' This form is hidden while the modal dialog is open and shown again after the dialog is
        ' disposed; several handlers below use the same pattern.
        Me.Visible = False
        frmF.ShowDialog()
        frmF.Dispose()
        Me.Visible = True

    End Sub

    Private Sub CmdWhereComment_Click(sender As Object, e As EventArgs) Handles CmdWhereComment.Click
        ' フォルダメモパスを開く
        Dim strOpenPath As String
        ' The folder memo directory is named by the folder ID under the settings path. It is
        ' created before opening, so Explorer has an existing folder to show.
        strOpenPath = pAdd_PathFile(pGetPathAppPathSetting, txtFolderID.Text)

        ' フォルダがあるか確認
        Call pCreateFolder(strOpenPath)
        ' フォルダを開く
        Call pOpenExplorer(strOpenPath)
    End Sub

    Private Sub cmdDAOExtention_Click(sender As Object, e As EventArgs) Handles cmdDAOExtention.Click

        ' Setting Folder.
        Dim strPath As String = pGetPathAppSetting()
        ' Opens daoExtension.txt from the application settings folder in a text viewer.
        Dim strFullPathFile As String = pAdd_PathFileNet(strPath, "daoExtension.txt")
        Call pOpenTextFile(strFullPathFile)

    End Sub

    Private Sub cmdLog_Click(sender As Object, e As EventArgs) Handles cmdLog.Click

        ' App ログパス.
        Dim strPath As String = pGetPathAppLog()
        Call pOpenExplorer(strPath)

    End Sub

    Private Sub cmdCloseSashi_Click(sender As Object, e As EventArgs) Handles cmdCloseSashi.Click
        ' Closing the replacement panel re-enables panBody, which CmdFileSashiSetting_Click
        ' disabled; the two handlers must stay paired.
        panSashi.Visible = False
        panBody.Enabled = True
    End Sub

    Private Sub CmdFileSashiSetting_Click(sender As Object, e As EventArgs) Handles CmdFileSashiSetting.Click
        panSashi.Visible = True
        panBody.Enabled = False
    End Sub


    Private Sub cmdAccess_Click(sender As Object, e As EventArgs) Handles cmdAccess.Click

        Dim pathFolder As String = ""

        Dim strPath As String = pGetFileMDB()

        ' Passes the database file path to pOpenExplorer.
        Call pOpenExplorer(strPath)

    End Sub

    ''' <summary>
    ''' Reads the selected item as tab-separated fields, with the title in field 0 and the folder in
    ''' field 1; for an item "Docs&lt;TAB&gt;C:\Data", the dialog receives title "Docs" and folder
    ''' "C:\Data". If the dialog sets pbolChangeData, the list is reloaded and the previous index
    ''' selected again.
    ''' </summary>
    Private Sub cmdSettingFolderTitle_Click(sender As Object, e As EventArgs) Handles cmdSettingFolderTitle.Click
        If LstFolder.Items.Count = 0 Then
            Exit Sub
        End If
        If LstFolder.SelectedIndex = -1 Then
            Exit Sub
        End If

        Dim frmF As New frmSettingFolderTitle
        Dim SplitBuf As String() = LstFolder.Text.Split(vbTab)
        Dim SelectedIdex As Integer = LstFolder.SelectedIndex

        frmF.txtFolderID.Text = txtFolderID.Text
        frmF.txtFolder.Text = SplitBuf(1).Trim
        frmF.txtTitle.Text = SplitBuf(0).Trim
        Me.Visible = False
        frmF.ShowDialog()
        frmF.Dispose()
        Me.Visible = True

        If pbolChangeData = False Then
            Exit Sub
        End If

        Call CmdFind_Click(sender, e)
        LstFolder.SelectedIndex = SelectedIdex

    End Sub


    Private Sub CmdChangeRootFolder_Click(sender As Object, e As EventArgs) Handles CmdChangeRootFolder.Click
        ' フォルダ設定.
        Dim frmF As New frmRootFolder
        Dim SelectedIdex As Integer = Nothing

        ' Cleared before the dialog, so only a change made in this dialog triggers the reload
        ' below.
        pbolChangeData = False

        frmF.txtFolderID.Text = txtFolderID.Text
        frmF.txtFolderRoot.Text = TxtFolderRoot.Text.Trim

        Me.Visible = False
        frmF.ShowDialog()
        frmF.Dispose()
        ' The previous index is read before CmdFind_Click reloads the list and is restored
        ' afterwards when there was one. The form becomes visible again only after the reload.
        If pbolChangeData = True Then
            SelectedIdex = LstFolder.SelectedIndex
            CmdFind_Click(sender, e)
            If SelectedIdex = -1 Then
            Else
                LstFolder.SelectedIndex = SelectedIdex
            End If

        End If
        Me.Visible = True

    End Sub


    ''' <summary>
    ''' Saves nothing when txtFolderID is 0. Otherwise it writes the M_FOLDER row, the folder's
    ''' extension list and its excluded extensions under the trimmed folder ID. CmdSerch_Click also
    ''' calls this before a scan.
    ''' </summary>
    Private Sub CmdSave_Click(sender As Object, e As EventArgs) Handles CmdSave.Click
        ' 保存.
        lblStop.Visible = False
        txtFolderChange.Focus()

        If pIn2Number(txtFolderID.Text) = 0 Then

        Else
            Call pShowMessageLabel(Me, lblMessage, True, "保存中です...", 3)

            Call MDBUpdateM_FOLDER(txtFolderID.Text, True)

            Call GetSaveFolderExtension(eGetSave.eSave, txtFolderID.Text.Trim)

            Call GetSaveFormExclusionExtend(eGetSave.eSave, txtFolderID.Text.Trim)

            Call pShowMessageLabel(Me, lblMessage, False, "調査中です...", 3)

        End If

    End Sub

    Private Sub CmdOpenFolder_Click(sender As Object, e As EventArgs) Handles CmdOpenFolder.Click

        ' Guarded like the long-running handlers, so it does nothing while another guarded
        ' operation holds mbolEvents.
        If mbolEvents Then Exit Sub

        mbolEvents = True

        If txtFolderChange.Text.Length = 0 Then

        Else
            Call pOpenExplorer(txtFolderChange.Text)
        End If

        txtFolderChange.Focus()

        mbolEvents = False

    End Sub

    ''' <summary>
    ''' lblStop is hidden before the guard check, so it is hidden even when the handler returns at
    ''' once. A folder must be selected and pass ChkFolderInfo(True); otherwise a status message is
    ''' shown and the list form is not opened.
    ''' </summary>
    Private Sub CmdFileList_Click(sender As Object, e As EventArgs) Handles CmdFileList.Click

        lblStop.Visible = False

        If mbolEvents Then Exit Sub

        mbolEvents = True

        Dim RetVal As eRetCode = eRetCode.ok

        panExtendList.Visible = False
        panFolderExclusion.Visible = False

        Call pShowMessageLabel(Me, lblMessage, True, "準備中です...", 3)

        If LstFolder.SelectedIndex = -1 Then

            RetVal = eRetCode.failed
            lblMessageStatus.Text = " 選択されていません."
            lblMessageStatus.Visible = True

        Else
            RetVal = ChkFolderInfo(True)
            lblMessageStatus.Visible = False
        End If

        If RetVal = eRetCode.ok Then
            panExtendList.Visible = False
            panFolderExclusion.Visible = False
            panSashi.Visible = False
            panLog.Visible = False
            panBody.Enabled = True

            Call pShowMessageLabel(Me, lblMessage, False, "準備中です...", 3)

            Call MDBUpdateM_FOLDER(txtFolderID.Text, True)

            Dim frmF As New frmFileList
            Dim intSerchCount As Integer = pIn2Number(TxtSerchCount.Text)

            Me.Visible = False

            frmF.txtFolderID.Text = txtFolderID.Text
            frmF.txtFolderChange.Text = txtFolderChange.Text
            frmF.txtFolderSashi.Text = txtFolderSashi.Text
            frmF.TxtFolderRoot.Text = TxtFolderRoot.Text.Trim

            frmF.lblReadOnly.Visible = chkModeReadOnly.Checked
            frmF.lblTextEditor.Visible = chkTextEdtior.Checked

            frmF.txtSakura.Text = minfSetting.strFileFullSakura
            frmF.chkBatOpenSakura.Checked = minfSetting.bolBatOpenSakura

            ' With a search count of 0 or 1, no previous search date is passed on. With a count of
            ' 2 or more, txtSerchYMD must hold text that CDate can parse, formatted as yyyy/MM/dd.
            If intSerchCount = 0 Then

                frmF.txtSerchYMDLast.Text = ""
            ElseIf intSerchCount = 1 Then

                frmF.txtSerchYMDLast.Text = ""
            Else

                frmF.txtSerchYMDLast.Text = pIn2String(CDate(txtSerchYMD.Text), False, "yyyy/MM/dd", False)

            End If

            Call frmF.ShowDialog()
            frmF.Dispose()
            Me.Visible = True

        End If

        Call pShowMessageLabel(Me, lblMessage, False, "準備中です...", 3)

        LstFolder.Focus()
        mbolEvents = False

    End Sub


    ''' <summary>
    ''' Reloads the folder list with the buttons disabled. Other handlers call it after a dialog
    ''' changes data; while mbolEvents is True, it returns without reloading.
    ''' </summary>
    Private Sub CmdFind_Click(sender As Object, e As EventArgs) Handles CmdFind.Click
        If mbolEvents Then Exit Sub
        mbolEvents = True

        panExtendList.Visible = False
        panFolderExclusion.Visible = False

        Call pEnabledCommandBoutton(Me, False, False, True)
        Call pShowMessageLabel(Me, lblMessage, True, "フォルダ一覧取得中です...", 3)

        Call MDBGetFolderList()

        Call pShowMessageLabel(Me, lblMessage, False, "調査中です...", 3)

        Call pEnabledCommandBoutton(Me, True, False, True)

        LstFolder.Focus()

        mbolEvents = False

    End Sub

    ''' <summary>
    ''' Builds the change folder as the root folder plus minfSetting.strFolderChange. An existing
    ''' folder is reused and hidden without asking. A missing one is created and hidden only after a
    ''' Yes answer.
    ''' </summary>
    Private Sub CmdCreateFolder_Click(sender As Object, e As EventArgs) Handles CmdCreateFolder.Click
        If LstFolder.SelectedIndex = -1 Then

        Else

            Dim msgResult As MsgBoxResult = MsgBoxResult.No
            Dim strMessage As String = "変更保存フォルダを作成します." _
                & vbCrLf & "調査フォルダの下に、" _
                & vbCrLf & "「" & minfSetting.strFolderChange & "」を作成します."

            Dim strFullPathFolder As String = pAdd_PathFile(TxtFolderRoot.Text.Trim, minfSetting.strFolderChange)

            ' Keeps the path from before, so the M_FOLDER row is saved only when txtFolderChange
            ' actually changed. Reusing a folder that was already set, or answering No, saves
            ' nothing.
            Dim strBuf As String = txtFolderChange.Text
            pRetVal = pChk_Folder(strFullPathFolder)
            If pRetVal = eRetCode.ok Then
                strMessage = "変更保存フォルダは既に存在します."
                MessageBox.Show(Me, strMessage, "確認", MessageBoxButtons.OK, MessageBoxIcon.Information)

                txtFolderChange.Text = strFullPathFolder
                Call pFolderHidden(strFullPathFolder, True)
            Else
                msgResult = MessageBox.Show(Me, strMessage, "確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

                If msgResult = MsgBoxResult.No Then

                Else

                    Call pCreateFolder(strFullPathFolder)
                    Call pFolderHidden(strFullPathFolder, True)
                    txtFolderChange.Text = strFullPathFolder
                End If
            End If
            If strBuf = txtFolderChange.Text Then
            Else
                Call MDBUpdateM_FOLDER(txtFolderID.Text, True)
            End If

        End If

        txtFolderChange.Focus()

    End Sub

    ''' <summary>
    ''' The dialog starts at the current change folder, or at the root folder when none is set. An
    ''' empty result means the dialog was cancelled.
    ''' </summary>
    Private Sub CmdRef_Click(sender As Object, e As EventArgs) Handles CmdRef.Click

        Dim strBuf As String = txtFolderChange.Text
        If strBuf.Length > 0 Then
        Else
            strBuf = TxtFolderRoot.Text.Trim
        End If
        strBuf = pOpenFolderDialog("フォルダを選択して下さい.", strBuf, False)
        If strBuf.Length = 0 Then
        Else
            ' The comparison ignores case through ToLower, so "C:\Data" and "c:\data" count as the
            ' same folder and are rejected.
            If strBuf.ToLower = TxtFolderRoot.Text.Trim.ToLower Then
                Dim strMessage As String = ""
                strMessage = "変更保存フォルダと調査フォルダが同じです."
                strMessage += vbCrLf & "調査フォルダは指定できません."
                MessageBox.Show(Me, strMessage, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            ElseIf strBuf.ToLower = txtFolderSashi.Text.Trim.ToLower Then
                Dim strMessage As String = ""
                strMessage = "変更保存フォルダと差換えフォルダが同じです."
                strMessage += vbCrLf & "差換えフォルダは指定できません."
                MessageBox.Show(Me, strMessage, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
                txtFolderChange.Text = strBuf
                ' 保存.
                Call MDBUpdateM_FOLDER(txtFolderID.Text, True)
            End If
        End If

        txtFolderChange.Focus()

    End Sub

    Private Sub CmdExploer_Click(sender As Object, e As EventArgs) Handles CmdExploer.Click
        ' Opens the root folder, or C:\ when no root is set.
        Dim strBuf As String = TxtFolderRoot.Text.Trim
        If strBuf.Length = 0 Then
            strBuf = "C:\"
        Else
        End If

        Call pOpenExplorer(strBuf)

        LstFolder.Focus()
    End Sub


    Private Sub cmdExploerFolderExclusion_Click(sender As Object, e As EventArgs) Handles cmdExploerFolderExclusion.Click

        If LstFolder.SelectedIndex = -1 Then
            Exit Sub
        End If

        If LstFolder.Items.Count = 0 Then
            Exit Sub

        End If

        ' Opens the selected item's folder field, but only when pChk_Folder does not report it as
        ' failed.
        Dim SplitBuf As String() = LstFolder.Text.Split(vbTab)
        pRetVal = pChk_Folder(SplitBuf(1))
        If pRetVal = eRetCode.failed Then

        Else
            Call pOpenExplorer(SplitBuf(1))

        End If
    End Sub


    ''' <summary>
    ''' Prefix placed at the start of every manually entered exclusion folder.
    ''' </summary>
    Private mFOLDER_ADD_HEADER As String = ".\"

    ''' <summary>
    ''' Suffix appended to manual entries so they can be told apart from folders added by other
    ''' means.
    ''' </summary>
    Private mFOLDER_ADD_END As String = "<手入力>"

    Private Sub cmdFolderAdd_Click(sender As Object, e As EventArgs) Handles cmdFolderAdd.Click
        If txtFolderAdd.Text.Trim.Length = 0 Then

        Else

            Dim strFolder As String = txtFolderAdd.Text.Trim
            ' The prefix is added only when the text does not already start with it; for example,
            ' "sub" and ".\sub" both become ".\sub" followed by mFOLDER_ADD_END.
            If strFolder.IndexOf(mFOLDER_ADD_HEADER) = 0 Then

            Else
                strFolder = mFOLDER_ADD_HEADER & strFolder

            End If
            strFolder = strFolder & mFOLDER_ADD_END

            Call pAddListBoxItem(strFolder, lstFolderExclusion, True, False, True, False, False, False, True)

        End If
        txtFolderAdd.Focus()

    End Sub

    Private minfFolderListPut As New List(Of minfFolderInfo)

    Private minfFolderListAll As New List(Of minfFolderInfo)

End Class
