<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmColor
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblActive = New System.Windows.Forms.Label()
        Me.CmdBackColor = New System.Windows.Forms.Button()
        Me.CmdFontColor = New System.Windows.Forms.Button()
        Me.CmdOK = New System.Windows.Forms.Button()
        Me.CmdCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblActive
        '
        Me.lblActive.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblActive.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblActive.Location = New System.Drawing.Point(12, 12)
        Me.lblActive.Name = "lblActive"
        Me.lblActive.Size = New System.Drawing.Size(160, 32)
        Me.lblActive.TabIndex = 0
        Me.lblActive.Text = "表示例"
        Me.lblActive.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CmdBackColor
        '
        Me.CmdBackColor.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CmdBackColor.Location = New System.Drawing.Point(12, 52)
        Me.CmdBackColor.Name = "CmdBackColor"
        Me.CmdBackColor.Size = New System.Drawing.Size(76, 28)
        Me.CmdBackColor.TabIndex = 1
        Me.CmdBackColor.Text = "背景色"
        Me.CmdBackColor.UseVisualStyleBackColor = True
        '
        'CmdFontColor
        '
        Me.CmdFontColor.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CmdFontColor.Location = New System.Drawing.Point(96, 52)
        Me.CmdFontColor.Name = "CmdFontColor"
        Me.CmdFontColor.Size = New System.Drawing.Size(76, 28)
        Me.CmdFontColor.TabIndex = 2
        Me.CmdFontColor.Text = "文字色"
        Me.CmdFontColor.UseVisualStyleBackColor = True
        '
        'CmdOK
        '
        Me.CmdOK.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CmdOK.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CmdOK.Location = New System.Drawing.Point(180, 12)
        Me.CmdOK.Name = "CmdOK"
        Me.CmdOK.Size = New System.Drawing.Size(51, 32)
        Me.CmdOK.TabIndex = 3
        Me.CmdOK.Text = "決定"
        Me.CmdOK.UseVisualStyleBackColor = False
        '
        'CmdCancel
        '
        Me.CmdCancel.BackColor = System.Drawing.Color.Silver
        Me.CmdCancel.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CmdCancel.Location = New System.Drawing.Point(180, 50)
        Me.CmdCancel.Name = "CmdCancel"
        Me.CmdCancel.Size = New System.Drawing.Size(51, 32)
        Me.CmdCancel.TabIndex = 4
        Me.CmdCancel.Text = "取消"
        Me.CmdCancel.UseVisualStyleBackColor = False
        '
        'frmColor
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(243, 92)
        Me.Controls.Add(Me.lblActive)
        Me.Controls.Add(Me.CmdBackColor)
        Me.Controls.Add(Me.CmdFontColor)
        Me.Controls.Add(Me.CmdOK)
        Me.Controls.Add(Me.CmdCancel)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmColor"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "色の設定"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents lblActive As Label
    Friend WithEvents CmdBackColor As Button
    Friend WithEvents CmdFontColor As Button
    Friend WithEvents CmdOK As Button
    Friend WithEvents CmdCancel As Button
End Class
