' Removes file comments through the form's shared OleDb connection pDBConn, which must already be
' open. One method hides a file's free comment by setting invalid_flg to 1 and keeps the row; the
' other deletes every M_COMMENT row whose text equals the given string. Each returns eRetCode.ok
' once its command runs, or shows a message box and returns failed.
Imports System.Data.OleDb
Imports weldaVex.basComm
Imports weldaVex.basFileCheck

Partial Public Class frmFileList
    Inherits System.Windows.Forms.Form

#Region "メソッド"

    ''' <summary>フリーコメントを削除
    ''' </summary>
    ''' <param name="strFileId">ファイルID</param>
    ''' <param name="strCommentId">コメントID</param>
    ''' <remarks>削除に成功すると戻り値はOK　失敗するとERRになります</remarks>
    ''' <history>
    ''' 2017/11/02    作成
    ''' </history>
    Private Function MDBDeleteFileComment(ByVal strFileId As String, ByVal strCommentId As String) As eRetCode
        ' Starts as failed, so any exception returns failed.
        Dim ret As eRetCode = eRetCode.failed
        Dim strSQL As String = ""
        Dim cmd As New OleDbCommand
        Dim tmp_msg As String = ""

        Try

            cmd.Connection = pDBConn

            strSQL = "Update T_FILECOMMNET_EXT"
            strSQL = strSQL & " SET "
            strSQL = strSQL & " invalid_flg = 1 "

            ' OleDb binds ? placeholders by position, so parameters must be added in this order.
            strSQL = strSQL & " WHERE file_id = ?"
            strSQL = strSQL & " AND   ren_no  = ?"

            cmd.CommandText = strSQL
            ' CLng throws on empty or non-numeric text, and the Catch turns that into failed.
            cmd.Parameters.AddWithValue("?", CLng(strFileId))
            cmd.Parameters.AddWithValue("?", CLng(strCommentId))

            ' The affected row count is not checked, so matching no row still returns ok.
            cmd.ExecuteNonQuery()
            ret = eRetCode.ok

        Catch ex As Exception
            tmp_msg = "MDBDeleteFileComment.で処理エラーがありました."

            tmp_msg = tmp_msg & vbCrLf & " " & ex.Message

            tmp_msg = tmp_msg & vbCrLf & "のエラーがありました."

            MessageBox.Show(Me, tmp_msg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            ' Only the command is disposed; the connection stays open for the form.
            cmd.Dispose()
        End Try
        MDBDeleteFileComment = ret
    End Function

    ''' <summary>コメントリストから削除
    ''' </summary>
    ''' <param name="strComment">削除するコメント</param>
    ''' <remarks>戻り値はOK　失敗するとERRになります</remarks>
    ''' <history>
    ''' 2019/03/18     新規作成
    ''' </history>
    Private Function MDBDeleteCommentList(ByVal strComment As String) As eRetCode
        Dim ret As eRetCode = eRetCode.failed
        Dim strSQL As String = ""
        Dim cmd As New OleDbCommand
        Dim tmp_msg As String = ""

        Try

            cmd.Connection = pDBConn

            strSQL = "Delete From M_COMMENT"
            ' Matches exact text, so all duplicates of the comment are deleted together.
            strSQL = strSQL & " WHERE comment = ?"

            cmd.CommandText = strSQL
            ' Nothing becomes "", which matches empty comments but not NULL ones.
            cmd.Parameters.AddWithValue("?", If(strComment, ""))

            cmd.ExecuteNonQuery()
            ret = eRetCode.ok

        Catch ex As Exception
            tmp_msg = "MDBDeleteCommentList.で処理エラーがありました."

            tmp_msg = tmp_msg & vbCrLf & " " & ex.Message

            tmp_msg = tmp_msg & vbCrLf & "のエラーがありました."

            MessageBox.Show(Me, tmp_msg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            cmd.Dispose()
        End Try
        MDBDeleteCommentList = ret
    End Function
#End Region

End Class
