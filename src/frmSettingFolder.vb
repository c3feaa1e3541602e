' Edits one folder's template settings: a reference-document root folder, a template subfolder
' held relative to that root, a default template file name, a sheet name and three cell/data text
' pairs. On the first Shown event, GetM_FOLDERTemplate reads the record for txtFolderID through
' pMDBGetSettingFolderTemplate, fills the boxes while mbolReadData is raised, and lists the
' template folder's files. Typing, dropping a folder or file, or picking a list entry makes
' CmdSave visible. CmdSave_Click runs ChkForm and then MDBUpdateM_FOLDER, which writes every box
' back to M_FOLDER with one parameterized UPDATE and sets pbolUpdateSetting on success.
Imports System
Imports System.Data
Imports System.Data.OleDb

Imports weldaVex.basFileCheck
Imports weldaVex.basFile
Imports weldaVex.basFileForm
Imports weldaVex.basComm
Imports weldaVex.basCommForm
Imports weldaVex.basCommMsg
Imports System.IO

Public Class frmSettingFolder
    '******************************************************************
    '* (MODULE )frmSettingFolder.vb
    '*
    '* (機能説明内容)
    '* フォルダ毎の設定 : テンプレートの管理
    '*
    '* Jun.03,2021 Add
    '******************************************************************
    Dim mbolShown As Boolean = False : '初期データーのロード済み trueなら
    ''' <summary>
    ''' Reentrancy flag used only by CmdSave_Click: it is raised for the whole save and lowered at
    ''' ExitSub on every path, so a second click during the save returns at once.
    ''' </summary>
    Dim mbolEvents As Boolean = False ' Form毎に用意する (イベントのキャンセル)
    Dim mbolChangeData As Boolean = False ' Form毎に用意する(初期データーから変更があったか)
    ''' <summary>
    ''' Raised while code, not the user, writes the cell and sheet boxes (GetM_FOLDERTemplate,
    ''' TextBoxClearCellSetting), so that TextBoxAll_TextChanged does not reveal CmdSave for those
    ''' writes.
    ''' </summary>
    Dim mbolReadData As Boolean = False ' formにデーター読み込み中

    ''' <summary>
    ''' Screen position passed in by the opening form; it must be set before the form loads, because
    ''' frmSettingFolder_Load copies it to Left and Top only once.
    ''' </summary>
    Public pintLeft As Integer = 0 'Form間の引数 Left
    Public pintTop As Integer = 0 'Form間の引数 Top


    '******************************************************************
    '* (MODULE)frmSettingFolder.Form_Closing()
    '*
    '*Jun.03,2021
    '******************************************************************

    Private Sub frmSettingFolder_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing


    End Sub
    '******************************************************************
    '* (MODULE)frmSettingFolder.Form_Load()
    '*
    '*Jun.03,2021
    '******************************************************************
    Private Sub frmSettingFolder_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.Left = pintLeft
        Me.Top = pintTop

        lblMessage.Visible = False
        ' KeyPreview lets frmSettingFolder_KeyDown see Enter before the focused control does,
        ' which the Enter/Shift+Enter focus movement relies on.
        Me.KeyPreview = True ' 画面フォームのキーイベント

        'DD
        txtFileRefFolder.AllowDrop = True
        ' Each of the three path boxes accepts drops; without AllowDrop, their DragEnter and
        ' DragDrop handlers below would never be raised.
        txtFileRefFolderTemplate.AllowDrop = True
        txtFileTemplateDefault.AllowDrop = True
    End Sub


    '******************************************************************
    '* (MODULE)frmSettingFolder.Form_Shown()
    '*
    '*Jun.03,2021 
    '******************************************************************
    Private Sub frmSettingFolder_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
        ' The database load and the list fill run only on the first Shown; later passes only
        ' re-enable the command buttons and call the message label again.
        If mbolShown Then
        Else
            mbolShown = True ' 複数回起動を避ける
            pDoevents()

            'コマンドボタン使用可
            pEnabledCommandBoutton(Me, False, False, True)

            pShowMessageLabel(Me, lblMessage, True, "準備中です...", 3)
            ''初期データーロード
            pRetVal = Me.GetM_FOLDERTemplate()

            ' CmdSave stays hidden until an edit happens. GetM_FOLDERTemplate also hides it at its
            ' start and its end, so the load itself never counts as a change.
            CmdSave.Visible = False '変更が無い限り

            ' Cleared for this session; only a successful save in CmdSave_Click sets it back to
            ' True.
            pbolUpdateSetting = False
        End If

        'コマンドボタン使用可
        pEnabledCommandBoutton(Me, True, False, True)
        pShowMessageLabel(Me, lblMessage, False, "フォルダ一覧取得中です...", 3)

    End Sub
    '******************************************************************
    '* (MODULE)Form_KeyDown()
    '*
    '* (機能説明)
    '* ENTERキーで 次のコントロールへフォーカスを移動する
    '* Shift + ENTER で 前のコントロールへ
    '*
    '*(戻り) なし.
    '*
    '* 2017.01.29 Add
    '******************************************************************
    Private Sub frmSettingFolder_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Only Enter is handled here. Other keys reach the focused control normally.
        Select Case e.KeyCode

            Case System.Windows.Forms.Keys.Enter
                ' ENTER key
                Dim bolForward As Boolean = Not (e.Modifiers = Keys.Shift)
                ' Shift alone means backward. The arguments are forward, tab-stop only, nested and
                ' wrap, so focus wraps from the last tab stop to the first. Ctrl+Shift+Enter does
                ' not equal Keys.Shift exactly, so it moves forward.
                Me.SelectNextControl(Me.ActiveControl, bolForward, True, True, True)
                ' Handled on KeyDown does not stop the Enter character from being raised as
                ' KeyPress; the cell and sheet boxes swallow that character themselves in
                ' TextBoxAll_KeyPress.
                e.Handled = True
        End Select
    End Sub


    '******************************************************************
    '* (MODULE)CmdSave_Click()
    '*
    '* (機能説明)
    '*  フォルダ毎の設定を保存する
    '*
    '*(戻り) なし.
    '*
    '* Jun.03,2021 
    '******************************************************************
    Private Sub CmdSave_Click(sender As Object, e As EventArgs) Handles CmdSave.Click
        ' Ignores a click while a save is already running.
        If (mbolEvents) Then Exit Sub
        mbolEvents = True

        Dim strErrMsg As String = ""

        'Form チェック
        pRetVal = ChkForm()
        ' ChkForm has already shown its own message box on failure, so this only skips the update
        ' and leaves all boxes as they are.
        If (pRetVal = eRetCode.failed) Then
            GoTo ExitSub
        Else
        End If
        'コマンドボタン使用不可
        pEnabledCommandBoutton(Me, False, False, True)
        '' '
        pShowMessageLabel(Me, lblMessage, True, "保存中です...", 3)

        ''　更新 M_FOLDER  
        pRetVal = Me.MDBUpdateM_FOLDER()
        ' MDBUpdateM_FOLDER shows its own error. On failure, pbolUpdateSetting keeps its previous
        ' value and CmdSave stays visible, so the user can retry.
        If (pRetVal = eRetCode.failed) Then
            GoTo ExitSub
        Else
            pbolUpdateSetting = True '設定を更新した
        End If

' Reached on every path, both check failure and update failure included, so the buttons are
' re-enabled and mbolEvents is cleared in every case.
ExitSub:
        'コマンドボタン使用可
        pEnabledCommandBoutton(Me, True, False, True)
        pShowMessageLabel(Me, lblMessage, False, "フォルダ一覧取得中です...", 3)

        mbolEvents = False
    End Sub

    '******************************************************************
    '* (MODULE)cmdSetTamplateFile_Click()
    '*
    '* (機能説明)
    '*  一覧の選択ファイルをデフォルト・テンプレートとして設定する
    '*
    '*(戻り) なし.
    '*Jun.03,2021 
    '******************************************************************
    Private Sub cmdSetTamplateFile_Click(sender As Object, e As EventArgs) Handles cmdSetTamplateFile.Click
        Dim strExt As String = ""
        Dim strWk As String = ""

        ' An empty list or no selection skips straight to the focus move at ExitSub, without a
        ' message.
        If (lstFilesTemplate.Items.Count = 0) Then
            GoTo ExitSub
        End If

        If (lstFilesTemplate.SelectedIndex = -1) Then
            GoTo ExitSub
        End If
        ' The extension is upper-cased before the comparison, so the check ignores case:
        ' "Form.xlsx" and "FORM.XLSX" pass, while .xls or .xlsm names are rejected with a message.
        strExt = pGetFileName2ExtendNameNet(lstFilesTemplate.Text.Trim).ToUpper
        If (strExt <> "XLSX") Then
            strWk = "拡張子.xlsx以外は対象外です."
            Me.Activate()
            Me.Focus()
            MessageBox.Show(Me, strWk, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            GoTo ExitSub
        End If
        ' The list entry's text is stored as it stands; CmdFileTemplateDefault_Click later joins
        ' it with the root and template folders to open it.
        Me.txtFileTemplateDefault.Text = lstFilesTemplate.Text.Trim
        Me.CmdSave.Visible = True

ExitSub:
        ' Every path, rejections included, ends by moving focus to the first cell box.
        Me.txtCell00.Focus() '次は、セル情報入力
    End Sub

    '******************************************************************

    '******************************************************************
    '* (MODULE)CmdClose_Click()
    '*
    '*(戻り) なし.
    '*
    '* Jun.03,2021 
    '******************************************************************
    Private Sub CmdClose_Click(sender As Object, e As EventArgs) Handles CmdClose.Click
        Me.Close()
    End Sub
    '******************************************************************
    '* (MODULE)CmdFolderOpen_Click()
    '*
    '* (機能説明)
    '* 設定 フォルダパス を開く
    '*
    '*(戻り) なし.
    '*
    '*  Jun.03,2021 
    '******************************************************************
    Private Sub CmdFolderOpen_Click(sender As Object, e As EventArgs) Handles CmdFolderOpen.Click
        Dim strFolder As String = ""

        'フォルダデーター取得
        strFolder = Me.txtFileRefFolder.Text.Trim
        ' With no root set, the desktop is opened instead.
        If strFolder.Length = 0 Then
            pOpenExplorer(pGetPath2DeskTop)
        Else
            pOpenExplorer(strFolder)
        End If
    End Sub
    '******************************************************************
    '* (MODULE)CmdRefFolder_Click()
    '*
    '* (機能説明)
    '* 設定　フォルダパスの参照
    '* フォルダを選択して設定枠へコピー
    '*
    '*(戻り) なし.
    '*
    '* Jun.03,2021 
    '******************************************************************
    Private Sub CmdRefFolder_Click(sender As Object, e As EventArgs) Handles CmdRefFolder.Click
        Dim strFolder As String = ""

        'フォルダデーター取得
        strFolder = Me.txtFileRefFolder.Text.Trim
        ' The folder dialog starts at the current root, or at the desktop when the root box is
        ' empty.
        If strFolder.Length = 0 Then
            strFolder = pGetPath2DeskTop() '未設定なら default 'DeskTop
        End If

        'Folder名 を得る
        strFolder = pOpenFolderDialog("フォルダを選択して下さい.", strFolder, False)
        ' An empty result is taken as a cancel and leaves the root box unchanged.
        If strFolder.Length = 0 Then
            GoTo ExitSub
        End If

        'Folder入力表示
        Me.txtFileRefFolder.Text = strFolder
ExitSub:
    End Sub
    '******************************************************************
    '* (MODULE)CmdFolderOpenTemplate_Click()
    '*
    '* (機能説明)
    '* テンプレートフォルダの配下をオープン
    '*
    '*(戻り) なし.
    '*
    '* Jun.03,2021 
    '******************************************************************
    Private Sub CmdFolderOpenTemplate_Click(sender As Object, e As EventArgs) Handles CmdFolderOpenTemplate.Click
        Dim strFolder As String = ""
        'フォルダデーター取得
        strFolder = Me.txtFileRefFolder.Text.Trim
        If strFolder.Length = 0 Then
            pOpenExplorer(pGetPath2DeskTop)
        Else
            ' Opens the template folder by joining the root with the relative template name from
            ' its box.
            pOpenExplorer(pAdd_PathFileNet(strFolder, Me.txtFileRefFolderTemplate.Text.Trim))
        End If

    End Sub

    '******************************************************************
    '* (MODULE)CmdFileTemplateDefault_Click()
    '*
    '* (機能説明)
    '* テンプレートファイルデフォルトを開く
    '*
    '*(戻り) なし.
    '*
    '* Jun.03,2021 
    '******************************************************************
    Private Sub CmdFileTemplateDefault_Click(sender As Object, e As EventArgs) Handles CmdFileTemplateDefault.Click
        Dim strFolder As String = ""
        Dim strFolderTemplate As String = ""
        Dim strPath As String = ""
        Dim strFileTemplateDefault As String = ""
        Dim strFile As String = ""
        Dim strMsg As String = ""
        'テンプレート配下採取
        strFolder = txtFileRefFolder.Text
        strFolderTemplate = txtFileRefFolderTemplate.Text

        strPath = pAdd_PathFileNet(strFolder, strFolderTemplate) '

        strFileTemplateDefault = txtFileTemplateDefault.Text
        strFile = ""
        strMsg = ""
        strFile = pAdd_PathFileNet(strPath, strFileTemplateDefault)
        ' A missing file produces an error box; an existing one is handed to pOpenExplorer.
        pRetVal = pChk_File(strFile)
        If (pRetVal = eRetCode.failed) Then
            strMsg = "Templateファイル(デフォルト)が存在しません."
            MessageBox.Show(Me, strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Error)
            GoTo ExitSub

        End If

        pOpenExplorer(strFile)
ExitSub:
    End Sub
    '******************************************************************
    '* (MODULE)cmdAddFileNm_Click()
    '*
    '* (機能説明)
    '  ファイル名のキーワードを 説明のセルデータ に設定する。
    '*
    '*(戻り) なし.
    '*
    '* Jun.03,2021 
    '******************************************************************
    Private Sub cmdAddFileNm_Click(sender As Object, e As EventArgs) Handles cmdAddFileNm.Click
        ' Replaces the first data cell with the file-name keyword constant. txtCell00data is one
        ' of the TextChanged boxes, so this also reveals CmdSave.
        Me.txtCell00data.Text = pMSG_KEYWD_FILE_NAME
    End Sub
    '******************************************************************
    '* (MODULE)txtFileRefFolder_DragDrop
    '*
    '* (機能説明)
    '参照文書保管.フォルダに対象フォルダをドロップする.
    '*
    '*(戻り) なし.
    '*
    '* Jun.03,2021 
    '******************************************************************
    Private Sub txtFileRefFolder_DragDrop(sender As Object, e As DragEventArgs) Handles txtFileRefFolder.DragDrop
        ' DragEnter sets an effect only when FileDrop data is present, so a drop reaching here
        ' carries an array of paths.
        Dim fileNames() As String = CType(e.Data.GetData(DataFormats.FileDrop), String())
        Dim attr As FileAttributes = System.IO.FileAttributes.Normal
        Dim strWk As String = "ファイルは追加できません."
        Dim intAdd As Integer = 0
        Dim strFolder As String = ""

        Application.DoEvents()
        ' Only a single dropped item is taken; with two or more, nothing changes.
        If fileNames.Length > 1 Then
            strWk = "複数のフォルダは追加できません."
            Me.Activate()
            Me.Focus()
            MessageBox.Show(Me, strWk, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            GoTo ExitSub
        End If
        attr = System.IO.File.GetAttributes(fileNames(0))
        ' A single item that is not a directory keeps strWk's initial "file" message and is
        ' rejected at the intAdd check below.
        If (attr And FileAttributes.Directory) = FileAttributes.Directory Then ' folder
            strFolder = pIn2String(fileNames(0).Trim(), False, "", False)
            ' Paths containing an apostrophe are rejected.
            If strFolder.IndexOf("'") > -1 Then
                strWk = "'(シングルコーテーション)を含んだ" & vbCrLf &
                        "フォルダは追加できません."
            Else
                Me.txtFileRefFolder.Text = strFolder
                intAdd = 1
                Me.Activate()
                Me.Focus()
                ' The accepted folder is also opened, as a visual check of what was set.
                pOpenExplorer(strFolder)
                Me.CmdSave.Visible = True
            End If


        End If

        ' intAdd stays 0 on every rejection inside the directory test, so one message box shows
        ' whichever reason strWk holds at that point.
        If (intAdd = 0) Then '追加
            Me.Activate()
            Me.Focus()
            MessageBox.Show(Me, strWk, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

ExitSub:
        pDoevents()
    End Sub
    '******************************************************************
    '* (MODULE)txtFileRefFolder_DragEnter
    '*
    '* (機能説明)
    '  参照文書保管.フォルダに対象フォルダをドラッグする.
    '*
    '*(戻り) なし.
    '*
    '* Jun.03,2021 
    '******************************************************************
    Private Sub txtFileRefFolder_DragEnter(sender As Object, e As DragEventArgs) Handles txtFileRefFolder.DragEnter

        ' ファイル (フォルダ) の時、ドラッグ中の効果をコピーにする
        If e.Data.GetDataPresent(DataFormats.FileDrop) = False Then Exit Sub
        ' Copy is the only effect offered, and only for file-system drops. Any other data keeps
        ' the default effect, so no drop follows.
        e.Effect = DragDropEffects.Copy

    End Sub
    '******************************************************************
    '* (MODULE)txtFileRefFolderTemplate_DragDrop
    '*
    '* (機能説明)
    'テンプレート保管.フォルダに対象フォルダをドロップする.
    '*
    '*(戻り) なし.
    '*
    '* Jun.03,2021 
    '******************************************************************
    Private Sub txtFileRefFolderTemplate_DragDrop(sender As Object, e As DragEventArgs) Handles txtFileRefFolderTemplate.DragDrop
        Dim fileNames() As String = CType(e.Data.GetData(DataFormats.FileDrop), String())
        Dim attr As FileAttributes = System.IO.FileAttributes.Normal
        Dim strWk As String = "ファイルは追加できません."
        Dim intAdd As Integer = 0
        Dim strFolderTop As String = ""
        Dim strWork As String = ""

        ' The root is lower-cased so that the containment test below ignores case; the root must
        ' be set before a template folder can be dropped.
        strFolderTop = Me.txtFileRefFolder.Text.Trim.ToLower
        If strFolderTop.Length = 0 Then
            strWk = "参照文書.保管フォルダが未設定です."
            Me.Activate()
            Me.Focus()
            MessageBox.Show(Me, strWk, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Me.txtFileRefFolder.Focus()
            GoTo ExitSub

        End If

        Application.DoEvents()
        If fileNames.Length > 1 Then
            strWk = "複数のフォルダは追加できません."
            Me.Activate()
            Me.Focus()
            MessageBox.Show(Me, strWk, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            GoTo ExitSub
        End If
        attr = System.IO.File.GetAttributes(fileNames(0))
        If (attr And FileAttributes.Directory) = FileAttributes.Directory Then ' folder
            strWork = pIn2String(fileNames(0), False, "", False).ToLower()
            If strWork.IndexOf("'") > -1 Then
                strWk = "'(シングルコーテーション)を含んだ" & vbCrLf &
                        "フォルダは追加できません."
            ElseIf strWork.IndexOf(strFolderTop) = -1 Then
                strWk = "参照文書.保管フォルダ配下のフォルダを指定してください."

            Else
                'Templateフォルダネームへ入力
                Me.txtFileRefFolderTemplate.Text = strWork.Replace(strFolderTop & System.IO.Path.DirectorySeparatorChar, "")
                intAdd = 1
                'テンプレートファイル名を ListBoxへ表示
                pSetTemplateFilesToListBox(fileNames(0), Me.lstFilesTemplate)
                Me.CmdSave.Visible = True
            End If

        End If

        If (intAdd = 0) Then '追加
            Me.Activate()
            Me.Focus()
            MessageBox.Show(Me, strWk, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

ExitSub:
        pDoevents()
    End Sub

    '******************************************************************
    '* (MODULE)txtFileRefFolderTemplate_DragEnter
    '*
    '* (機能説明)
    'テンプレート保管.フォルダに対象フォルダをドラッグする.
    '*
    '*(戻り) なし.
    '*
    '* Jun.03,2021 
    '******************************************************************
    Private Sub txtFileRefFolderTemplate_DragEnter(sender As Object, e As DragEventArgs) Handles txtFileRefFolderTemplate.DragEnter

        ' ファイル (フォルダ) の時、ドラッグ中の効果をコピーにする
        If e.Data.GetDataPresent(DataFormats.FileDrop) = False Then Exit Sub
        e.Effect = DragDropEffects.Copy

    End Sub

    '******************************************************************
    '* (MODULE)txtFileTemplateDefault_DragDrop
    '*
    '* (機能説明)
    '  デフォルト・テンプレートファイル処理
    '*
    '*(戻り) なし.
    '*
    '* Jun.03,2021 
    '******************************************************************
    Private Sub txtFileTemplateDefault_DragDrop(sender As Object, e As DragEventArgs) Handles txtFileTemplateDefault.DragDrop
        Dim fileNames() As String = CType(e.Data.GetData(DataFormats.FileDrop), String())
        Dim attr As FileAttributes = System.IO.FileAttributes.Normal
        Dim strWk As String = "フォルダは追加できません."
        Dim intAdd As Integer = 0
        Dim strFolderTop As String = ""
        Dim strFolderTemplate As String = ""
        Dim strPathFolderTemplate As String = ""
        Dim strWork As String = ""

        ' Root and template names are lower-cased, and the full template path is built before the
        ' checks. The checks then run in order: root set, template name set, template folder
        ' exists, and only then the drop count.
        strFolderTop = Me.txtFileRefFolder.Text.Trim.ToLower
        strFolderTemplate = Me.txtFileRefFolderTemplate.Text.ToLower
        strPathFolderTemplate = pAdd_PathFileNet(strFolderTop, strFolderTemplate)

        If strFolderTop.Length = 0 Then
            strWk = "参照文書.保管フォルダが未設定です."
            Me.Activate()
            Me.Focus()
            MessageBox.Show(Me, strWk, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Me.txtFileRefFolder.Focus()
            GoTo ExitSub

        End If

        If strFolderTemplate.Length = 0 Then
            strWk = "テンプレート保管フォルダが未設定です."
            Me.Activate()
            Me.Focus()
            MessageBox.Show(Me, strWk, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Me.txtFileRefFolderTemplate.Focus()
            GoTo ExitSub

        End If

        If pChk_Folder(strPathFolderTemplate) = eRetCode.failed Then
            strWk = "テンプレート保管フォルダが存在しません."
            Me.Activate()
            Me.Focus()
            MessageBox.Show(Me, strWk, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Me.txtFileRefFolderTemplate.Focus()
            GoTo ExitSub
        End If

        Application.DoEvents()
        If fileNames.Length > 1 Then
            strWk = "複数のファイルは追加できません."
            Me.Activate()
            Me.Focus()
            MessageBox.Show(Me, strWk, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            GoTo ExitSub
        End If

        attr = System.IO.File.GetAttributes(fileNames(0))
        ' A dropped directory falls through with strWk's initial "folder" message and is rejected.
        If (attr And FileAttributes.Directory) = FileAttributes.Directory Then ' folder
        Else
            strWork = pIn2String(fileNames(0), False, "", False).ToLower()
            If strWork.IndexOf("'") > -1 Then
                strWk = "'(シングルコーテーション)を含んだ" & vbCrLf &
                        "フォルダは追加できません."
            ElseIf strWork.IndexOf(strPathFolderTemplate.ToLower) = -1 Then
                strWk = "テンプレート保管フォルダ配下の" & vbCrLf &
                        "フォルダを指定してください."

            Else
                'ファイル名の入力
                Me.txtFileTemplateDefault.Text = pGetFilePathName2FileNameNet(fileNames(0))
                intAdd = 1
                Me.CmdSave.Visible = True
            End If
        End If

        If (intAdd = 0) Then '追加
            Me.Activate()
            Me.Focus()
            MessageBox.Show(Me, strWk, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

ExitSub:
        pDoevents()
    End Sub

    '******************************************************************
    '* (MODULE)txtFileTemplateDefault_DragEnter
    '*
    '* (機能説明)
    '  デフォルト・テンプレートファイル処理
    '*
    '*(戻り) なし.
    '*
    '* Jun.03,2021 
    '******************************************************************
    Private Sub txtFileTemplateDefault_DragEnter(sender As Object, e As DragEventArgs) Handles txtFileTemplateDefault.DragEnter

        ' ファイル (フォルダ) の時、ドラッグ中の効果をコピーにする
        If e.Data.GetDataPresent(DataFormats.FileDrop) = False Then Exit Sub
        e.Effect = DragDropEffects.Copy

    End Sub

    '******************************************************************
    '* (MODULE)TextBoxAll_KeyPress()
    '*
    '* (機能説明)
    '  テキストボックスの共通キー処理.
    '  ENTER KEY, ESC KEY は 無処理
    '*
    '*(戻り) なし.
    '*
    '* Jun.03,2021 
    '******************************************************************

    Private Sub TextBoxAll_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtCell00.KeyPress, txtCell00data.KeyPress, txtCell02data.KeyPress, txtCell02.KeyPress, txtCell01data.KeyPress, txtCell01.KeyPress, txtSheetNm.KeyPress
        ' Shared by the sheet box and the six cell boxes.
        Select Case e.KeyChar

            ' Swallowing character 13 (Enter) and character 27 (Esc) keeps them out of the text.
            ' Focus movement on Enter still comes from frmSettingFolder_KeyDown.
            Case ChrW(13), ChrW(27)
                'ENTER, ESCキーは無処理
                e.Handled = True

            Case Else

        End Select
    End Sub

    '******************************************************************
    '* (MODULE)TextBoxAll_TextChanged()
    '*
    '* (機能説明)
    '  共通テキスト内容の変更の処理.
    '*
    '*(戻り) なし.
    '*
    '* Jun.03,2021 
    '******************************************************************
    Private Sub TextBoxAll_TextChanged(sender As Object, e As EventArgs) Handles txtCell00.TextChanged, txtCell00data.TextChanged, txtCell02data.TextChanged, txtCell02.TextChanged, txtCell01data.TextChanged, txtCell01.TextChanged, txtSheetNm.TextChanged
        ' Only the sheet and cell boxes are wired here. The three path boxes reveal CmdSave
        ' explicitly in their drop handlers instead.
        If Me.mbolReadData = True Then
            '初期時、データー読込中.
        Else
            Me.CmdSave.Visible = True
        End If

    End Sub

    '******************************************************************
    '* (MODULE) ChkForm()
    '*
    '* (機能説明)
    '* データー項目のチェック
    '*
    '*(戻り) eRetCode
    '*
    '* Jun.03,2021
    '******************************************************************
    Private Function ChkForm() As eRetCode
        Dim strErrMsg As String = ""
        Dim strFolderTop As String = "" 'フォルダ
        Dim strFolderTemplate As String = "" 'フォルダ
        Dim bolErr As Boolean = False

        '戻り値をセット
        ChkForm = eRetCode.ok

        strFolderTop = Me.txtFileRefFolder.Text.Trim
        strFolderTemplate = Me.txtFileRefFolderTemplate.Text.Trim

        ' Only the two folders are validated: the root must be non-empty and must exist, then the
        ' template name must be non-empty and root joined with it must exist. The default file,
        ' sheet and cells are not checked.
        Try

            'フォルダー
            If (strFolderTop.Length = 0) Then
                strErrMsg = "参照文書保管.フォルダが未設定です."
                GoTo ExitFunction
            ElseIf (pChk_Folder(strFolderTop) = eRetCode.failed) Then
                strErrMsg = "参照文書保管.フォルダが存在しません."
                GoTo ExitFunction
            End If

            'フォルダー
            If (strFolderTemplate.Length = 0) Then
                strErrMsg = "テンプレート.フォルダが未設定です."
                GoTo ExitFunction
            ElseIf (pChk_Folder(pAdd_PathFileNet(strFolderTop, strFolderTemplate)) = eRetCode.failed) Then
                strErrMsg = "テンプレート.フォルダが存在しません."
                GoTo ExitFunction
            End If

        Catch ex As Exception
            ' Any exception during the checks becomes a message, so the caller sees failed rather
            ' than the exception.
            strErrMsg = "ChkForm.で処理エラーがありました."
            strErrMsg = strErrMsg & vbCrLf & " " & ex.Message
            strErrMsg = strErrMsg & vbCrLf & "のエラーがありました."
            bolErr = True
        End Try

ExitFunction:

        ' One message box covers both the validation and the exception cases, and the caller gets
        ' failed for either.
        If (strErrMsg.Length > 0) Then
            ChkForm = eRetCode.failed
            Me.Activate()
            Me.Focus()
            MessageBox.Show(Me, strErrMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

    End Function
    '******************************************************************
    '* (MODULE)TextBoxClearCellSetting
    '*
    '* (機能説明)
    '  テキストボックスのセルのクリア
    '*
    '*(戻り) なし.
    '*Jun.03,2021 
    '******************************************************************
    Private Sub TextBoxClearCellSetting()

        ' Raising mbolReadData stops each of the cleared boxes from revealing CmdSave one by one.
        ' CmdSave is then shown once at the end, because clearing is itself an unsaved change.
        Me.mbolReadData = True
        ' テキストボックス
        Me.txtSheetNm.Text = ""
        Me.txtCell00.Text = ""
        Me.txtCell00data.Text = ""

        Me.txtCell01.Text = ""
        Me.txtCell01data.Text = ""

        Me.txtCell02.Text = ""
        Me.txtCell02data.Text = ""

        Me.txtSheetNm.Text = ""
        Me.mbolReadData = False

        Me.CmdSave.Visible = True

    End Sub

    '******************************************************************
    '* (MODULE) GetM_FOLDERTemplate()
    '*
    '* (機能説明)
    '* フォルダ毎のテンプレート設定を取得
    '*
    '*(戻り) eRetCode
    '*
    '*Jun.03,2021 
    '******************************************************************
    Private Function GetM_FOLDERTemplate() As eRetCode
        Dim retCode As eRetCode = eRetCode.failed

        Dim udtM_FOLDER As pinfM_FOLDER_Template

        Dim strFolderTemplate As String = ""

        udtM_FOLDER = New pinfM_FOLDER_Template

        Me.CmdSave.Visible = False '変更が無い限り

        '読込中　セット
        udtM_FOLDER.lngFolderID = CLng(pIn2Number(Me.txtFolderID.Text.Trim))

        ' 読込中ON
        Me.mbolReadData = True

        '　設定取得
        retCode = pMDBGetSettingFolderTemplate(udtM_FOLDER, True)
        If (retCode = eRetCode.failed) Then
            GoTo ExitFunction
        End If
        '  必須 フォルダ
        Me.txtFileRefFolder.Text = udtM_FOLDER.strFolderTop
        Me.txtFileRefFolderTemplate.Text = udtM_FOLDER.strFolderTemplate
        Me.txtFileTemplateDefault.Text = udtM_FOLDER.strFileTemplate
        Me.txtSheetNm.Text = udtM_FOLDER.strSheetNm
        Me.txtCell00.Text = udtM_FOLDER.strCell00
        Me.txtCell01.Text = udtM_FOLDER.strCell01

        Me.txtCell02.Text = udtM_FOLDER.strCell02
        Me.txtCell00data.Text = udtM_FOLDER.strCell00data
        Me.txtCell01data.Text = udtM_FOLDER.strCell01data

        Me.txtCell02data.Text = udtM_FOLDER.strCell02data

        'Template
        strFolderTemplate = pAdd_PathFileNet(udtM_FOLDER.strFolderTop, udtM_FOLDER.strFolderTemplate)
        If (strFolderTemplate.Length = 0) Then

            GoTo ExitFunction
        Else
            If pChk_Folder(strFolderTemplate) = eRetCode.failed Then
                GoTo ExitFunction

            End If
            'ファイル名を listboxの表示
            pSetTemplateFilesToListBox(strFolderTemplate, Me.lstFilesTemplate)
        End If
ExitFunction:
        ' Reached on every path, so mbolReadData never stays raised after a load.
        Me.mbolReadData = False

        Me.CmdSave.Visible = False '変更が無い限り

        Return retCode
    End Function
    '******************************************************************
    '* (MODULE) MDBUpdateM_FOLDER()
    '*
    '* (機能説明)
    '* フォルダ毎の設定を更新
    '*
    '*(戻り) eRetCode
    '*Jun.03,2021
    '******************************************************************
    Private Function MDBUpdateM_FOLDER() As eRetCode
        Dim retCode As eRetCode = eRetCode.failed
        Dim strErrMsg As String = ""
        Dim cmdDB As New OleDbCommand
        Dim strSqlCmd As String = ""
        Dim dSysNow As Date = Now()

        ' Holds the folder ID as text despite its name; it is concatenated into the WHERE clause
        ' below.
        Dim lngFolderID As String = ""
        Dim strFolderTop As String = ""
        Dim strFolderTemplate As String = ""
        Dim strFileTemplate As String = ""


        Dim strSheetNm As String = ""
        Dim strCell00 As String = ""
        Dim strCell01 As String = ""
        Dim strCell02 As String = ""
        Dim strCell00data As String = ""
        Dim strCell01data As String = ""
        Dim strCell02data As String = ""

        ' pIn2Number converts the ID box to a number first, so the WHERE clause receives digits
        ' rather than raw text.
        lngFolderID = CStr(pIn2Number(Me.txtFolderID.Text.Trim))
        strFolderTop = Me.txtFileRefFolder.Text.Trim
        strFolderTemplate = Me.txtFileRefFolderTemplate.Text.Trim
        strFileTemplate = Me.txtFileTemplateDefault.Text.Trim
        strSheetNm = Me.txtSheetNm.Text.Trim
        strCell00 = Me.txtCell00.Text.Trim
        strCell01 = Me.txtCell01.Text.Trim
        strCell02 = Me.txtCell02.Text.Trim

        strCell00data = Me.txtCell00data.Text.Trim
        strCell01data = Me.txtCell01data.Text.Trim
        strCell02data = Me.txtCell02data.Text.Trim
        Try

            ' Runs on the shared pDBConn, which this method does not open or close.
            cmdDB.Connection = pDBConn
            strSqlCmd = " UpDate M_FOLDER "
            strSqlCmd = strSqlCmd & " Set "
            ' OleDb binds "?" placeholders by position, not by name. The AddWithValue calls below
            ' must therefore stay in the same order as this SET list, and the "@..." names take no
            ' part in matching.
            strSqlCmd = strSqlCmd & "  参照文書保管フォルダ       = ? "

            strSqlCmd = strSqlCmd & " ,テンプレート保管フォルダ   = ?"

            strSqlCmd = strSqlCmd & " ,テンプレートファイル   = ?"

            strSqlCmd = strSqlCmd & " ,シート名       = ?"
            strSqlCmd = strSqlCmd & " ,セル00         = ?"
            strSqlCmd = strSqlCmd & " ,セル01         = ?"
            strSqlCmd = strSqlCmd & " ,セル02         = ?"
            strSqlCmd = strSqlCmd & " ,セル00データ   = ?"
            strSqlCmd = strSqlCmd & " ,セル01データ   = ?"
            strSqlCmd = strSqlCmd & " ,セル02データ   = ?"

            strSqlCmd = strSqlCmd & " ,up_date        = ?"
            strSqlCmd = strSqlCmd & " ,up_computer    = ? "
            strSqlCmd = strSqlCmd & " ,up_loginuser   = ? "

            strSqlCmd = strSqlCmd & " Where FOLDER_ID =  " & lngFolderID.ToString
            cmdDB.CommandText = strSqlCmd
            cmdDB.Parameters.AddWithValue("@FolderTop", strFolderTop)
            cmdDB.Parameters.AddWithValue("@FolderTemplate", strFolderTemplate)
            cmdDB.Parameters.AddWithValue("@FileTemplate", strFileTemplate)
            cmdDB.Parameters.AddWithValue("@SheetNm", strSheetNm)
            cmdDB.Parameters.AddWithValue("@Cell00", strCell00)
            cmdDB.Parameters.AddWithValue("@Cell01", strCell01)
            cmdDB.Parameters.AddWithValue("@Cell02", strCell02)
            cmdDB.Parameters.AddWithValue("@Cell00data", strCell00data)
            cmdDB.Parameters.AddWithValue("@Cell01data", strCell01data)
            cmdDB.Parameters.AddWithValue("@Cell02data", strCell02data)
            ' The timestamp is sent as a "yyyy/MM/dd HH:mm:ss" string taken from a fresh Now();
            ' dSysNow is not used.
            cmdDB.Parameters.AddWithValue("@up_date", Format(Now(), "yyyy/MM/dd HH:mm:ss"))
            ' Concatenating "" turns a Nothing name into an empty string before it is bound.
            cmdDB.Parameters.AddWithValue("@up_computer", pCompuerName & "")
            cmdDB.Parameters.AddWithValue("@up_loginuser", pCompuerLogInUserName & "")
            ' The affected-row count is not checked, so an ID that matches no row still returns
            ' ok.
            cmdDB.ExecuteNonQuery()
            retCode = eRetCode.ok
        Catch ex As Exception
            strErrMsg = "MDBUpdateM_FOLDER.で処理エラーがありました."
            strErrMsg = strErrMsg & vbCrLf & " " & ex.Message
            strErrMsg = strErrMsg & vbCrLf & "のエラーがありました."
            ' Any failure in building or running the UPDATE is reported here, and retCode stays
            ' failed.
            MessageBox.Show(strErrMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            ' The command is disposed on both success and failure; the shared connection is left
            ' as it is.
            cmdDB.Dispose()
            cmdDB = Nothing
        End Try

        Return retCode
    End Function


End Class
