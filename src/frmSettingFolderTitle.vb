''' <summary>
''' Renames a folder's title and closes the form once the change is saved. On Save, the user
''' confirms, then the M_FOLDER row whose folder_id is in txtFolderID gets the trimmed txtTitle text
''' plus the time, computer name and login user. pDBConn must already be open, and the shared flag
''' pbolChangeData is set on success. Load and FormClosing restore and store form settings through
''' pGetSaveFormSetting.
''' </summary>
Public Class frmSettingFolderTitle
    Private mbolShown As Boolean = False '初回表示済みか
    Private mbolEvents As Boolean = False 'イベント関連定義済みか

    Private Sub frmFolderSetting_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        pGetSaveFormSetting(eGetSave.eSave, Me, False, False, True, False, False, False, False, False)
    End Sub

    Private Sub frmFolderSetting_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        pGetSaveFormSetting(eGetSave.eGet, Me, False, False, True, False, False, False, False, False)
    End Sub

    Private Sub frmFolderSetting_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        If mbolShown = False Then   '初回表示のみ
            mbolShown = True    '初回表示済み
        End If
    End Sub

    Private Sub CmdClose_Click(sender As Object, e As EventArgs) Handles CmdClose.Click
        Me.Close()
    End Sub

    Private Sub CmdSave_Click(sender As Object, e As EventArgs) Handles CmdSave.Click
        Dim ret As MsgBoxResult = MsgBoxResult.No
        Dim stMsg As String = "タイトルを変更します." & vbCrLf & "よろしいですか"

        ret = MessageBox.Show(Me, stMsg, "確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        ' Answering No ends here without touching the database.
        If ret = MsgBoxResult.No Then Exit Sub

        Dim stSQL As String = ""
        Dim myCmd As New OleDb.OleDbCommand
        Try
            myCmd.Connection = pDBConn
            stSQL = " UpDate M_FOLDER Set "
            stSQL &= " タイトル = ? "
            stSQL &= " ,up_date = ?"
            stSQL &= " ,up_computer = ? "
            stSQL &= " ,up_loginuser = ? "
            stSQL &= " Where folder_id = ?"
            myCmd.CommandText = stSQL
            ' OleDb ignores parameter names, so these five values must stay in the same order as
            ' the ? placeholders.
            myCmd.Parameters.AddWithValue("?", txtTitle.Text.Trim)
            myCmd.Parameters.AddWithValue("?", Format(Now(), "yyyy/MM/dd HH:mm:ss"))
            myCmd.Parameters.AddWithValue("?", pCompuerName)
            myCmd.Parameters.AddWithValue("?", pCompuerLogInUserName)
            ' CLng throws on empty or non-numeric ID text; the Catch then shows the error and the
            ' form stays open.
            myCmd.Parameters.AddWithValue("?", CLng(txtFolderID.Text))
            myCmd.ExecuteNonQuery()

            ' Set once the update runs, even if no row matched the ID.
            pbolChangeData = True

            stMsg = "タイトルを変更しました."
            stMsg &= vbCrLf & "この画面を閉じます."
            MessageBox.Show(Me, stMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Information)

            ' Closing goes through FormClosing, which saves the form settings.
            CmdClose_Click(sender, e)

        Catch ex As Exception
            stMsg = "CmdSave_Click.で処理エラーがありました."
            stMsg &= vbCrLf & " " & ex.Message
            stMsg &= vbCrLf & "のエラーがありました."
            MessageBox.Show(Me, stMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

End Class
