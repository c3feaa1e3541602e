' Hosts the button, menu, check box and owner-draw handlers for the folder check form: assigning
' and clearing the replacement (差換え) and change-save folders, opening settings dialogs, and
' editing extension and exclusion lists. Most handlers read the selected folder's values from text
' boxes such as txtFolderID, TxtFolderRoot and txtFolderSashi, change them, then pass txtFolderID
' to MDBUpdateM_FOLDER or to a flag writer. The shared flag mbolEvents blocks re-entry while a
' handler runs and lets code change check boxes without their change handlers writing to the
' database. The extension panel keeps its list count in mintCountlstExtensionPrev when opened, and
' closing it compares the count to decide whether the list is saved. Child dialogs are shown
' modally while this form is hidden, and results come back through shared values such as
' pCopyFileNew, pstrParaString and the plng counters.
Imports weldaVex.basFileCheck
Imports weldaVex.basFile
Imports weldaVex.basFileForm
Imports weldaVex.basComm
Imports weldaVex.basCommForm

Partial Public Class frmFileCheck
    Inherits System.Windows.Forms.Form

#Region "Event Handlers"

#Region "Form Logic Handlers"

#Region "差換え"
    ''' <summary>
    ''' Builds the replacement folder path under the root folder from minfSetting.strFolderSashi,
    ''' then either adopts an existing folder or creates one after confirmation, marking it hidden
    ''' either way. MDBUpdateM_FOLDER runs only if txtFolderSashi changed.
    ''' </summary>
    Private Sub CmdCreateFolderSashi_Click(sender As Object, e As EventArgs) Handles CmdCreateFolderSashi.Click
        Dim vbRes As MsgBoxResult
        Dim strMsg As String
        Dim strPath As String
        Dim strSqlSypdateOld As String

        ' With no folder selected in LstFolder, nothing is built or asked; control jumps to
        ' ExitSub and only focus moves.
        If LstFolder.SelectedIndex = -1 Then GoTo ExitSub

        vbRes = MsgBoxResult.No
        strMsg = "差換えフォルダを作成します." & vbCrLf & "調査フォルダの下に、" & vbCrLf & "「" & minfSetting.strFolderSashi & "」を作成します."
        strPath = pAdd_PathFile(TxtFolderRoot.Text.Trim, minfSetting.strFolderSashi)

        ' The old text is kept so the save at the end can be skipped when the result equals what
        ' was already shown.
        strSqlSypdateOld = txtFolderSashi.Text

        pRetVal = pChk_Folder(strPath)
        ' An existing folder is not created again; its path is put into txtFolderSashi and it is
        ' hidden as well.
        If pRetVal = eRetCode.ok Then

            '' SET.INIに該当するフォルダが存在すれば、集計処理に任せる。
            strMsg = "差換えフォルダは既に存在します."
            MessageBox.Show(Me, strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtFolderSashi.Text = strPath
            pFolderHidden(strPath, True)

        Else

            ' SET.INIで設定している　差換えフォルダが存在していない場合
            ' フォルダ作成確認 
            vbRes = MessageBox.Show(Me, strMsg, "確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            ' MessageBox.Show returns a DialogResult, and DialogResult.No and MsgBoxResult.No
            ' share the value 7, so this comparison detects a No answer. On No nothing is created
            ' and the text box stays as it was.
            If vbRes = MsgBoxResult.No Then
            Else
                pCreateFolder(strPath)          '自動差換えフォルダ作成
                pFolderHidden(strPath, True)    '上記フォルダを隠しフォルダに変更
                txtFolderSashi.Text = strPath   'Setup項目、空白フォルダ設定
            End If
        End If

        ' The comparison is exact. If txtFolderSashi already held this path, or the user declined
        ' creation, no database write happens.
        If strSqlSypdateOld <> txtFolderSashi.Text Then MDBUpdateM_FOLDER(txtFolderID.Text, True)

ExitSub:
        txtFolderSashi.Focus()

    End Sub

    ''' <summary>
    ''' mbolEvents is set for the duration so a second click, or another guarded handler, exits at
    ''' once instead of opening Explorer twice.
    ''' </summary>
    Private Sub CmdOpenFolderSashi_Click(sender As Object, e As EventArgs) Handles CmdOpenFolderSashi.Click

        If mbolEvents = True Then Exit Sub
        mbolEvents = True

        ' An empty replacement folder box opens nothing, but focus still returns to it.
        If txtFolderSashi.Text.Length = 0 Then
        Else
            pOpenExplorer(txtFolderSashi.Text)
        End If

        mbolEvents = False
        txtFolderSashi.Focus()
    End Sub

    ''' <summary>
    ''' Lets the user browse for the replacement folder. The dialog starts at the current
    ''' replacement folder, or at the root folder when none is set.
    ''' </summary>
    Private Sub CmdRefSashi_Click(sender As Object, e As EventArgs) Handles CmdRefSashi.Click
        Dim strPath As String

        strPath = txtFolderSashi.Text
        If strPath.Length > 0 Then
        Else
            strPath = TxtFolderRoot.Text.Trim
        End If

        'フォルダー選択ダイアログを表示する
        strPath = basFileForm.pOpenFolderDialog("フォルダを選択して下さい.", strPath, False)

        ' An empty result means the dialog was cancelled. Matches are case-insensitive through
        ' ToLower, so "D:\Work" and "d:\work" count as the same folder. The root is trimmed before
        ' comparing, but txtFolderChange is not.
        If strPath.Length = 0 Then
        ElseIf strPath.ToLower = TxtFolderRoot.Text.Trim.ToLower Then
            Dim strMsg As String = ""
            strMsg = "差換え保存フォルダと調査フォルダが同じです."
            strMsg = strMsg & vbCrLf & "調査フォルダは指定できません."
            MessageBox.Show(Me, strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        ElseIf strPath.ToLower = txtFolderChange.Text.ToLower Then
            Dim strMsg As String = ""
            strMsg = "差換えフォルダと保存変更フォルダが同じです."
            strMsg = strMsg & vbCrLf & "保存変更フォルダは指定できません."
            MessageBox.Show(Me, strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Else
            ' Only a folder that differs from both the root and the change-save folder is accepted
            ' and saved.
            txtFolderSashi.Text = strPath
            MDBUpdateM_FOLDER(txtFolderID.Text, True)
        End If

        txtFolderSashi.Focus()
    End Sub

    ''' <summary>
    ''' Opens the frmSashi replacement dialog with this form's folder settings and counts. If that
    ''' dialog sets pCopyFileNew, this form copies back the updated counts and search date and saves
    ''' the folder record.
    ''' </summary>
    Private Sub CmdFileSashi_Click(sender As Object, e As EventArgs) Handles CmdFileSashi.Click
        Dim strMsg As String = ""

        ' Both overlay panels are closed first so they are not left showing when this form is
        ' hidden and shown again.
        panExtendList.Visible = False
        panFolderExclusion.Visible = False

        strMsg = ""
        ' Without a replacement folder the dialog is not opened at all.
        If txtFolderSashi.Text.Length = 0 Then
            strMsg = "変更保存フォルダが未設定です."
            MessageBox.Show(Me, strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        ' frmSashi gets copies of the text and check values, not references. Edits made inside it
        ' reach this form only through the shared variables read after ShowDialog returns.
        Dim frmSashi As New frmSashi
        Me.Visible = False

        frmSashi.txtFolderID.Text = txtFolderID.Text
        frmSashi.txtFolderSashi.Text = txtFolderSashi.Text
        frmSashi.TxtFolderRoot.Text = TxtFolderRoot.Text.Trim
        frmSashi.txtSerchYMD.Text = txtSerchYMD.Text
        frmSashi.txtSerchYMDprev.Text = txtSerchYMDprev.Text
        frmSashi.ChkFileID.Checked = ChkFileID.Checked
        frmSashi.txtFolderChange.Text = txtFolderChange.Text
        frmSashi.txtCountAll.Text = txtCountAll.Text
        frmSashi.txtCountInsert.Text = txtCountInsert.Text
        frmSashi.txtCountUpdate.Text = txtCountUpdate.Text
        frmSashi.TxtSerchCount.Text = TxtSerchCount.Text
        frmSashi.ChkRenameBat.Checked = ChkRenameBat.Checked
        frmSashi.chkDSONoSerach.Checked = chkDSONoSerach.Checked

        ' The flag is reset before the dialog so a True afterwards can only come from this run of
        ' frmSashi.
        pCopyFileNew = False
        frmSashi.ShowDialog()
        frmSashi.Dispose()
        Me.Visible = True

        ' The counters are formatted with "#,##0", so 12345 shows as "12,345". The folder record
        ' is then saved with the new values.
        If pCopyFileNew = True Then
            '差し換え処理した場合、SerchCountが変わるのでフォルダーは存在しているのでMDBupdate
            txtCountAll.Text = plngtxtCountAll.ToString("#,##0")
            txtCountInsert.Text = plngtxtCountInsert.ToString("#,##0")
            txtCountUpdate.Text = plngtxtCountUpdate.ToString("#,##0")
            TxtSerchCount.Text = plngtxtSerchCount.ToString("#,##0")
            txtSerchYMD.Text = pstrtxtSerchYMD
            MDBUpdateM_FOLDER(txtFolderID.Text, True)
        End If

    End Sub
#End Region

#Region "セットアップ"
    ''' <summary>
    ''' Shows the system settings dialog, reloads settings with pMDBGetINI_SETTING and, when
    ''' pbolConnectDBSQLServer has changed, closes and reopens pDBConn and reloads the folder list.
    ''' </summary>
    Private Sub CmdSettingSystem_Click(sender As Object, e As EventArgs) Handles CmdSettingSystem.Click
        Dim frmSetting As New frmSettingSystem
        Dim bolNewDB As Boolean
        Dim strErrMessage As String = ""

        panExtendList.Visible = False
        panFolderExclusion.Visible = False
        panLog.Visible = False

        ' The connection mode is recorded before the dialog so a change made inside
        ' frmSettingSystem can be detected afterwards.
        bolNewDB = pbolConnectDBSQLServer

        lblStop.Visible = False

        ' The dialog receives this form's position through pintLeft and pintTop.
        frmSetting.pintLeft = Me.Left
        frmSetting.pintTop = Me.Top
        Me.Visible = False
        frmSetting.ShowDialog()
        frmSetting.Dispose()
        Me.Visible = True

        pRetVal = pMDBGetINI_SETTING(minfSetting, True)

        ' Reconnection happens only when the mode flag differs. If it is unchanged, the open
        ' connection and the folder list are left alone.
        If bolNewDB <> pbolConnectDBSQLServer Then

            Call pEnabledCommandBoutton(Me, False, False, True)
            Call pShowMessageLabel(Me, lblMessage, True, "接続中です...", 3)

            ' If closing or reconnecting fails, the error is shown and the folder list is not
            ' reloaded.
            Try
                'DBをクローズ
                pDBConn.Close()

                'DBをオープン
                Dim locDbSetting As New pinfDbSetting
                ' Connection values are fetched with eGetSave.eGet into a new pinfDbSetting and
                ' passed to pDBConnect.
                pGetSaveSQLServerSetting(eGetSave.eGet, locDbSetting)

                pRetVal = pDBConnect(locDbSetting, strErrMessage)
                ' The window title shows " 【Connect SQL Server】" after the base title whenever
                ' pbolConnectDBSQLServer is True after reconnecting.
                If pbolConnectDBSQLServer = False Then
                    Me.Text = mstrAppTitle
                Else
                    Me.Text = mstrAppTitle & " 【Connect SQL Server】"
                End If
            Catch ex As Exception
                strErrMessage = ex.Message
                pRetVal = eRetCode.failed
            End Try
            ' Either a failed pRetVal from pDBConnect or an exception from Close or connect ends
            ' here with a warning. MDBGetFolderList runs only on success.
            If pRetVal = eRetCode.failed Then
                MessageBox.Show(Me, "接続に失敗しました." & vbCrLf & strErrMessage, "確認", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Else
                MDBGetFolderList()
            End If

        End If

        ' These two calls run whether or not a reconnect was tried, so the command buttons and
        ' message label are reset on every path.
        Call pEnabledCommandBoutton(Me, True, False, True)
        Call pShowMessageLabel(Me, lblMessage, False, "接続中です...", 3)

        LstFolder.Focus()

    End Sub


    ''' <summary>
    ''' Calls MDBBackUP(False) only when pbolConnectDBSQLServer is False. With SQL Server connected,
    ''' only the label and button reset below run.
    ''' </summary>
    Private Sub cmdBackUpMDB_Click(sender As Object, e As EventArgs) Handles cmdBackUpMDB.Click

        If mbolEvents = True Then Exit Sub

        ' The panels, the mbolEvents lock and the start-message call are all inside the non-SQL
        ' Server branch.
        If pbolConnectDBSQLServer = True Then
        Else
            panExtendList.Visible = False
            panFolderExclusion.Visible = False
            mbolEvents = True
            Call pShowMessageLabel(Me, lblMessage, True, "MDB.最適化中です...", 3)
            Call pEnabledCommandBoutton(Me, False, False, True)

            MDBBackUP(False)
        End If

        ' These reset calls run on both branches. mbolEvents is cleared afterwards so other
        ' guarded handlers work again.
        Call pShowMessageLabel(Me, lblMessage, False, "全文検索テキスト作成中です...", 3)
        Call pEnabledCommandBoutton(Me, True, False, True)

        mbolEvents = False

    End Sub

    ''' <summary>
    ''' Opens frmSettingFolder at this form's position with the selected folder's ID and root path,
    ''' and hides this form until the dialog closes.
    ''' </summary>
    Private Sub cmdSettingFolder_Click(sender As Object, e As EventArgs) Handles cmdSettingFolder.Click
        Dim frmSettingFolder As New frmSettingFolder

        panExtendList.Visible = False
        panFolderExclusion.Visible = False

        lblStop.Visible = False
        frmSettingFolder.pintLeft = Me.Left
        frmSettingFolder.pintTop = Me.Top

        frmSettingFolder.txtFolderID.Text = txtFolderID.Text.Trim
        frmSettingFolder.TxtFolderRoot.Text = " " & TxtFolderRoot.Text.Trim

        Me.Visible = False
        frmSettingFolder.ShowDialog()
        frmSettingFolder.Dispose()

        pDoevents()

        Me.Visible = True
        LstFolder.Focus()
    End Sub

#End Region

#Region "変更保存"
    ''' <summary>
    ''' After a Yes, clears the change-save folder box, saves the folder record, then sets
    ''' minfSetting.strFolderChange back to a fixed folder name.
    ''' </summary>
    Private Sub CmdOpenFolderClear_Click(sender As Object, e As EventArgs) Handles CmdOpenFolderClear.Click
        Dim vbRes As MsgBoxResult
        Dim strMsg As String

        If txtFolderChange.Text.Length = 0 Then Exit Sub

        vbRes = MsgBoxResult.No
        strMsg = "変更保存フォルダを空白(クリア)します."
        vbRes = MessageBox.Show(Me, strMsg, "確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If vbRes = MsgBoxResult.No Then
            Exit Sub
        Else
            txtFolderChange.Text = ""
            MDBUpdateM_FOLDER(txtFolderID.Text, True)
            ' The setting is reset after MDBUpdateM_FOLDER has already run with the cleared text
            ' box.
            minfSetting.strFolderChange = "_変更保存フォルダ"
        End If
    End Sub
#End Region

#Region "差換え保存"
    ''' <summary>
    ''' After a Yes, clears the replacement folder box, saves the folder record and resets
    ''' minfSetting.strFolderSashi.
    ''' </summary>
    Private Sub CmdOpenFolderSashiClear_Click(sender As Object, e As EventArgs) Handles CmdOpenFolderSashiClear.Click
        Dim vbRes As MsgBoxResult
        Dim strMsg As String

        If txtFolderSashi.Text.Length = 0 Then Exit Sub

        vbRes = MsgBoxResult.No
        strMsg = "差換えフォルダを空白(クリア)します."
        vbRes = MessageBox.Show(Me, strMsg, "確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If vbRes = MsgBoxResult.No Then
            Exit Sub
        Else
            txtFolderSashi.Text = ""
            MDBUpdateM_FOLDER(txtFolderID.Text, True)
            ' CmdCreateFolderSashi builds its path from strFolderSashi, so a later create uses
            ' this fixed name under the root folder.
            minfSetting.strFolderSashi = "_差換えフォルダ"
        End If
    End Sub
#End Region

#Region "フォルダーパネル"
    ''' <summary>
    ''' Toggles the extension panel. Opening loads the list with eGetSave.eGet. Closing saves the
    ''' list only if it was edited, then merges the checked extensions into txtFileExtend.
    ''' </summary>
    Private Sub cmdExtendList_Click(sender As Object, e As EventArgs) Handles cmdExtendList.Click
        Dim bolBegin As Boolean
        bolBegin = panExtendList.Visible
        'panel 表示
        panFolderExclusion.Visible = False
        ' panBody is disabled while the panel is open, so the main controls cannot be used until
        ' it closes.
        panExtendList.Visible = Not panExtendList.Visible
        '経過
        panBody.Enabled = Not panExtendList.Visible

        ' Closing branch: save the list if needed, then merge checked items into the
        ' comma-separated text.
        If panExtendList.Visible = False Then
            '非表示の場合
            Dim strSaveExtend As String
            Dim strWk As String
            Dim vntStrPick As String()
            Dim lngMain As Integer
            Dim lngSub As Integer
            Dim bolAllReady As Boolean

            Call pShowMessageLabel(Me, lblMessage, True, "保存中です...", 3)
            strSaveExtend = txtFileExtend.Text.Trim
            strWk = ""
            vntStrPick = Nothing
            lngMain = 0
            lngSub = 0
            bolAllReady = False

            ' The count stored when the panel opened is compared here. A matching count is taken
            ' to mean no edit, and the save is skipped. cmdExtendAdd sets the stored count to -1
            ' so any real add forces a save, and clearing the list through cmdClearExt also
            ' changes the count.
            If mintCountlstExtensionPrev = lstExtension.Items.Count Then
                '起動後initFormの時はぬけ  何もしない
                '読み込み編集なのでここでは保存できない
            Else
                '編集の場合のみ　保存
                ' 起動時　拡張子LIST読込み拡張子入替
                GetSaveFormExtensionList(eGetSave.eSave)
            End If

            ' Four cases: empty text with nothing checked, or text with nothing checked, leave
            ' txtFileExtend as it is. Empty text with checked items builds the text from those
            ' items. Text with checked items appends each checked item not yet present.
            If strSaveExtend.Length = 0 And lstExtension.CheckedItems.Count = 0 Then
            ElseIf strSaveExtend.Length > 0 And lstExtension.CheckedItems.Count = 0 Then
            ElseIf strSaveExtend.Length = 0 And lstExtension.CheckedItems.Count > 0 Then
                ' Items are joined in list order. With "doc" and "pdf" checked and the text empty,
                ' the result is "doc,pdf".
                For lngMain = 0 To lstExtension.Items.Count - 1
                    If lstExtension.GetItemChecked(lngMain) = False Then Continue For
                    If strSaveExtend.Length = 0 Then
                        strSaveExtend = lstExtension.Items(lngMain).ToString
                    Else
                        strSaveExtend = strSaveExtend & "," & lstExtension.Items(lngMain).ToString
                    End If
                Next
                txtFileExtend.Text = strSaveExtend
            Else
                ' The current text is split on commas without trimming, so " pdf" after "doc, pdf"
                ' does not match a checked "pdf".
                vntStrPick = strSaveExtend.Split(","c)

                For lngMain = 0 To lstExtension.Items.Count - 1
                    '入力チェック
                    If lstExtension.GetItemChecked(lngMain) = False Then Continue For
                    bolAllReady = False
                    strWk = lstExtension.Items(lngMain).ToString
                    ' Matching is exact and case-sensitive. With text "doc" and checked "doc" and
                    ' "pdf", only "pdf" is added, giving "doc,pdf".
                    For lngSub = 0 To vntStrPick.Length - 1
                        If strWk <> vntStrPick(lngSub) Then Continue For
                        bolAllReady = True
                        Exit For
                    Next
                    If bolAllReady = True Then
                    ElseIf bolAllReady = False Then
                        strSaveExtend = strSaveExtend & "," & strWk
                    End If
                Next
                ' After the merge, cmdExtendSort_Click lowercases and sorts the text and saves it.
                ' Because that handler checks mbolEvents, the sort and save are skipped while the
                ' flag is set.
                txtFileExtend.Text = strSaveExtend
                txtFileExtend.SelectionStart = 0
                txtFileExtend.SelectionLength = 0
                '全拡張子チェック
                Call cmdExtendSort_Click(sender, e)
            End If
            txtFileExtend.Focus()
        Else
            '表示の場合
            Call pShowMessageLabel(Me, lblMessage, True, "読込中です...", 3)
            'ここで読みこむため、initFormでは、元の拡張子リストを　読み込まない、保存する。
            GetSaveFormExtensionList(eGetSave.eGet)

            ''読み込み数を保存すれば、再度読み込まない。
            mintCountlstExtensionPrev = lstExtension.Items.Count
            ' The count recorded here is compared on close to decide whether
            ' GetSaveFormExtensionList saves.
            panExtendList.BringToFront()

            txtExtendAdd.Focus()
        End If

        ' The message label is turned off on both the open and close paths.
        Call pShowMessageLabel(Me, lblMessage, False, "保存中です...", 3)

    End Sub

    ''' <summary>
    ''' Toggles the folder exclusion panel and always closes the extension panel first. With no
    ''' folder selected, it only closes the extension panel.
    ''' </summary>
    Private Sub cmdFolderExclusion_Click(sender As Object, e As EventArgs) Handles cmdFolderExclusion.Click

        panExtendList.Visible = False

        If LstFolder.SelectedIndex = -1 Then
            Exit Sub
        End If

        If panFolderExclusion.Visible = True Then
            panFolderExclusion.Visible = False
        Else
            panFolderExclusion.Visible = True
            panFolderExclusion.BringToFront()
            ' DoEvents lets the panel paint before focus moves to txtFolderAdd.
            Application.DoEvents()

            txtFolderAdd.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Lowercases the comma-separated extensions in txtFileExtend, sorts them through the hidden
    ''' lstSort list box, writes them back and calls MDBUpdateM_FOLDER with False. For example,
    ''' "Txt,doc,PDF" becomes "doc,pdf,txt".
    ''' </summary>
    Private Sub cmdExtendSort_Click(sender As Object, e As EventArgs) Handles cmdExtendSort.Click
        Dim strExtend As String
        Dim vntMain As Integer
        Dim vntExtendSort As String
        Dim vntPick() As String
        Dim ctlPic As ListBox

        ' 拡張子をソートする。
        ' 重複データを削除する。
        If mbolEvents = True Then Exit Sub
        mbolEvents = True

        strExtend = txtFileExtend.Text.Trim

        ' Empty text, or text with no comma, exits before any change or database write.
        If strExtend.Length = 0 Then GoTo ExitSub
        '拡張子が１つの場合処理しない
        If strExtend.IndexOf(",") = -1 Then
            GoTo ExitSub
        End If

        ' Items are added with Sorted off, and Sorted is then switched on so the ListBox orders
        ' them alphabetically.
        ctlPic = lstSort '非表示のLSTを使用する
        vntMain = 0
        vntPick = strExtend.Split(","c)
        vntExtendSort = ""

        ctlPic.Items.Clear()
        ctlPic.Sorted = False

        For vntMain = 0 To vntPick.Length - 1
            ctlPic.Items.Add(vntPick(vntMain).ToLower)
        Next

        ctlPic.Sorted = True
        Application.DoEvents()

        ' Items are joined with commas in sorted order. No comma is placed before the first item.
        For vntMain = 0 To ctlPic.Items.Count - 1
            If vntMain = 0 Then
                vntExtendSort = ctlPic.Items(vntMain)
            Else
                vntExtendSort = vntExtendSort & "," & ctlPic.Items(vntMain)
            End If
        Next
        txtFileExtend.Text = vntExtendSort
        txtFileExtend.SelectionStart = 0
        txtFileExtend.SelectionLength = 0
        MDBUpdateM_FOLDER(txtFolderID.Text.Trim, False)
ExitSub:
        txtFileExtend.Focus()

        ' mbolEvents is cleared on both the early-exit and full paths because both reach ExitSub.
        mbolEvents = False

    End Sub
#End Region

#Region "拡張子パネル"
    ''' <summary>
    ''' Edits the excluded-extension list in frmExtend. The list goes in through pstrParaString and
    ''' the dialog's text boxes, and comes back through pstrParaString.
    ''' </summary>
    Private Sub cmdEditExclusionExtend_Click(sender As Object, e As EventArgs) Handles cmdEditExclusionExtend.Click

        ' EXTENDリスト　編集
        Dim frm As New frmExtend
        Dim strEXTENDList As String

        strEXTENDList = txtFileExclusionExtend.Text.Trim
        Me.Visible = False
        ' pstrParaString is set before the dialog opens so that an unchanged value afterwards
        ' means no edit.
        pstrParaString = strEXTENDList
        frm.panExtendList.Enabled = True
        frm.CmdSave.Visible = False

        frm.txtFolderID.Text = txtFolderID.Text
        frm.txtFileExclusionExtend.Text = strEXTENDList
        frm.txtRead.Text = strEXTENDList
        frm.ShowDialog()
        frm.Dispose()

        ' txtFileExclusionExtend is overwritten only when frmExtend changed pstrParaString.
        If strEXTENDList = pstrParaString Then
        Else
            txtFileExclusionExtend.Text = pstrParaString    '条件
        End If
        Me.Visible = True
        Me.Activate()
        Me.Focus()

    End Sub

    ''' <summary>
    ''' Clears txtFileExtend after a Yes, but only when lblExtendClear shows non-blank text.
    ''' </summary>
    Private Sub lblExtendClear_Click(sender As Object, e As EventArgs) Handles lblExtendClear.Click
        Dim vbRes As MsgBoxResult
        Dim strMsg As String

        If lblExtendClear.Text.Trim.Length = 0 Then
        Else
            vbRes = MsgBoxResult.No
            strMsg = "拡張子指定を、全て削除します."
            vbRes = MessageBox.Show(Me, strMsg, "確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If vbRes = MsgBoxResult.No Then
            Else
                txtFileExtend.Text = ""
            End If
        End If
        txtFileExtend.Focus()
    End Sub

    ''' <summary>
    ''' After a Yes, clears txtFileExclusionExtend. Focus returns to that box whatever the answer.
    ''' </summary>
    Private Sub lblExclusionExtend_Click(sender As Object, e As EventArgs) Handles lblExclusionExtend.Click
        Dim vbRes As MsgBoxResult
        Dim strMsg As String

        If lblExtendClear.Text.Trim.Length = 0 Then
        Else
            vbRes = MsgBoxResult.No
            strMsg = "除外拡張子を、全て削除します."
            vbRes = MessageBox.Show(Me, strMsg, "確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If vbRes = MsgBoxResult.No Then
            Else
                txtFileExclusionExtend.Text = ""
            End If
        End If
        txtFileExclusionExtend.Focus()
    End Sub

    ''' <summary>
    ''' Adds the lowercased text of txtExtendAdd to lstExtension, then checks the new entry. An
    ''' empty entry, or one that leaves the item count unchanged, exits without changes.
    ''' </summary>
    Private Sub cmdExtendAdd_Click(sender As Object, e As EventArgs) Handles cmdExtendAdd.Click
        Dim strExtend As String
        Dim i As Integer
        Dim intItemCount As Integer

        strExtend = txtExtendAdd.Text.Trim.ToLower
        If strExtend.Length = 0 Then Exit Sub
        ' The item count before the add is the only test of whether pAddCheckedListBoxItem
        ' inserted anything.
        intItemCount = lstExtension.Items.Count

        i = 0
        pAddCheckedListBoxItem(strExtend, lstExtension, True, False, True, False, False)
        ' With the count unchanged, mintCountlstExtensionPrev is left alone, so closing the panel
        ' does not save because of this click.
        If intItemCount = lstExtension.Items.Count Then Exit Sub
        ' 起動後initFormの時はぬけ  何もしない
        '読み込み編集なのでここでは保存できない
        mintCountlstExtensionPrev = -1

        ' addする
        '入力されたチェックをつける。
        For i = 0 To lstExtension.Items.Count - 1
            ' Only the first item equal to the typed text is checked, and the loop stops there.
            If lstExtension.Items(i) = strExtend Then
                lstExtension.SetItemChecked(i, True)
                Exit For
            End If
        Next

    End Sub

    ''' <summary>
    ''' Adds a fixed set of twelve extensions to lstExtension: Word, PDF, PowerPoint, Excel and txt.
    ''' </summary>
    Private Sub cmdExtendAddOffice_Click(sender As Object, e As EventArgs) Handles cmdExtendAddOffice.Click
        Dim intMain As Integer
        Dim strExtend As String

        intMain = 0
        strExtend = ""

        ' Sorting is off during the adds and turned back on afterwards, so the list is sorted once
        ' at the end.
        lstExtension.Sorted = False

        ' The loop bound is 20, but Case Else exits at index 12, so exactly indexes 0 to 11 add an
        ' extension.
        For intMain = 0 To 20
            Select Case intMain
                Case 0
                    strExtend = "doc"
                Case 1
                    strExtend = "docx"
                Case 2
                    strExtend = "pdf"
                Case 3
                    strExtend = "ppt"
                Case 4
                    strExtend = "ppsm"
                Case 5
                    strExtend = "ppsx"
                Case 6
                    strExtend = "pptm"
                Case 7
                    strExtend = "pptx"
                Case 8
                    strExtend = "xls"
                Case 9
                    strExtend = "xlsx"
                Case 10
                    strExtend = "xlsm"
                Case 11
                    strExtend = "txt"
                Case Else
                    Exit For
            End Select
            ' Unlike cmdExtendAdd, this passes False in the fifth argument and does not touch
            ' mintCountlstExtensionPrev.
            pAddCheckedListBoxItem(strExtend, lstExtension, True, False, False, False, False)
        Next
        lstExtension.Sorted = True
        lstExtension.Focus()
    End Sub

    ''' <summary>
    ''' The panel is open when its close button is clicked, so calling cmdExtendList_Click toggles
    ''' it shut and runs the save and merge path.
    ''' </summary>
    Private Sub cmdCloseExtend_Click(sender As Object, e As EventArgs) Handles cmdCloseExtend.Click

        'paneBody 反映
        cmdExtendList_Click(sender, e)
        ' panBody's enabled state is set again from the panel's final visibility.
        panBody.Enabled = Not panExtendList.Visible

    End Sub
#End Region

#Region "フォルダー除外パネル"
    ''' <summary>
    ''' Hides the exclusion panel and colours cmdFolderExclusion light green when any exclusions
    ''' exist. Otherwise it takes cmdLog's back colour.
    ''' </summary>
    Private Sub cmdCloseFolderExculusion_Click(sender As Object, e As EventArgs) Handles cmdCloseFolderExculusion.Click

        panFolderExclusion.Visible = False
        If lstFolderExclusion.Items.Count = 0 Then
            cmdFolderExclusion.BackColor = cmdLog.BackColor
        Else
            cmdFolderExclusion.BackColor = Color.LightGreen
        End If

    End Sub

#End Region

#Region "拡張子LISTクリア"
    ''' <summary>
    ''' Checks every item in lstExtension. An empty list is skipped.
    ''' </summary>
    Private Sub cmdExtendSelectAll_Click(sender As Object, e As EventArgs) Handles cmdExtendSelectAll.Click
        Dim i As Integer

        If lstExtension.Items.Count = 0 Then
        Else
            For i = 0 To lstExtension.Items.Count - 1
                lstExtension.SetItemChecked(i, True)
            Next
        End If
        lstExtension.Focus()
    End Sub

    ''' <summary>
    ''' Unchecks every item in lstExtension. An empty list is skipped.
    ''' </summary>
    Private Sub cmdExtendUnSelectAll_Click(sender As Object, e As EventArgs) Handles cmdExtendUnSelectAll.Click
        Dim i As Integer

        If lstExtension.Items.Count = 0 Then
        Else
            For i = 0 To lstExtension.Items.Count - 1
                lstExtension.SetItemChecked(i, False)
            Next
        End If
        lstExtension.Focus()
    End Sub

    ''' <summary>
    ''' After a Yes, removes all items from lstExtension. This changes the count that
    ''' cmdExtendList_Click compares when the panel closes.
    ''' </summary>
    Private Sub cmdClearExt_Click(sender As Object, e As EventArgs) Handles cmdClearExt.Click
        Dim strMsg As String
        Dim vbRes As MsgBoxResult

        strMsg = "拡張子リストをクリアします."
        vbRes = MsgBoxResult.No
        vbRes = MessageBox.Show(Me, strMsg, "確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If vbRes = MsgBoxResult.No Then
        Else
            lstExtension.Items.Clear()
        End If
        lstExtension.Focus()

    End Sub


#End Region

#Region "詳細パネル"
    ''' <summary>
    ''' Colours the check box red on white when checked and writes the invalid flag with
    ''' MDBWriteFolderInvalidflg. Changes made while mbolEvents is set, or with no folder ID, skip
    ''' both the colouring and the write.
    ''' </summary>
    Private Sub ChkInvalidEdit_CheckedChanged(sender As Object, e As EventArgs) Handles ChkInvalidEdit.CheckedChanged

        If mbolEvents = True Then Exit Sub
        If txtFolderID.Text.Trim.Length = 0 Then Exit Sub
        If ChkInvalidEdit.Checked = False Then
            ChkInvalidEdit.BackColor = Me.BackColor
            ChkInvalidEdit.ForeColor = Me.ForeColor
        Else
            ChkInvalidEdit.BackColor = Color.Red
            ChkInvalidEdit.ForeColor = Color.White
        End If
        ' A failed write changes nothing here. The box keeps its new state and colour.
        pRetVal = MDBWriteFolderInvalidflg(txtFolderID.Text, ChkInvalidEdit.Checked)
        If pRetVal = eRetCode.failed Then Exit Sub

    End Sub

    ''' <summary>
    ''' Only changes the box colour: light green when checked, panBody's colour when not. No
    ''' database write happens here.
    ''' </summary>
    Private Sub chkTextEdtior_CheckedChanged(sender As Object, e As EventArgs) Handles chkTextEdtior.CheckedChanged
        If chkTextEdtior.Checked = False Then
            chkTextEdtior.BackColor = panBody.BackColor
        Else
            chkTextEdtior.BackColor = Color.LightGreen
        End If

    End Sub

    ''' <summary>
    ''' Colour-only handler like the one above, with no database write.
    ''' </summary>
    Private Sub chkDAOSerach_CheckedChanged(sender As Object, e As EventArgs) Handles chkDSONoSerach.CheckedChanged
        If chkDSONoSerach.Checked = False Then
            chkDSONoSerach.BackColor = panBody.BackColor
        Else
            chkDSONoSerach.BackColor = Color.LightGreen
        End If
    End Sub

    ''' <summary>
    ''' Colour-only handler like the one above, with no database write.
    ''' </summary>
    Private Sub chkAllSeach_CheckedChanged(sender As Object, e As EventArgs) Handles chkAllSeach.CheckedChanged
        If chkAllSeach.Checked = False Then
            chkAllSeach.BackColor = panBody.BackColor
        Else
            chkAllSeach.BackColor = Color.LightGreen
        End If

    End Sub

    ''' <summary>
    ''' Colour-only handler like the one above, with no database write.
    ''' </summary>
    Private Sub chkExclusionExtend_CheckedChanged(sender As Object, e As EventArgs) Handles chkExclusionExtend.CheckedChanged
        If chkExclusionExtend.Checked = False Then
            chkExclusionExtend.BackColor = panBody.BackColor
        Else
            chkExclusionExtend.BackColor = Color.LightGreen
        End If

    End Sub

    ''' <summary>
    ''' Same guards as ChkInvalidEdit: no write while mbolEvents is set or without a folder ID. The
    ''' state is then written with MDBWriteFolderReadOnlyflg.
    ''' </summary>
    Private Sub chkModeReadOnly_CheckedChanged(sender As Object, e As EventArgs) Handles chkModeReadOnly.CheckedChanged
        If mbolEvents = True Then Exit Sub
        If txtFolderID.Text.Trim.Length = 0 Then Exit Sub
        If chkModeReadOnly.Checked = False Then
            chkModeReadOnly.BackColor = Me.BackColor
        Else
            chkModeReadOnly.BackColor = Color.LightGreen
        End If
        pRetVal = MDBWriteFolderReadOnlyflg(txtFolderID.Text, chkModeReadOnly.Checked)
        If pRetVal = eRetCode.failed Then Exit Sub
    End Sub


#End Region

#Region "True、フォルダーLST"

    ''' <summary>
    ''' Sets LstFolder's font size from the combo text through pIn2Number and CInt. A result of 0
    ''' falls back to 10, and the family is kept with Regular style.
    ''' </summary>
    Private Sub CmbFontSize_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CmbFontSize.SelectedIndexChanged
        Dim intWk As Integer

        intWk = CInt(pIn2Number(CmbFontSize.Text))
        If intWk = 0 Then intWk = 10
        LstFolder.Font = New Font(LstFolder.Font.FontFamily, intWk, FontStyle.Regular)

    End Sub

#End Region
#End Region

#End Region

#Region "LstFolder処理"

    ''' <summary>
    ''' Opens the root folder path of the selected folder in Explorer. With an empty list or no
    ''' selection it does nothing.
    ''' </summary>
    Private Sub objMenuFolderOpen_Click(sender As Object, e As EventArgs) Handles objMenuFolderOpen.Click
        If LstFolder.Items.Count = 0 Then Exit Sub
        If LstFolder.SelectedIndex = -1 Then Exit Sub
        pOpenExplorer(TxtFolderRoot.Text.Trim)
    End Sub

    ''' <summary>
    ''' After a Yes, writes the invalid flag as True and, if that succeeds, removes the selected
    ''' entry from LstFolder. The check box is reset without a second write.
    ''' </summary>
    Private Sub objMenuFolderDel_Click(sender As Object, e As EventArgs) Handles objMenuFolderDel.Click
        Dim vbRes As MsgBoxResult
        Dim strMsg As String

        If LstFolder.SelectedIndex = -1 Then
        Else
            vbRes = MsgBoxResult.No
            strMsg = "フォルダを削除(無効)にします."
            vbRes = MessageBox.Show(Me, strMsg, "確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If vbRes = MsgBoxResult.No Then
            Else
                ' The list entry is removed only when the flag write did not fail.
                pRetVal = MDBWriteFolderInvalidflg(txtFolderID.Text, True)
                If pRetVal = eRetCode.failed Then
                Else
                    LstFolder.Items.Remove(LstFolder.SelectedItem.ToString)
                End If
                ' mbolEvents is set around the uncheck so ChkInvalidEdit_CheckedChanged exits
                ' early instead of writing False. The colours it would set are applied by hand
                ' below.
                mbolEvents = True
                ChkInvalidEdit.Checked = False
                mbolEvents = False
                ChkInvalidEdit.BackColor = Me.BackColor
                ChkInvalidEdit.ForeColor = Me.ForeColor
            End If
        End If
        Application.DoEvents()
        LstFolder.Focus()
    End Sub

    ''' <summary>
    ''' After a Yes, writes the invalid flag as False and unchecks ChkInvalidEdit if that succeeds.
    ''' </summary>
    Private Sub objMenuFolderOn_Click(sender As Object, e As EventArgs) Handles objMenuFolderOn.Click
        Dim vbRes As MsgBoxResult
        Dim strMsg As String

        If LstFolder.SelectedIndex = -1 Then
        Else
            vbRes = MsgBoxResult.No
            strMsg = "フォルダを無効⇒有効にします."
            vbRes = MessageBox.Show(Me, strMsg, "確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If vbRes = MsgBoxResult.No Then
            Else
                ' Unlike the delete handler, mbolEvents is not set here. If the box was checked,
                ' unchecking it raises ChkInvalidEdit_CheckedChanged, which writes False again and
                ' resets the colours.
                pRetVal = MDBWriteFolderInvalidflg(txtFolderID.Text, False)
                If pRetVal = eRetCode.failed Then
                Else
                    '有効にしてもLISTには、無効とわかるようにする。
                    ChkInvalidEdit.Checked = False
                End If
            End If
        End If
        LstFolder.Focus()
    End Sub

#Region "調査フォルタ除外パネル"
    ''' <summary>
    ''' Opens the selected exclusion folder in Explorer, using the list box's Text, which is the
    ''' selected item's text.
    ''' </summary>
    Private Sub objMenuFolderOpenExclustion_Click(sender As Object, e As EventArgs) Handles objMenuFolderOpenExclustion.Click
        If lstFolderExclusion.Items.Count = 0 Then Exit Sub
        If lstFolderExclusion.SelectedIndex = -1 Then Exit Sub
        pOpenExplorer(lstFolderExclusion.Text)

    End Sub

    ''' <summary>
    ''' Removes the selected exclusion entry and saves the list with GetSaveFormExclusionFolder. Any
    ''' exception is caught and ignored.
    ''' </summary>
    Private Sub objMenuFolderDelExclusion_Click(sender As Object, e As EventArgs) Handles objMenuFolderDelExclusion.Click
        Dim vntItem As Integer
        If lstFolderExclusion.Items.Count = 0 Then Exit Sub
        If lstFolderExclusion.SelectedIndex = -1 Then Exit Sub

        vntItem = lstFolderExclusion.SelectedIndex
        ' The index is stored and the selection cleared before RemoveAt, so the item is removed by
        ' position and nothing is left selected.
        lstFolderExclusion.SelectedIndex = -1
        Try
            lstFolderExclusion.Items.RemoveAt(vntItem)
            GetSaveFormExclusionFolder(eGetSave.eSave, txtFolderID.Text)
        Catch ex As Exception

        End Try

    End Sub
#End Region

#Region "Folder色"
    ''' <summary>
    ''' Owner-draws LstFolder entries. An entry whose matching element of minfFolderListPut has a
    ''' non-zero intInvalidflg is drawn in red on light gray unless it is selected.
    ''' </summary>
    Private Sub LstFolder_DrawItem(sender As Object, e As DrawItemEventArgs) Handles LstFolder.DrawItem

        If e.Index = -1 Then Exit Sub
        Try
            'ListBoxのフォントブラシを決定する
            Using fntBase As New SolidBrush(LstFolder.ForeColor)
            Dim fntBrush As Brush = fntBase

            '変わったフォルダーは色を変える
            '変更(liveChange)を変える
            e.DrawBackground()
            ' minfFolderListPut is indexed by e.Index, so it must stay in the same order as the
            ' list items. Selected rows always use the default look.
            If minfFolderListPut(e.Index).intInvalidflg = 0 Or
                (e.State And DrawItemState.Selected) <> 0 Then
                '選択されている場合は標準通り
            Else

                fntBrush = Brushes.Red
                e.Graphics.FillRectangle(Brushes.LightGray, New RectangleF(e.Bounds.X, e.Bounds.Y, e.Bounds.Width, e.Bounds.Height))

            End If

            ' Text is drawn after any highlight fill so it appears on top. Any exception, such as
            ' an index past the end of minfFolderListPut, is swallowed, and that row gets no text.
            e.Graphics.DrawString(LstFolder.Items(e.Index), e.Font, fntBrush, New RectangleF(e.Bounds.X, e.Bounds.Y, e.Bounds.Width, e.Bounds.Height))

            '配置後反転
            e.DrawFocusRectangle()
            End Using

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Every row gets a fixed height of 30. The ListBox raises MeasureItem only in
    ''' OwnerDrawVariable mode.
    ''' </summary>
    Private Sub LstFolder_MeasureItem(sender As Object, e As MeasureItemEventArgs) Handles LstFolder.MeasureItem
        e.ItemHeight = 30

    End Sub

#End Region

#Region "lstLogのみを対象"
    ''' <summary>
    ''' Owner-draws lstLog. Lines containing "[ERROR] : " are drawn in red on light gray unless
    ''' selected, and all other lines use the list's fore colour.
    ''' </summary>
    Private Sub lstLog_DrawItem(sender As Object, e As DrawItemEventArgs) Handles lstLog.DrawItem

        If e.Index = -1 Then Exit Sub
        Try
            'ListBoxのフォントブラシを決定する
            Dim fntBrush As Brush = New SolidBrush(lstLog.ForeColor)

            'エラー行は色を変える
            e.DrawBackground()
            Dim strListBoxStr As String = lstLog.Items(e.Index)
            ' The check is a plain substring search, so the marker can appear anywhere in the
            ' line. Any drawing exception is swallowed.
            If strListBoxStr.IndexOf("[ERROR] : ") = -1 Or (e.State And DrawItemState.Selected) <> 0 Then
                '選択されている場合は標準通り
            Else

                fntBrush = Brushes.Red
                e.Graphics.FillRectangle(Brushes.LightGray, New RectangleF(e.Bounds.X, e.Bounds.Y, e.Bounds.Width, e.Bounds.Height))

            End If

            e.Graphics.DrawString(lstLog.Items(e.Index), e.Font, fntBrush, New RectangleF(e.Bounds.X, e.Bounds.Y, e.Bounds.Width, e.Bounds.Height))

            '配置後反転
            e.DrawFocusRectangle()

        Catch ex As Exception

        End Try

    End Sub
#End Region

#End Region

End Class
