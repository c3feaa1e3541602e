' Edits the per-folder table of seven status slots, each made of a display name, a status code
' chosen from a combo, and a back and font colour, plus three extra colour pairs. When the form is
' shown, MDBGetStatusDiv loads the slot data for the folder ID in txtFolderID and copies the
' loaded names and codes into the Prev text boxes. Saving runs ChkForm to validate and collect the
' values into a pinfStatusDiv, and stores them with pMDBUpdateDivStatus. MDBUpdateFileStatusDiv
' then renames the status text of that folder's files in T_FILEINFO by matching each slot's Prev
' name, and only after that do the Prev boxes take the new values. mbolEvents blocks a second save
' while one runs, and mMSG_SPACE is the on-screen marker for a slot name that is meant to be
' blank.
Imports System.Data.OleDb
''' <summary>
''' The Prev text boxes are the form's record of what is stored: every change check and every file
''' rename depends on them matching the database.
''' </summary>
Public Class frmStatusDiv

#Region "定数定義"
    ''' <summary>
    ''' 表示済みか?
    ''' </summary>
    Private mbolShown As Boolean = False
    ''' <summary>
    ''' フォーム 終了時、申請書コメント変更時、CheckChang が出るけど、
    ''' それを伴う処理中は、イベント処理したくないときに使用
    ''' </summary>
    Private mbolEvents As Boolean = False
    ''' <summary>
    ''' SPACEは、
    ''' DBにNULLかスペースの場合、
    ''' で、つかう
    ''' </summary>
    Const mMSG_SPACE As String = "@空白@"
#End Region

#Region "フォーム"
    ''' <summary>
    ''' フォーム Close時、画面サイズ記憶、ログファイル削除
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmStatusDiv_FormClosing(ByVal sender As System.Object,
                                         ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Uses the same flag arguments as the eGet call in Load; keep the two calls in step when
        ' changing which settings are kept.
        pGetSaveFormSetting(basComm.eGetSave.eSave, Me, False, False, True, False, False, False, False, False)
        ' The error log written by PutErrLogView is removed on close; the message returned in
        ' strErrMsg is not checked.
        Dim strLogFileNm As String = GetLogFileNm()
        Dim strErrMsg As String = ""
        Call pFileDelete(strLogFileNm, strErrMsg)
    End Sub
    ''' <summary>
    ''' フォーム LOAD時の処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmStatusDiv_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Restores the window settings saved by the eSave call in FormClosing.
        Call pGetSaveFormSetting(basComm.eGetSave.eGet, Me, False, False, True, False, False, False, False, False)
        ' Combos are filled here, before Shown, because MDBGetStatusDiv selects entries in them by
        ' code.
        Call SetComboBox()
        ' KeyPreview lets frmStatusDiv_KeyDown see Enter before the focused control does.
        Me.KeyPreview = True
    End Sub
    ''' <summary>
    ''' フォーム KeyDown
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmStatusDiv_KeyDown(ByVal sender As Object,
                                     ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' The value is True when Shift is not held and is passed as SelectNextControl's
            ' forward argument, so Enter moves to the next control and Shift+Enter moves back.
            Dim reverse As Boolean = _
                (e.Modifiers <> Keys.Shift)
            ' The remaining flags limit the move to tab stops, include nested controls and wrap
            ' from the last control to the first.
            SelectNextControl(ActiveControl, reverse, True, True, True)
            ' Marking the key handled stops Enter from also reaching the focused control.
            e.Handled = True
        End If
    End Sub
    Private Sub frmStatusDiv_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        ' mbolShown keeps the database load from running more than once for this instance.
        If mbolShown = True Then
        Else
            mbolShown = True
            ' 再表示
            Call pShowMessageLabel(Me, lblMessage, True, "準備中です...", 3)
            ' txtFolderID must already hold the folder ID when the form is shown, because it is
            ' read here and not in Load; the result goes to the shared pRetVal and is not acted
            ' on.
            pRetVal = MDBGetStatusDiv(txtFolderID.Text)
            Call pShowMessageLabel(Me, lblMessage, False, "準備中です...", 3)
        End If
    End Sub
#End Region

#Region "ボタンイベント"
    ''' <summary>
    ''' 閉じる
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub CmdClose_Click(sender As Object, e As EventArgs) Handles CmdClose.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' ボタン保存クリック
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub CmdSave_Click(sender As Object, e As EventArgs) Handles CmdSave.Click
        ' mbolEvents is True for the whole save, so a click that arrives while messages are
        ' processed during the save is ignored instead of starting a second one.
        If mbolEvents = True Then Exit Sub
        Dim strMsg As String
        Dim rDiv As basFileCheck.pinfStatusDiv
        rDiv = New basFileCheck.pinfStatusDiv
        '
        strMsg = "変更を保存します."

        ' 入力チェック
        pRetVal = ChkForm(rDiv)
        ' ChkForm fills rDiv only when validation passes; on failure it has already shown the
        ' message and the error log, and nothing is written.
        If pRetVal = eRetCode.failed Then
        Else
            '
            Dim ret As MsgBoxResult = MsgBoxResult.Yes
            strMsg = "値の変更がありました."
            strMsg &= ControlChars.CrLf & "登録しますか?"
            strMsg &= ControlChars.CrLf & "登録後、ファイル毎の状態名も変更します."
            ' MessageBox.Show returns a DialogResult, which is compared with MsgBoxResult here;
            ' the No members of both enums share the value 7, so the test works.
            ret = MessageBox.Show(Me, strMsg, "確認",
                                    MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If ret = MsgBoxResult.No Then
            Else
                '
                mbolEvents = True
                ' Buttons are disabled and a status message shown before any database call; both
                ' are undone in the tail of this handler.
                Call pEnabledCommandBoutton(Me, False, False, True)
                Call pShowMessageLabel(Me, lblMessage, True, "保存中です...", 3)
                '
                pRetVal = pMDBUpdateDivStatus(rDiv)
                ' The slot table is written first; the file pass below runs only if that write
                ' succeeded.
                If pRetVal = eRetCode.failed Then
                Else
                    ' bolChangeData counts names and codes only, so a save that changes nothing
                    ' but colours skips the T_FILEINFO pass.
                    If rDiv.bolChangeData = False Then
                    Else
                        '
                        pRetVal = MDBUpdateFileStatusDiv(txtFolderID.Text, False)
                        ' MDBUpdateFileStatusDiv runs with bolAllUpdate False, so only slots whose
                        ' name differs from its Prev box issue an UPDATE. The Prev boxes are
                        ' refreshed only after it succeeds, because it finds file rows by the old
                        ' name held in Prev; refreshing them earlier would leave a retry nothing
                        ' to match. Prev receives the stored form of the name, in which the blank
                        ' marker has become an empty string.
                        If pRetVal = eRetCode.failed Then
                        Else
                            '
                            txtDiv01Prev.Text = rDiv.strDiv01
                            txtDiv02Prev.Text = rDiv.strDiv02
                            txtDiv03Prev.Text = rDiv.strDiv03
                            txtDiv04Prev.Text = rDiv.strDiv04
                            txtDiv05Prev.Text = rDiv.strDiv05
                            txtDiv06Prev.Text = rDiv.strDiv06
                            txtDiv07Prev.Text = rDiv.strDiv07
                            '
                            txtDiv01flgPrev.Text = rDiv.intDiv01flg.ToString
                            txtDiv02flgPrev.Text = rDiv.intDiv02flg.ToString
                            txtDiv03flgPrev.Text = rDiv.intDiv03flg.ToString
                            txtDiv04flgPrev.Text = rDiv.intDiv04flg.ToString
                            txtDiv05flgPrev.Text = rDiv.intDiv05flg.ToString
                            txtDiv06flgPrev.Text = rDiv.intDiv06flg.ToString
                            txtDiv07flgPrev.Text = rDiv.intDiv07flg.ToString
                        End If
                    End If
                    '
                    pReloadStatusDiv = True
                End If
            End If
        End If
        '
        Call pShowMessageLabel(Me, lblMessage, False, "保存中です...", 3)
        ' This tail runs on every path, including a validation failure and a No answer, so the
        ' buttons come back and mbolEvents is cleared however the save ended.
        Call pEnabledCommandBoutton(Me, True, False, True)
        mbolEvents = False
    End Sub

    ''' <summary>
    ''' Re-applies every slot to the folder's files without writing the slot table: with
    ''' bolAllUpdate True, all seven UPDATEs run even for unchanged names. Because the new value
    ''' comes from the text boxes, names edited but not yet saved are also written to the files.
    ''' Example: a file whose 状態 equals slot 2's Prev name and whose 状態番号 is Null ends with 状態番号 2.
    ''' </summary>
    Private Sub CmdSaveHosei_Click(sender As Object, e As EventArgs) Handles CmdSaveHosei.Click
        If mbolEvents = True Then Exit Sub
        Dim strMsg As String
        '
        strMsg = "確認状態の補正をします."

        Dim ret As MsgBoxResult = MsgBoxResult.No
        ret = MessageBox.Show(Me, strMsg, "確認",
                              MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If ret = MsgBoxResult.No Then
        Else
            '
            mbolEvents = True
            Call pEnabledCommandBoutton(Me, False, False, True)
            Call pShowMessageLabel(Me, lblMessage, True, "保存中です...", 3)

            ' The result is not reported further; on failure MDBUpdateFileStatusDiv has already
            ' shown its own message.
            pRetVal = MDBUpdateFileStatusDiv(txtFolderID.Text, True)
            If pRetVal = eRetCode.failed Then
                '中止
            Else
            End If
        End If
        '
        Call pShowMessageLabel(Me, lblMessage, False, "保存中です...", 3)
        Call pEnabledCommandBoutton(Me, True, False, True)
        mbolEvents = False
    End Sub
    ''' <summary>
    ''' 初期値
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmdDefault_Click(sender As Object, e As EventArgs) Handles cmdDefault.Click
        Dim ret As MsgBoxResult = MsgBoxResult.No
        Dim strMsg As String = "初期値を設定します."
        ' Only the seven names are replaced from pSetDivDefault; codes, colours and Prev boxes
        ' stay as they are, and the defaults reach the database only through a later save.
        Dim rDiv As New basFileCheck.pinfStatusDiv
        ret = MessageBox.Show(Me, strMsg, "確認",
                              MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If ret = MsgBoxResult.No Then
        Else
            '
            pSetDivDefault(rDiv)
            txtDiv01.Text = rDiv.strDiv01
            txtDiv02.Text = rDiv.strDiv02
            txtDiv03.Text = rDiv.strDiv03
            txtDiv04.Text = rDiv.strDiv04
            txtDiv05.Text = rDiv.strDiv05
            txtDiv06.Text = rDiv.strDiv06
            txtDiv07.Text = rDiv.strDiv07
        End If
        ' Focus returns to the first name whether or not the user confirmed.
        txtDiv01.Focus()
    End Sub

    ''' <summary>
    ''' ボタン該当数クリック
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub CmdGetCount_Click(sender As Object, e As EventArgs)

    End Sub
#End Region

#Region "スペースダブルクリック"
    Private Sub lblSpace_DoubleClick(sender As Object, e As EventArgs) Handles lblSpace01.DoubleClick,
                                                                               lblSpace02.DoubleClick,
                                                                               lblSpace03.DoubleClick,
                                                                               lblSpace04.DoubleClick,
                                                                               lblSpace05.DoubleClick,
                                                                               lblSpace06.DoubleClick,
                                                                               lblSpace07.DoubleClick
        ' The sender's control name, lower-cased, picks which name box receives the blank marker;
        ' sender is typed Object, so .name is resolved by late binding at run time.
        Select Case sender.name.ToString.ToLower
            Case "lblspace01"
                txtDiv01.Text = mMSG_SPACE
                txtDiv01.Focus()
            Case "lblspace02"
                txtDiv02.Text = mMSG_SPACE
                txtDiv02.Focus()
            Case "lblspace03"
                txtDiv03.Text = mMSG_SPACE
                txtDiv03.Focus()
            Case "lblspace04"
                txtDiv04.Text = mMSG_SPACE
                txtDiv04.Focus()
            Case "lblspace05"
                txtDiv05.Text = mMSG_SPACE
                txtDiv05.Focus()
            Case "lblspace06"
                txtDiv06.Text = mMSG_SPACE
                txtDiv06.Focus()
            Case "lblspace07"
                txtDiv07.Text = mMSG_SPACE
                txtDiv07.Focus()
        End Select
    End Sub

    Private Sub lblSpace07_DoubleClick(sender As Object, e As EventArgs) Handles lblSpace07.DoubleClick
        txtDiv07.Text = mMSG_SPACE
        txtDiv07.Focus()
    End Sub
    Private Sub lblSpace06_DoubleClick(sender As Object, e As EventArgs) Handles lblSpace06.DoubleClick
        txtDiv06.Text = mMSG_SPACE
        txtDiv06.Focus()
    End Sub
    Private Sub lblSpace05_DoubleClick(sender As Object, e As EventArgs) Handles lblSpace05.DoubleClick
        txtDiv05.Text = mMSG_SPACE
        txtDiv05.Focus()
    End Sub
    Private Sub lblSpace04_DoubleClick(sender As Object, e As EventArgs) Handles lblSpace04.DoubleClick
        txtDiv04.Text = mMSG_SPACE
        txtDiv04.Focus()
    End Sub
    Private Sub lblSpace03_DoubleClick(sender As Object, e As EventArgs) Handles lblSpace03.DoubleClick
        txtDiv03.Text = mMSG_SPACE
        txtDiv03.Focus()
    End Sub
    Private Sub lblSpace02_DoubleClick(sender As Object, e As EventArgs) Handles lblSpace02.DoubleClick
        txtDiv02.Text = mMSG_SPACE
        txtDiv02.Focus()
    End Sub
    Private Sub lblSpace01_DoubleClick(sender As Object, e As EventArgs) Handles lblSpace01.DoubleClick
        txtDiv01.Text = mMSG_SPACE
        txtDiv01.Focus()
    End Sub
#End Region

#Region "色ダブルクリック"
    Private Sub lblCurr_DoubleClick(sender As Object, e As EventArgs) Handles lbl01.DoubleClick,
                                                                              lbl02.DoubleClick,
                                                                              lbl03.DoubleClick,
                                                                              lbl04.DoubleClick,
                                                                              lbl05.DoubleClick,
                                                                              lbl06.DoubleClick,
                                                                              lbl07.DoubleClick,
                                                                              lblUnMatch.DoubleClick,
                                                                              lblFileDel.DoubleClick,
                                                                              lblToday.DoubleClick
        ' The double-clicked label is both the source of the starting colours and the place the
        ' chosen colours are written back.
        Dim objLbl As Label = CType(sender, Label)
        ' The shared pColorBack and pColorFont carry colours into and out of frmColor; seeding
        ' them with the label's colours means a dialog that leaves them untouched gives the same
        ' colours back.
        pColorBack = objLbl.BackColor
        pColorFont = objLbl.ForeColor
        Dim objFrm As New frmColor
        ' The dialog is given this form's position through pintLeft and pintTop.
        objFrm.pintLeft = Me.Left
        objFrm.pintTop = Me.Top
        objFrm.lblActive.BackColor = objLbl.BackColor
        objFrm.lblActive.ForeColor = objLbl.ForeColor
        ' ShowDialog blocks until frmColor closes, so the shared colours are read back only after
        ' the choice is made; the new colours live on the label and reach the database only
        ' through ChkForm on the next save.
        objFrm.ShowDialog()
        objFrm.Dispose()
        objLbl.BackColor = pColorBack
        objLbl.ForeColor = pColorFont
    End Sub
#End Region

#Region "テキストボックス"

    ''' <summary>
    ''' txt KeyPress
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub TextBox_KeyPress(ByVal sender As Object,
                                 ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDiv07.KeyPress,
                                                                                            txtDiv06.KeyPress,
                                                                                            txtDiv05.KeyPress,
                                                                                            txtDiv04.KeyPress,
                                                                                            txtDiv03.KeyPress,
                                                                                            txtDiv02.KeyPress,
                                                                                            txtDiv01.KeyPress
        ' Enter and Esc characters are swallowed so the name boxes take no action on them; moving
        ' focus on Enter is done by frmStatusDiv_KeyDown.
        If e.KeyChar = ControlChars.Cr OrElse
            e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Text GotFocus
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Text_GotFocus(sender As Object, e As EventArgs) Handles txtDiv07.GotFocus,
                                                                        txtDiv06.GotFocus,
                                                                        txtDiv05.GotFocus,
                                                                        txtDiv04.GotFocus,
                                                                        txtDiv03.GotFocus,
                                                                        txtDiv02.GotFocus,
                                                                        txtDiv01.GotFocus
        ' ActiveControl is used instead of sender, so the box receiving focus must already be the
        ' active control; IME is turned on for Japanese input, and an existing value is selected
        ' so typing replaces it.
        Dim objText As TextBox = CType(Me.ActiveControl, TextBox)
        objText.ImeMode = ImeMode.On
        If objText.Text.Length = 0 Then
        Else
            objText.SelectAll()
        End If
    End Sub

#End Region

#Region "フォーム上の処理"
    ''' <summary>
    ''' Validates the seven slots and returns failed after showing the errors; only when no error is
    ''' found does it fill rDiv with names, codes and colour values.
    ''' </summary>
    Private Function ChkForm(ByRef rDiv As basFileCheck.pinfStatusDiv) As eRetCode
        ChkForm = eRetCode.ok
        '
        Dim errMsg As String = ""
        Dim errCode As New List(Of String)
        Dim intError As Integer = 0
        Dim intChange As Integer = 0
        Dim Div As String() = Nothing
        Dim DivCode As Integer() = Nothing
        Dim DivPrev As String() = Nothing
        Dim DivCodePrev As Integer() = Nothing
        Dim int処理中 As Integer = 0
        Dim in完了 As Integer = 0
        '
        Div = New String(6) {}
        ' Each array has seven entries, index 0 to 6, one per slot.
        DivPrev = New String(6) {}
        DivCode = New Integer(6) {}
        DivCodePrev = New Integer(6) {}
        ' The same pIn2String call is applied to the current and the stored names, so both sides
        ' of the comparison are in the same form.
        Div(0) = pIn2String(txtDiv01.Text.Trim, False, "", False)
        Div(1) = pIn2String(txtDiv02.Text.Trim, False, "", False)
        Div(2) = pIn2String(txtDiv03.Text.Trim, False, "", False)
        Div(3) = pIn2String(txtDiv04.Text.Trim, False, "", False)
        Div(4) = pIn2String(txtDiv05.Text.Trim, False, "", False)
        Div(5) = pIn2String(txtDiv06.Text.Trim, False, "", False)
        Div(6) = pIn2String(txtDiv07.Text.Trim, False, "", False)
        DivPrev(0) = pIn2String(txtDiv01Prev.Text.Trim, False, "", False)
        DivPrev(1) = pIn2String(txtDiv02Prev.Text.Trim, False, "", False)
        DivPrev(2) = pIn2String(txtDiv03Prev.Text.Trim, False, "", False)
        DivPrev(3) = pIn2String(txtDiv04Prev.Text.Trim, False, "", False)
        DivPrev(4) = pIn2String(txtDiv05Prev.Text.Trim, False, "", False)
        DivPrev(5) = pIn2String(txtDiv06Prev.Text.Trim, False, "", False)
        DivPrev(6) = pIn2String(txtDiv07Prev.Text.Trim, False, "", False)
        ' The combo text has the 'NN:name' form built by SetComboBox and is split on ':' to get
        ' the code, while the stored code comes from the plain number in the Prev box.
        DivCode(0) = CInt(pIn2Number(pGetCodeNameToCode(cmbDiv01flg.Text, ":")))
        DivCode(1) = CInt(pIn2Number(pGetCodeNameToCode(cmbDiv02flg.Text, ":")))
        DivCode(2) = CInt(pIn2Number(pGetCodeNameToCode(cmbDiv03flg.Text, ":")))
        DivCode(3) = CInt(pIn2Number(pGetCodeNameToCode(cmbDiv04flg.Text, ":")))
        DivCode(4) = CInt(pIn2Number(pGetCodeNameToCode(cmbDiv05flg.Text, ":")))
        DivCode(5) = CInt(pIn2Number(pGetCodeNameToCode(cmbDiv06flg.Text, ":")))
        DivCode(6) = CInt(pIn2Number(pGetCodeNameToCode(cmbDiv07flg.Text, ":")))
        DivCodePrev(0) = CInt(pIn2Number(txtDiv01flgPrev.Text))
        DivCodePrev(1) = CInt(pIn2Number(txtDiv02flgPrev.Text))
        DivCodePrev(2) = CInt(pIn2Number(txtDiv03flgPrev.Text))
        DivCodePrev(3) = CInt(pIn2Number(txtDiv04flgPrev.Text))
        DivCodePrev(4) = CInt(pIn2Number(txtDiv05flgPrev.Text))
        DivCodePrev(5) = CInt(pIn2Number(txtDiv06flgPrev.Text))
        DivCodePrev(6) = CInt(pIn2Number(txtDiv07flgPrev.Text))
        '
        For ii As Integer = 0 To Div.Length - 1 Step 1
            ' intChange counts differences in both names and codes. Only a changed name is
            ' checked: clearing the third slot's name gives '03.変更後に空白は設定できません.', since ii 2
            ' becomes (2+1).ToString("00"). The blank marker from lblSpace is non-empty text, so
            ' it is the accepted way to ask for a blank name.
            If Div(ii) = DivPrev(ii) Then
            Else
                intChange += 1
                '
                If Div(ii).Trim.Length = 0 Then
                    errCode.Add("" & (ii + 1).ToString("00") & ".変更後に空白は設定できません.")
                Else
                    ' An apostrophe is refused only in a name that changed; unchanged names are
                    ' not checked.
                    If Div(ii).IndexOf("'") > -1 Then
                        errCode.Add("" & (ii + 1).ToString("00") & ".'は使用できません.")
                    End If
                End If
                '
            End If
            If DivCode(ii) = DivCodePrev(ii) Then
            Else
                intChange += 1
            End If
            ' Every slot's code is counted, changed or not, so the rule below applies to the whole
            ' set of seven.
            Select Case DivCode(ii)
                Case basFileCheck.pDIV0_INT_STATUS_処理中
                    int処理中 += 1
                Case basFileCheck.pDIV1_INT_STATUS_完了
                    in完了 += 1
            End Select
        Next
        ' 
        If int処理中 = 0 Then
            ' At least one slot must carry the 処理中 code and at least one the 完了 code; for example,
            ' setting all seven to 対象外 produces both errors.
            errCode.Add("区分値に、処理中が 1件以上必要です.")
        End If
        If in完了 = 0 Then
            errCode.Add("区分値に、完了が 1件以上必要です.")
        End If

        ' Errors end the function before rDiv is touched, so the caller must not use rDiv after a
        ' failed return.
        If errCode.Count > 0 Then
            errMsg = "入力エラーがありました."
            errMsg &= ControlChars.CrLf & "ログを確認してください."
            MessageBox.Show(Me, errMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ' ログを表示します
            Call PutErrLogView(errCode)
            ChkForm = eRetCode.failed
            Exit Function
        End If
        '
        '正常時の処理
        rDiv.strFolderId = txtFolderID.Text
        ' bolChangeData is True when any name or code differs from its Prev value.
        If intChange = 0 Then
            rDiv.bolChangeData = False
        Else
            rDiv.bolChangeData = True
        End If
        ' Names are read again from the text boxes and trimmed, then the blank marker is replaced
        ' by an empty string so the database holds a real blank.
        rDiv.strDiv01 = txtDiv01.Text.Trim
        rDiv.strDiv02 = txtDiv02.Text.Trim
        rDiv.strDiv03 = txtDiv03.Text.Trim
        rDiv.strDiv04 = txtDiv04.Text.Trim
        rDiv.strDiv05 = txtDiv05.Text.Trim
        rDiv.strDiv06 = txtDiv06.Text.Trim
        rDiv.strDiv07 = txtDiv07.Text.Trim
        If rDiv.strDiv01 = mMSG_SPACE Then rDiv.strDiv01 = ""
        If rDiv.strDiv02 = mMSG_SPACE Then rDiv.strDiv02 = ""
        If rDiv.strDiv03 = mMSG_SPACE Then rDiv.strDiv03 = ""
        If rDiv.strDiv04 = mMSG_SPACE Then rDiv.strDiv04 = ""
        If rDiv.strDiv05 = mMSG_SPACE Then rDiv.strDiv05 = ""
        If rDiv.strDiv06 = mMSG_SPACE Then rDiv.strDiv06 = ""
        If rDiv.strDiv07 = mMSG_SPACE Then rDiv.strDiv07 = ""
        '
        rDiv.intDiv01flg = CInt(pIn2Number(pGetCodeNameToCode(cmbDiv01flg.Text, ":")))
        rDiv.intDiv02flg = CInt(pIn2Number(pGetCodeNameToCode(cmbDiv02flg.Text, ":")))
        rDiv.intDiv03flg = CInt(pIn2Number(pGetCodeNameToCode(cmbDiv03flg.Text, ":")))
        rDiv.intDiv04flg = CInt(pIn2Number(pGetCodeNameToCode(cmbDiv04flg.Text, ":")))
        rDiv.intDiv05flg = CInt(pIn2Number(pGetCodeNameToCode(cmbDiv05flg.Text, ":")))
        rDiv.intDiv06flg = CInt(pIn2Number(pGetCodeNameToCode(cmbDiv06flg.Text, ":")))
        rDiv.intDiv07flg = CInt(pIn2Number(pGetCodeNameToCode(cmbDiv07flg.Text, ":")))
        '
        rDiv.strDiv01Color = System.Drawing.ColorTranslator.ToWin32(lbl01.BackColor).ToString
        ' Colours are stored as the Win32 colour integer in text form; ToWin32 drops alpha and
        ' puts red in the low byte, so pure red becomes 255 and pure blue 16711680.
        rDiv.strDiv02Color = System.Drawing.ColorTranslator.ToWin32(lbl02.BackColor).ToString
        rDiv.strDiv03Color = System.Drawing.ColorTranslator.ToWin32(lbl03.BackColor).ToString
        rDiv.strDiv04Color = System.Drawing.ColorTranslator.ToWin32(lbl04.BackColor).ToString
        rDiv.strDiv05Color = System.Drawing.ColorTranslator.ToWin32(lbl05.BackColor).ToString
        rDiv.strDiv06Color = System.Drawing.ColorTranslator.ToWin32(lbl06.BackColor).ToString
        rDiv.strDiv07Color = System.Drawing.ColorTranslator.ToWin32(lbl07.BackColor).ToString
        '
        rDiv.strDiv01ColorFont = System.Drawing.ColorTranslator.ToWin32(lbl01.ForeColor).ToString
        rDiv.strDiv02ColorFont = System.Drawing.ColorTranslator.ToWin32(lbl02.ForeColor).ToString
        rDiv.strDiv03ColorFont = System.Drawing.ColorTranslator.ToWin32(lbl03.ForeColor).ToString
        rDiv.strDiv04ColorFont = System.Drawing.ColorTranslator.ToWin32(lbl04.ForeColor).ToString
        rDiv.strDiv05ColorFont = System.Drawing.ColorTranslator.ToWin32(lbl05.ForeColor).ToString
        rDiv.strDiv06ColorFont = System.Drawing.ColorTranslator.ToWin32(lbl06.ForeColor).ToString
        rDiv.strDiv07ColorFont = System.Drawing.ColorTranslator.ToWin32(lbl07.ForeColor).ToString
        '
        rDiv.strFolderUnMatchBack = System.Drawing.ColorTranslator.ToWin32(lblUnMatch.BackColor).ToString
        ' The three extra colour pairs come straight from their labels and are not validated.
        rDiv.strFolderUnMatchFont = System.Drawing.ColorTranslator.ToWin32(lblUnMatch.ForeColor).ToString
        rDiv.strFiledelBack = System.Drawing.ColorTranslator.ToWin32(lblFileDel.BackColor).ToString
        rDiv.strFiledelFont = System.Drawing.ColorTranslator.ToWin32(lblFileDel.ForeColor).ToString
        rDiv.strTodayBack = System.Drawing.ColorTranslator.ToWin32(lblToday.BackColor).ToString
        rDiv.strTodayFont = System.Drawing.ColorTranslator.ToWin32(lblToday.ForeColor).ToString
    End Function

#End Region

#Region "ＤＢ処理"

    ''' <summary>
    ''' Loads the slot record for the folder; when pMDBGetStatusDiv reports failure,
    ''' pCreateDivDefault is called for that folder and its rData is shown instead.
    ''' </summary>
    Private Function MDBGetStatusDiv(ByVal strfolderId As String) As eRetCode
        MDBGetStatusDiv = eRetCode.failed

        Dim rData As basFileCheck.pinfStatusDiv
        rData = New basFileCheck.pinfStatusDiv
        basComm.pRetVal = pMDBGetStatusDiv(strfolderId,
                                           rData)
        If basComm.pRetVal = eRetCode.failed Then
            Call pCreateDivDefault(strfolderId, rData)
        Else
            '
        End If
        '
        txtDiv01.Text = rData.strDiv01.ToString
        txtDiv02.Text = rData.strDiv02.ToString
        txtDiv03.Text = rData.strDiv03.ToString
        txtDiv04.Text = rData.strDiv04.ToString
        txtDiv05.Text = rData.strDiv05.ToString
        txtDiv06.Text = rData.strDiv06.ToString
        txtDiv07.Text = rData.strDiv07.ToString
        ' An empty or space-only name is shown as the blank marker so the slot is visibly blank;
        ' the Prev box below keeps the raw stored value that file rows are matched by.
        If txtDiv01.Text.Trim.Length = 0 Then txtDiv01.Text = mMSG_SPACE
        If txtDiv02.Text.Trim.Length = 0 Then txtDiv02.Text = mMSG_SPACE
        If txtDiv03.Text.Trim.Length = 0 Then txtDiv03.Text = mMSG_SPACE
        If txtDiv04.Text.Trim.Length = 0 Then txtDiv04.Text = mMSG_SPACE
        If txtDiv05.Text.Trim.Length = 0 Then txtDiv05.Text = mMSG_SPACE
        If txtDiv06.Text.Trim.Length = 0 Then txtDiv06.Text = mMSG_SPACE
        If txtDiv07.Text.Trim.Length = 0 Then txtDiv07.Text = mMSG_SPACE

        ' Each combo is moved to the entry whose code matches the stored number; this relies on
        ' SetComboBox having run in Load.
        pSelectCodeNumToComboBox(CStr(rData.intDiv01flg), cmbDiv01flg, ":")
        pSelectCodeNumToComboBox(CStr(rData.intDiv02flg), cmbDiv02flg, ":")
        pSelectCodeNumToComboBox(CStr(rData.intDiv03flg), cmbDiv03flg, ":")
        pSelectCodeNumToComboBox(CStr(rData.intDiv04flg), cmbDiv04flg, ":")
        pSelectCodeNumToComboBox(CStr(rData.intDiv05flg), cmbDiv05flg, ":")
        pSelectCodeNumToComboBox(CStr(rData.intDiv06flg), cmbDiv06flg, ":")
        pSelectCodeNumToComboBox(CStr(rData.intDiv07flg), cmbDiv07flg, ":")

        ' The Prev boxes take the stored values; ChkForm compares against them and
        ' MDBUpdateFileStatusDiv matches file rows by them.
        txtDiv01flgPrev.Text = rData.intDiv01flg.ToString
        txtDiv02flgPrev.Text = rData.intDiv02flg.ToString
        txtDiv03flgPrev.Text = rData.intDiv03flg.ToString
        txtDiv04flgPrev.Text = rData.intDiv04flg.ToString
        txtDiv05flgPrev.Text = rData.intDiv05flg.ToString
        txtDiv06flgPrev.Text = rData.intDiv06flg.ToString
        txtDiv07flgPrev.Text = rData.intDiv07flg.ToString
        '
        txtDiv01Prev.Text = rData.strDiv01.ToString
        txtDiv02Prev.Text = rData.strDiv02.ToString
        txtDiv03Prev.Text = rData.strDiv03.ToString
        txtDiv04Prev.Text = rData.strDiv04.ToString
        txtDiv05Prev.Text = rData.strDiv05.ToString
        txtDiv06Prev.Text = rData.strDiv06.ToString
        txtDiv07Prev.Text = rData.strDiv07.ToString
        '
        Try
            ' All colour assignments share one Try with an empty Catch: an exception stops the
            ' remaining assignments without a message and leaves those labels with their current
            ' colours.
            lbl01.BackColor = rData.colDiv01Back
            lbl02.BackColor = rData.colDiv02Back
            lbl03.BackColor = rData.colDiv03Back
            lbl04.BackColor = rData.colDiv04Back
            lbl05.BackColor = rData.colDiv05Back
            lbl06.BackColor = rData.colDiv06Back
            lbl07.BackColor = rData.colDiv07Back
            '
            lbl01.ForeColor = rData.colDiv01Font
            lbl02.ForeColor = rData.colDiv02Font
            lbl03.ForeColor = rData.colDiv03Font
            lbl04.ForeColor = rData.colDiv04Font
            lbl05.ForeColor = rData.colDiv05Font
            lbl06.ForeColor = rData.colDiv06Font
            lbl07.ForeColor = rData.colDiv07Font

            lblUnMatch.BackColor = rData.colFolderUnMatchBack
            lblUnMatch.ForeColor = rData.colFolderUnMatchFont
            lblFileDel.BackColor = rData.colFiledelBack
            lblFileDel.ForeColor = rData.colFiledelFont
            lblToday.BackColor = rData.colTodayBack
            lblToday.ForeColor = rData.colTodayFont
        Catch ex As Exception
        End Try

        ' ok is returned whether the record was read or built by pCreateDivDefault.
        MDBGetStatusDiv = eRetCode.ok
    End Function

    ''' <summary>
    ''' 「確認状態」に従い、ファイル一覧の「確認状態」を更新する
    ''' </summary>
    ''' <param name="strfolderId"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function MDBUpdateFileStatusDiv(ByVal strfolderId As String,
                                            ByVal bolAllUpdate As Boolean) As eRetCode
        ' The result stays failed until every needed UPDATE has run; any exception, including CLng
        ' failing on the folder ID, shows a message and leaves it failed.
        MDBUpdateFileStatusDiv = eRetCode.failed
        Dim strUpdate As String = ""
        Dim SqlCmd As New OleDbCommand
        Dim ii As Integer = 0
        Dim strStatus01 As String = txtDiv01.Text
        Dim strStatus01Prev As String = txtDiv01Prev.Text
        Dim strErrMsg As String = ""
        Dim intUpdate As Integer = 0
        '
        lblMessageStatus.Text = " "
        lblMessageStatus.Visible = True
        ' The bar is set to the slot number being processed, 1 to 7, as the loop advances.
        objProgressBar.Value = 0
        objProgressBar.Minimum = 0
        objProgressBar.Maximum = 8
        objProgressBar.Visible = True
        Call pDoevents()
        '
        Try
            ' No transaction is opened here, so slots updated before an exception keep their
            ' change.
            SqlCmd.Connection = pDBConn
            '
            ' ループして更新
            For ii = 1 To 7
                ' Slot ii takes its new name from its txtDiv box and its old name from the
                ' matching Prev box, both trimmed.
                Select Case ii
                    Case 1
                        strStatus01 = txtDiv01.Text.Trim
                        strStatus01Prev = txtDiv01Prev.Text.Trim
                    Case 2
                        strStatus01 = txtDiv02.Text.Trim
                        strStatus01Prev = txtDiv02Prev.Text.Trim
                    Case 3
                        strStatus01 = txtDiv03.Text.Trim
                        strStatus01Prev = txtDiv03Prev.Text.Trim
                    Case 4
                        strStatus01 = txtDiv04.Text.Trim
                        strStatus01Prev = txtDiv04Prev.Text.Trim
                    Case 5
                        strStatus01 = txtDiv05.Text.Trim
                        strStatus01Prev = txtDiv05Prev.Text.Trim
                    Case 6
                        strStatus01 = txtDiv06.Text.Trim
                        strStatus01Prev = txtDiv06Prev.Text.Trim
                    Case 7
                        strStatus01 = txtDiv07.Text.Trim
                        strStatus01Prev = txtDiv07Prev.Text.Trim
                End Select
                ' The blank marker becomes an empty string for the UPDATE, while the status label
                ' still shows the marker.
                If strStatus01 = mMSG_SPACE Then
                    strStatus01 = ""
                    lblMessageStatus.Text = " " & "@空白@"
                Else
                    lblMessageStatus.Text = " " & strStatus01
                End If
                ' pDoevents lets the label and bar repaint between statements.
                objProgressBar.Value = ii
                Call pDoevents()
                ' 同じじゃない時、または全件更新時に更新
                If strStatus01 <> strStatus01Prev Or bolAllUpdate Then
                    ' 更新
                    strUpdate = "Update T_FILEINFO"
                    ' Rows are matched by their old status text, not by slot number. Only files of
                    ' this folder whose 状態 equals the Prev name are renamed, and their 状態番号 is set
                    ' to the slot number ii. The statements run in slot order on the same table, so
                    ' rows already given an earlier slot's number by this loop are not matched
                    ' again, which keeps two slots that swap names apart.
                    strUpdate &= " Set "
                    strUpdate &= " 状態            = ? "
                    strUpdate &= ",状態番号        = ? "
                    strUpdate &= " Where folder_id = ? "
                    strUpdate &= " And 状態        = ? "
                    ' Worked case for ii = 3: rows whose 状態番号 is Null, 0 or below, or 3 and up can
                    ' match; rows numbered 1 or 2 are left alone.
                    strUpdate &= " And (状態番号 Is Null Or 状態番号 < 1 Or 状態番号 >= ?) "

                    SqlCmd.CommandText = strUpdate
                    SqlCmd.Parameters.Clear()
                    ' OleDb binds '?' by position, so these five must stay in the order of the
                    ' placeholders above.
                    SqlCmd.Parameters.AddWithValue("?", strStatus01)
                    SqlCmd.Parameters.AddWithValue("?", ii)
                    ' folder_id is bound as a Long, so txtFolderID must hold a value CLng can
                    ' convert.
                    SqlCmd.Parameters.AddWithValue("?", CLng(strfolderId))
                    SqlCmd.Parameters.AddWithValue("?", strStatus01Prev)
                    SqlCmd.Parameters.AddWithValue("?", ii)
                    SqlCmd.ExecuteNonQuery()
                    ' intUpdate counts statements run, not rows changed; the row count from
                    ' ExecuteNonQuery is not used.
                    intUpdate += 1
                End If
            Next
            ' When at least one statement ran, pbolUpdateSetting asks for the file list to be read
            ' again, even if those statements matched no rows.
            If intUpdate = 0 Then
            Else
                ' ファイル一覧表、再度読み込み要求を入れる
                pbolUpdateSetting = True
            End If
            MDBUpdateFileStatusDiv = eRetCode.ok
        Catch ex As Exception
            '中止
            strErrMsg = "MDBUpdateFileStatusDiv.で処理エラーがありました."
            strErrMsg &= ControlChars.CrLf & " " & ex.Message
            strErrMsg &= ControlChars.CrLf & "のエラーがありました."
            MessageBox.Show(strErrMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            ' Only the command is disposed; the shared connection stays as it was.
            SqlCmd.Dispose()
            SqlCmd = Nothing
        End Try
        ' The label and bar are hidden after both success and failure.
        lblMessageStatus.Visible = False
        objProgressBar.Visible = False
        Call pDoevents()
    End Function
#End Region


#Region "コンボボックス"
    ''' <summary>
    ''' Fills all seven code combos with the same list; MDBGetStatusDiv and ChkForm both depend on
    ''' the item text format built here.
    ''' </summary>
    Private Sub SetComboBox()
        Dim ii As Integer = 0
        Dim strData As String = ""
        '
        cmbDiv01flg.Items.Clear()
        cmbDiv02flg.Items.Clear()
        cmbDiv03flg.Items.Clear()
        cmbDiv04flg.Items.Clear()
        cmbDiv05flg.Items.Clear()
        cmbDiv06flg.Items.Clear()
        cmbDiv07flg.Items.Clear()
        ' Sorting is turned off so the entries keep the order in which they are added.
        cmbDiv01flg.Sorted = False
        cmbDiv02flg.Sorted = False
        cmbDiv03flg.Sorted = False
        cmbDiv04flg.Sorted = False
        cmbDiv05flg.Sorted = False
        cmbDiv06flg.Sorted = False
        cmbDiv07flg.Sorted = False
        ' Only cases 0 to 3 produce text; passes 4 and 5 give an empty string and add nothing, so
        ' each combo gets four entries in the order 処理中, 完了, 対象外, 未処理.
        For ii = 0 To 5
            Select Case ii
                Case 0
                    ' Each entry is the code padded to two digits, a colon and the name; a code of
                    ' 1 would give '01:' followed by the name.
                    strData = basFileCheck.pDIV0_INT_STATUS_処理中.ToString("00") & ":" & basFileCheck.pDIV0_MSG_STATUS_処理中
                Case 1
                    strData = basFileCheck.pDIV1_INT_STATUS_完了.ToString("00") & ":" & basFileCheck.pDIV1_MSG_STATUS_完了
                Case 2
                    strData = basFileCheck.pDIV9_INT_STATUS_対象外.ToString("00") & ":" & basFileCheck.pDIV9_MSG_STATUS_対象外
                Case 3
                    strData = basFileCheck.pDIV__INT_STATUS_未処理.ToString("00") & ":" & basFileCheck.pDIV__MSG_STATUS_未処理
                Case Else
                    strData = ""
            End Select
            If strData.Length = 0 Then
            Else
                cmbDiv01flg.Items.Add(strData)
                cmbDiv02flg.Items.Add(strData)
                cmbDiv03flg.Items.Add(strData)
                cmbDiv04flg.Items.Add(strData)
                cmbDiv05flg.Items.Add(strData)
                cmbDiv06flg.Items.Add(strData)
                cmbDiv07flg.Items.Add(strData)
            End If
        Next
    End Sub
#End Region
#Region "ログに関わる処理"
    ''' <summary>
    ''' ログファイルのパスを返す
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetLogFileNm() As String
        ' The path is the temp folder plus 'log_', the form's Name and '.txt', so instances with
        ' the same Name share one file, which FormClosing deletes.
        Dim strPath As String = pGetPath2Temp()
        Dim objFileName As String = "log_" & Me.Name & ".txt"
        Return (pAdd_PathFileNet(strPath, objFileName))
    End Function

    ''' <summary>
    ''' エラーログ表示
    ''' </summary>
    ''' <param name="strErr"></param>
    ''' <remarks></remarks>
    Private Sub PutErrLogView(ByVal strErr As List(Of String))
        Dim strMsg As String = ""
        Dim strPath As String = GetLogFileNm()
        Dim objSW As IO.StreamWriter = Nothing
        Dim ii As Integer = 0

        Try
            ' The log is overwritten rather than appended, in Shift-JIS, so it holds only the
            ' latest check's errors.
            objSW = New IO.StreamWriter(strPath, False, System.Text.Encoding.GetEncoding("Shift-JIS"))
            '
            objSW.WriteLine("下記のエラーがありました.")
            objSW.WriteLine("")
            For ii = 0 To strErr.Count - 1
                objSW.WriteLine(strErr.Item(ii))
            Next
            objSW.Close()
            objSW.Dispose()

            ' The written file is handed to pOpenExplorer so the user can see the error list.
            Call pOpenExplorer(strPath)
        Catch ex As Exception
            ' A write failure is only reported here; ChkForm still returns failed after this call.
            strMsg = "PutErrLogView.で処理エラーがありました."
            strMsg &= ControlChars.CrLf & " " & ex.Message
            strMsg &= ControlChars.CrLf & "のエラーがありました."
            MessageBox.Show(Me, strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

#End Region

End Class
