' Lets the user replace a stored root folder path with a new one and write it to the database. The
' new path comes from the folder dialog or from dropping a single folder onto txtFolderRootChange.
' Both routes reject a choice equal to txtFolderRoot, ignoring case, and reveal lblMessageUpdate
' once a path is accepted. Saving asks for confirmation, then updates the M_FOLDER row whose
' folder_id is in txtFolderID over the shared pDBConn connection. After a successful update it
' sets pbolChangeData for the caller and closes the form.
Imports System.IO
Imports System.Data.OleDb
Imports System.Data.SqlClient

Public Class frmRootFolder
    Private Sub frmRootFolder_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.AllowDrop = True '許可->複数一括の場合必要
        txtFolderRootChange.AllowDrop = True '許可->複数一括の場合必要
        ' Hidden until a new folder has been accepted, so it signals a pending change that has not
        ' been saved.
        lblMessageUpdate.Visible = False
    End Sub

    Private Sub CmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdClose.Click
        Me.Close()
    End Sub

    Private Sub CmdOpenFolderRoot_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdOpenFolderRoot.Click
        If txtFolderRoot.Text.Length = 0 Then Exit Sub

        pOpenExplorer(txtFolderRoot.Text)
    End Sub

    Private Sub CmdOpenFolderRootChange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdOpenFolderRootChange.Click
        If txtFolderRootChange.Text.Length = 0 Then Exit Sub

        pOpenExplorer(txtFolderRootChange.Text)
    End Sub

    Private Sub CmdRefFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdRefFolder.Click
        Dim strPath As String = txtFolderRootChange.Text

        strPath = pOpenFolderDialog("フォルダを選択して下さい.", strPath, False)

        ' An empty result means no folder was chosen, so the text box is left unchanged; focus
        ' still returns to it below.
        If strPath.Length = 0 Then
        ElseIf strPath.ToLower = txtFolderRoot.Text.ToLower Then
            Dim strMsg As String = ""
            strMsg = "変更前と変更後のフォルダ名が同じです."
            strMsg = strMsg & vbCrLf & "同じフォルダ名は指定できません."
            MessageBox.Show(Me, strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Else
            txtFolderRootChange.Text = strPath
            lblMessageUpdate.Visible = True
        End If

        txtFolderRootChange.Focus()
    End Sub

    Private Sub txtFolderRootChange_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtFolderRootChange.DragDrop
        'ファイルがドラッグされている場合
        Dim strTarget() As String = e.Data.GetData(DataFormats.FileDrop)
        Dim attr As FileAttributes = FileAttributes.Normal
        ' Default message for a dropped file. It is shown only when the single dropped item is not
        ' a directory, because intItemCheck then stays 0.
        Dim msg As String = "ファイルは追加できません."
        Dim intItemCheck As Integer = 0
        Application.DoEvents()

        '複数ファイルがドラッグドロップされた
        If strTarget.Length > 1 Then
            msg = "複数のフォルダは追加できません."
            MessageBox.Show(Me, msg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Else
            'フォルダの場合・・・
            attr = File.GetAttributes(strTarget(0))

            ' The Directory flag is tested with a bitmask because a folder can carry other
            ' attributes as well, such as ReadOnly or Hidden.
            If (attr And FileAttributes.Directory) = FileAttributes.Directory Then
                ' Marks the drop as a folder so the fallback message below is skipped, even when
                ' the same-name warning is shown.
                intItemCheck = 1
                If strTarget(0).ToLower = txtFolderRoot.Text.ToLower Then
                    msg = "変更前と変更後のフォルダ名が同じです."
                    msg = msg & vbCrLf & "同じフォルダ名は指定できません."
                    MessageBox.Show(Me, msg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Else
                    txtFolderRootChange.Text = strTarget(0)
                    lblMessageUpdate.Visible = True
                End If
            End If

            If intItemCheck = 0 Then
                MessageBox.Show(Me, msg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        End If

        Application.DoEvents()
    End Sub

    Private Sub txtFolderRootChange_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtFolderRootChange.DragEnter
        'ファイルがドラッグされている場合、カーソルを変更する
        If e.Data.GetDataPresent(DataFormats.FileDrop) = False Then Exit Sub
        ' Without an effect the control refuses the drop and DragDrop never fires.
        e.Effect = DragDropEffects.Copy
    End Sub

    Private Sub CmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdSave.Click
        Dim result As MsgBoxResult = MsgBoxResult.No
        Dim strMsg As String = "ルートフォルダを変更します." & vbCrLf & "よろしいですか"
        result = MessageBox.Show(Me, strMsg, "確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If result = MsgBoxResult.No Then Exit Sub

        Dim strSQL As String = ""
        Dim OleDbCommand As New OleDbCommand
        Try
            OleDbCommand.Connection = pDBConn
            strSQL = " UpDate M_FOLDER Set "
            strSQL = strSQL & " folder_name = ? "
            ' up_date is written as a literal timestamp string, so it has no placeholder and only
            ' four parameters are added.
            strSQL = strSQL & " ,up_date = '" & Format(Now, "yyyy/MM/dd HH:mm:ss") & "'"
            strSQL = strSQL & " ,up_computer = ? "
            strSQL = strSQL & " ,up_loginuser = ? "
            strSQL = strSQL & " Where folder_id = ? "
            OleDbCommand.CommandText = strSQL
            ' OleDb binds placeholders by position, not by name, so these four additions must stay
            ' in the same order as the question marks above.
            OleDbCommand.Parameters.AddWithValue("@folder_name", txtFolderRootChange.Text.Trim)
            OleDbCommand.Parameters.AddWithValue("@up_computer", pCompuerName & "")
            OleDbCommand.Parameters.AddWithValue("@up_loginuser", pCompuerLogInUserName & "")
            ' CInt throws on empty or non-numeric text; the Catch below reports the error and
            ' nothing is written.
            OleDbCommand.Parameters.AddWithValue("@folder_id", CInt(txtFolderID.Text))
            OleDbCommand.ExecuteNonQuery()
            pbolChangeData = True '項目を変えた場合 True
            strMsg = "ルートフォルダを変更しました."
            strMsg = strMsg & vbCrLf & "この画面を閉じます."
            MessageBox.Show(Me, strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' Reuses the close handler, so the form closes only after a successful update.
            CmdClose_Click(sender, e)

        Catch ex As Exception
            strMsg = "CmdSave_Click.で処理エラーがありました."
            strMsg = strMsg & vbCrLf & " " & ex.Message
            strMsg = strMsg & vbCrLf & "のエラーがありました."
            MessageBox.Show(Me, strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End Try
    End Sub

End Class
