' A settings dialog that loads stored folder names, the Sakura.exe path, the .bat option and the
' SQL Server connection values into the form, and writes them back when saved. On the first Shown
' event, GetSetting fills the controls while mbolEvents is True, so Text_TextChanged does not
' count the loading as an edit; later edits set mbolChangeData, which CmdClose_Click checks before
' closing. CmdSave_Click validates with ChkFrom and reopens the shared pDBConn when the SQL Server
' checkbox differs from its loaded state in chkSQLServerRead. It then writes the settings and
' closes through CmdClose_Click. ChkDbSetting shows lblConnectSQLServer only after a successful
' connection test, and FormClosing refuses to close while SQL Server mode is on and that label is
' hidden.
Option Explicit On
Option Compare Binary

''' <summary>
''' The caller sets pintLeft and pintTop before showing the form, because the Load event reads them.
''' </summary>
Public Class frmSettingSystem
    ''' <summary>
    ''' 初回処理
    ''' </summary>
    Private mbolShown As Boolean = False

    ''' <summary>
    ''' イベント処理済 (ロード中)
    ''' </summary>
    Private mbolEvents As Boolean = False

    ''' <summary>
    ''' データ変更
    ''' </summary>
    Private mbolChangeData As Boolean = False

    ''' <summary>
    '''  位置（左)
    ''' </summary>
    Public pintLeft As Integer = 0

    ''' <summary>
    '''  位置（上)
    ''' </summary>
    Public pintTop As Integer = 0

    ''' <summary>
    ''' "処理中"
    ''' </summary>
    Const mMSG_処理中 As String = "処理中"

    ''' <summary>
    ''' 閉じる
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub frmSetting_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        ' Closing is blocked only when SQL Server mode is checked and lblConnectSQLServer is
        ' hidden. ChkDbSetting hides that label at the start of every test and shows it only on
        ' success, so an untested or failed configuration keeps the form open.
        If Me.chkSQLServer.Checked = False Then
        Else
            If Me.lblConnectSQLServer.Visible = True Then
            Else
                ' 確認メッセージ
                Dim strMsg As String = ""
                strMsg = "SQL Server接続設定になっています." & vbCrLf
                strMsg += "接続テストを実施してください."

                strMsg += vbCrLf
                strMsg += "画面を閉じることはできません."
                MessageBox.Show(Me, strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ' Cancelling here also stops the Me.Close calls in CmdClose_Click, CmdSave_Click
                ' and CmdUnLock_Click, so those paths can leave the form still open.
                e.Cancel = True
                Exit Sub
            End If

        End If
    End Sub

    ''' <summary>
    ''' Runs before Shown. It only positions the form and sets control defaults; the stored settings
    ''' are loaded later in frmSetting_Shown.
    ''' </summary>
    Private Sub frmSetting_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' フォーム位置(左)
        Me.Left = pintLeft

        ' フォーム位置(上)
        Me.Top = pintTop

        Me.lblMessage.Visible = False

        ' Starts visible so Access mode can close. GetSetting later replaces this with the stored
        ' bolConnectDbTest value.
        Me.lblConnectSQLServer.Visible = True

        ' Sakura.exeをD&Dで入力可能にする
        Me.txtSakura.AllowDrop = True
        ' KeyPreview lets frmSettingSystem_KeyDown see Enter before the focused control does.
        KeyPreview = True
        ' ChkSQLServer_CheckedChanged sets Enabled to match the checkbox, but that handler runs
        ' only when GetSetting actually changes the Checked value.
        Me.panSQLServer.Enabled = False


    End Sub

    ''' <summary>
    ''' 初期設定
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub frmSetting_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' The guard keeps the loading and status display below from running more than once.
        If Me.mbolShown = True Then Exit Sub
        Me.mbolShown = True

        ' Set before GetSetting, so each TextChanged raised while the controls are filled returns
        ' early without marking the data as changed.
        Me.mbolEvents = True

        ' メッセージ
        pShowMessageLabel(Me, Me.lblMessage, True, "準備中です...", 3)


        ' The return code is stored in the shared pRetVal but is not checked here.
        pRetVal = Me.GetSetting()

        Dim strUser As String = ""
        Dim strComputer As String = ""
        ' A Date initialised to Nothing holds Date.MinValue (0001/01/01 00:00:00), the same value
        ' as YmdWork below.
        Dim Ymd As Date = Nothing

        Dim YmdWork As Date = Nothing

        Dim intStatus As Integer = 0
        ' 処理状態
        intStatus = basFileCheck.pMDBGetStatus(strUser, strComputer, Ymd)

        ' A status of 1 shows the processing state in red and offers CmdUnLock. Every other value,
        ' for example 0, shows the waiting state in blue and hides the unlock button.
        Select Case intStatus
            Case 1
                Me.lblStatus.Text = mMSG_処理中
                Me.lblStatus.BackColor = Color.Red
                Me.lblStatus.ForeColor = Color.White
                Me.CmdUnLock.Visible = True

            Case Else
                Me.lblStatus.Text = "処理待ち"
                Me.lblStatus.BackColor = Color.Blue
                Me.lblStatus.ForeColor = Color.White
                Me.CmdUnLock.Visible = False
        End Select

        Me.lblUser.Text = " " & strUser.Trim
        Me.lblComputer.Text = " " & strComputer.Trim
        ' If pMDBGetStatus left Ymd at Date.MinValue, it still equals YmdWork and the label stays
        ' blank. Otherwise the label shows a leading space followed by the date in yyyy/MM/dd
        ' HH:mm:ss form.
        If Ymd = YmdWork Then
            Me.lblYmd.Text = ""
        Else
            Me.lblYmd.Text = " " & Ymd.ToString("yyyy/MM/dd HH:mm:ss")
        End If

        pShowMessageLabel(Me, Me.lblMessage, False, "準備中です...", 3)

        ' Cleared only after all controls are filled, so edits made from now on set
        ' mbolChangeData.
        Me.mbolEvents = False
    End Sub

    ''' <summary>
    ''' キー入力
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub frmSettingSystem_KeyDown(sender As Object,
                                    e As KeyEventArgs) Handles Me.KeyDown
        'Enterキーが押された時はフォーカスを移動する
        If e.KeyCode = Keys.Enter Then
            'Shift+Enterの時はフォーカスを戻す
            Dim bolShift As Boolean = Not (e.Modifiers = Keys.Shift)
            ' The second argument is the direction. It is False only when Modifiers is exactly
            ' Shift, so Shift+Enter moves back while Enter, and Ctrl+Shift+Enter, move forward,
            ' wrapping through tab-stop controls and nested children.
            Me.SelectNextControl(Me.ActiveControl, bolShift, True, True, True)
            'イベント処理をしないようにする
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' 閉じる
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub CmdClose_Click(sender As Object, e As EventArgs) Handles CmdClose.Click
        ' 閉じる

        Dim bolClose As Boolean = False
        Dim strMsg As String = ""
        ' 戻り値
        Dim intRet As MsgBoxResult = MsgBoxResult.No

        ' With no recorded edits, the form closes without asking.
        If Me.mbolChangeData = False Then
            bolClose = True
        Else
            strMsg = "値が変更されています."
            strMsg += vbCrLf & "閉じてもよいですか."
            '  確認メッセージ
            intRet = MessageBox.Show(Me, strMsg, "確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            ' MessageBox.Show returns a DialogResult. It is compared with MsgBoxResult.No; both
            ' enums give No the value 7.
            If intRet = MsgBoxResult.No Then
                Exit Sub

            End If

            bolClose = True
        End If

        If bolClose = True Then
            ' Me.Close still goes through FormClosing, which may cancel it.
            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' 保存
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub CmdSave_Click(sender As Object, e As EventArgs) Handles CmdSave.Click

        Dim bolSave As Boolean = False
        pShowMessageLabel(Me, Me.lblMessage, True, "チェック中です...", 3)
        ' コマンドボタン制御
        pEnabledCommandBoutton(Me, False, False, True)

        ' ChkFrom shows its own warning. On failure nothing is saved; only the button and message
        ' restore at the end of this method runs.
        pRetVal = Me.ChkFrom()
        If pRetVal = eRetCode.failed Then
        Else
            ' chkSQLServerRead holds the checkbox state captured in GetSetting. If it was loaded
            ' as False and is now True, the database is reopened; if they are equal, the save goes
            ' ahead without reconnecting.
            If Me.chkSQLServer.Checked = Me.chkSQLServerRead.Checked Then
                bolSave = True
            Else
                ' SQL Server 接続情報を変更している場合
                pShowMessageLabel(Me, Me.lblMessage, True, "DB再接続中です...", 3)
                ' データベースクローズ
                pDBConn.Close()
                ' The shared connection is closed and disposed before pDBConnect opens it again.
                ' The settings it reads back were stored by the connection test or by unchecking
                ' SQL Server mode.
                pDBConn.Dispose()
                ' ＤＢオープン
                Dim strMsg As String = ""

                Dim infDbSetting As pinfDbSetting = Nothing
                ' DB設定取得
                basFileCheck.pGetSaveSQLServerSetting(eGetSave.eGet, infDbSetting)

                ' If the reconnect fails, the error message from pDBConnect is shown and the
                ' settings file is not written.
                pRetVal = basFileCheck.pDBConnect(infDbSetting, strMsg)
                If pRetVal = eRetCode.ok Then
                    bolSave = True
                Else
                    bolSave = False
                    MessageBox.Show(Me, strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If

            End If

            If bolSave = False Then
            Else
                pShowMessageLabel(Me, Me.lblMessage, True, "保存中です...", 3)
                ' 設定ファイル

                Dim infSetting As pinfSettingFileCheck = Nothing

                '  最初にフォーカスが変わらないとうまくいかないので、フォーカスを設定
                Me.txtFolderChange.Focus()

                '  画面からデータの移し変え
                infSetting.strFolderChange = Me.txtFolderChange.Text.Trim
                infSetting.strFolderSashi = Me.txtFolderSashi.Text.Trim

                ' The connection values are copied from the form as they are now, trimmed, whether
                ' or not they were tested.
                infSetting.bolSQLServer = Me.chkSQLServer.Checked
                infSetting.strIp = Me.TxtIP.Text.Trim
                infSetting.strDataBase = Me.TxtDataBase.Text.Trim
                infSetting.strUser = Me.TxtUser.Text.Trim
                infSetting.strPassword = Me.TxtPassword.Text.Trim

                infSetting.strFileFullSakura = Me.txtSakura.Text.Trim
                infSetting.bolBatOpenSakura = Me.chkBatOpenSakura.Checked

                'SQL Server用に日時型 CDATE Charに変換
                Call basFileCheck.pSetDateCharTopCDATE(Me.chkSQLServer.Checked)

                ' The return code decides whether the form closes. On failure the form stays open
                ' and mbolChangeData keeps its value.
                pRetVal = basFileCheck.pMDBWriteINI_SETTING(infSetting)
                If pRetVal = eRetCode.failed Then
                Else
                    Me.mbolChangeData = False
                    ' mbolChangeData is cleared first, so CmdClose_Click closes without a prompt.
                    ' FormClosing can still cancel, and execution then continues to the restore
                    ' steps below.
                    Me.CmdClose_Click(sender, e)

                End If
            End If

        End If
        ' コマンドボタン制御
        pEnabledCommandBoutton(Me, True, False, True)

        pShowMessageLabel(Me, Me.lblMessage, False, "保存中です...", 3)

    End Sub

    ''' <summary>
    ''' 初期値
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub CmdDefault_Click(sender As Object, e As EventArgs) Handles CmdDefault.Click

        ' 確認メッセージ
        Dim strMsg As String = ""
        ' 戻り値
        Dim intRet As MsgBoxResult = MsgBoxResult.No

        ' Only a Yes answer overwrites the two folder names. Focus moves to txtFolderChange in
        ' both cases.
        strMsg = "初期値を設定します."

        ' 確認メッセージ
        intRet = MessageBox.Show(Me, strMsg, "確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If intRet = MsgBoxResult.No Then
        Else
            ' 画面クリア

            Me.txtFolderChange.Text = "_変更保存フォルダ"
            ' These assignments raise TextChanged outside loading, so they mark the data as
            ' changed and a later close asks for confirmation.
            Me.txtFolderSashi.Text = "_差換えフォルダ"
        End If

        Me.txtFolderChange.Focus()

    End Sub

    ''' <summary>
    ''' ファイルタイプ
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub cmdEditFileType_Click(sender As Object, e As EventArgs) Handles cmdEditFileType.Click
        ' The child form opens at this form's position. This form is hidden until the modal dialog
        ' returns.
        Dim sForm As New frmFileType
        '位置  
        sForm.pintLeft = Me.Left
        sForm.pintTop = Me.Top

        '  フォームを非表示とする
        Me.Visible = False

        '  画面を開く
        sForm.ShowDialog()
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here
        ' explicitly.
        sForm.Dispose()
        Call basComm.pDoevents()

        ' フォームを表示
        Me.Visible = True
        Me.Focus()

        Me.Activate()
        Call basComm.pDoevents()

    End Sub

    ''' <summary>
    ''' 除外拡張子
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub cmdOpenTextEditor_Click(sender As Object, e As EventArgs) Handles cmdOpenTextEditor.Click

        ' 拡張子
        Dim strFile As String = basFileCheck.pGetFileFullTextEditorExtend
        ' 存在チェック
        pRetVal = basFile.pChk_File(strFile)
        ' If the extension file does not exist, it is created. The path is opened afterwards
        ' whatever the creation call returned.
        If pRetVal = eRetCode.ok Then
        Else
            ' 拡張子ファイルの作成
            pRetVal = basFileCheck.pCreateFileFullTextEditorExtend(Me)

        End If

        ' エクスプローラーで開く
        basFile.pOpenExplorer(strFile)

    End Sub

    ''' <summary>
    ''' MDBを開く
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub cmdAccess_Click(sender As Object, e As EventArgs) Handles cmdAccess.Click

        ' In SQL Server mode this variable holds the warning text instead of a path.
        Dim strFile As String = ""
        ' DBを開く

        If Me.chkSQLServer.Checked = True Then
            ' SQLServerの時はエラー
            strFile = "SQL Serverのメンテはできません."
            MessageBox.Show(Me, strFile, "確認", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Else
            ' The database file path is opened only in Access mode.
            strFile = basFileCheck.pGetFileMDB()
            ' エクスプローラーで開く
            basFile.pOpenExplorer(strFile)
        End If
    End Sub

    ''' <summary>
    ''' SQL Serverに接続
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub ChkSQLServer_CheckedChanged(sender As Object, e As EventArgs) Handles chkSQLServer.CheckedChanged
        Dim bolCheck As Boolean = Me.chkSQLServer.Checked

        ' Unchecking immediately saves the current textbox values with both connection flags False
        ' and clears pbolConnectDBSQLServer, so leaving SQL Server mode is stored before Save is
        ' pressed.
        If Me.chkSQLServer.Checked = False Then
            Me.chkSQLServer.BackColor = Me.BackColor
            Dim infDbSetting As pinfDbSetting = Nothing
            Me.SetDbSetting(infDbSetting)
            basFileCheck.pGetSaveSQLServerSetting(eGetSave.eSave, infDbSetting)
            basFileCheck.pbolConnectDBSQLServer = False
        Else
            ' Checking does not test the connection or change lblConnectSQLServer. It fills in the
            ' database name fileCheck when that box is blank.
            Me.chkSQLServer.BackColor = Color.LightGreen
            '  Acsess先の分からないことを防止のため追加
            If Me.TxtDataBase.Text.Trim.Length > 0 Then
            Else
                Me.TxtDataBase.Text = "fileCheck"

            End If
        End If

        ' The connection panel is enabled only while SQL Server mode is on, and focus then moves
        ' to the IP box.
        Me.panSQLServer.Enabled = bolCheck
        If bolCheck = True Then

            Me.TxtIP.Focus()

        End If
    End Sub

    ''' <summary>
    ''' *.batファイルを開くとき、Sakura.exeを利用する
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub chkBatOpenSakura_CheckedChanged(sender As Object, e As EventArgs) Handles chkBatOpenSakura.CheckedChanged

        ' Only the background color changes here. Text_TextChanged also handles this checkbox's
        ' CheckedChanged event and records the edit.
        If Me.chkBatOpenSakura.Checked = False Then

            Me.chkBatOpenSakura.BackColor = Me.BackColor

        Else
            Me.chkBatOpenSakura.BackColor = Color.LightGreen
        End If


    End Sub

    ''' <summary>
    ''' ロック解除
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub CmdUnLock_Click(sender As Object, e As EventArgs) Handles CmdUnLock.Click

        ' The lock is reset only on a Yes answer; a No answer leaves everything as it is.
        Dim intRet As MsgBoxResult = MsgBoxResult.Yes

        Dim strMsg As String = "処理中フラグを強制解除します."

        ' 確認メッセージ
        intRet = MessageBox.Show(Me, strMsg, "確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If intRet = MsgBoxResult.Yes Then
            pShowMessageLabel(Me, Me.lblMessage, True, "更新中です...", 3)

            ' Writes status 0, which frmSetting_Shown displays as waiting. If the write fails, the
            ' labels are left unchanged.
            pRetVal = pMDBWriteStatus(0, True)
            If pRetVal = eRetCode.failed Then
            Else
                Me.lblStatus.Text = "処理待ち"
                Me.lblStatus.BackColor = Color.Blue
                Me.lblStatus.ForeColor = Color.White
                Me.CmdUnLock.Visible = False
            End If

            pShowMessageLabel(Me, Me.lblMessage, False, "更新中です...", 3)
            ' The form closes after the attempt whether or not the write succeeded, unless
            ' FormClosing cancels it.
            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' SQL Serverに接続テスト
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub cmdSQLServerConnect_Click(sender As Object, e As EventArgs) Handles cmdSQLServerConnect.Click
        ' The guard also blocks this button during the Shown initialization, because mbolEvents is
        ' True then.
        If Me.mbolEvents = True Then Exit Sub
        Me.mbolEvents = True
        pShowMessageLabel(Me, Me.lblMessage, True, "接続中です...", 3)

        Dim infDbSetting As pinfDbSetting = Nothing

        ' ChkDbSetting reads the form, tests the connection and shows any error. Only a successful
        ' test, with both connection flags True, is stored through eSave.
        pRetVal = Me.ChkDbSetting(infDbSetting)
        If pRetVal = eRetCode.failed Then
        Else
            basFileCheck.pGetSaveSQLServerSetting(eGetSave.eSave, infDbSetting)
        End If

        pShowMessageLabel(Me, Me.lblMessage, False, "更新中です...", 3)
        Me.mbolEvents = False
    End Sub

    ''' <summary>
    ''' ファイルがドロップされた時のイベントハンドラ
    ''' </summary>
    Private Sub txtSakura_DragDrop(sender As Object, e As DragEventArgs) Handles txtSakura.DragDrop

        'ドロップされたすべてのファイル名を取得する
        Dim fileName As String() = CType(e.Data.GetData(DataFormats.FileDrop), String())

        ' The dropped path's attributes are read into this variable to tell a folder from a file.
        Dim attr As System.IO.FileAttributes =
            System.IO.FileAttributes.Normal

        ' This default message is shown when the single dropped item is a folder, because that
        ' branch leaves intCnt at 0.
        Dim strMsg As String = "フォルダは追加できません."
        Dim intCnt As Integer = 0

        Call System.Windows.Forms.Application.DoEvents()

        ' Dropping several items is rejected outright. Only a drop of exactly one item reaches the
        ' folder and file checks.
        If fileName.Length > 1 Then
            strMsg = "複数のファイルは追加できません."
            MessageBox.Show(Me, strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Else

            'ファイルかフォルダかを判別する
            attr = System.IO.File.GetAttributes(fileName(0))
            ' The Directory bit of the attributes is tested to detect a folder.
            If (attr And IO.FileAttributes.Directory) = IO.FileAttributes.Directory Then
            Else
                'ファイル
                If fileName(0).ToUpper.IndexOf("SAKURA.EXE") = -1 Then
                    ' The test is a case-insensitive substring match on the whole path. For
                    ' example, C:\Tools\sakura.exe uppercases to a string containing SAKURA.EXE
                    ' and is accepted.
                    strMsg = "Sakura.exe以外は追加できません."
                Else
                    ' Setting the text raises TextChanged, which marks the data as changed.
                    Me.txtSakura.Text = fileName(0)
                    intCnt = 1
                End If
            End If


            ' intCnt stays 0 for a rejected folder or file, and the matching message is shown.
            If intCnt = 0 Then
                MessageBox.Show(Me, strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If

        End If

        Call System.Windows.Forms.Application.DoEvents()

    End Sub

    ''' <summary>
    ''' ファイルをD＆D
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub txtFolderSashi_DragEnter(sender As Object, e As DragEventArgs) Handles txtSakura.DragEnter

        'ドラッグされているデータがファイルか調べる
        If e.Data.GetDataPresent(DataFormats.FileDrop) = False Then
            'ファイルではない時は、受け付けない
            Exit Sub
        End If

        'コピーマーク
        e.Effect = DragDropEffects.Copy


    End Sub

    ''' <summary>
    ''' Ｅｎｔｅｒ/ESCキー入力時イベント処理抑止
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub TextBox_KeyPress(sender As Object,
                            e As KeyPressEventArgs) _
        Handles _
            txtFolderChange.KeyPress,
            txtFolderSashi.KeyPress,
            TxtIP.KeyPress,
            TxtDataBase.KeyPress,
            TxtUser.KeyPress,
            TxtPassword.KeyPress
        ' Only Return (character 13) and Escape (character 27) are swallowed in these six boxes;
        ' txtSakura is not among them. Focus movement on Enter still comes from the form's KeyDown
        ' handler.
        If e.KeyChar = ChrW(Keys.Return) OrElse
       e.KeyChar = ChrW(Keys.Escape) Then
            'イベント処理をしないようにする
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' フォーカスGet
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub Text_GotFocus(sender As Object,
                              e As EventArgs) Handles _
                            txtFolderChange.GotFocus,
                            txtFolderSashi.GotFocus,
                            TxtIP.GotFocus,
                            TxtDataBase.GotFocus,
                            TxtUser.GotFocus,
                            TxtPassword.GotFocus

        'フォーカスのあるコントロールを取得
        Dim ctl As TextBox = DirectCast(Me.ActiveControl, TextBox)
        '日本語入力をON（半角全角漢字）
        ctl.ImeMode = ImeMode.[On]
        'テキストがある時は全選択
        If ctl.Text.Length = 0 Then Return
        ' Selecting the whole text lets typing replace the old value. An empty box returns before
        ' this point.
        ctl.SelectAll()

    End Sub

    ''' <summary>
    ''' テキストが変更された
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub Text_TextChanged(sender As Object, e As EventArgs) Handles _
            txtFolderChange.TextChanged,
            txtFolderSashi.TextChanged,
            TxtIP.TextChanged,
            TxtDataBase.TextChanged,
            TxtUser.TextChanged,
            TxtPassword.TextChanged,
            txtSakura.TextChanged,
            chkBatOpenSakura.CheckedChanged

        ' Changes raised while mbolEvents is True are ignored. chkSQLServer is not in the handled
        ' list, so toggling it alone does not set mbolChangeData.
        If Me.mbolEvents = True Then Return

        Me.mbolChangeData = True

    End Sub

    ''' <summary>
    ''' DB項目をChkする
    ''' </summary>
    ''' <param name="rinfDb"></param>
    Private Function ChkDbSetting(ByRef rinfDb As pinfDbSetting) As eRetCode

        ' The result becomes failed whenever a message is produced, either by a validation failure
        ' or by an exception.
        ChkDbSetting = eRetCode.ok
        ' メッセージ
        Dim strMsg As String = ""
        Dim bolErr As Boolean = False

        ' The label is hidden and the global flag cleared first, so any failure leaves SQL Server
        ' mode unconfirmed and FormClosing blocks the close.
        Me.lblConnectSQLServer.Visible = False
        Me.SetDbSetting(rinfDb)

        basFileCheck.pbolConnectDBSQLServer = False
        ' SQLServer接続テスト
        Try
            ' Fields are checked in order and the first empty one wins. For example, if IP is
            ' filled and the database name is blank, that message is shown, focus moves to
            ' TxtDataBase, and no connection is attempted.
            If rinfDb.strHostName.Length = 0 Then
                strMsg = "サーバーIPが未設定です."
                Me.TxtIP.Focus()
            ElseIf rinfDb.strDBname.Length = 0 Then
                strMsg = "データベース名が未設定です."
                Me.TxtDataBase.Focus()
            ElseIf rinfDb.strUserName.Length = 0 Then
                strMsg = "ユーザー名が未設定です."
                Me.TxtUser.Focus()
            ElseIf rinfDb.strPassword.Length = 0 Then
                strMsg = "パスワードが未設定です."
                Me.TxtPassword.Focus()
            Else
                pRetVal = basOLESQLServer.pOLEDBConnectSQLServer(rinfDb.strHostName,
                                                    rinfDb.strDBname, rinfDb.strUserName,
                                                   rinfDb.strPassword,
                                                   pDBConn, False)
                If pRetVal = eRetCode.failed Then
                    strMsg = "SQLServer接続に失敗しました."
                    strMsg += vbCrLf & "設定を確認してください."
                    Me.TxtIP.Focus()
                Else
                    'SQLServer接続に成功
                    rinfDb.bolConnectDb = True
                    ' Both flags set here are saved by cmdSQLServerConnect_Click.
                    rinfDb.bolConnectDbTest = True
                    Me.lblConnectSQLServer.Visible = True

                    'SQLServer接続に成功
                    basFileCheck.pbolConnectDBSQLServer = True
                End If
            End If

        Catch ex As Exception
            strMsg = "ChkDbSetting.で処理エラーがありました."
            strMsg += vbCrLf & " " & ex.Message
            strMsg += vbCrLf & "のエラーがありました."

            MessageBox.Show(Me, strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' The exception message was already shown, so the final check only returns failed
            ' without a second dialog.
            bolErr = True
        End Try

        ' An empty message means every field was present and the connection succeeded.
        If strMsg.Length = 0 Then
        ElseIf bolErr = True Then
            ChkDbSetting = eRetCode.failed
        Else
            ' 不具合の場合示す
            MessageBox.Show(Me, strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ChkDbSetting = eRetCode.failed
        End If

    End Function

    ''' <summary>
    ''' Form→Setting
    ''' </summary>
    ''' <param name="rinfDb">DB設定</param>
    Private Sub SetDbSetting(ByRef rinfDb As pinfDbSetting)

        ' Both flags start False. Only a successful test in ChkDbSetting sets them True.
        rinfDb.bolConnectDb = False
        rinfDb.bolConnectDbTest = False

        rinfDb.strHostName = Me.TxtIP.Text.Trim
        rinfDb.strDBname = Me.TxtDataBase.Text.Trim
        rinfDb.strUserName = Me.TxtUser.Text.Trim
        rinfDb.strPassword = Me.TxtPassword.Text.Trim

    End Sub


    ''' <summary>
    ''' Check From
    ''' </summary>
    ''' <returns>eRetCode</returns>
    Private Function ChkFrom() As eRetCode
        ' Checks run in order and the first failure sets the message and the focus. The
        ' invalid-character checks are given the untrimmed text.
        ChkFrom = eRetCode.ok

        Dim strMsg As String = ""

        Try

            If Me.txtFolderChange.Text.Trim.Length = 0 Then
                strMsg = "変更保存フォルダ名が未設定です."
                Me.txtFolderChange.Focus()

            ElseIf Me.txtFolderSashi.Text.Trim.Length = 0 Then
                strMsg = "差換えフォルダ名が未設定です."
                Me.txtFolderSashi.Focus()

            ElseIf basFile.pChkFileName2InvalidChar(Me.txtFolderChange.Text,
                                                      False) = eRetCode.failed Then
                strMsg = "変更保存フォルダ名に"
                strMsg += "使用できない文字が含まれています."
                ' Chr(34) is the double-quote character, so the message lists \ / : * ? " < > |.
                strMsg += vbCrLf & "\ / : * ? " & Chr(34) & " < > | "
                strMsg += vbCrLf & "は使えません."
                Me.txtFolderChange.Focus()
            ElseIf basFile.pChkFileName2InvalidChar(Me.txtFolderSashi.Text,
                                                      False) = eRetCode.failed Then
                strMsg = "差換えフォルダ名に"
                strMsg += "使用できない文字が含まれています."
                strMsg += vbCrLf & "\ / : * ? " & Chr(34) & " < > | "
                strMsg += vbCrLf & "は使えません."
                Me.txtFolderSashi.Focus()
            End If


        Catch ex As Exception
            ' The exception text goes into strMsg, so it is shown by the same warning below and
            ' the result is failed.
            strMsg = "ChkFrom.で処理エラーがありました."
            strMsg += vbCrLf & " " & ex.Message
            strMsg += vbCrLf & "のエラーがありました."

        End Try


        ' Any message means failure and is shown once here.
        If strMsg.Length > 0 Then
            MessageBox.Show(Me, strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Warning)

            ChkFrom = eRetCode.failed

        End If

    End Function

    ''' <summary>
    ''' 設定
    ''' </summary>
    Private Function GetSetting() As eRetCode
        ' Callers must not rely on this return code; frmSetting_Shown ignores it.
        GetSetting = eRetCode.failed
        '　設定情報取得
        Dim infSetting As pinfSettingFileCheck = Nothing
        Dim infDb As pinfDbSetting = Nothing

        ' 現在の管理情報を取得
        pRetVal = basFileCheck.pMDBGetINI_SETTING(infSetting, True)

        ' 設定情報
        Me.txtFolderChange.Text = infSetting.strFolderChange              ' 変更保存フォルダ名
        Me.txtFolderSashi.Text = infSetting.strFolderSashi                '差換えフォルダ名

        Me.txtSakura.Text = infSetting.strFileFullSakura
        ' Setting this checkbox may run chkBatOpenSakura_CheckedChanged for its color. The change
        ' flag stays off because mbolEvents is True.
        Me.chkBatOpenSakura.Checked = infSetting.bolBatOpenSakura

        'SQLServerか
        basFileCheck.pGetSaveSQLServerSetting(eGetSave.eGet, infDb)

        '  チェックボックス.DBに接続  
        Me.chkSQLServer.Checked =
        infDb.bolConnectDb
        ' 接続OK　（初期は接続NG) 
        Me.lblConnectSQLServer.Visible = infDb.bolConnectDbTest

        '  IP
        Me.TxtIP.Text =
        infDb.strHostName
        '   データベース名
        Me.TxtDataBase.Text =
        infDb.strDBname
        '   ユーザー名
        Me.TxtUser.Text =
        infDb.strUserName
        '   パスワード
        Me.TxtPassword.Text =
        infDb.strPassword

        'Access or SQLS
        Me.chkSQLServerRead.Checked = Me.chkSQLServer.Checked
    End Function


End Class
