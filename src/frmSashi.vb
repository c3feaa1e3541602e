''' <summary>
''' Lets the user replace registered files with new versions held in a working folder
''' (txtFolderSashi), or copy new files into a registered folder, and records each replacement in
''' the T_FILEINFO and T_FILE_CHANGE tables. The file list is filled from the working folder when
''' the form is first shown and on each refresh. Picking an entry reads the FILE_ID stored in its
''' properties. The search command opens a frmFileList tagged with this form's lowercase name; when
''' that search finds exactly one hit, CmdSashi_Click runs FileSashi in replace mode or FileCopy in
''' copy mode (ChkCopy checked). CmdAuto_Click repeats select, search, replace and close-search for
''' every entry with mbolAutoRun set, which suppresses the confirmations and the per-file refreshes.
''' Hidden text boxes carry folder, date and counter values between the shared modules, this form
''' and the database write.
''' </summary>
Public Class frmSashi
    ''' <summary>
    ''' Makes frmSashi_Shown fill the list only on the first Shown event; nothing resets it.
    ''' </summary>
    Private mbolShown As Boolean = False         ' フォームShownイベントフラグ
    ''' <summary>
    ''' While True, LstFile_SelectedIndexChanged returns at once, so clearing and refilling the list
    ''' in frmSashi_Shown and CmdRefresh_Click does not read file properties on every change of
    ''' selection.
    ''' </summary>
    Private mbolEvents As Boolean = False        ' イベントを実行しないフラグ
    ''' <summary>
    ''' Set True in CmdFileList_Click only when the search returns exactly one hit; CmdSashi_Click
    ''' then words its confirmation as a matched file.
    ''' </summary>
    Private mbolMatchFile As Boolean = False     ' 一致したファイルがあるフラグ

    ''' <summary>
    ''' True only while CmdAuto_Click's loop runs; CmdFileList_Click then searches by name alone,
    ''' and CmdSashi_Click skips its Yes/No prompt and the per-file refresh.
    ''' </summary>
    Private mbolAutoRun As Boolean = False       ' 自動実行中フラグ
    ''' <summary>
    ''' Reset to 0 at the start of a batch run and reported in its closing message; 0 means no file
    ''' was replaced.
    ''' </summary>
    Private mintAutoChangeCount As Integer = 0   ' 自動差換え件数
    ''' <summary>
    ''' Cleared before each call to CmdSashi_Click from a search, and set by FileSashi only after
    ''' both database statements ran, so CmdFileList_Click can tell a finished replacement from one
    ''' that stopped early.
    ''' </summary>
    Private mbolSashiDone As Boolean = False     ' 差換え完了フラグ

    ''' <summary>
    ''' Number of files available to the batch run: set from the folder listing and raised by each
    ''' successful drop copy; CmdAuto_Click refuses to start while it is 0.
    ''' </summary>
    Private mFileChangeCount As Integer = 0     ' 総ファイル数
    ''' <summary>
    ''' Item count of LstFile after a real listing or a drop. It stays 0 when the listing failed and
    ''' the list holds only a placeholder, which tells LstFile_DragDrop to clear that placeholder
    ''' first.
    ''' </summary>
    Private mFolderFileCount As Integer = 0      ' フォルダファイル数

    ''' <summary>
    ''' Placeholder list entries written by GetSashiFoldertoFileList when the listing fails; the
    ''' search and open handlers compare TxtFileCurr with them so that a placeholder is never used
    ''' as a file name.
    ''' </summary>
    Private Const mMSG_FILE_ERROR As String = "#取得失敗"       ' ファイル(=取得失敗)
    Private Const mMSG_FILE_NON As String = "#ファイルなし"     ' ファイル(=なし)
    ''' <summary>
    ''' Captions for cmdSashi, which ChkCopy_CheckedChanged switches between replace mode and
    ''' new-copy mode.
    ''' </summary>
    Private Const mMSG_差替 As String = "差換え"
    Private Const mMSG_新規 As String = "新規"

    '=========================================================
    '機能：フォームのCloseイベント
    '
    '引数：sender     ：呼び出し元のオブジェクト
    '      e          ：イベントハンドラ
    '
    '戻値：なし
    '
    '機能：フォームのCloseイベント
    '
    '備考：
    '=========================================================
    Private Sub frmSashi_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        '-------------------------------------------------------------------------------
        '   フォームの値を変数へ格納
        '-------------------------------------------------------------------------------
        basCommForm.pGetSaveFormSetting(basComm.eGetSave.eSave, Me, False, False, True, False, False, False, False, False)

        '-------------------------------------------------------------------------------
        '   個別項目格納(基本)
        '-------------------------------------------------------------------------------
        GetSaveFormSetting(basComm.eGetSave.eSave)

        '-------------------------------------------------------------------------------
        '   個別項目格納(共通module)
        '-------------------------------------------------------------------------------
        basFileCheck.plngtxtCountAll = basComm.pIn2Number(txtCountAll.Text)
        ' Together with the line above, copies the counters that FileCopy keeps in the hidden
        ' boxes into basFileCheck's shared fields, so the shared module receives the values from
        ' this session when the form closes.
        basFileCheck.plngtxtCountInsert = basComm.pIn2Number(txtCountInsert.Text)
        basFileCheck.plngtxtCountUpdate = basComm.pIn2Number(txtCountUpdate.Text)
        basFileCheck.plngtxtSerchCount = basComm.pIn2Number(TxtSerchCount.Text)
        basFileCheck.pstrtxtSerchYMD = txtSerchYMD.Text
        basFileCheck.pstrtxtSerchYMDprev = txtSerchYMDprev.Text

        '-------------------------------------------------------------------------------
        '   起動中のフォームを閉じる
        '-------------------------------------------------------------------------------
        For Each objFom As Form In Application.OpenForms
            ' Closes the search form opened by CmdFileList_Click, found by the Tag it was given
            ' (this form's lowercase name); the loop ends at the first match, so only one such
            ' form is closed.
            If basComm.pIn2String(objFom.Tag, False, "", False) = Me.Name.ToLower Then
                objFom.Close()
                Exit For
            End If
        Next

    End Sub

    ''' <summary>
    ''' Restores saved control values and this form's own ini setting, hides the fields that only
    ''' carry values to the database write, and lays the change log list over the file list.
    ''' </summary>
    Private Sub frmSashi_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        '-------------------------------------------------------------------------------
        '   フォームの値を復元する
        '-------------------------------------------------------------------------------
        basCommForm.pGetSaveFormSetting(basComm.eGetSave.eGet, Me, False, False, True, False, False, False, False, False)

        '-------------------------------------------------------------------------------
        '   個別項目格納(基本)
        '-------------------------------------------------------------------------------
        GetSaveFormSetting(basComm.eGetSave.eGet)

        '-------------------------------------------------------------------------------
        '   個別項目格納(共通module)
        '-------------------------------------------------------------------------------
        Me.Left = 0
        ' These boxes and check boxes are not for the user: FileCopy reads folder IDs, dates and
        ' options from them and writes counters back, and FormClosing copies the counters to
        ' basFileCheck.
        txtFolderID.Visible = False
        TxtFolderRoot.Visible = False
        ' lblCopy marks copy mode, so its visibility follows the restored state of ChkCopy.
        lblCopy.Visible = ChkCopy.Checked
        LstChange.Visible = False
        cmdLogChange.Visible = False
        txtSerchYMD.Visible = False
        txtSerchYMDprev.Visible = False
        ChkFileID.Visible = False
        txtFolderChange.Visible = False
        txtCountAll.Visible = False
        txtCountInsert.Visible = False
        txtCountUpdate.Visible = False
        TxtSerchCount.Visible = False
        ChkRenameBat.Visible = False

        '----------------------------------------------------
        '   ログ表示領域をリストの先頭にする
        '----------------------------------------------------
        LstChange.Top = LstFile.Top
        ' LstChange gets LstFile's exact bounds and is brought to the front, so when CmdAuto_Click
        ' shows it, the batch log covers the file list until CmdLogChange_Click hides it again.
        LstChange.Left = LstFile.Left
        LstChange.Height = LstFile.Height
        LstChange.Width = LstFile.Width
        LstChange.BringToFront()

        '----------------------------------------------------
        '   共通の初期設定
        '----------------------------------------------------
        AllowDrop = True

        ' Drops onto the list are handled by LstFile_DragEnter and LstFile_DragDrop.
        LstFile.AllowDrop = True
    End Sub

    ''' <summary>
    ''' Fills the file list once the form is visible, with the buttons disabled and a status message
    ''' shown while the folder is read.
    ''' </summary>
    Private Sub frmSashi_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown

        '----------------------------------------------------
        '   既にShown済の場合は処理を行わない
        '----------------------------------------------------
        If mbolShown Then
            Exit Sub
        End If
        ' mbolEvents stays True until the list is filled, so the selection changes caused by
        ' clearing and adding items are ignored.
        mbolShown = True
        mbolEvents = True

        '----------------------------------------------------
        '   ボタンの制御
        '----------------------------------------------------
        basCommForm.pEnabledCommandBoutton(Me, False, False, True)

        '----------------------------------------------------
        '   ステータスバーに中であることを表示する
        '----------------------------------------------------
        basCommForm.pShowMessageLabel(Me, lblMessage, True, "準備中です...", 3)

        '----------------------------------------------------
        '   リストボックスの初期表示
        '----------------------------------------------------
        GetSashiFoldertoFileList(txtFolderSashi.Text)

        '----------------------------------------------------
        '   ボタンの制御
        '----------------------------------------------------
        basCommForm.pEnabledCommandBoutton(Me, True, False, True)

        '----------------------------------------------------
        '   ステータスバーの状態を戻す
        '----------------------------------------------------
        basCommForm.pShowMessageLabel(Me, lblMessage, False, "準備中です...", 3)
        ' Selection handling is turned back on only after the buttons and the message label have
        ' been restored.
        mbolEvents = False
    End Sub
    '=========================================================
    '機能：最新フォルダを元にファイルリストを更新する
    '
    '引数：sender     ：呼び出し元のオブジェクト
    '      e          ：イベントハンドラ
    '
    '戻値：なし
    '
    '機能：最新フォルダを元にファイルリストを更新する
    '
    '備考：
    '=========================================================
    Private Sub CmdRefresh_Click(sender As Object, e As EventArgs) Handles cmdRefresh.Click
        ' Same sequence as frmSashi_Shown plus ClearForm, so a refresh also drops the loaded file
        ' and target fields; it runs after each manual replace or copy and once at the end of a
        ' batch run.
        mbolEvents = True

        '----------------------------------------------------
        '   ボタンの制御
        '----------------------------------------------------
        basCommForm.pEnabledCommandBoutton(Me, False, False, True)

        '----------------------------------------------------
        '   ステータスバーに中であることを表示する
        '----------------------------------------------------
        basCommForm.pShowMessageLabel(Me, lblMessage, True, "準備中です...", 3)

        '----------------------------------------------------
        '   リストボックスの初期表示
        '----------------------------------------------------
        GetSashiFoldertoFileList(txtFolderSashi.Text)

        '----------------------------------------------------
        '   ボタンの制御
        '----------------------------------------------------
        basCommForm.pEnabledCommandBoutton(Me, True, False, True)

        '----------------------------------------------------
        '   ステータスバーの状態を戻す
        '----------------------------------------------------
        basCommForm.pShowMessageLabel(Me, lblMessage, False, "準備中です...", 3)

        ' ClearForm runs while mbolEvents is still True. Because it empties TxtFileCurr, the next
        ' click on any entry, even one with the same name, loads its properties again, since the
        ' no-change check compares against TxtFileCurr.
        ClearForm()

        mbolEvents = False
    End Sub


    '=========================================================
    '機能：フォーム(画面)を閉じる
    '
    '引数：sender     ：呼び出し元のオブジェクト
    '      e          ：イベントハンドラ
    '
    '戻値：なし
    '
    '機能：フォーム(画面)を閉じる
    '
    '備考：
    '=========================================================
    Private Sub CmdClose_Click(sender As Object, e As EventArgs) Handles cmdClose.Click
        ' FormClosing runs from here as well, which saves the settings and closes any linked
        ' search form.
        Me.Close()
    End Sub

    '=========================================================
    '機能：フォルダを開く
    '
    '引数：sender     ：呼び出し元のオブジェクト
    '      e          ：イベントハンドラ
    '
    '戻値：なし
    '
    '機能：フォルダを開く
    '
    '備考：
    '=========================================================
    Private Sub CmdRef_Click(sender As Object, e As EventArgs) Handles cmdRef.Click
        '------------------------------------------------------------
        '   フォルダを開く
        '------------------------------------------------------------
        basFile.pOpenExplorer(txtFolderSashi.Text)
    End Sub

    '=========================================================
    '機能：ファイルの項目が選択された時
    '
    '引数：sender     ：呼び出し元のオブジェクト
    '      e          ：イベントハンドラ
    '
    '戻値：なし
    '
    '機能：ファイルの項目が選択された時
    '
    '備考：
    '=========================================================
    Private Sub LstFile_SelectedIndexChanged(sender As Object, e As EventArgs) Handles LstFile.SelectedIndexChanged
        ' Ignored while the list is being refilled (see mbolEvents).
        If mbolEvents Then
            Exit Sub
        End If

        '------------------------------------------------------------
        '   選択可能項目がない場合
        '------------------------------------------------------------
        If LstFile.Items.Count = 0 Then
            Exit Sub
        End If

        '------------------------------------------------------------
        '   選択解除の場合
        '------------------------------------------------------------
        If LstFile.SelectedIndex = -1 Then
            Exit Sub
        End If

        '------------------------------------------------------------
        '   変更がない場合
        '------------------------------------------------------------
        If TxtFileCurr.Text = LstFile.Text Then
            ' Reselecting the entry already loaded into TxtFileCurr does nothing, so target fields
            ' that a search has filled are not wiped.
            Exit Sub
        End If

        ' Holds the document properties read through the DSO module; their subject text is where
        ' the FILE_ID is stored.
        Dim objDSO As New basDSOFiledll.pinfDSOFile

        ' Full path of the entry inside the working folder, the same path that FileSashi and
        ' FileCopy later use as their source. Clearing basFileCheck.pbolOpenSerchForm below is the
        ' only reset of that flag in this form, so a new selection is what lets CmdFileList_Click
        ' open another search; during CmdAuto_Click, setting SelectedIndex reaches this handler
        ' for every entry.
        Dim strFileFullName As String = basFile.pAdd_PathFileNet(txtFolderSashi.Text, LstFile.Text)

        '------------------------------------------------------------
        '   検索画面が起動していないフラグをセット
        '------------------------------------------------------------
        basFileCheck.pbolOpenSerchForm = False

        '------------------------------------------------------------
        '   対象ファイルのセット
        '------------------------------------------------------------
        TxtFileCurr.Text = LstFile.Text
        ' Choosing another file empties the target fields; CmdSashi_Click will not run until a
        ' search fills TxtFileIDSashi again.
        TxtFileIDSashi.Text = ""
        TxtSashiCount.Text = ""
        txtFileFolderSashi.Text = ""
        txtFileNameSashi.Text = ""
        TxtFileIDCurr.Text = ""

        '----------------------------------------------------
        '   DSOからファイルプロパティの取得
        '----------------------------------------------------
        basComm.pRetVal = basDSOFiledll.pDSOGetFileProperty(strFileFullName, objDSO)
        ' If the properties cannot be read, TxtFileIDCurr stays empty: CmdFileList_Click then
        ' passes an empty FILE_ID filter, and CmdSashi_Click leaves out its same-FILE_ID remark.
        If basComm.pRetVal = basComm.eRetCode.failed Then
            Exit Sub
        End If
        ' pGetFileInfoToFileID turns the stored subject text into the FILE_ID shown for the
        ' selected file.
        TxtFileIDCurr.Text = basFileCheck.pGetFileInfoToFileID(objDSO.strSubject)

    End Sub

    '=========================================================
    '機能：一覧を選択した時
    '
    '引数：sender     ：呼び出し元のオブジェクト
    '      e          ：イベントハンドラ
    '
    '戻値：なし
    '
    '機能：一覧を選択した時
    '
    '備考：
    '=========================================================
    Private Sub LstFile_DoubleClick(sender As Object, e As EventArgs) Handles LstFile.DoubleClick
        ' A double-click opens the search only after the selection handler has loaded a file.
        If TxtFileCurr.Text.Length = 0 Then
            Exit Sub
        End If
        '　詳細画面のアクティブ
        CmdFileList_Click(sender, e)
    End Sub

    '=========================================================
    '機能：一覧を追加
    '
    '引数：sender     ：呼び出し元のオブジェクト
    '      e          ：イベントハンドラ
    '
    '戻値：なし
    '
    '機能：一覧を追加
    '
    '備考：
    '=========================================================
    Private Sub LstFile_DragDrop(sender As Object, e As DragEventArgs) Handles LstFile.DragDrop
        ' FileDrop data is an array of full paths, one for each dropped file or folder.
        Dim strFiles() As String = CType(e.Data.GetData(DataFormats.FileDrop), String())
        Dim objAttributes = IO.FileAttributes.Normal
        Dim intRow As Integer = 0
        Dim intFind As Integer = 0
        Dim bolFind As Boolean = False
        Dim intFolder As Integer = 0
        Dim strMsg As String = ""
        Dim strFile() As String = Nothing
        Dim strFileOther() As String = Nothing
        Dim intCount As Integer = -1
        Dim intSameCount As Integer = 0    ' あったもの
        Dim intOkCount As Integer = 0      ' 成功
        Dim intNgCount As Integer = 0      ' 失敗

        Dim strFileAdd As String = ""      ' 複写先
        Dim strFolder As String = txtFolderSashi.Text    ' 対象フォルダ
        Dim strFileDesc As String = ""     ' ファイル名

        '----------------------------------------------------
        '   ステータスバーに中であることを表示する
        '----------------------------------------------------
        basCommForm.pShowMessageLabel(Me, lblMessage, True, "処理中です...", 3)

        ' strFile starts with one slot and intCount starts at -1, so the first file lands at index
        ' 0 and intCount ends as the last used index; it stays -1 when no file was dropped.
        ReDim strFile(0)

        For intRow = 0 To strFiles.Length - 1
            objAttributes = IO.File.GetAttributes(strFiles(intRow))

            ' The Directory bit separates folders from files; for example, dropping two files and
            ' one folder gives intFolder = 1 and intCount = 1.
            If (objAttributes And IO.FileAttributes.Directory) = IO.FileAttributes.Directory Then
                intFolder = intFolder + 1

            Else
                intCount = intCount + 1
                ReDim Preserve strFile(intCount)
                strFile(intCount) = strFiles(intRow)
            End If
        Next

        ' A single folder among the dropped items cancels the whole drop before anything is
        ' copied.
        If intFolder > 0 Then
            strMsg = "対象にフォルダが含まれていました."
            strMsg = strMsg & "処理を中止します."
            MessageBox.Show(Me, strMsg, "確認",
                            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        ElseIf intCount = -1 Then
            strMsg = "追加対象がありませんでした."
            MessageBox.Show(Me, strMsg, "確認",
                            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            ' mFolderFileCount is 0 only when the last listing failed or found nothing, and in
            ' that case the list holds just a placeholder entry, which has to go before real names
            ' are added.
            If mFolderFileCount = 0 Then
                LstFile.Items.Clear()
            End If

            For intRow = 0 To intCount
                bolFind = False

                strFileDesc = basFile.pGetFilePathName2FileNameNet(strFile(intRow))

                ' Linear scan: the dropped name is lowercased and trimmed, and each list entry is
                ' lowercased. A match counts as already present, and that file is not copied.
                For intFind = 0 To LstFile.Items.Count - 1
                    ' 検索
                    If strFileDesc.ToLower.Trim = LstFile.Items(intFind).ToString().ToLower Then
                        bolFind = True
                        intSameCount = intSameCount + 1       ' あった
                        Exit For
                    End If

                Next

                If Not bolFind Then
                    ' A new file is copied into the working folder under its own name with
                    ' overwrite allowed, and it is listed only if the copy succeeded.
                    strFileAdd = basFile.pAdd_PathFileNet(strFolder, strFileDesc)

                    basComm.pRetVal = basFile.pFileCopy(strFile(intRow), strFileAdd, True)
                    If basComm.pRetVal = basComm.eRetCode.failed Then
                        intNgCount = intNgCount + 1
                    Else
                        basCommForm.pAddListBoxItem(strFileDesc, LstFile, True, False, True, False, False, False, True)
                        intOkCount = intOkCount + 1
                    End If
                End If
            Next

            ' Example: dropping three new files where one copy fails reports 2 succeeded, 0
            ' present and 1 failed. With no successes, the first line only says that files were
            ' present or failed.
            If intOkCount > 0 Then
                strMsg = "差換えフォルダにファイルを複写しました."
                strMsg = strMsg & ControlChars.NewLine & " 成功." & intOkCount.ToString()
            Else
                strMsg = "差換えフォルダにファイルにファイルの"
                strMsg = strMsg & ControlChars.NewLine & "存在(あり)または失敗しました."
            End If

            ' Successful copies raise the batch count, so cmdAuto works after a drop into a folder
            ' whose listing was empty.
            mFileChangeCount += intOkCount

            Activate()
            strMsg = strMsg & ControlChars.NewLine & " あり." & intSameCount.ToString()
            strMsg = strMsg & ControlChars.NewLine & " 失敗." & intNgCount.ToString()
            MessageBox.Show(Me, strMsg, "確認",
                            MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' Recounted from the list, so a later drop does not clear the entries just added.
            mFolderFileCount = LstFile.Items.Count
        End If

        '----------------------------------------------------
        '   ステータスバーの状態を戻す
        '----------------------------------------------------
        basCommForm.pShowMessageLabel(Me, lblMessage, False, "処理中です...", 3)

        ' Lets pending window messages run after the summary dialog has closed.
        Application.DoEvents()

    End Sub

    '=========================================================
    '機能：フォルダリストに追加する
    '
    '引数：sender     ：呼び出し元のオブジェクト
    '      e          ：イベントハンドラ
    '
    '戻値：なし
    '
    '機能：フォルダリストにフォルダをドロップ
    '
    '備考：
    '=========================================================
    Private Sub LstFile_DragEnter(sender As Object, e As DragEventArgs) Handles LstFile.DragEnter
        ' ドラッグされているデータがファイルでなければ、イベントハンドラを抜ける
        If Not (e.Data.GetDataPresent(DataFormats.FileDrop)) Then Exit Sub
        ' Only file drops get the Copy effect; for other data no effect is set, and the drop is
        ' refused.
        e.Effect = DragDropEffects.Copy

    End Sub

    '=========================================================
    '機能：差換え台帳の検索
    '
    '引数：sender     ：呼び出し元のオブジェクト
    '      e          ：イベントハンドラ
    '
    '戻値：なし
    '
    '機能：差換え台帳の検索
    '
    '備考：
    '=========================================================
    Private Sub CmdFileList_Click(sender As Object, e As EventArgs) Handles cmdFileList.Click
        'フォーカス
        TxtFileCurr.Focus()

        ' An empty TxtFileCurr, an open search form, no selection or a placeholder entry each
        ' leave this handler without searching; only the final Else branch does any work.
        If TxtFileCurr.Text.Length = 0 Then
        Else
            Dim objfrmFileList As frmFileList

            '検索画面が起動している場合は実行しない
            If basFileCheck.pbolOpenSerchForm Then

            '選択リストボックスが選択されていない場合は実行しない
            ElseIf LstFile.SelectedIndex = -1 Then

            '対象が最初の項目の場合は実行しない
            ElseIf TxtFileCurr.Text = mMSG_FILE_ERROR Then

            ElseIf TxtFileCurr.Text = mMSG_FILE_NON Then

            Else
                ' A new frmFileList is created for each search and configured entirely through its
                ' public fields and controls before Show.
                objfrmFileList = New frmFileList

                '----------------------------------------------------
                '   ステータスバーに中であることを表示する
                '----------------------------------------------------
                basCommForm.pShowMessageLabel(Me, lblMessage, True, "差換えファイルを確認中...", 3)

                '----------------------------------------------------
                '       差換え優先フラグ設定
                '----------------------------------------------------
                basFileCheck.pbolChangeSashi = chkDuplicate.Checked

                '----------------------------------------------------
                '       件数クリア
                '----------------------------------------------------
                objfrmFileList.pintSerchCount = 0

                ' Folder ID and root come from the hidden fields; the search form's
                ' txtFolderChange is emptied.
                objfrmFileList.txtFolderID.Text = txtFolderID.Text               ' フォルダID
                objfrmFileList.txtFolderChange.Text = ""                         ' 保存したフォルダ名
                objfrmFileList.TxtFolderRoot.Text = TxtFolderRoot.Text           ' 選択したフォルダ

                ' The search uses the selected file's name, and pstrFileId is reset to -1 before
                ' the search runs.
                objfrmFileList.txtFileNm.Text = TxtFileCurr.Text                 ' 抽出するファイル名
                objfrmFileList.pstrFileId = -1                                   ' FileID
                '----------------------------------------------------
                '       自動差換え処理時はファイル指定を解除
                '----------------------------------------------------
                If mbolAutoRun Then
                    '----------------------------------------------------
                    '       FILE_IDのセットを解除
                    '----------------------------------------------------
                    objfrmFileList.pstrFileIdWhere = ""
                Else
                    ' In manual use, the FILE_ID read from the selected file's properties narrows
                    ' the search; the batch run clears it so that every file is matched by name
                    ' alone.
                    objfrmFileList.pstrFileIdWhere = TxtFileIDCurr.Text.Trim          ' 差換えファイルID
                End If

                ' Puts frmFileList into its search-for-replacement mode; the menus and buttons
                ' below are turned off so that only editing stays available there.
                objfrmFileList.pbolModeSerchForm = True
                objfrmFileList.pbolModeSashi = True

                objfrmFileList.FormBorderStyle = FormBorderStyle.Sizable
                objfrmFileList.ChkToday.Visible = False

                objfrmFileList.objMenuEdit.Enabled = True
                objfrmFileList.objMenuFileCopy.Enabled = False
                objfrmFileList.objMenuComment.Enabled = False
                objfrmFileList.objMenuInfo.Enabled = False
                objfrmFileList.objMenuSelect.Enabled = False
                objfrmFileList.objMenuSerch.Enabled = False

                objfrmFileList.cmdExcel.Visible = False
                objfrmFileList.cmdInfo.Visible = False
                objfrmFileList.cmdSave.Visible = False
                objfrmFileList.cmdOpenFolder.Visible = False

                objfrmFileList.LstCommentCurr.Visible = False

                ' This Tag is how FormClosing, CmdAuto_Click and FileSashi find and close this
                ' search form later.
                objfrmFileList.Tag = Me.Name.ToLower

                objfrmFileList.cmdInfo.Visible = False
                objfrmFileList.cmdExcel.Visible = False
                objfrmFileList.cmdOpenFolder.Visible = False
                objfrmFileList.cmdSerchGrid.Visible = False
                objfrmFileList.Chk3Day.Visible = False
                objfrmFileList.ChkNewFile.Visible = False
                'フォルダコンボとツリーコントロール選択を無効にする
                objfrmFileList.cmbFolder.Enabled = False
                objfrmFileList.ChkTree.Enabled = False

                objfrmFileList.Show()
                ' Size and position are set after Show: the search form gets 1.5 times this form's
                ' width and the same height and top, and is pushed against the right edge of the
                ' screen, while frmSashi_Load placed this form at Left 0. Example: a
                ' 600-pixel-wide form gives a 900-pixel search form whose Left is the screen width
                ' minus 900.
                objfrmFileList.Width = Me.Width * 1.5
                objfrmFileList.Height = Me.Height
                objfrmFileList.Top = Me.Top
                objfrmFileList.Left = basCommForm.pGetScreenWidth() - objfrmFileList.Width
                objfrmFileList.Focus()
                ' Marks the search as open; further clicks on cmdFileList are ignored until a new
                ' list selection clears the flag.
                basFileCheck.pbolOpenSerchForm = True

                mbolMatchFile = False

                ' 検索
                objfrmFileList.cmdSerachFile_Click(sender, e)

                ' Exactly one hit: pSetFileID is called on the search form and CmdSashi_Click
                ' follows at once, which proceeds only if TxtFileIDSashi is no longer empty.
                ' Because mbolSashiDone is cleared first, the batch counter and log grow only when
                ' FileSashi reached its database update.
                If objfrmFileList.pintSerchCount = 1 Then
                    ' あったら設定する
                    objfrmFileList.pSetFileID()
                    mbolMatchFile = True
                    mbolSashiDone = False
                    CmdSashi_Click(sender, e)
                    '----------------------------------------------------
                    '   自動処理では差換え数を+n
                    '----------------------------------------------------
                    If mbolAutoRun AndAlso mbolSashiDone Then
                        mintAutoChangeCount += 1
                        LstChange.Items.Add(TxtFileCurr.Text)
                    End If
                Else
                    ' No hit: the search is repeated with the name passed through
                    ' pGetFileName2NoExtendNet and left open for the user. Two or more hits are
                    ' also left for the user, and neither case counts in a batch run.
                    If objfrmFileList.pintSerchCount = 0 Then
                        ' なかった場合単独で検索する
                        objfrmFileList.txtFileNm.Text = basFile.pGetFileName2NoExtendNet(TxtFileCurr.Text)
                        ' 検索
                        objfrmFileList.cmdSerachFile_Click(sender, e)
                    Else
                        ' 複数あり
                    End If
                End If

                '----------------------------------------------------
                '   ステータスバーの状態を戻す
                '----------------------------------------------------
                basCommForm.pShowMessageLabel(Me, lblMessage, False, "差換えファイルを確認中...", 3)
            End If
        End If

        ' Brings this form back in front of the search form.
        Activate()

    End Sub

    '=========================================================
    '機能：ファイルを差し替える
    '
    '引数：sender     ：呼び出し元のオブジェクト
    '      e          ：イベントハンドラ
    '
    '戻値：なし
    '
    '機能：ファイルを差し替える
    '
    '備考：
    '=========================================================
    Private Sub CmdSashi_Click(sender As Object, e As EventArgs) Handles cmdSashi.Click
        Dim strMsg As String = ""
        Dim objRc As MsgBoxResult     'MsgBoxの戻り
        Dim bolChangeFileName As Boolean = False     ' 2021/11/18 差換え時のフォルダ・ファイル名変更

        ' TxtFileIDSashi holds the target record's FILE_ID, and a search must fill it before
        ' anything happens.
        If TxtFileIDSashi.Text.Length = 0 Then
            strMsg = "差換え先のファイルが未指定です."
            MessageBox.Show(Me, strMsg, "確認",
                            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            objRc = MsgBoxResult.No
            '----------------------------------------------------
            '       通常の差換え処理
            '----------------------------------------------------
            If Not ChkCopy.Checked Then
                ' Replace mode. Names are compared trimmed and case-insensitively, so 'Plan.XLSX'
                ' against 'plan.xlsx' counts as the same name. A real difference asks for
                ' confirmation and sets bolChangeFileName, so that FileSashi also rewrites the
                ' name columns.
                If TxtFileCurr.Text.Trim.ToLower() <> txtFileNameSashi.Text.Trim().ToLower() Then
                    strMsg = "差換え前後でファイル名が違います."
                    ' The FILE_ID remark is added only when the selected file carried a FILE_ID
                    ' and it equals the target's.
                    If TxtFileIDCurr.Text.Length = 0 Then
                    ElseIf TxtFileIDCurr.Text = TxtFileIDSashi.Text Then
                        strMsg = strMsg & ControlChars.NewLine & "FILE_IDは同一です."
                    End If
                    strMsg = strMsg & ControlChars.NewLine & "宜しいですか?"
                    ' 2021/11/18 フォルダ・ファイル名の強制変更用ok
                    bolChangeFileName = True
                Else
                    If mbolMatchFile Then
                        strMsg = "一致したファイルがありました."
                        strMsg = strMsg & ControlChars.NewLine & "ファイルの差換えをします."
                    Else
                        strMsg = "ファイルの差換えをします."
                    End If
                End If
                ' A batch run answers Yes without a dialog.
                If mbolAutoRun = False Then
                    objRc = MessageBox.Show(Me, strMsg, "確認",
                                    MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                Else
                    objRc = MsgBoxResult.Yes
                End If
                If objRc = MsgBoxResult.No Then
                    ' なにもしない
                Else
                    ' FileSashi gets the rename flag and the batch flag. Its ok result does not by
                    ' itself mean the replacement finished; see its comments.
                    basComm.pRetVal = FileSashi(bolChangeFileName, mbolAutoRun)
                    If basComm.pRetVal = basComm.eRetCode.failed Then
                    Else
                        '----------------------------------------------------
                        '       再表示を行う
                        '----------------------------------------------------
                        If mbolAutoRun = False Then
                            ' Only manual use refreshes here. During a batch run CmdAuto_Click is
                            ' walking LstFile by index, and a refresh would clear and re-sort the
                            ' items under it, so the batch run refreshes once at the end instead.
                            CmdRefresh_Click(sender, e)
                        End If
                    End If
                End If
            Else
                ' Copy mode always asks, even during a batch run; CmdAuto_Click avoids this by
                ' unchecking ChkCopy first.
                strMsg = "新規ファイルの複写をします."
                '----------------------------------------------------
                '       フォルダコピーの処理
                '----------------------------------------------------
                objRc = MessageBox.Show(Me, strMsg, "確認",
                                    MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                If objRc = MsgBoxResult.No Then
                    ' なにもしない
                Else
                    ' FileCopy moves a new file into the target folder and registers it; the
                    ' refresh that follows drops the moved file from the list.
                    basComm.pRetVal = FileCopy()
                    If basComm.pRetVal = basComm.eRetCode.failed Then
                    Else
                        '----------------------------------------------------
                        '       再表示を行う
                        '----------------------------------------------------
                        CmdRefresh_Click(sender, e)
                    End If
                End If

            End If
        End If
        TxtFileIDSashi.Focus()
        Activate()

    End Sub
    '=========================================================
    '機能：自動的にファイルを差し替える
    '
    '引数：sender     ：呼び出し元のオブジェクト
    '      e          ：イベントハンドラ
    '
    '戻値：なし
    '
    '機能：自動的にファイルを差し替える
    '
    '備考：
    '=========================================================
    Private Sub CmdAuto_Click(sender As Object, e As EventArgs) Handles cmdAuto.Click
        Dim strMsg As String = ""
        Dim bolAutoRun As Boolean
        Dim objRc As MsgBoxResult       'MsgBoxの戻り
        Dim bolChkCopy As Boolean
        Dim intIdx As Integer

        ' mFileChangeCount is 0 when the last listing failed or found no files and nothing has
        ' been dropped since.
        If mFileChangeCount = 0 Then
            strMsg = "ファイルが存在しません."
            MessageBox.Show(Me, strMsg, "確認",
                                    MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Else
            bolAutoRun = False

            objRc = MsgBoxResult.No

            ' The copy-mode choice is saved here and restored at the end, because the batch run
            ' forces replace mode.
            bolChkCopy = ChkCopy.Checked

            ' 共通属性に重複のとき差し替え回数が多いものを優先とすることを渡す
            basFileCheck.pbolChangeSashi = chkDuplicate.Checked

            strMsg = "一括処理を行います."
            objRc = MessageBox.Show(Me, strMsg, "確認",
                                    MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If objRc = MsgBoxResult.No Then
            Else
                '----------------------------------------------------
                '       差換えのみなので、チェックマークをはずす
                '----------------------------------------------------
                ChkCopy.Checked = False

                ' Set before the loop and cleared after it; while it is set, CmdFileList_Click
                ' searches by name only and CmdSashi_Click neither prompts nor refreshes.
                mbolAutoRun = True      ' 自動処理中のフラグをセット

                mintAutoChangeCount = 0 ' 自動差換え件数を初期化

                ' LstChange becomes the log of the files replaced in this run; it stays hidden
                ' during the loop.
                LstChange.Items.Clear() ' 処理結果をクリア

                LstChange.Visible = False

                ' The loop bound is fixed at the start and the list is not refreshed inside the
                ' loop, so the indexes stay valid even though each replaced file is moved out of
                ' the working folder. Setting SelectedIndex raises LstFile_SelectedIndexChanged,
                ' which loads the FILE_ID and clears the open-search flag so that a new search
                ' form can open.
                For intIdx = 0 To LstFile.Items.Count - 1
                    '----------------------------------------------------
                    '       処理行にフォーカスを設定
                    '----------------------------------------------------
                    LstFile.SelectedIndex = intIdx
                    '----------------------------------------------------
                    '       対象ファイルのセット
                    '----------------------------------------------------
                    TxtFileCurr.Text = LstFile.Text
                    '----------------------------------------------------
                    '       メッセージループ
                    '----------------------------------------------------
                    Application.DoEvents()
                    '----------------------------------------------------
                    '       差換え検索実行
                    '----------------------------------------------------
                    CmdFileList_Click(sender, e)
                    '----------------------------------------------------
                    '       差換え検索画面を閉じる
                    '----------------------------------------------------
                    For Each objFom As Form In Application.OpenForms
                        ' Closes the search form that CmdFileList_Click left open (FileSashi has
                        ' already closed it after a replacement), matched by Tag, so the next
                        ' entry starts with a new one.
                        If basComm.pIn2String(objFom.Tag, False, "", False) = Me.Name.ToLower Then
                            objFom.Close()
                            Exit For
                        End If
                    Next

                Next

                mbolAutoRun = False      ' 自動処理中のフラグを解除

                ' The log list and its close button are shown only when at least one file was
                ' replaced.
                If mintAutoChangeCount = 0 Then
                    strMsg = "自動的には差換えできませんでした."
                Else
                    strMsg = "自動的には差換しました."
                    ' mintAutoChangeCount counts every file that had exactly one hit and was
                    ' replaced by CmdSashi_Click, as added in CmdFileList_Click.
                    strMsg = strMsg & "  " & mintAutoChangeCount & " 件、処理しました."
                    LstChange.Visible = True
                    cmdLogChange.Visible = True
                End If

                MessageBox.Show(Me, strMsg, "確認",
                                        MessageBoxButtons.OK, MessageBoxIcon.Information)

                '----------------------------------------------------
                '       再表示を行う
                '----------------------------------------------------
                CmdRefresh_Click(sender, e)

                ' If copy mode had been on, restoring it raises ChkCopy_CheckedChanged again,
                ' which puts back the copy-mode captions and hides the batch controls.
                ChkCopy.Checked = bolChkCopy

            End If
        End If
        Activate()

    End Sub

    '=========================================================
    '機能：ログビューの表示を閉じる
    '
    '引数：sender     ：呼び出し元のオブジェクト
    '      e          ：イベントハンドラ
    '
    '戻値：なし
    '
    '機能：ログビューの表示を閉じる
    '
    '備考：
    '=========================================================
    Private Sub CmdLogChange_Click(sender As Object, e As EventArgs) Handles cmdLogChange.Click
        ' Hides the batch log so that the file list beneath it is visible again.
        LstChange.Visible = False
        LstFile.Focus()
        cmdLogChange.Visible = False
    End Sub

    '=========================================================
    '機能：ファイルコピーのチェックされた時(新規ファイル・フォルダ)
    '
    '引数：sender     ：呼び出し元のオブジェクト
    '      e          ：イベントハンドラ
    '
    '戻値：なし
    '
    '機能：ファイルコピーのチェックされた時
    '
    '備考：
    '=========================================================
    Private Sub ChkCopy_CheckedChanged(sender As Object, e As EventArgs) Handles ChkCopy.CheckedChanged
        ' Copy mode hides the batch button, the replacement count and the target name fields,
        ' because FileCopy keeps the selected file's own name and the batch run works only in
        ' replace mode.
        If ChkCopy.Checked Then
            Me.Text = "新規ファイル・フォルダへ複写"
            cmdSashi.Text = mMSG_新規
        Else
            Me.Text = "ファイルの差換え"
            cmdSashi.Text = mMSG_差替
        End If
        lblCopy.Visible = ChkCopy.Checked

        cmdAuto.Visible = Not ChkCopy.Checked
        TxtSashiCount.Visible = cmdAuto.Visible
        lblSashiCount.Visible = cmdAuto.Visible
        lblFileNameSashiTitle.Visible = Not ChkCopy.Checked
        txtFileNameSashi.Visible = Not ChkCopy.Checked

        ' The green background marks the non-default copy mode.
        If Not ChkCopy.Checked Then
            '通常モード時
            ChkCopy.BackColor = Me.BackColor
        Else
            '新規ファイル・フォルダ複写モード時
            Me.ChkCopy.BackColor = Color.LightGreen
        End If
    End Sub

    ''' <summary>
    ''' Green marks the option as on; its value reaches basFileCheck.pbolChangeSashi only when a
    ''' search or a batch run starts.
    ''' </summary>
    Private Sub chkDuplicate_CheckedChanged(sender As Object, e As EventArgs) Handles chkDuplicate.CheckedChanged
        If chkDuplicate.Checked = False Then
            chkDuplicate.BackColor = Me.BackColor
        Else
            chkDuplicate.BackColor = Color.LightGreen
        End If
    End Sub

    '=========================================================
    '機能：ファイルを開く
    '
    '引数：sender     ：呼び出し元のオブジェクト
    '      e          ：EventArgs　引数
    '
    '戻値：なし
    '
    '機能：ビューファイルで開く
    '
    '備考：
    '=========================================================
    Private Sub objMenuOpenFile_Click(sender As Object, e As EventArgs) Handles objMenuOpenFile.Click
        ' Opens the selected entry from the working folder; without a selection, or on a
        ' placeholder entry, nothing is opened.
        Dim strFile As String = ""

        '----------------------------------------------------
        '   選択リストボックスが選択されていない場合は実行しない
        '----------------------------------------------------
        If LstFile.SelectedIndex = -1 Then
            Exit Sub
        End If

        '対象が最初の項目の場合は実行しない
        If TxtFileCurr.Text = mMSG_FILE_ERROR Then
            Exit Sub
        End If

        If TxtFileCurr.Text = mMSG_FILE_NON Then
            Exit Sub
        End If

        '----------------------------------------------------
        '   ファイルを開くを実行
        '----------------------------------------------------
        strFile = basFile.pAdd_PathFileNet(txtFolderSashi.Text, TxtFileCurr.Text)
        basFile.pOpenExplorer(strFile)
    End Sub

    '=========================================================
    '機能：フォルダを開く
    '
    '引数：sender     ：呼び出し元のオブジェクト
    '      e          ：EventArgs　引数
    '
    '戻値：なし
    '
    '機能：フォルダをエクスプローラで開く
    '
    '備考：
    '=========================================================
    Private Sub objMenuOpenFolder_Click(sender As Object, e As EventArgs) Handles objMenuOpenFolder.Click
        '----------------------------------------------------
        '    フォルダを開く
        '----------------------------------------------------
        basFile.pOpenExplorer(txtFolderSashi.Text)

    End Sub

    '=========================================================
    '機能：ファイルのプロパティを開く
    '
    '引数：sender     ：呼び出し元のオブジェクト
    '      e          ：EventArgs　引数
    '
    '戻値：なし
    '
    '機能：ファイルプロパティで開く
    '
    '備考：
    '=========================================================
    Private Sub objMenuFileProperty_Click(sender As Object, e As EventArgs) Handles objMenuFileProperty.Click
        Dim strFile As String = ""

        ' Same guards as the open command, and it also stops when no file has been loaded into
        ' TxtFileCurr.
        If TxtFileCurr.Text.Length = 0 Then
            Exit Sub
        End If

        '----------------------------------------------------
        '   選択リストボックスが選択されていない場合は実行しない
        '----------------------------------------------------
        If LstFile.SelectedIndex = -1 Then
            Exit Sub
        End If

        '対象が最初の項目の場合は実行しない
        If TxtFileCurr.Text = mMSG_FILE_ERROR Then
            Exit Sub
        End If

        If TxtFileCurr.Text = mMSG_FILE_NON Then
            Exit Sub
        End If

        '----------------------------------------------------
        '   ファイルのプロパティを開くを実行
        '----------------------------------------------------
        strFile = basFile.pAdd_PathFileNet(txtFolderSashi.Text, TxtFileCurr.Text)
        basFile.pOpenFileProperties(strFile)
    End Sub

    '=========================================================
    '機能：画面情報のクリア
    '
    '引数：なし
    '
    '戻値：なし
    '
    '機能：画面情報のクリア
    '
    '備考：
    '=========================================================
    Private Sub ClearForm()
        ' Clears the loaded file and the target fields but not the list selection;
        ' CmdRefresh_Click calls it after the list has been rebuilt.
        TxtFileCurr.Text = ""
        TxtFileIDSashi.Text = ""
        TxtFileIDCurr.Text = ""
        TxtSashiCount.Text = ""
        txtFileFolderSashi.Text = ""
        txtFileNameSashi.Text = ""
    End Sub

    '=========================================================
    '機能：フォルダ内のファイルリストを取得する
    '
    '引数：strFolder    ：取得対象のフォルダ
    '戻値：basComm.eRetCode
    '
    '機能：フォルダ内のファイルリストを取得する
    '
    '備考：
    '=========================================================
    Private Function GetSashiFoldertoFileList(ByVal strFolder As String) As basComm.eRetCode
        ' The listing below clears and refills LstFile and sets both file counters; the callers in
        ' this form ignore the return value.
        GetSashiFoldertoFileList = basComm.eRetCode.failed

        Dim objFile() As basFile.pinfFile = Nothing
        Dim strFile As String = ""
        Dim dbSize As Double = 0
        Dim intFileIdx As Integer = 0

        LstFile.Items.Clear()           'ファイル一覧をクリアする
        ' Sorting is off while items are added and switched on at the end, so the finished list is
        ' ordered by name whatever order the file listing returned.
        LstFile.Sorted = False          'ソートをOffにする

        ' Reset first, so a failed listing leaves it at 0 (see LstFile_DragDrop).
        mFolderFileCount = 0

        '-------------------------------------------------------------------------------
        '   フォルダ内のファイル一覧を取得
        '-------------------------------------------------------------------------------
        basComm.pRetVal = basFile.pGetPath2FileListNet(
                           strFolder, objFile, dbSize, False, "", False, True, lblMessage, Nothing, strFile)
        '-------------------------------------------------------------------------------
        '   戻り値によって処理を制御する
        '-------------------------------------------------------------------------------
        If basComm.pRetVal = basComm.eRetCode.failed Then
            ' A failed listing without an array gets the no-file placeholder, and one with an
            ' array gets the failure placeholder. Either way a single placeholder is listed and
            ' mFileChangeCount becomes 0, which blocks the batch run.
            If IsNothing(objFile) Then
                LstFile.Items.Add(mMSG_FILE_NON)
            Else
                LstFile.Items.Add(mMSG_FILE_ERROR)
            End If
            'ファイル総数のセット
            mFileChangeCount = 0
        Else
            ' Each entry is the bare file name; full paths are rebuilt from txtFolderSashi
            ' wherever a file is used.
            mFolderFileCount = objFile.Count

            '-------------------------------------------------------------------------------
            '   一覧にリストアップ
            '-------------------------------------------------------------------------------
            For intFileIdx = 0 To objFile.Count - 1
                LstFile.Items.Add(objFile(intFileIdx).Name)
            Next

            'ファイル総数のセット
            mFileChangeCount = objFile.Count
        End If

        LstFile.Sorted = True

    End Function

    '=========================================================
    '機能：ファイルを差し替える
    '
    '引数：bolChangeFileName　On:フォルダ・ファイル名変更
    '      bolAutoRun         On:自動実行中
    '戻値：basComm.eRetCode
    '
    '機能：ファイルを差し替える
    '
    '備考：
    '=========================================================
    Private Function FileSashi(ByVal bolChangeFileName As Boolean, ByVal bolAutoRun As Boolean) As basComm.eRetCode
        ' Stays failed only when an exception is caught. It becomes ok once the source file is
        ' found, even if a later step stops with a warning, so mbolSashiDone is the signal that
        ' the whole replacement and both database writes ran.
        FileSashi = basComm.eRetCode.failed

        Dim strMsg As String = ""
        ' Three paths: the new version in the working folder, the target as it is now (folder and
        ' name from the search), and the target's folder with the new version's name. When the
        ' names match, strFileSashiCurr and strFileAdd are the same file.
        Dim strFileNew As String = basFile.pAdd_PathFileNet(txtFolderSashi.Text, TxtFileCurr.Text)              ' 差換えファイル(コピー元)
        Dim strFileSashiCurr As String = basFile.pAdd_PathFileNet(txtFileFolderSashi.Text, txtFileNameSashi.Text) ' 差し替え先の現在のファイル
        Dim strFileAdd As String = basFile.pAdd_PathFileNet(txtFileFolderSashi.Text, TxtFileCurr.Text)          ' 差し替え先(コピー先)

        ' Two backup folders inside the working folder: one keeps a copy of the replaced target,
        ' and the other receives the new version after it has been copied over.
        Dim strFolderKaihi As String = basFile.pAdd_PathFileNet(txtFolderSashi.Text, "退避_オリジナル")      ' バックアップ用のフォルダ
        Dim strAddFolder As String = basFile.pAdd_PathFileNet(txtFolderSashi.Text, "退避_差換え元")         ' 差換え元の退避フォルダ
        ' Base name of the target's backup, the FILE_ID and the target name joined by an
        ' underscore; the count suffix and extension are appended in the Try block.
        Dim strSashiFileOld As String = basFile.pAdd_PathFileNet(strFolderKaihi, TxtFileIDSashi.Text & "_" & txtFileNameSashi.Text)
        '-------------------------------------------------------------------------------
        '   差し替え回数の数値
        '-------------------------------------------------------------------------------
        Dim intSashiCount As Integer = basComm.pIn2Number(TxtSashiCount.Text)
        ' TxtSashiCount holds the target's current replacement count. The record is raised to
        ' count+1, while the backup names and the change log use the old count; a count of 4 gives
        ' backups ending in _00004 and a record updated to 5.
        Dim intSashiFileCount As Integer = intSashiCount + 1
        Dim strFileKaihi As String = basFile.pAdd_PathFileNet(strAddFolder, TxtFileCurr.Text)        ' バックアップ用のファイル
        ' Final name of the moved new version, the FILE_ID and the new name joined by an
        ' underscore; strFileKaihi is only its name just after the move.
        Dim strSashiFileNew As String = basFile.pAdd_PathFileNet(strAddFolder, TxtFileIDSashi.Text.Trim() & "_" & TxtFileCurr.Text)
        Dim strExtendName As String = ""

        Dim objFile As basFile.pinfFile
        Dim objDSO As New basDSOFiledll.pinfDSOFile
        Dim bolFlgesuji As Boolean = False
        ' Stays True until the new version has been moved and renamed. Only then are the database
        ' rows written, so a stop at any earlier step leaves the database unchanged.
        Dim bolMoveFile As Boolean = True

        Dim strSQL As String = ""
        Dim objCommand As New OleDb.OleDbCommand
        Dim strComment As String = ""

        Dim strorg_file_Fullname As String = ""      ' Fullname
        Dim strFindFile_Fullname As String = ""      ' Fullname (小文字 半角)
        Dim strFindFile_Name As String = ""          ' Name (小文字 半角)
        Dim strorg_file_name As String = ""

        Try

            '-------------------------------------------------------------------------------
            '   バックアップ用のフォルダなしは作成
            '-------------------------------------------------------------------------------
            basFile.pCreateFolder(strFolderKaihi)
            ' Both folders are created before any check, so they are present even when the
            ' replacement is abandoned.
            basFile.pCreateFolder(strAddFolder)

            '-------------------------------------------------------------------------------
            '   差し替え前のファイルを保存するファイル
            '       差し替えファイル名_差し替え回数.[extend]
            '-------------------------------------------------------------------------------
            strExtendName = basFile.pGetFileName2ExtendNameNet(strFileSashiCurr)
            ' Example: FILE_ID 123, target a.xlsx and count 2 give 123_a.xlsx_00002, followed by a
            ' dot and the extension that pGetFileName2ExtendNameNet takes from the target.
            strSashiFileOld = strSashiFileOld & "_" & Format(intSashiCount, "00000") & "." & strExtendName

            '-------------------------------------------------------------------------------
            '   差し替えファイル・ファイル名_差し替え回数.[extend]
            '-------------------------------------------------------------------------------
            strExtendName = basFile.pGetFileName2ExtendNameNet(strSashiFileNew)
            ' Built the same way from the new version's name, for example 123_b.xlsx_00002 plus
            ' its extension, so both sides of one replacement carry the same count suffix.
            strSashiFileNew = strSashiFileNew & "_" & Format(intSashiCount, "00000") & "." & strExtendName

            '-------------------------------------------------------------------------------
            '   差換え元のファイル存在チェック
            '       あり:正常
            '       なし:エラー
            '-------------------------------------------------------------------------------
            basComm.pRetVal = basFile.pChk_File(strFileNew)
            ' The new version must still be in the working folder; if it is not, a warning is
            ' shown and nothing is changed.
            If basComm.pRetVal = basComm.eRetCode.failed Then
                strMsg = "差替え元のファイルが存在しません."
                strMsg = strMsg & ControlChars.NewLine & " " & TxtFileCurr.Text
                ' ファイル名なしエラー
                MessageBox.Show(Me, strMsg, "確認",
                                MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Else
                '-------------------------------------------------------------------------------
                '       差し替え先のファイルの存在チェック
                '       あり:正常
                '       なし:エラー
                '-------------------------------------------------------------------------------
                basComm.pRetVal = basFile.pChk_File(strFileSashiCurr)
                ' The target must exist at the folder and name that the search supplied.
                If basComm.pRetVal = basComm.eRetCode.failed Then
                    strMsg = "差替え先のファイルが存在しません."
                    strMsg = strMsg & ControlChars.NewLine & " " & txtFileNameSashi.Text
                    ' ファイルなしエラー
                    MessageBox.Show(Me, strMsg, "確認",
                                    MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Else
                    '-------------------------------------------------------------------------------
                    '       退避先に既にファイルがある場合は削除
                    '-------------------------------------------------------------------------------
                    basComm.pRetVal = basFile.pChk_File(strSashiFileOld)
                    ' A backup with the same name from an earlier attempt is deleted, with its
                    ' read-only flag cleared first.
                    If basComm.pRetVal = basComm.eRetCode.failed Then
                    Else
                        objFile = basFile.pGetFileInfo(strSashiFileOld, False, True)
                        If objFile.IsReadOnly Then
                            ' 読み取り属性
                            basComm.pRetVal = basFile.pFile2SetNotReadOnly(strSashiFileOld)
                        End If
                        basComm.pRetVal = basFile.pFileDelete(strSashiFileOld, "")
                    End If
                    '-------------------------------------------------------------------------------
                    '       差し替える退避(コピー)
                    '-------------------------------------------------------------------------------
                    basComm.pRetVal = basFile.pFileCopy(strFileSashiCurr, strSashiFileOld, True)
                    ' The target is copied to its backup before it is deleted; if that copy fails,
                    ' the target is left as it was.
                    If basComm.pRetVal = basComm.eRetCode.failed Then
                        strMsg = "差替え先の(退避)に失敗しました."

                        MessageBox.Show(Me, strMsg, "確認",
                                        MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Else
                        '-------------------------------------------------------------------------------
                        '       差し替え先の読み取り属性の解除
                        '-------------------------------------------------------------------------------
                        objFile = basFile.pGetFileInfo(strFileSashiCurr, False, True)
                        ' Read-only is cleared because the target is deleted next; pFileDelete
                        ' returns its reason through strComment, which goes into the warning.
                        If objFile.IsReadOnly Then
                            ' 読み取り属性
                            basComm.pRetVal = basFile.pFile2SetNotReadOnly(strFileSashiCurr)
                        End If

                        '-------------------------------------------------------------------------------
                        '       差し替え先のファイルを削除
                        '-------------------------------------------------------------------------------
                        basComm.pRetVal = basFile.pFileDelete(strFileSashiCurr, strComment)
                        If basComm.pRetVal = basComm.eRetCode.failed Then
                            strMsg = "差替え先の(ファイル削除)に失敗しました."
                            strMsg = strMsg & ControlChars.NewLine & strComment
                            MessageBox.Show(Me, strMsg, "確認",
                                            MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Else
                            '-------------------------------------------------------------------------------
                            '       差し替え元のファイルをコピー
                            '-------------------------------------------------------------------------------
                            basComm.pRetVal = basFile.pFileCopy(strFileNew, strFileAdd, True)
                            ' The new version is copied, not moved, into the target folder under
                            ' its own name. If this copy fails, the deleted target remains only as
                            ' its backup in the original-backup folder.
                            If basComm.pRetVal = basComm.eRetCode.failed Then
                                strMsg = "差替え先の(複写)に失敗しました."

                                MessageBox.Show(Me, strMsg, "確認",
                                                MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            Else
                                '-------------------------------------------------------------------------------
                                '       DSOを利用してプロパティに退避先のファイルIDをセットする
                                '-------------------------------------------------------------------------------
                                '★ 差換え時の処理にfile_idを追加 2020/10/23
                                '----------------------------------------------------
                                '   ファイルプロパティの再取得
                                '----------------------------------------------------
                                basComm.pRetVal = basDSOFiledll.pDSOGetFileProperty(strFileAdd, objDSO)
                                ' Properties are read from the new copy. If that fails,
                                ' bolFlgesuji stays False, so neither the file nor the database
                                ' subject is written.
                                If basComm.pRetVal = basComm.eRetCode.failed Then
                                Else
                                    '----------------------------------------------------
                                    '   未設定または FILE_ID の場合のみ処理する
                                    '----------------------------------------------------
                                    If objDSO.strSubject.Length = 0 Then
                                        bolFlgesuji = True
                                    ElseIf objDSO.strSubject.IndexOf("FILE_ID:") > -1 Then
                                        bolFlgesuji = True
                                    End If

                                    '----------------------------------------------------
                                    '   オプションの設定によるセット処理
                                    '----------------------------------------------------
                                    If basFileCheck.pbolFileIdSetProperty Then
                                        ' The subject is replaced only when pbolFileIdSetProperty
                                        ' is on and the subject was empty or already held a
                                        ' FILE_ID entry, so other subject text is kept; the new
                                        ' entry carries the target's FILE_ID and the raised count.
                                        If bolFlgesuji Then
                                            '----------------------------------------------------
                                            '   ファイルIDのセット
                                            '----------------------------------------------------
                                            objDSO.strSubject = basFileCheck.pCreateFileInfoToFileID(TxtFileIDSashi.Text.Trim(), intSashiFileCount.ToString)
                                            basComm.pRetVal = basDSOFiledll.pDSOSetFileProperty(strFileAdd, objDSO)
                                        End If
                                    End If
                                End If

                                '-------------------------------------------------------------------------------
                                '       差し替え元の移動
                                '-------------------------------------------------------------------------------
                                basComm.pRetVal = basFile.pFileMove(strFileNew, strFileKaihi)
                                ' pFileMove puts the new version into the backup folder under its
                                ' own name, and IO.File.Move then renames it. An exception from
                                ' the rename, for instance when the final name already exists,
                                ' ends in the Catch block with bolMoveFile still True.
                                If basComm.pRetVal = basComm.eRetCode.failed Then
                                    strMsg = "差替え元の(移動)に失敗しました."

                                    MessageBox.Show(Me, strMsg, "確認",
                                                    MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                Else
                                    '-------------------------------------------------------------------------------
                                    '       差し替え元ファイルの名前を変更
                                    '-------------------------------------------------------------------------------
                                    IO.File.Move(strFileKaihi, strSashiFileNew)
                                    bolMoveFile = False
                                End If
                            End If
                        End If
                    End If
                End If

                '-------------------------------------------------------------------------------
                '   DBへの登録
                '-------------------------------------------------------------------------------
                If Not bolMoveFile Then
                    '-------------------------------------------------------------------------------
                    '   差し替え回数の更新
                    '-------------------------------------------------------------------------------
                    objCommand.Connection = basFileCheck.pDBConn

                    ' Both statements go through one OleDbCommand on the shared pDBConn. OleDb
                    ' placeholders are positional, so parameters must be added in the same order
                    ' as their ? marks appear in the text.
                    strSQL = "Update T_FILEINFO"
                    strSQL = strSQL & " SET "
                    strSQL = strSQL & " 差換え回数 = " & intSashiFileCount.ToString()

                    '-------------------------------------------------------------------------------
                    '       新ファイル名やフルパスの更新をする場合
                    '-------------------------------------------------------------------------------
                    If bolChangeFileName Then
                        ' Stored relative to the root, as the scan stores it.
                        strorg_file_Fullname = basFile.pAdd_PathFileNet(txtFileFolderSashi.Text, TxtFileCurr.Text).Trim.Replace(TxtFolderRoot.Text, "").Replace("/", "\")
                        ' 半角の小文字にする
                        strFindFile_Fullname = StrConv(strorg_file_Fullname.ToLower().Trim(), VbStrConv.Narrow, 0).Replace("'", "’")

                        ' The search columns hold the lowercase, trimmed, narrow-width form of the
                        ' name and of the relative path, with ASCII apostrophes turned into
                        ' full-width ones; a new name 'Ｐlan.XLSX' is stored for search as
                        ' 'plan.xlsx'.
                        strFindFile_Name = TxtFileCurr.Text.ToLower().Trim
                        strFindFile_Name = StrConv(strFindFile_Name, VbStrConv.Narrow, 0).Replace("'", "’")

                        ' Positional order: file_fullname_org, file_name_org, file_fullname_find,
                        ' file_name_find, then optionally DSO_件名. The count and the timestamp are
                        ' written into the text and take no parameter.
                        strSQL = strSQL & ",file_fullname_org  = ?"
                        objCommand.Parameters.AddWithValue("file_fullname_org", strorg_file_Fullname)
                        strSQL = strSQL & ",file_name_org      = ?"
                        objCommand.Parameters.AddWithValue("file_name_org", TxtFileCurr.Text.Trim)
                        strSQL = strSQL & ",file_fullname_find = ?"
                        objCommand.Parameters.AddWithValue("file_fullname_find", strFindFile_Fullname)
                        strSQL = strSQL & ",file_name_find     = ?"
                        objCommand.Parameters.AddWithValue("file_name_find", strFindFile_Name)

                    End If

                    ' The subject column is written only when the property step judged that the
                    ' subject may hold a FILE_ID, and it stores whatever text objDSO holds at that
                    ' point.
                    If bolFlgesuji Then
                        strSQL = strSQL & ",DSO_件名           = ?"
                        objCommand.Parameters.AddWithValue("DSO_件名", objDSO.strSubject)
                    End If

                    strSQL = strSQL & " ,up_date = '" & Format(Now, "yyyy/MM/dd HH:mm:ss") & "'"
                    ' The update is limited to the record whose FILE_ID the search supplied.
                    strSQL = strSQL & " Where file_id = " & TxtFileIDSashi.Text.ToString
                    objCommand.CommandText = strSQL
                    objCommand.ExecuteNonQuery()

                    '-------------------------------------------------------------------------------
                    '   差し替えログの登録
                    '-------------------------------------------------------------------------------
                    objCommand.Parameters.Clear()
                    ' Parameters are cleared so that the update's values are not reused. The log
                    ' row records the count before this replacement, the old and new names, and
                    ' the computer and login user from basFileCheck.
                    strSQL = " InSert Into T_FILE_CHANGE ( "
                    strSQL = strSQL & " file_id"
                    strSQL = strSQL & " ,差換え回数"
                    strSQL = strSQL & " ,file_from"
                    strSQL = strSQL & " ,file_to"
                    strSQL = strSQL & " ,mk_date"
                    strSQL = strSQL & " ,up_date"
                    strSQL = strSQL & " ,mk_computer"
                    strSQL = strSQL & " ,up_computer"
                    strSQL = strSQL & " ,mk_loginuser"
                    strSQL = strSQL & " ,up_loginuser"
                    strSQL = strSQL & " ) Values ("

                    strSQL = strSQL & "  " & TxtFileIDSashi.Text.ToString                     ' file_id
                    strSQL = strSQL & " ," & intSashiCount                                     ' 差換え回数
                    strSQL = strSQL & " ,? "                                                   ' file_from
                    objCommand.Parameters.AddWithValue("file_from", txtFileNameSashi.Text.Trim)
                    strSQL = strSQL & " ,? "                                                   ' file_to
                    objCommand.Parameters.AddWithValue("file_to", TxtFileCurr.Text.Trim)
                    strSQL = strSQL & " ,'" & Format(Now, "yyyy/MM/dd HH:mm:ss") & "'"         ' mk_date
                    strSQL = strSQL & " ,'" & Format(Now, "yyyy/MM/dd HH:mm:ss") & "'"         ' up_date
                    strSQL = strSQL & " ,? "                                                   ' mk_computer
                    objCommand.Parameters.AddWithValue("mk_computer", basFileCheck.pCompuerName)
                    strSQL = strSQL & " ,? "                                                   ' up_computer
                    objCommand.Parameters.AddWithValue("up_computer", basFileCheck.pCompuerName)
                    strSQL = strSQL & " ,? "                                                   ' mk_loginuser
                    objCommand.Parameters.AddWithValue("mk_loginuser", basFileCheck.pCompuerLogInUserName)
                    strSQL = strSQL & " ,? "                                                   ' up_loginuser
                    objCommand.Parameters.AddWithValue("up_loginuser", basFileCheck.pCompuerLogInUserName)
                    strSQL = strSQL & " ) "

                    objCommand.CommandText = strSQL
                    objCommand.ExecuteNonQuery()

                    '-------------------------------------------------------------------------------
                    '   検索画面を閉じる
                    '-------------------------------------------------------------------------------
                    mbolSashiDone = True
                    Dim bolCloseForm As Boolean = False
                    ' Setting mbolSashiDone just above lets CmdFileList_Click count the file in a
                    ' batch run; the search form tagged with this form's name is closed because
                    ' its work is done.
                    For Each objFom As Form In Application.OpenForms
                        If basComm.pIn2String(objFom.Tag, False, "", False) = Me.Name.ToLower Then
                            objFom.Close()
                            Exit For

                        End If
                    Next
                End If

                FileSashi = basComm.eRetCode.ok
            End If

        Catch ex As Exception
            ' Any exception, including one from the rename or the database commands, shows its
            ' message here and leaves the result failed; file steps already done are not reversed.
            strMsg = "FileSashi.で処理エラーがありました."
            strMsg = strMsg & ControlChars.NewLine & " " & ex.Message
            strMsg = strMsg & ControlChars.NewLine & "のエラーがありました."
            MessageBox.Show(Me, strMsg, "確認",
                            MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try

    End Function

    '=========================================================
    '機能：ファイルコピー処理
    '
    '引数：なし
    '戻値：basComm.eRetCode
    '
    '機能：ファイルコピー処理
    '
    '備考：
    '=========================================================
    Private Function FileCopy() As basComm.eRetCode

        ' Becomes ok as soon as the file has been copied and the source deleted, before the
        ' database is written, so a later failure or exception in the database part still reports
        ' ok to CmdSashi_Click.
        FileCopy = basComm.eRetCode.failed

        ' Copy mode keeps the file's own name: source in the working folder, destination in the
        ' folder chosen by the search, and a backup prefixed 'copy_' in the original-backup
        ' folder.
        Dim strFileNew As String = basFile.pAdd_PathFileNet(txtFolderSashi.Text, TxtFileCurr.Text)        ' 複写元ファイル名(フルパス)
        Dim strFileAdd As String = basFile.pAdd_PathFileNet(txtFileFolderSashi.Text, TxtFileCurr.Text)    ' 複写先ファイル名(フルパス)
        Dim strFolderKaihi As String = basFile.pAdd_PathFileNet(txtFolderSashi.Text, "退避_オリジナル")   ' バックアップ用のフォルダ
        Dim strFolderKaihiNan As String = basFile.pAdd_PathFileNet(txtFolderSashi.Text, "退避_差換え元")  ' コピー元バックアップ用のフォルダ
        Dim strFileKaihi As String = basFile.pAdd_PathFileNet(strFolderKaihi, "copy_" & TxtFileCurr.Text) ' バックアップ用のファイル

        Dim objFile As basFile.pinfFile
        Dim strMsg As String = ""

        ' Folder, date and counter values come from the hidden fields and are passed on to
        ' pMDBWriteFileInfo.
        Dim strFolderRootLower As String = TxtFolderRoot.Text.ToLower    ' 選択フォルダ(小文字)
        Dim strFolderChange As String = txtFolderChange.Text.ToLower     ' 保存フォルダ
        Dim strFolder As String = txtFolderSashi.Text.ToLower            ' 対象フォルダ
        Dim strFolderRoot As String = TxtFolderRoot.Text                 ' 選択フォルダ
        Dim strSerchYMD As String = txtSerchYMD.Text                     ' 開始日付
        Dim strSerchYMDprev As String = txtSerchYMDprev.Text             ' 前回日付
        Dim strFolderID As String = txtFolderID.Text                     ' フォルダID
        Dim dtmNow As DateTime = Now()

        Dim objCommand As New OleDb.OleDbCommand

        Dim lngMAX_FILEID As Long = 0   ' MAX_FILEID
        Dim lngtxtCountAll As Long = basComm.pIn2Number(txtCountAll.Text)        ' 件数(ALL)
        Dim lngtxtCountInsert As Long = basComm.pIn2Number(txtCountInsert.Text)  ' 件数(Insert)
        Dim lngtxtCountUpdate As Long = basComm.pIn2Number(txtCountUpdate.Text)  ' 件数(Update)

        Dim objT_FILEINFO As basFileCheck.pinfT_FILEINFO

        Dim objT_FILEINFO_小文字半角変換済 As New List(Of basFileCheck.pinfT_FILEINFO)  ' add 2021/11/16
        ' 貯めておく配列

        Try
            '-------------------------------------------------------------------------------
            '   バックアップ用のフォルダなしは作成
            '-------------------------------------------------------------------------------
            basFile.pCreateFolder(strFolderKaihi)
            basFile.pCreateFolder(strFolderKaihiNan)

            '-------------------------------------------------------------------------------
            '       複写元のファイルが無い場合は処理しない
            '-------------------------------------------------------------------------------
            basComm.pRetVal = basFile.pChk_File(strFileNew)
            ' Three guards, each ending with a warning: the source must exist, and neither the
            ' destination nor the backup may exist yet, so this mode does not replace an existing
            ' file.
            If basComm.pRetVal = basComm.eRetCode.failed Then
                strMsg = "複写元のファイルが存在しません."
                strMsg = strMsg & ControlChars.NewLine & " " & TxtFileCurr.Text

                MessageBox.Show(Me, strMsg, "確認",
                                MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
                '-------------------------------------------------------------------------------
                '       複写先のファイルがある場合は処理しない
                '-------------------------------------------------------------------------------
                basComm.pRetVal = basFile.pChk_File(strFileAdd)
                If basComm.pRetVal = basComm.eRetCode.ok Then
                    strMsg = "既に複写先にファイルが存在します."
                    strMsg = strMsg & ControlChars.NewLine & " " & TxtFileCurr.Text

                    MessageBox.Show(Me, strMsg, "確認",
                                    MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    '-------------------------------------------------------------------------------
                    '       バックアップ先のファイルがある場合は処理しない
                    '-------------------------------------------------------------------------------
                    basComm.pRetVal = basFile.pChk_File(strFileKaihi)
                    If basComm.pRetVal = basComm.eRetCode.ok Then
                        strMsg = "既にバックアップ先にファイルが存在します."
                        strMsg = strMsg & ControlChars.NewLine & " " & strFolderKaihi
                        strMsg = strMsg & ControlChars.NewLine & " " & TxtFileCurr.Text
                        MessageBox.Show(Me, strMsg, "確認",
                                        MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Else
                        '-------------------------------------------------------------------------------
                        '   複写元の情報
                        '-------------------------------------------------------------------------------
                        objFile = basFile.pGetFileInfo(strFileNew, False, True)
                        ' Read-only is cleared on the source because it is deleted after the copy.
                        If objFile.IsReadOnly Then
                            ' 読み取り属性
                            basComm.pRetVal = basFile.pFile2SetNotReadOnly(strFileNew)
                        End If

                        '-------------------------------------------------------------------------------
                        '   複写元を退避
                        '-------------------------------------------------------------------------------
                        basComm.pRetVal = basFile.pFileCopy(strFileNew, strFileKaihi, True)
                        ' Order: backup copy, copy to the destination, then delete the source. If
                        ' either copy fails, the source stays in the working folder.
                        If basComm.pRetVal = basComm.eRetCode.failed Then
                            strMsg = "差換え元の(退避)に失敗しました."

                            MessageBox.Show(Me, strMsg, "確認",
                                            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Else
                            '-------------------------------------------------------------------------------
                            '   対象に複写
                            '-------------------------------------------------------------------------------
                            basComm.pRetVal = basFile.pFileCopy(strFileNew, strFileAdd, True)
                            If basComm.pRetVal = basComm.eRetCode.failed Then
                                strMsg = "ファイルの複写に失敗しました."

                                MessageBox.Show(Me, strMsg, "確認",
                                                MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Else
                                '-------------------------------------------------------------------------------
                                '   複写元の削除
                                '-------------------------------------------------------------------------------
                                basFile.pFileDelete(strFileNew, "")

                                '-------------------------------------------------------------------------------
                                '   成功
                                '-------------------------------------------------------------------------------
                                basFileCheck.pCopyFileNew = True
                                ' basFileCheck.pCopyFileNew, set just above, records the
                                ' successful copy for the shared module.
                                FileCopy = basComm.eRetCode.ok

                                '-------------------------------------------------------------------------------
                                '   成功時はDBを更新する
                                '-------------------------------------------------------------------------------
                                objCommand.Connection = basFileCheck.pDBConn

                                '-------------------------------------------------------------------------------
                                '   最大のFILE_ID(MAX+1)
                                '-------------------------------------------------------------------------------
                                lngMAX_FILEID = basFileCheck.pMDBGetMaxFileID()

                                '-------------------------------------------------------------------------------
                                '   DB書き込み
                                '-------------------------------------------------------------------------------
                                objFile = basFile.pGetFileInfo(strFileAdd, False, True)

                                ' Registers the new file with the FILE_ID value from
                                ' pMDBGetMaxFileID and the folder values. The three counters are
                                ' passed in and, on success, written back to the hidden count
                                ' boxes, from which FormClosing hands them to basFileCheck.
                                basComm.pRetVal = basFileCheck.pMDBWriteFileInfo(objFile, strFolderID, strFolderChange, strFolder, strFolderRoot,
                                                                                 txtSerchYMD, txtSerchYMDprev, Me.ChkFileID,
                                                                                 dtmNow, objCommand,
                                                                                 Me.ChkRenameBat, lngMAX_FILEID,
                                                                                 lngtxtCountAll, lngtxtCountInsert, lngtxtCountUpdate, strMsg, objT_FILEINFO_小文字半角変換済, False, chkDSONoSerach.Checked, True)

                                If basComm.pRetVal = basComm.eRetCode.failed Then
                                Else
                                    txtCountAll.Text = lngtxtCountAll.ToString()
                                    txtCountInsert.Text = lngtxtCountInsert.ToString()
                                    txtCountUpdate.Text = lngtxtCountUpdate.ToString()

                                    '-------------------------------------------------------------------------------
                                    '   今回と前回の日付
                                    '-------------------------------------------------------------------------------
                                    strSerchYMD = Format(CDate(txtSerchYMD.Text), "yyyyMMdd")         ' 今回
                                    ' Both dates are reduced to yyyyMMdd so that only the calendar
                                    ' day counts; if the days differ, TxtSerchCount goes up by
                                    ' one, for example from 7 to 8. CDate throws on text that is
                                    ' not a date, and that exception reaches the Catch block after
                                    ' the copy has already succeeded.
                                    strSerchYMDprev = Format(CDate(txtSerchYMDprev.Text), "yyyyMMdd") ' 前回

                                    '-------------------------------------------------------------------------------
                                    '   前回と本日が異なっている場合は
                                    '       調査回数を1増やす
                                    '-------------------------------------------------------------------------------
                                    If strSerchYMD = strSerchYMDprev Then
                                    Else
                                        TxtSerchCount.Text = basComm.pIn2Number(TxtSerchCount.Text) + 1
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If

        Catch ex As Exception
            strMsg = "FileCopy.で処理エラーがありました."
            strMsg = strMsg & ControlChars.NewLine & " " & ex.Message
            strMsg = strMsg & ControlChars.NewLine & "のエラーがありました."
            MessageBox.Show(Me, strMsg, "確認",
                            MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try

    End Function

    '=========================================================
    '機能：フォームの設定情報の保存と復元
    '
    '引数：bolGet   eGet:     設定復元
    '               eSave:    設定保存
    '戻値：なし
    '
    '機能：このフォームでの固有の設定内容をiniフォルダに保存し、復元する
    '
    '備考：
    '=========================================================
    Private Sub GetSaveFormSetting(ByVal bolGet As basComm.eGetSave)
        ' iniフォルダのルートパス
        Dim strCurrentPath As String = basFile.pGetPath2NasubyAppSettingExeRoute()

        ' フルパスのファイル名称
        Dim strFileName As String
        Dim strReadData As String
        Dim intPosition As Integer = 0
        Dim curPosition As Double = 0
        Dim strKEY_ITM As String
        Dim strSetumei As String = ""
        Dim curSetPosition As Double = 0
        Dim strComment As String = ""
        Dim bolSetPosition As Boolean = False


        ' The ini file is named after the running program and this form, joined by an underscore,
        ' so each form keeps its own file in the settings folder.
        strFileName = basFile.pAdd_PathFile(strCurrentPath,
                                            basFile.pGetApp2RouteExecuteName() & "_" &
                                            Me.Name & ".ini")

        ' chkDuplicate is checked before the file is looked for, so without an ini file the option
        ' starts on.
        If bolGet = basComm.eGetSave.eGet Then
            ' 設定の復元
            ' 重複するときは差換回数が多いほうを優先
            chkDuplicate.Checked = True
            ' ファイルの存在チェック
            If IO.File.Exists(strFileName) = False Then
                Exit Sub
            End If

            ' Read as Shift-JIS, the same encoding the save branch writes.
            Dim objReader As New IO.StreamReader(strFileName, System.Text.Encoding.GetEncoding("Shift-JIS"))
            Try
                Do
                    strReadData = objReader.ReadLine()
                    ' ReadLine returns Nothing at the end of the file, and Nothing equals "" in a
                    ' VB string comparison, so the last pass skips parsing and the check below
                    ' ends the loop.
                    If strReadData = "" Then
                    Else
                        intPosition = InStr(strReadData, ":")
                        If intPosition > 0 Then
                            ' Splits at the first colon and keeps the colon in the key. Example:
                            ' 'CHK_DUPLICATE:False' has its colon at position 14, giving the key
                            ' 'CHK_DUPLICATE:' and the value 'False', which unchecks the box;
                            ' lines with other keys, such as the header, are read and ignored.
                            strKEY_ITM = Mid(strReadData, 1, intPosition)
                            strSetumei = Mid(strReadData, intPosition + 1)
                            ' The comparison ignores case, so the 'True' or 'False' that
                            ' Boolean.ToString writes on save reads back correctly; any other text
                            ' counts as False.
                            If UCase(strSetumei) = "TRUE" Then
                                bolSetPosition = True
                            Else
                                bolSetPosition = False
                            End If
                            curSetPosition = basComm.pIn2Number(strSetumei)
                            Select Case strKEY_ITM
                                Case "CHK_DUPLICATE:"

                                    chkDuplicate.Checked = bolSetPosition

                            End Select

                        End If
                    End If

                    If strReadData Is Nothing Then
                        ' 終了する
                        Exit Do
                    End If

                Loop
                objReader.Close()

            Catch ex As Exception
                strComment = "GetSaveFormSetting.Get.で処理エラーがありました."
                strComment = strComment & ControlChars.NewLine & " " & ex.Message
                strComment = strComment & ControlChars.NewLine & "のエラーがありました."
                MessageBox.Show(Me, strComment, "確認",
                                MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End Try
        Else
            ' The old file is deleted first. If it still exists afterwards, because the delete
            ' failed without a message, nothing is written and the previous setting stays.
            If IO.File.Exists(strFileName) Then
                Try
                    IO.File.Delete(strFileName)
                Catch ex As Exception

                End Try
                ' ファイルが削除されていない場合は処理をしない
                If IO.File.Exists(strFileName) Then
                    Exit Sub
                End If
            End If

            ' Overwrites the file with three comment lines and the single CHK_DUPLICATE entry, the
            ' only key that the restore branch acts on.
            Dim objWriter As New IO.StreamWriter(strFileName, False, System.Text.Encoding.GetEncoding("Shift-JIS"))
            Try
                ' コメント行を書く
                objWriter.WriteLine("------------------------------------------------------")
                objWriter.WriteLine("# File Make Date:" & Format(Now, "yyyy/MM/dd HH:mm:ss"))
                objWriter.WriteLine("------------------------------------------------------")
                objWriter.WriteLine("CHK_DUPLICATE:" & chkDuplicate.Checked.ToString())
                objWriter.Close()

            Catch ex As Exception
                strComment = "GetSaveFormSetting.Save.で処理エラーがありました."
                strComment = strComment & ControlChars.NewLine & " " & ex.Message
                strComment = strComment & ControlChars.NewLine & "のエラーがありました."
                MessageBox.Show(Me, strComment, "確認",
                                MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End Try
        End If

    End Sub
End Class
