''' <summary>
''' Lets the user choose file extensions to exclude for one folder. On Shown it disables the command
''' buttons and shows a "preparing" message. It then loads that folder's extensions from T_EXTEND
''' into lstExtend, re-enables the buttons and hides the message. Extensions move between lstExtend
''' and the exclusion list lstInvalid by double-click or by the add and delete buttons, and cmdAdd
''' merges lstInvalid into the comma-separated text box. The visibility of CmdSave acts as the
''' unsaved-changes flag: cmdAdd shows it, CmdSave_Click hides it after copying the text into
''' pstrParaString, and cmdClose_Click asks for confirmation while it is visible.
''' </summary>
Public Class frmExtend

    Private mbolShown As Boolean = False
    Private mbolEvents As Boolean = False

    '***********************************************
    '* クローズ
    '***********************************************
    Private Sub frmExtend_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) _
          Handles Me.FormClosed
        ' Uses the same flag set as the restore in frmExtend_Load, so the settings saved here are
        ' the ones read back on the next load.
        Call basCommForm.pGetSaveFormSetting(basComm.eGetSave.eSave, Me, False, False, True, False, False, False, False, False)
    End Sub


    '***********************************************
    '* ロード時
    '***********************************************
    Private Sub frmExtend_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '画面位置復元
        Call basCommForm.pGetSaveFormSetting(basComm.eGetSave.eGet, Me, False, False, True, False, False, False, False, False)
        'メッセージ消去
        lblMessage.Visible = False
    End Sub

    '***********************************************
    '* Shown
    '***********************************************
    Private Sub frmExtend_Shown(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles Me.Shown

        '初期表示の場合
        If mbolShown = False Then
            'コントロールをDisable
            Call basCommForm.pEnabledCommandBoutton(Me, False, False, True)
            '情報メッセージ表示
            Call basCommForm.pShowMessageLabel(Me, lblMessage, True, "準備中です...", basCommForm.li.eMsg3_Information)

            '拡張子の取得
            Call MDBGetT_EXTEND()
        End If

        'コントロールをEnable
        Call basCommForm.pEnabledCommandBoutton(Me, True, False, True)
        '情報メッセージ消去
        Call basCommForm.pShowMessageLabel(Me, lblMessage, False, "準備中です...", basCommForm.li.eMsg3_Information)

    End Sub


    '***********************************************
    '* 閉じる
    '***********************************************
    Private Sub cmdClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
          Handles cmdClose.Click
        Dim eResMsg As MsgBoxResult = MsgBoxResult.No   'MsgBoxの戻り値
        Dim rtnCD As eRetCode                           'リターンコード
        Dim msg As String = ""                          'eMsg

        ''''''''''''''''''''''''''''''''''''''''''
        'チェック
        ''''''''''''''''''''''''''''''''''''''''''
        '未保存の変更があるか判断
        If CmdSave.Visible = False Then
            '変更がない場合
        Else
            '変更があった場合
            '処理続行の確認
            msg = "変更がありましたが" & vbCrLf _
                & "[保存]されていません." & vbCrLf _
                & "画面を閉じますか."
            ' MessageBox.Show returns a DialogResult that is compared with MsgBoxResult.No below;
            ' the comparison works because both enums give No the value 7.
            eResMsg = MessageBox.Show(Me, msg, _
                                      "確認", _
                                      MessageBoxButtons.YesNo, _
                                      MessageBoxIcon.Question)
            ' Choosing No keeps the form open and puts focus back on the exclusion text, so the
            ' user can still save.
            If eResMsg = MsgBoxResult.No Then
                ' [いいえ]が押された（または、画面のクローズ）
                Me.txtFileExclusionExtend.Focus()
                Exit Sub
            Else
                ' [はい]が押された
            End If
        End If

        ' 現在のフォームを閉じる
        Me.Close()

    End Sub
    '***********************************************
    '* 除外条件保存
    '***********************************************
    Private Sub CmdSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles CmdSave.Click
        ' Saving only copies the trimmed text into the shared pstrParaString; nothing in this form
        ' writes it to the database.
        pstrParaString = Me.txtFileExclusionExtend.Text.Trim
        Me.txtFileExclusionExtend.Focus()
        ' Hiding the button clears the unsaved state that cmdClose_Click checks.
        CmdSave.Visible = False
    End Sub
    Private Sub cmdAdd1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAdd1.Click
        ' Reuses the double-click handler, so the button moves the selected lstExtend item into
        ' lstInvalid.
        lstExtend_DoubleClick(sender, e)
    End Sub
    Private Sub cmdDel1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDel1.Click
        ' Reuses the double-click handler, so the button moves the selected lstInvalid item back
        ' into lstExtend.
        lstInvalid_DoubleClick(sender, e)
    End Sub

    Private Sub cmdDelAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDelAll.Click
        Dim i As Integer = 0

        'チェック============================
        '除外拡張子がない場合
        If Me.lstInvalid.Items.Count = 0 Then
            Exit Sub
        End If
        '=====================================
        Try
            ' Every item is copied to lstExtend before lstInvalid is cleared, so the indexes stay
            ' valid during the loop; if an exception is thrown, the rest is skipped without any
            ' message.
            For i = 0 To Me.lstInvalid.Items.Count - 1
                Call basCommForm.pAddListBoxItem(Me.lstInvalid.Items.Item(i), Me.lstExtend, True, False, True, False, False, False, True)

            Next
            Me.lstInvalid.Items.Clear()
        Catch ex As Exception

        End Try

    End Sub

    Private Sub cmdAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        Dim strFileExt As String = Me.txtFileExclusionExtend.Text.Trim
        Dim aryReadExtend As String()
        Dim aryBuff As String
        Dim strBuff As String = ""
        Dim strRtn As String = ""
        Dim i As Integer = 0
        Dim bolChk As Boolean = False
        'チェック============================
        '除外拡張子がない場合
        If Me.lstInvalid.Items.Count = 0 Then
            ' With no excluded extensions there is nothing to merge, so the text box stays
            ' unchanged even when it holds text.
            Exit Sub
        End If
        '=====================================
        If strFileExt.Length = 0 Then
            ' With an empty text box, the text is rebuilt from every lstInvalid item, trimmed,
            ' lowercased and joined by commas; for example, items "TXT" and " Bak" give "txt,bak".
            For i = 0 To Me.lstInvalid.Items.Count - 1
                If i = 0 Then
                    Me.txtFileExclusionExtend.Text = Me.lstInvalid.Items(i).ToString.Trim.ToLower
                Else
                    Me.txtFileExclusionExtend.Text += "," & Me.lstInvalid.Items(i).ToString.Trim.ToLower
                End If
            Next
            ' Showing CmdSave marks the text as unsaved.
            CmdSave.Visible = True
            Exit Sub
        End If
        ' The pieces are lowercased when compared but not trimmed, as the scan keeps a space
        ' after a comma in the extension. List entries are trimmed and lowercased below so they
        ' match text built the same way.
        aryReadExtend = Me.txtFileExclusionExtend.Text.Split(",")

        ' For example, with text "jpg,png" and items "PNG" and "txt", "png" equals a piece and is
        ' skipped, while "txt" matches none. So strRtn becomes ",txt" and the text becomes
        ' "jpg,png,txt".
        For i = 0 To Me.lstInvalid.Items.Count - 1
            bolChk = False
            strBuff = Me.lstInvalid.Items.Item(i).trim.ToString.ToLower

            'すでに追加されているかの判断
            For cnt = 0 To aryReadExtend.Count - 1
                If aryReadExtend(cnt).ToLower = strBuff Then
                    bolChk = True
                    Exit For
                End If
            Next
            '追加されていた場合
            If bolChk = True Then
                Continue For
            End If

            '追加用
            strRtn += "," & strBuff
        Next
        'チェック===============
        '追加された拡張子がなかった場合
        If strRtn.Length = 0 Then
            ' Every item was already in the text, so both the text and the save state stay as they
            ' were.
            Exit Sub
        End If
        '=======================
        Me.txtFileExclusionExtend.Text += strRtn
        CmdSave.Visible = True
    End Sub

    Private Sub lstExtend_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) _
                         Handles lstExtend.DoubleClick
        Dim int As Integer

        'チェック============================
        '拡張子がない
        If Me.lstExtend.SelectedIndex = -1 Then
            Exit Sub
        End If
        '=====================================
        int = Me.lstExtend.SelectedIndex
        ' ListBox.Text is the selected item's text. The index saved just before is used to remove
        ' that same item after it is copied to lstInvalid, and a failed removal is ignored.
        Call basCommForm.pAddListBoxItem(Me.lstExtend.Text, Me.lstInvalid, True, False, True, False, False, False, True)
        Try
            Me.lstExtend.Items.RemoveAt(int)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub lstInvalid_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstInvalid.DoubleClick
        Dim int As Integer

        'チェック============================
        '拡張子がない
        If Me.lstInvalid.SelectedIndex = -1 Then
            Exit Sub
        End If
        int = Me.lstInvalid.SelectedIndex
        ' Same pattern in the other direction: the selected index is kept, the item is copied to
        ' lstExtend, then it is removed by that index.
        Call basCommForm.pAddListBoxItem(Me.lstInvalid.Text, Me.lstExtend, True, False, True, False, False, False, True)
        Try
            Me.lstInvalid.Items.RemoveAt(int)
        Catch ex As Exception
        End Try
    End Sub

    '***********************************************
    '* 拡張子取得
    '***********************************************
    Private Function MDBGetT_EXTEND() As eRetCode

        'DBアクセス
        Dim strSql As String = ""
        Dim cmd As New System.Data.OleDb.OleDbCommand
        Dim dr As OleDb.OleDbDataReader = Nothing                               'アクセスインタフェース
        '変数
        Dim strMsg As String = ""                           '汎用
        Dim intcnt As Integer = 0

        ' Stays failed when the query returns no rows or throws; it becomes ok only after rows are
        ' read. The call in Shown ignores the result.
        Dim eRC As eRetCode = eRetCode.failed               'リターンコード
        '変数================================
        '変数初期化
        '削除
        Me.lstExtend.Items.Clear()
        ' lstExtend is emptied before the query runs, so after any failure the list is empty
        ' rather than holding old entries.
        Try
            cmd.Connection = pDBConn

            '読込元生成=========================================
            'T_EXTEND
            strSql = "Select "
            strSql += " t.file_extend "
            strSql = strSql & " From T_EXTEND as t"
            strSql = strSql & " WHERE t.folder_id = ?"
            strSql += " Order by t.file_extend"
            cmd.CommandText = strSql
            ' OleDb binds ? parameters by position, not by name, so this one value fills the
            ' folder_id placeholder. CDbl throws for non-numeric folder text, and that exception
            ' lands in the Catch below.
            cmd.Parameters.AddWithValue("?", CDbl(Me.txtFolderID.Text))
            'DBアクセスの設定をする
            dr = cmd.ExecuteReader()
            '存在チェック
            If Not dr.HasRows Then
                '何もしない
            Else
                ' Rows arrive ordered by file_extend, so the list is sorted as read.
                While (dr.Read())
                    Me.lstExtend.Items.Add(basComm.pIn2String(dr("file_extend"), False, "", False))
                End While
                eRC = eRetCode.ok
            End If
            dr.Close()

        Catch ex As Exception
            ' Shows the exception text in a warning dialog; the function then returns failed.
            strMsg = "MDBGetExtendListtoListBox" & "." & "で処理エラーがありました."
            strMsg += vbCrLf & " " & ex.Message
            strMsg += vbCrLf & "のエラーがありました."
            MessageBox.Show(Me, strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Try
        Finally
            'オブジェクトの後片付け
            cmd.Dispose()
        End Try

        'リターン
        MDBGetT_EXTEND = eRC
    End Function


End Class
