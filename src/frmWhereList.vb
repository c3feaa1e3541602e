''' <summary>
''' 検索条件の一覧. 呼び出し元 (frmFileList) が LstWhere に条件を入れ, 利用者が不要な条件を削除する.
''' 閉じるときに, 変更があれば残った条件を pstrName(0 To pintstrName) に返し pbolChangeData を True にする.
''' </summary>
Public Class frmWhereList

    Private Sub CmdDelete_Click(sender As Object, e As EventArgs) Handles CmdDelete.Click
        ' 選択された条件を一覧から削除
        If LstWhere.SelectedIndex < 0 Then Exit Sub
        LstWhere.Items.RemoveAt(LstWhere.SelectedIndex)
        pbolChangeData = True
    End Sub

    Private Sub CmdClose_Click(sender As Object, e As EventArgs) Handles CmdClose.Click
        Me.Close()
    End Sub

    Private Sub frmWhereList_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' 変更がなければ呼び出し元の値 (pintstrName) はそのまま
        If pbolChangeData = False Then Exit Sub

        pintstrName = LstWhere.Items.Count - 1
        ReDim pstrName(pintstrName)
        For i As Integer = 0 To pintstrName
            pstrName(i) = LstWhere.Items.Item(i).ToString
        Next
    End Sub
End Class
