<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmFileType
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFileType))
        Me.objStatus = New System.Windows.Forms.StatusStrip()
        Me.objProgressBar = New System.Windows.Forms.ToolStripProgressBar()
        Me.lblMessageStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblMessage = New System.Windows.Forms.Label()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.objGrid = New System.Windows.Forms.DataGridView()
        Me.panEdit = New System.Windows.Forms.Panel()
        Me.lblRowNo = New System.Windows.Forms.Label()
        Me.cmdClear = New System.Windows.Forms.Button()
        Me.chkInvalidflg = New System.Windows.Forms.CheckBox()
        Me.txtFileTypeNm = New System.Windows.Forms.TextBox()
        Me.lblColor = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.objToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblColorRead = New System.Windows.Forms.Label()
        Me.txtFileTypeNmRead = New System.Windows.Forms.TextBox()
        Me.txtFileTypeNoRead = New System.Windows.Forms.TextBox()
        Me.chkInvalidflgRead = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtDispNum = New System.Windows.Forms.TextBox()
        Me.txtDispNumRead = New System.Windows.Forms.TextBox()
        Me.objStatus.SuspendLayout()
        CType(Me.objGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panEdit.SuspendLayout()
        Me.SuspendLayout()
        '
        'objStatus
        '
        Me.objStatus.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.objProgressBar, Me.lblMessageStatus})
        Me.objStatus.Location = New System.Drawing.Point(0, 382)
        Me.objStatus.Name = "objStatus"
        Me.objStatus.Size = New System.Drawing.Size(530, 23)
        Me.objStatus.TabIndex = 3
        Me.objStatus.Text = "StatusStrip1"
        '
        'objProgressBar
        '
        Me.objProgressBar.Name = "objProgressBar"
        Me.objProgressBar.Size = New System.Drawing.Size(104, 17)
        '
        'lblMessageStatus
        '
        Me.lblMessageStatus.BackColor = System.Drawing.Color.Navy
        Me.lblMessageStatus.ForeColor = System.Drawing.Color.White
        Me.lblMessageStatus.Name = "lblMessageStatus"
        Me.lblMessageStatus.Size = New System.Drawing.Size(12, 18)
        Me.lblMessageStatus.Text = "-"
        '
        'lblMessage
        '
        Me.lblMessage.BackColor = System.Drawing.Color.Yellow
        Me.lblMessage.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMessage.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMessage.Location = New System.Drawing.Point(142, 227)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.Size = New System.Drawing.Size(310, 23)
        Me.lblMessage.TabIndex = 6
        Me.lblMessage.Text = "Message"
        Me.lblMessage.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdClose
        '
        Me.cmdClose.BackColor = System.Drawing.Color.Silver
        Me.cmdClose.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdClose.Location = New System.Drawing.Point(473, 9)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(45, 31)
        Me.cmdClose.TabIndex = 7
        Me.cmdClose.TabStop = False
        Me.cmdClose.Text = "閉じる"
        Me.cmdClose.UseVisualStyleBackColor = False
        '
        'cmdSave
        '
        Me.cmdSave.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cmdSave.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdSave.Location = New System.Drawing.Point(408, 3)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(45, 31)
        Me.cmdSave.TabIndex = 10
        Me.cmdSave.TabStop = False
        Me.cmdSave.Text = "更新"
        Me.cmdSave.UseVisualStyleBackColor = False
        '
        'objGrid
        '
        Me.objGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.objGrid.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.objGrid.Location = New System.Drawing.Point(12, 75)
        Me.objGrid.Name = "objGrid"
        Me.objGrid.RowTemplate.Height = 21
        Me.objGrid.Size = New System.Drawing.Size(506, 304)
        Me.objGrid.TabIndex = 78
        Me.objGrid.TabStop = False
        '
        'panEdit
        '
        Me.panEdit.BackColor = System.Drawing.SystemColors.Control
        Me.panEdit.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.panEdit.Controls.Add(Me.txtDispNum)
        Me.panEdit.Controls.Add(Me.Label1)
        Me.panEdit.Controls.Add(Me.lblRowNo)
        Me.panEdit.Controls.Add(Me.cmdClear)
        Me.panEdit.Controls.Add(Me.chkInvalidflg)
        Me.panEdit.Controls.Add(Me.txtFileTypeNm)
        Me.panEdit.Controls.Add(Me.lblColor)
        Me.panEdit.Controls.Add(Me.Label3)
        Me.panEdit.Controls.Add(Me.cmdSave)
        Me.panEdit.Location = New System.Drawing.Point(12, 4)
        Me.panEdit.Name = "panEdit"
        Me.panEdit.Size = New System.Drawing.Size(460, 65)
        Me.panEdit.TabIndex = 79
        '
        'lblRowNo
        '
        Me.lblRowNo.BackColor = System.Drawing.Color.Navy
        Me.lblRowNo.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblRowNo.ForeColor = System.Drawing.Color.White
        Me.lblRowNo.Location = New System.Drawing.Point(408, 37)
        Me.lblRowNo.Name = "lblRowNo"
        Me.lblRowNo.Size = New System.Drawing.Size(45, 20)
        Me.lblRowNo.TabIndex = 320
        Me.lblRowNo.Text = "-"
        Me.lblRowNo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdClear
        '
        Me.cmdClear.BackColor = System.Drawing.SystemColors.Control
        Me.cmdClear.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdClear.Location = New System.Drawing.Point(357, 3)
        Me.cmdClear.Name = "cmdClear"
        Me.cmdClear.Size = New System.Drawing.Size(45, 31)
        Me.cmdClear.TabIndex = 319
        Me.cmdClear.TabStop = False
        Me.cmdClear.Text = "クリア"
        Me.cmdClear.UseVisualStyleBackColor = False
        '
        'chkInvalidflg
        '
        Me.chkInvalidflg.AutoSize = True
        Me.chkInvalidflg.Location = New System.Drawing.Point(263, 36)
        Me.chkInvalidflg.Name = "chkInvalidflg"
        Me.chkInvalidflg.Size = New System.Drawing.Size(54, 17)
        Me.chkInvalidflg.TabIndex = 318
        Me.chkInvalidflg.TabStop = False
        Me.chkInvalidflg.Text = "無効"
        Me.chkInvalidflg.UseVisualStyleBackColor = True
        '
        'txtFileTypeNm
        '
        Me.txtFileTypeNm.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtFileTypeNm.Location = New System.Drawing.Point(105, 8)
        Me.txtFileTypeNm.MaxLength = 50
        Me.txtFileTypeNm.Name = "txtFileTypeNm"
        Me.txtFileTypeNm.Size = New System.Drawing.Size(212, 20)
        Me.txtFileTypeNm.TabIndex = 317
        '
        'lblColor
        '
        Me.lblColor.BackColor = System.Drawing.Color.White
        Me.lblColor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblColor.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblColor.Location = New System.Drawing.Point(185, 31)
        Me.lblColor.Name = "lblColor"
        Me.lblColor.Size = New System.Drawing.Size(68, 26)
        Me.lblColor.TabIndex = 316
        Me.lblColor.Text = "文字色"
        Me.lblColor.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.objToolTip.SetToolTip(Me.lblColor, "ダブルクリックで、背景・文字色を設定")
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.Location = New System.Drawing.Point(24, 12)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(77, 12)
        Me.Label3.TabIndex = 11
        Me.Label3.Text = "ファイルタイプ名"
        '
        'lblColorRead
        '
        Me.lblColorRead.BackColor = System.Drawing.Color.White
        Me.lblColorRead.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblColorRead.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblColorRead.Location = New System.Drawing.Point(273, 345)
        Me.lblColorRead.Name = "lblColorRead"
        Me.lblColorRead.Size = New System.Drawing.Size(68, 26)
        Me.lblColorRead.TabIndex = 321
        Me.lblColorRead.Text = "文字色"
        Me.lblColorRead.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.objToolTip.SetToolTip(Me.lblColorRead, "ダブルクリックで背景・文字色を設定")
        Me.lblColorRead.Visible = False
        '
        'txtFileTypeNmRead
        '
        Me.txtFileTypeNmRead.BackColor = System.Drawing.Color.Red
        Me.txtFileTypeNmRead.Location = New System.Drawing.Point(55, 348)
        Me.txtFileTypeNmRead.Name = "txtFileTypeNmRead"
        Me.txtFileTypeNmRead.Size = New System.Drawing.Size(154, 20)
        Me.txtFileTypeNmRead.TabIndex = 321
        Me.txtFileTypeNmRead.Visible = False
        '
        'txtFileTypeNoRead
        '
        Me.txtFileTypeNoRead.BackColor = System.Drawing.Color.Red
        Me.txtFileTypeNoRead.Location = New System.Drawing.Point(407, 348)
        Me.txtFileTypeNoRead.Name = "txtFileTypeNoRead"
        Me.txtFileTypeNoRead.Size = New System.Drawing.Size(90, 20)
        Me.txtFileTypeNoRead.TabIndex = 322
        Me.txtFileTypeNoRead.Visible = False
        '
        'chkInvalidflgRead
        '
        Me.chkInvalidflgRead.AutoSize = True
        Me.chkInvalidflgRead.Location = New System.Drawing.Point(347, 351)
        Me.chkInvalidflgRead.Name = "chkInvalidflgRead"
        Me.chkInvalidflgRead.Size = New System.Drawing.Size(54, 17)
        Me.chkInvalidflgRead.TabIndex = 323
        Me.chkInvalidflgRead.TabStop = False
        Me.chkInvalidflgRead.Text = "無効"
        Me.chkInvalidflgRead.UseVisualStyleBackColor = True
        Me.chkInvalidflgRead.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(60, 38)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(41, 12)
        Me.Label1.TabIndex = 321
        Me.Label1.Text = "表示順"
        '
        'txtDispNum
        '
        Me.txtDispNum.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtDispNum.Location = New System.Drawing.Point(105, 34)
        Me.txtDispNum.MaxLength = 2
        Me.txtDispNum.Name = "txtDispNum"
        Me.txtDispNum.Size = New System.Drawing.Size(52, 20)
        Me.txtDispNum.TabIndex = 322
        Me.txtDispNum.TabStop = False
        Me.txtDispNum.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtDispNumRead
        '
        Me.txtDispNumRead.BackColor = System.Drawing.Color.Red
        Me.txtDispNumRead.ForeColor = System.Drawing.Color.White
        Me.txtDispNumRead.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtDispNumRead.Location = New System.Drawing.Point(215, 349)
        Me.txtDispNumRead.MaxLength = 2
        Me.txtDispNumRead.Name = "txtDispNumRead"
        Me.txtDispNumRead.Size = New System.Drawing.Size(52, 20)
        Me.txtDispNumRead.TabIndex = 324
        Me.txtDispNumRead.TabStop = False
        Me.txtDispNumRead.Visible = False
        '
        'frmFileType
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(530, 405)
        Me.Controls.Add(Me.txtDispNumRead)
        Me.Controls.Add(Me.chkInvalidflgRead)
        Me.Controls.Add(Me.txtFileTypeNoRead)
        Me.Controls.Add(Me.txtFileTypeNmRead)
        Me.Controls.Add(Me.lblColorRead)
        Me.Controls.Add(Me.panEdit)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.lblMessage)
        Me.Controls.Add(Me.objStatus)
        Me.Controls.Add(Me.objGrid)
        Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFileType"
        Me.Text = "ファイルタイプ"
        Me.objStatus.ResumeLayout(False)
        Me.objStatus.PerformLayout()
        CType(Me.objGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panEdit.ResumeLayout(False)
        Me.panEdit.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents objStatus As StatusStrip
    Friend WithEvents objProgressBar As ToolStripProgressBar
    Friend WithEvents lblMessageStatus As ToolStripStatusLabel
    Friend WithEvents lblMessage As Label
    Friend WithEvents cmdClose As Button
    Friend WithEvents cmdSave As Button
    Friend WithEvents objGrid As DataGridView
    Friend WithEvents panEdit As Panel
    Friend WithEvents Label3 As Label
    Friend WithEvents lblColor As Label
    Friend WithEvents txtFileTypeNm As TextBox
    Friend WithEvents objToolTip As ToolTip
    Friend WithEvents cmdClear As Button
    Friend WithEvents chkInvalidflg As CheckBox
    Friend WithEvents lblRowNo As Label
    Friend WithEvents lblColorRead As Label
    Friend WithEvents txtFileTypeNmRead As TextBox
    Friend WithEvents txtFileTypeNoRead As TextBox
    Friend WithEvents chkInvalidflgRead As CheckBox
    Friend WithEvents txtDispNum As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents txtDispNumRead As TextBox
End Class
