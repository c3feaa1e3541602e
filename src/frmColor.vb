''' <summary>
''' 背景色・文字色の選択. 呼び出し元が lblActive の色と pColorBack / pColorFont を設定してから開く.
''' 決定で lblActive の色を pColorBack / pColorFont に返す. 取消では何も変えない.
''' </summary>
Public Class frmColor

    ''' <summary>
    '''  位置（左)
    ''' </summary>
    Public pintLeft As Integer = 0

    ''' <summary>
    '''  位置（上)
    ''' </summary>
    Public pintTop As Integer = 0

    ''' <summary>
    ''' The caller sets pintLeft and pintTop before showing the form, and they are copied into the
    ''' form's position here.
    ''' </summary>
    Private Sub frmColor_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' フォーム位置(左)
        Me.Left = pintLeft

        ' フォーム位置(上)
        Me.Top = pintTop
    End Sub

    Private Sub CmdBackColor_Click(sender As Object, e As EventArgs) Handles CmdBackColor.Click
        Using dlg As New ColorDialog
            ' The dialog opens on the label's current colour, and only OK changes the preview
            ' label.
            dlg.Color = lblActive.BackColor
            If dlg.ShowDialog(Me) = DialogResult.OK Then lblActive.BackColor = dlg.Color
        End Using
    End Sub

    Private Sub CmdFontColor_Click(sender As Object, e As EventArgs) Handles CmdFontColor.Click
        Using dlg As New ColorDialog
            dlg.Color = lblActive.ForeColor
            If dlg.ShowDialog(Me) = DialogResult.OK Then lblActive.ForeColor = dlg.Color
        End Using
    End Sub

    Private Sub CmdOK_Click(sender As Object, e As EventArgs) Handles CmdOK.Click
        ' lblActive holds the colours being edited. pColorBack and pColorFont change only here, so
        ' Cancel or closing the window leaves them as they were.
        pColorBack = lblActive.BackColor
        pColorFont = lblActive.ForeColor
        Me.Close()
    End Sub

    Private Sub CmdCancel_Click(sender As Object, e As EventArgs) Handles CmdCancel.Click
        Me.Close()
    End Sub
End Class
