<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFolderMemo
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
	Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFolderMemo))
	Me.CmdSave = New System.Windows.Forms.Button
	Me.CmdClose = New System.Windows.Forms.Button
	Me.lstMemo = New System.Windows.Forms.ListBox
	Me.CmdFind = New System.Windows.Forms.Button
	Me.Label5 = New System.Windows.Forms.Label
	Me.txtMemoNo = New System.Windows.Forms.TextBox
	Me.Label1 = New System.Windows.Forms.Label
	Me.TxtTitle = New System.Windows.Forms.TextBox
	Me.Label2 = New System.Windows.Forms.Label
	Me.TxtYMD = New System.Windows.Forms.MaskedTextBox
	Me.ChkEndOK = New System.Windows.Forms.CheckBox
	Me.Label3 = New System.Windows.Forms.Label
	Me.TxtMemo = New System.Windows.Forms.TextBox
	Me.txtFolderID = New System.Windows.Forms.TextBox
	Me.lblMessage = New System.Windows.Forms.Label
	Me.CmdAdd = New System.Windows.Forms.Button
	Me.CmdAdd1 = New System.Windows.Forms.Button
	Me.CmdAdd3 = New System.Windows.Forms.Button
	Me.CmdAdd7 = New System.Windows.Forms.Button
	Me.ChkFindEndOk = New System.Windows.Forms.CheckBox
	Me.objStatus = New System.Windows.Forms.StatusStrip
	Me.objProgressBar = New System.Windows.Forms.ToolStripProgressBar
	Me.lblMessageStatus = New System.Windows.Forms.ToolStripStatusLabel
	Me.objStatus.SuspendLayout()
	Me.SuspendLayout()
	'
	'CmdSave
	'
	Me.CmdSave.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
	Me.CmdSave.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
	Me.CmdSave.Location = New System.Drawing.Point(431, 5)
	Me.CmdSave.Name = "CmdSave"
	Me.CmdSave.Size = New System.Drawing.Size(51, 28)
	Me.CmdSave.TabIndex = 11
	Me.CmdSave.TabStop = False
	Me.CmdSave.Text = "保存"
	Me.CmdSave.UseVisualStyleBackColor = False
	'
	'CmdClose
	'
	Me.CmdClose.BackColor = System.Drawing.Color.Silver
	Me.CmdClose.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
	Me.CmdClose.Location = New System.Drawing.Point(488, 5)
	Me.CmdClose.Name = "CmdClose"
	Me.CmdClose.Size = New System.Drawing.Size(51, 28)
	Me.CmdClose.TabIndex = 10
	Me.CmdClose.TabStop = False
	Me.CmdClose.Text = "閉じる"
	Me.CmdClose.UseVisualStyleBackColor = False
	'
	'lstMemo
	'
	Me.lstMemo.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
	Me.lstMemo.FormattingEnabled = True
	Me.lstMemo.Location = New System.Drawing.Point(6, 33)
	Me.lstMemo.Name = "lstMemo"
	Me.lstMemo.Size = New System.Drawing.Size(196, 394)
	Me.lstMemo.TabIndex = 12
	Me.lstMemo.TabStop = False
	'
	'CmdFind
	'
	Me.CmdFind.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
	Me.CmdFind.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
	Me.CmdFind.Image = Global.weldaVex.My.Resources.Resources.iexplore_20
	Me.CmdFind.Location = New System.Drawing.Point(6, 5)
	Me.CmdFind.Name = "CmdFind"
	Me.CmdFind.Size = New System.Drawing.Size(51, 28)
	Me.CmdFind.TabIndex = 82
	Me.CmdFind.TabStop = False
	Me.CmdFind.UseVisualStyleBackColor = False
	'
	'Label5
	'
	Me.Label5.AutoSize = True
	Me.Label5.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
	Me.Label5.Location = New System.Drawing.Point(208, 36)
	Me.Label5.Name = "Label5"
	Me.Label5.Size = New System.Drawing.Size(36, 12)
	Me.Label5.TabIndex = 84
	Me.Label5.Text = "メモNo"
	'
	'txtMemoNo
	'
	Me.txtMemoNo.BackColor = System.Drawing.Color.Navy
	Me.txtMemoNo.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
	Me.txtMemoNo.ForeColor = System.Drawing.Color.White
	Me.txtMemoNo.Location = New System.Drawing.Point(252, 33)
	Me.txtMemoNo.Name = "txtMemoNo"
	Me.txtMemoNo.ReadOnly = True
	Me.txtMemoNo.Size = New System.Drawing.Size(108, 20)
	Me.txtMemoNo.TabIndex = 83
	Me.txtMemoNo.TabStop = False
	Me.txtMemoNo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
	'
	'Label1
	'
	Me.Label1.AutoSize = True
	Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
	Me.Label1.Location = New System.Drawing.Point(208, 59)
	Me.Label1.Name = "Label1"
	Me.Label1.Size = New System.Drawing.Size(40, 12)
	Me.Label1.TabIndex = 85
	Me.Label1.Text = "タイトル"
	'
	'TxtTitle
	'
	Me.TxtTitle.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
	Me.TxtTitle.ImeMode = System.Windows.Forms.ImeMode.Hiragana
	Me.TxtTitle.Location = New System.Drawing.Point(252, 56)
	Me.TxtTitle.MaxLength = 50
	Me.TxtTitle.Name = "TxtTitle"
	Me.TxtTitle.Size = New System.Drawing.Size(287, 20)
	Me.TxtTitle.TabIndex = 86
	'
	'Label2
	'
	Me.Label2.AutoSize = True
	Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
	Me.Label2.Location = New System.Drawing.Point(208, 84)
	Me.Label2.Name = "Label2"
	Me.Label2.Size = New System.Drawing.Size(41, 12)
	Me.Label2.TabIndex = 88
	Me.Label2.Text = "納期日"
	'
	'TxtYMD
	'
	Me.TxtYMD.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
	Me.TxtYMD.ImeMode = System.Windows.Forms.ImeMode.Off
	Me.TxtYMD.Location = New System.Drawing.Point(252, 81)
	Me.TxtYMD.Mask = "0000/00/00"
	Me.TxtYMD.Name = "TxtYMD"
	Me.TxtYMD.Size = New System.Drawing.Size(108, 20)
	Me.TxtYMD.TabIndex = 89
	Me.TxtYMD.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
	Me.TxtYMD.ValidatingType = GetType(Date)
	'
	'ChkEndOK
	'
	Me.ChkEndOK.AutoSize = True
	Me.ChkEndOK.Location = New System.Drawing.Point(252, 107)
	Me.ChkEndOK.Name = "ChkEndOK"
	Me.ChkEndOK.Size = New System.Drawing.Size(127, 16)
	Me.ChkEndOK.TabIndex = 90
	Me.ChkEndOK.TabStop = False
	Me.ChkEndOK.Text = "完了フラグ(✔で完了)"
	Me.ChkEndOK.UseVisualStyleBackColor = True
	'
	'Label3
	'
	Me.Label3.AutoSize = True
	Me.Label3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
	Me.Label3.Location = New System.Drawing.Point(222, 126)
	Me.Label3.Name = "Label3"
	Me.Label3.Size = New System.Drawing.Size(22, 12)
	Me.Label3.TabIndex = 91
	Me.Label3.Text = "メモ"
	'
	'TxtMemo
	'
	Me.TxtMemo.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
	Me.TxtMemo.ImeMode = System.Windows.Forms.ImeMode.Hiragana
	Me.TxtMemo.Location = New System.Drawing.Point(252, 126)
	Me.TxtMemo.Multiline = True
	Me.TxtMemo.Name = "TxtMemo"
	Me.TxtMemo.Size = New System.Drawing.Size(287, 301)
	Me.TxtMemo.TabIndex = 92
	'
	'txtFolderID
	'
	Me.txtFolderID.BackColor = System.Drawing.Color.Red
	Me.txtFolderID.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
	Me.txtFolderID.ForeColor = System.Drawing.Color.White
	Me.txtFolderID.Location = New System.Drawing.Point(12, 84)
	Me.txtFolderID.Name = "txtFolderID"
	Me.txtFolderID.ReadOnly = True
	Me.txtFolderID.Size = New System.Drawing.Size(108, 19)
	Me.txtFolderID.TabIndex = 93
	Me.txtFolderID.TabStop = False
	Me.txtFolderID.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
	Me.txtFolderID.WordWrap = False
	'
	'lblMessage
	'
	Me.lblMessage.BackColor = System.Drawing.Color.Yellow
	Me.lblMessage.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
	Me.lblMessage.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
	Me.lblMessage.Location = New System.Drawing.Point(98, 241)
	Me.lblMessage.Name = "lblMessage"
	Me.lblMessage.Size = New System.Drawing.Size(349, 20)
	Me.lblMessage.TabIndex = 94
	Me.lblMessage.Text = "Message"
	Me.lblMessage.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
	'
	'CmdAdd
	'
	Me.CmdAdd.BackColor = System.Drawing.SystemColors.Control
	Me.CmdAdd.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
	Me.CmdAdd.Location = New System.Drawing.Point(368, 5)
	Me.CmdAdd.Name = "CmdAdd"
	Me.CmdAdd.Size = New System.Drawing.Size(57, 28)
	Me.CmdAdd.TabIndex = 95
	Me.CmdAdd.TabStop = False
	Me.CmdAdd.Text = "メモ追加"
	Me.CmdAdd.UseVisualStyleBackColor = False
	'
	'CmdAdd1
	'
	Me.CmdAdd1.BackColor = System.Drawing.SystemColors.Control
	Me.CmdAdd1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
	Me.CmdAdd1.Location = New System.Drawing.Point(368, 79)
	Me.CmdAdd1.Name = "CmdAdd1"
	Me.CmdAdd1.Size = New System.Drawing.Size(35, 23)
	Me.CmdAdd1.TabIndex = 96
	Me.CmdAdd1.TabStop = False
	Me.CmdAdd1.Text = "+1"
	Me.CmdAdd1.UseVisualStyleBackColor = False
	'
	'CmdAdd3
	'
	Me.CmdAdd3.BackColor = System.Drawing.SystemColors.Control
	Me.CmdAdd3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
	Me.CmdAdd3.Location = New System.Drawing.Point(409, 79)
	Me.CmdAdd3.Name = "CmdAdd3"
	Me.CmdAdd3.Size = New System.Drawing.Size(35, 23)
	Me.CmdAdd3.TabIndex = 97
	Me.CmdAdd3.TabStop = False
	Me.CmdAdd3.Text = "+3"
	Me.CmdAdd3.UseVisualStyleBackColor = False
	'
	'CmdAdd7
	'
	Me.CmdAdd7.BackColor = System.Drawing.SystemColors.Control
	Me.CmdAdd7.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
	Me.CmdAdd7.Location = New System.Drawing.Point(450, 79)
	Me.CmdAdd7.Name = "CmdAdd7"
	Me.CmdAdd7.Size = New System.Drawing.Size(35, 23)
	Me.CmdAdd7.TabIndex = 98
	Me.CmdAdd7.TabStop = False
	Me.CmdAdd7.Text = "+7"
	Me.CmdAdd7.UseVisualStyleBackColor = False
	'
	'ChkFindEndOk
	'
	Me.ChkFindEndOk.AutoSize = True
	Me.ChkFindEndOk.Location = New System.Drawing.Point(64, 8)
	Me.ChkFindEndOk.Name = "ChkFindEndOk"
	Me.ChkFindEndOk.Size = New System.Drawing.Size(81, 16)
	Me.ChkFindEndOk.TabIndex = 99
	Me.ChkFindEndOk.TabStop = False
	Me.ChkFindEndOk.Text = "完了も表示"
	Me.ChkFindEndOk.UseVisualStyleBackColor = True
	'
	'objStatus
	'
	Me.objStatus.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.objProgressBar, Me.lblMessageStatus})
	Me.objStatus.Location = New System.Drawing.Point(0, 430)
	Me.objStatus.Name = "objStatus"
	Me.objStatus.Size = New System.Drawing.Size(545, 22)
	Me.objStatus.TabIndex = 100
	Me.objStatus.Text = "StatusStrip1"
	'
	'objProgressBar
	'
	Me.objProgressBar.Name = "objProgressBar"
	Me.objProgressBar.Size = New System.Drawing.Size(100, 16)
	'
	'lblMessageStatus
	'
	Me.lblMessageStatus.Name = "lblMessageStatus"
	Me.lblMessageStatus.Size = New System.Drawing.Size(12, 17)
	Me.lblMessageStatus.Text = "-"
	'
	'frmFolderMemo
	'
	Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
	Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
	Me.ClientSize = New System.Drawing.Size(545, 452)
	Me.Controls.Add(Me.objStatus)
	Me.Controls.Add(Me.ChkFindEndOk)
	Me.Controls.Add(Me.CmdAdd7)
	Me.Controls.Add(Me.CmdAdd3)
	Me.Controls.Add(Me.CmdAdd1)
	Me.Controls.Add(Me.CmdAdd)
	Me.Controls.Add(Me.lblMessage)
	Me.Controls.Add(Me.txtFolderID)
	Me.Controls.Add(Me.TxtMemo)
	Me.Controls.Add(Me.Label3)
	Me.Controls.Add(Me.ChkEndOK)
	Me.Controls.Add(Me.TxtYMD)
	Me.Controls.Add(Me.Label2)
	Me.Controls.Add(Me.TxtTitle)
	Me.Controls.Add(Me.Label1)
	Me.Controls.Add(Me.Label5)
	Me.Controls.Add(Me.txtMemoNo)
	Me.Controls.Add(Me.CmdFind)
	Me.Controls.Add(Me.lstMemo)
	Me.Controls.Add(Me.CmdSave)
	Me.Controls.Add(Me.CmdClose)
	Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
	Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
	Me.MaximizeBox = False
	Me.MinimizeBox = False
	Me.Name = "frmFolderMemo"
	Me.Text = "フォルダメモ"
	Me.objStatus.ResumeLayout(False)
	Me.objStatus.PerformLayout()
	Me.ResumeLayout(False)
	Me.PerformLayout()

End Sub
	Friend WithEvents CmdSave As System.Windows.Forms.Button
	Friend WithEvents CmdClose As System.Windows.Forms.Button
	Friend WithEvents lstMemo As System.Windows.Forms.ListBox
	Friend WithEvents CmdFind As System.Windows.Forms.Button
	Friend WithEvents Label5 As System.Windows.Forms.Label
	Friend WithEvents txtMemoNo As System.Windows.Forms.TextBox
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents TxtTitle As System.Windows.Forms.TextBox
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents TxtYMD As System.Windows.Forms.MaskedTextBox
	Friend WithEvents ChkEndOK As System.Windows.Forms.CheckBox
	Friend WithEvents Label3 As System.Windows.Forms.Label
	Friend WithEvents TxtMemo As System.Windows.Forms.TextBox
	Friend WithEvents txtFolderID As System.Windows.Forms.TextBox
	Friend WithEvents lblMessage As System.Windows.Forms.Label
	Friend WithEvents CmdAdd As System.Windows.Forms.Button
	Friend WithEvents CmdAdd1 As System.Windows.Forms.Button
	Friend WithEvents CmdAdd3 As System.Windows.Forms.Button
	Friend WithEvents CmdAdd7 As System.Windows.Forms.Button
	Friend WithEvents ChkFindEndOk As System.Windows.Forms.CheckBox
	Friend WithEvents objStatus As System.Windows.Forms.StatusStrip
	Friend WithEvents lblMessageStatus As System.Windows.Forms.ToolStripStatusLabel
	Friend WithEvents objProgressBar As System.Windows.Forms.ToolStripProgressBar
End Class
