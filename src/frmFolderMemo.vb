' Lets the user list, view, add and edit memo rows in T_FOLDER_MEMO for the folder id held in the
' hidden txtFolderID box, using the shared pDBConn connection. The first Shown event loads the
' list and clears the editor. Picking a list entry reads the memo number after the tab and loads
' that row into the edit boxes. Save validates with ChkForm, then inserts or updates and reloads
' the list. mbolChangeData records unsaved edits for the close and clear prompts, and mbolEvents
' silences list selection while the form fills itself.
Option Explicit On

Imports System.Data.OleDb

Public Class frmFolderMemo
	''' <summary>
	''' Makes the Shown handler's initial load run only on the first showing.
	''' </summary>
	Private mbolShown As Boolean = False
	''' <summary>
	''' True during the initial load; lstMemo_SelectedIndexChanged returns at once while it is set.
	''' </summary>
	Private mbolEvents As Boolean = False
	''' <summary>
	''' Filled with 100 spaces in Load and placed between the title and the tab of each list entry;
	''' the selection handler splits entries on that tab.
	''' </summary>
	Private mSPACE100 As String = ""
	'フォーム変更フラグ
	Private mbolChangeData As Boolean = False

	''' <summary>
	''' Saves form settings with the same flag arguments that Load passes when it restores them.
	''' </summary>
	Private Sub frmFolderMemo_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		basCommForm.pGetSaveFormSetting(basComm.eGetSave.eSave, Me, False, False, True, False, False, False, False, False)
	End Sub

	''' <summary>
	''' KeyPreview lets the form's KeyDown see Enter before the focused control does.
	''' </summary>
	Private Sub frmFolderMemo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		basCommForm.pGetSaveFormSetting(basComm.eGetSave.eGet, Me, False, False, True, False, False, False, False, False)

		lblMessage.Visible = False
		txtFolderID.Visible = False

		Me.KeyPreview = True

		lblMessageStatus.Visible = False
		lblMessageStatus.Text = ""
		objProgressBar.Visible = False

		mSPACE100 = Space(100)
	End Sub

	''' <summary>
	''' ClearControl changes text boxes, which fires the TextChanged handlers and sets
	''' mbolChangeData, so the flag is reset only after the clear.
	''' </summary>
	Private Sub frmFolderMemo_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
		If mbolShown = False Then
			mbolShown = True
			mbolEvents = True

			Call basCommForm.pShowMessageLabel(Me, lblMessage, True, "準備中です...", 3)

			Call MDBGetFolderMemoList(txtFolderID.Text)

			Call ClearControl()

			Call basCommForm.pShowMessageLabel(Me, lblMessage, False, "準備中です...", 3)

			mbolChangeData = False
			mbolEvents = False

			lstMemo.Focus()
		End If
	End Sub


	''' <summary>
	''' Enter in the title or date box moves focus to the next tab stop, and Shift+Enter moves back;
	''' txtmemo and all other controls keep the key.
	''' </summary>
	Private Sub frmFolderMemo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
		If e.KeyCode = Keys.Enter Then
			Dim bolEnterMove As Boolean = False
			Dim bolTF As Boolean = True

			' Only Shift alone counts as backward; any other modifier mix moves forward.
			If e.Modifiers = Keys.Shift Then
				bolTF = False
			Else
				bolTF = True
			End If

			Select Case Me.ActiveControl.Name.ToString.ToLower
				Case "txttitle"
					bolEnterMove = True
				Case "txtymd"
					bolEnterMove = True
				Case "txtmemo"
					bolEnterMove = False

				Case Else

			End Select

			If bolEnterMove = True Then
				Me.SelectNextControl(Me.ActiveControl, bolTF, True, True, True)
				e.Handled = True
			End If
		End If
	End Sub

	''' <summary>
	''' ans starts as Yes, so the form closes without asking when nothing has changed.
	''' </summary>
	Private Sub CmdClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdClose.Click
		Dim ans As MsgBoxResult = MsgBoxResult.Yes
		Dim msg As String

		msg = "内容が変更されています." + vbCrLf + "閉じてもよいですか."

		If mbolChangeData = True Then
			ans = MessageBox.Show(Me, msg, "確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
		End If

		If ans = MsgBoxResult.Yes Then
			Me.Close()
		End If
	End Sub

	Private Sub TxtTitle_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtTitle.TextChanged
		mbolChangeData = True
	End Sub

	Private Sub TxtYMD_MaskInputRejected(ByVal sender As Object, ByVal e As System.Windows.Forms.MaskInputRejectedEventArgs) Handles TxtYMD.MaskInputRejected

	End Sub

	''' <summary>
	''' Handles TxtYMD's TextChanged event, so any change to the date text, including from code,
	''' marks the form changed.
	''' </summary>
	Private Sub TxtYMD_MaskChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtYMD.TextChanged
		mbolChangeData = True
	End Sub

	Private Sub TxtMemo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtMemo.TextChanged
		mbolChangeData = True
	End Sub

	''' <summary>
	''' Colours the box green while checked; this also counts as an edit.
	''' </summary>
	Private Sub ChkEndOK_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChkEndOK.CheckedChanged
		mbolChangeData = True

		If ChkEndOK.Checked = False Then
			ChkEndOK.BackColor = Me.BackColor
		Else
			ChkEndOK.BackColor = Color.LightGreen
		End If

	End Sub
	''' <summary>
	''' Only recolours the filter box; the list picks up the filter on the next Find.
	''' </summary>
	Private Sub ChkFindEndOk_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChkFindEndOk.CheckedChanged
		If ChkFindEndOk.Checked = False Then
			ChkFindEndOk.BackColor = Me.BackColor
		Else
			ChkFindEndOk.BackColor = Color.LightGreen
		End If
	End Sub

	''' <summary>
	''' Reloads the list using the current ChkFindEndOk filter.
	''' </summary>
	Private Sub CmdFind_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdFind.Click
		Call basCommForm.pShowMessageLabel(Me, lblMessage, True, "メモリスト取得中です...", 3)

		Call MDBGetFolderMemoList(txtFolderID.Text)

		Call basCommForm.pShowMessageLabel(Me, lblMessage, False, "メモリスト取得中です...", 3)
	End Sub

	''' <summary>
	''' mbolChangeData is cleared only when both validation and the write succeed; focus returns to
	''' the title either way.
	''' </summary>
	Private Sub CmdSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdSave.Click
		pRetVal = ChkForm()
		If pRetVal = eRetCode.failed Then
			GoTo ExitSub
		End If

		pRetVal = MDBWriteFolderMemo(txtFolderID.Text, txtMemoNo.Text)
		If pRetVal = eRetCode.failed Then
			GoTo ExitSub
		End If

		mbolChangeData = False
ExitSub:
		TxtTitle.Focus()
	End Sub

	''' <summary>
	''' Starts a new memo; it asks first only when there are unsaved edits.
	''' </summary>
	Private Sub CmdAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdAdd.Click
		Dim ans As MsgBoxResult = MsgBoxResult.Yes
		Dim msg As String

		msg = "内容が変更されています." + vbCrLf + "クリアします." + vbCrLf + "よいですか"

		If mbolChangeData = True Then
			ans = MessageBox.Show(Me, msg, "確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
		End If

		If ans = MsgBoxResult.Yes Then
			Call ClearControl()
		End If

		TxtTitle.Focus()
	End Sub
	''' <summary>
	''' Sets the due date to today plus 1 day; the handlers below use 3 and 7 days, all in
	''' yyyy/MM/dd form.
	''' </summary>
	Private Sub CmdAdd1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdAdd1.Click
		TxtYMD.Text = Format(DateAdd(DateInterval.Day, 1, Now), "yyyy/MM/dd")
		TxtYMD.Focus()
	End Sub
	Private Sub CmdAdd3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdAdd3.Click
		TxtYMD.Text = Format(DateAdd(DateInterval.Day, 3, Now), "yyyy/MM/dd")
		TxtYMD.Focus()
	End Sub
	Private Sub CmdAdd7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdAdd7.Click
		TxtYMD.Text = Format(DateAdd(DateInterval.Day, 7, Now), "yyyy/MM/dd")
		TxtYMD.Focus()
	End Sub

	''' <summary>
	''' Example: the entry "Title" + 100 spaces + Tab + "12" splits into two parts, so txtMemoNo
	''' shows "00012" and the row with memo_no "12" is loaded. A "完了)" prefix does not change the
	''' split, but a tab inside the title gives more than two parts and nothing loads.
	''' </summary>
	Private Sub lstMemo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstMemo.SelectedIndexChanged
		Dim sText As String
		Dim sBuff As String()

		If mbolEvents = True Then
			Exit Sub
		End If

		' Also the index seen when the list is cleared during a reload.
		If lstMemo.SelectedIndex = -1 Then
			Exit Sub
		End If

		sText = lstMemo.Text
		sBuff = Strings.Split(sText, vbTab, -1, CompareMethod.Binary)

		If sBuff.Length = 2 Then
			txtMemoNo.Text = Format(pIn2Number(sBuff(1).Trim), "00000")
			Call MDBGetFolderMemo(sBuff(1).Trim)

			TxtTitle.Focus()
		End If
	End Sub

	''' <summary>
	''' Stops Enter and Escape characters from reaching the title and date boxes; the memo box
	''' receives them.
	''' </summary>
	Private Sub TextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles _
					TxtTitle.KeyPress, _
					TxtYMD.KeyPress, _
					TxtMemo.KeyPress
		If e.KeyChar = ChrW(Keys.Enter) OrElse e.KeyChar = ChrW(Keys.Escape) Then
			Select Case Me.ActiveControl.Name.ToString.ToLower
				Case "txttitle"
					e.Handled = True
				Case "txtymd"
					e.Handled = True
				Case "txtmemo"
					e.Handled = False

				Case Else
			End Select
		End If
	End Sub

	''' <summary>
	''' Late-bound through CObj, so these members are resolved at run time. Existing title or date
	''' text is selected so that typing replaces it; IME input is on for the title and memo and off
	''' for the date.
	''' </summary>
	Private Sub Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtMemo.GotFocus, TxtTitle.GotFocus, TxtYMD.GotFocus

		With CObj(Me.ActiveControl)
			Select Case .name.ToString.ToLower
				Case "txttitle"
					If .Text.Length = 0 Then
					Else
						.SelectAll()
					End If
					.ImeMode = ImeMode.On
				Case "txtymd"
					If .Text.Length = 0 Then
					Else
						.SelectAll()
					End If
					.ImeMode = ImeMode.Off
				Case "txtmemo"
					.ImeMode = ImeMode.On
				Case Else
			End Select
		End With
	End Sub

	''' <summary>
	''' Checks the title, the date (through pIsDate) and the memo in that order. The first failure
	''' focuses its box and jumps to the single message display, so only one problem is reported per
	''' save. Exceptions are ignored, and the result is ok unless a message was set.
	''' </summary>
	Private Function ChkForm() As eRetCode
		ChkForm = eRetCode.ok

		Dim msg As String = ""

		Try
			If TxtTitle.Text.Length = 0 Then
				msg = "タイトルが未設定です."
				TxtTitle.Focus()
				GoTo DSP_MSG
			End If

			If pIsDate(TxtYMD.Text, False) = False Then
				msg = "日付が未設定です."
				TxtYMD.Focus()
				GoTo DSP_MSG
			End If

			If TxtMemo.Text.Length = 0 Then
				msg = "メモが未設定です."
				TxtMemo.Focus()
				GoTo DSP_MSG
			End If

DSP_MSG:
		Catch ex As Exception

		End Try

		If msg.Length <> 0 Then
			MessageBox.Show(Me, msg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
			ChkForm = eRetCode.failed
		End If

	End Function

	''' <summary>
	''' Assigning these controls fires their change handlers and sets mbolChangeData, so a caller
	''' that needs a clean state resets the flag afterwards.
	''' </summary>
	Private Sub ClearControl()
		' A cleared form holds a new memo, so the next save inserts.
		txtMemoNo.Text = ""
		TxtTitle.Text = ""
		' A new memo's due date defaults to today.
		TxtYMD.Text = Format(Now, "yyyy/MM/dd")
		TxtMemo.Text = ""
		ChkEndOK.Checked = False
	End Sub

	''' <summary>
	''' Fills lstMemo with the folder's memos ordered by up_date. The list is emptied first, so
	''' after a database error it stays empty and the error is shown.
	''' </summary>
	Private Function MDBGetFolderMemoList(ByVal strFolderId As String) As eRetCode
		MDBGetFolderMemoList = eRetCode.failed

		Dim cmd As New OleDbCommand
		Dim dr As OleDbDataReader = Nothing
		Dim sSql As String = ""
		Dim sEMsg As String = ""
		Dim sBuff As String = ""

		lstMemo.Items.Clear()

		Try
			cmd.Connection = pDBConn

			sSql = "Select "
			sSql = sSql & " t.* "
			sSql = sSql & " From T_FOLDER_MEMO as t"
			sSql = sSql & " Where t.folder_id = ?"
			' OleDb binds ? placeholders by position, not by name, so parameters must be added in
			' placeholder order.
			cmd.Parameters.AddWithValue("@folder_id", strFolderId)
			' When the filter box is unchecked, only rows whose completion flag is 0 are listed.
			If ChkFindEndOk.Checked = False Then
				sSql = sSql & " And t.完了フラグ = 0"
			Else
			End If
			sSql = sSql & " Order By t.up_date"

			cmd.CommandText = sSql
			dr = cmd.ExecuteReader()

			If dr.HasRows = False Then
			Else
				While dr.Read()
					' Entry text is the title, padding, a tab and the memo number, in the shape
					' the selection handler parses.
					sBuff = pIn2String(dr("folder_title"), False, "", False) + mSPACE100 + vbTab + pIn2String(dr("memo_no"), False, "", False)
					If pIn2Number(dr("完了フラグ")) = 1 Then
						sBuff = "完了)" + sBuff
					End If

					lstMemo.Items.Add(sBuff)
				End While
			End If
			dr.Close()

		Catch ex As Exception
			sEMsg = "MDBGetFolderMemoList.で処理エラーがありました."
			sEMsg += vbCrLf + " " + ex.Message
			sEMsg += vbCrLf + "のエラーがありました."

			MessageBox.Show(Me, sEMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
		Finally
			cmd.Dispose()
		End Try
	End Function

	''' <summary>
	''' Copies the matching row into the edit boxes. When no row matches, the boxes keep their
	''' previous content and the function still returns ok.
	''' </summary>
	Private Function MDBGetFolderMemo(ByVal strMemoNo As String) As eRetCode
		MDBGetFolderMemo = eRetCode.failed

		Dim cmd As New OleDbCommand
		Dim dr As OleDbDataReader = Nothing
		Dim sSql As String = ""
		Dim sEMsg As String = ""
		Dim sBuff As String = ""

		Try
			cmd.Connection = pDBConn

			sSql = "Select "
			sSql = sSql & " t.* "
			sSql = sSql & " From T_FOLDER_MEMO as t"
			sSql = sSql & " Where t.memo_no = ?"
			cmd.Parameters.AddWithValue("@memo_no", strMemoNo)

			cmd.CommandText = sSql
			dr = cmd.ExecuteReader()

			If dr.HasRows = False Then
			Else
				dr.Read()

				TxtTitle.Text = pIn2String(dr("folder_title"), False, "", False)
				' Passes a yyyy/MM/dd format to pIn2String for the due date.
				TxtYMD.Text = pIn2String(dr("納期日"), False, "yyyy/MM/dd", False)
				TxtMemo.Text = pIn2String(dr("folder_memo"), False, "", False)

				If pIn2Number(dr("完了フラグ")) = 1 Then
					ChkEndOK.Checked = True
				Else
					ChkEndOK.Checked = False
				End If
			End If

			dr.Close()

			' Loading the boxes fired their change handlers, so the flag is reset after the load.
			mbolChangeData = False

			MDBGetFolderMemo = eRetCode.ok

		Catch ex As Exception
			sEMsg = "MDBGetFolderMemoList.で処理エラーがありました."
			sEMsg += vbCrLf + " " + ex.Message
			sEMsg += vbCrLf + "のエラーがありました."

			MessageBox.Show(Me, sEMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
		Finally
			cmd.Dispose()
		End Try
	End Function

	''' <summary>
	''' Finds the memo number of the row whose makekey matches. It returns "" when there is no match
	''' or on error, and the first row when several match.
	''' </summary>
	Private Function MDBGetKeyToMemoNo(ByVal strKey As String) As String
		MDBGetKeyToMemoNo = ""

		Dim cmd As New OleDbCommand
		Dim dr As OleDbDataReader = Nothing
		Dim sSql As String = ""
		Dim sEMsg As String = ""

		Try
			cmd.Connection = pDBConn

			sSql = "Select "
			sSql = sSql & " t.memo_no "
			sSql = sSql & " From T_FOLDER_MEMO as t"
			sSql = sSql & " Where t.makekey = ? "
			cmd.Parameters.AddWithValue("@makekey", strKey)

			cmd.CommandText = sSql
			dr = cmd.ExecuteReader()

			If dr.HasRows = False Then
			Else
				dr.Read()

				MDBGetKeyToMemoNo = pIn2String(dr("memo_no"), False, "00000", False)
			End If
			dr.Close()

		Catch ex As Exception
			sEMsg = "MDBGetKeyToMemoNo.で処理エラーがありました."
			sEMsg += vbCrLf + " " + ex.Message
			sEMsg += vbCrLf + "のエラーがありました."

			MessageBox.Show(Me, sEMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
		Finally
			cmd.Dispose()
		End Try
	End Function

	''' <summary>
	''' Inserts when the memo number text converts to 0 and otherwise updates by memo_no. The insert
	''' stores the title and memo trimmed, while the update stores them as typed.
	''' </summary>
	Private Function MDBWriteFolderMemo(ByVal strFolderId As String, strMemoNo As String) As eRetCode
		MDBWriteFolderMemo = eRetCode.failed

		Dim sMsg As String = ""
		Dim sSql As String = ""
		Dim cmd As New OleDbCommand
		Dim dr As OleDbDataReader = Nothing
		Dim bolInsert As Boolean = False
		' Shaped as yyyyMMddHHmmss-<computer name>, so keys differ only per computer per second.
		Dim sMakeKey As String = Format(Now, "yyyyMMddHHmmss") + "-" + pGetComputerName()

		Try
			cmd.Connection = pDBConn

			If pIn2Number(txtMemoNo.Text) = 0 Then
				bolInsert = True
				sSql = " InSert Into T_FOLDER_MEMO ( "
				sSql = sSql + "  folder_id"
				sSql = sSql + " ,folder_title"
				sSql = sSql + " ,folder_memo"
				sSql = sSql + " ,納期日"
				sSql = sSql + " ,完了フラグ"
				sSql = sSql + " ,makekey"
				sSql = sSql + " ,mk_date"
				sSql = sSql + " ,up_date"
				sSql = sSql + " ,mk_loginuser"
				sSql = sSql + " ,up_loginuser"
				sSql = sSql + " ,mk_computer"
				sSql = sSql + " ,up_computer"
				sSql = sSql + " ) Values ("
				sSql = sSql + "  ?"
				cmd.Parameters.AddWithValue("@folder_id", strFolderId)
				sSql = sSql + " ,?"
				cmd.Parameters.AddWithValue("@folder_title", TxtTitle.Text.Trim)
				sSql = sSql + " ,? "
				cmd.Parameters.AddWithValue("@folder_memo", TxtMemo.Text.Trim)
				sSql = sSql + " ,?"
				cmd.Parameters.AddWithValue("@noukibi", TxtYMD.Text)
				' The completion flag is written as a literal rather than a placeholder, so it
				' adds no parameter and leaves the positional order unchanged.
				If ChkEndOK.Checked = False Then
					sSql = sSql + " ,0"
				Else
					sSql = sSql + " ,1"
				End If
				sSql = sSql + " ,? "
				cmd.Parameters.AddWithValue("@makekey", sMakeKey)
				sSql = sSql + " ,?"
				cmd.Parameters.AddWithValue("@mk_date", Format(Now, "yyyy/MM/dd HH:mm:ss"))
				sSql = sSql + " ,?"
				cmd.Parameters.AddWithValue("@up_date", Format(Now, "yyyy/MM/dd HH:mm:ss"))
				sSql = sSql + " ,? "
				cmd.Parameters.AddWithValue("@mk_loginuser", pCompuerLogInUserName)
				sSql = sSql + " ,? "
				cmd.Parameters.AddWithValue("@up_loginuser", pCompuerLogInUserName)
				sSql = sSql + " ,? "
				cmd.Parameters.AddWithValue("@mk_computer", pCompuerName)
				sSql = sSql + " ,? "
				cmd.Parameters.AddWithValue("@up_computer", pCompuerName)
				sSql = sSql + " ) "
			Else
				sSql = " UpDate T_FOLDER_MEMO Set "
				sSql = sSql + "  folder_title = ? "
				cmd.Parameters.AddWithValue("@folder_title", TxtTitle.Text)
				sSql = sSql + " ,folder_memo = ?"
				cmd.Parameters.AddWithValue("@folder_memo", TxtMemo.Text)
				sSql = sSql + " ,納期日 = ? "
				cmd.Parameters.AddWithValue("@noukibi", TxtYMD.Text)

				If ChkEndOK.Checked = False Then
					sSql = sSql + " ,完了フラグ = 0"
				Else
					sSql = sSql + " ,完了フラグ = 1"
				End If

				sSql = sSql + " ,up_date = ?"
				cmd.Parameters.AddWithValue("@up_date", Format(Now, "yyyy/MM/dd HH:mm:ss"))
				sSql = sSql + " ,up_computer = ? "
				cmd.Parameters.AddWithValue("@up_computer", pCompuerName)
				sSql = sSql + " ,up_loginuser = ? "
				cmd.Parameters.AddWithValue("@up_loginuser", pCompuerLogInUserName)
				' memo_no is bound last because its ? is the final placeholder.
				sSql = sSql + " Where memo_no = ?"
				cmd.Parameters.AddWithValue("@memo_no", strMemoNo)
			End If

			cmd.CommandText = sSql
			cmd.ExecuteNonQuery()

			MDBWriteFolderMemo = eRetCode.ok

			If bolInsert = True Then
				' Reads back the number the database gave the new row so the next save updates it;
				' an empty lookup result leaves the form in insert mode.
				txtMemoNo.Text = MDBGetKeyToMemoNo(sMakeKey)
			End If

			' Refreshes the list so new titles and flags appear; this runs only after a successful
			' write.
			Call MDBGetFolderMemoList(strFolderId)

		Catch ex As Exception
			sMsg = "MDBWriteFolderMemo.で処理エラーがありました."
			sMsg += vbCrLf + " " + ex.Message
			sMsg += vbCrLf + "のエラーがありました."

			MessageBox.Show(Me, sMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
		Finally
			cmd.Dispose()
			cmd = Nothing
		End Try
	End Function
End Class
