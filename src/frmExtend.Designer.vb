<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmExtend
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
        Me.lstExtend = New System.Windows.Forms.ListBox()
        Me.lstInvalid = New System.Windows.Forms.ListBox()
        Me.cmdAdd1 = New System.Windows.Forms.Button()
        Me.cmdDel1 = New System.Windows.Forms.Button()
        Me.cmdDelAll = New System.Windows.Forms.Button()
        Me.txtFolderID = New System.Windows.Forms.TextBox()
        Me.txtFolderNm = New System.Windows.Forms.TextBox()
        Me.lblMessage = New System.Windows.Forms.Label()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.CmdSave = New System.Windows.Forms.Button()
        Me.lblExclusionExtend = New System.Windows.Forms.Label()
        Me.txtFileExclusionExtend = New System.Windows.Forms.TextBox()
        Me.panExtendList = New System.Windows.Forms.Panel()
        Me.cmdAdd = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtRead = New System.Windows.Forms.TextBox()
        Me.panExtendList.SuspendLayout()
        Me.SuspendLayout()
        '
        'lstExtend
        '
        Me.lstExtend.FormattingEnabled = True
        Me.lstExtend.Location = New System.Drawing.Point(12, 150)
        Me.lstExtend.Name = "lstExtend"
        Me.lstExtend.Size = New System.Drawing.Size(120, 199)
        Me.lstExtend.TabIndex = 0
        '
        'lstInvalid
        '
        Me.lstInvalid.FormattingEnabled = True
        Me.lstInvalid.Location = New System.Drawing.Point(216, 150)
        Me.lstInvalid.Name = "lstInvalid"
        Me.lstInvalid.Size = New System.Drawing.Size(120, 199)
        Me.lstInvalid.TabIndex = 1
        Me.lstInvalid.TabStop = False
        '
        'cmdAdd1
        '
        Me.cmdAdd1.Location = New System.Drawing.Point(147, 192)
        Me.cmdAdd1.Name = "cmdAdd1"
        Me.cmdAdd1.Size = New System.Drawing.Size(53, 23)
        Me.cmdAdd1.TabIndex = 2
        Me.cmdAdd1.TabStop = False
        Me.cmdAdd1.Text = ">"
        Me.cmdAdd1.UseVisualStyleBackColor = True
        '
        'cmdDel1
        '
        Me.cmdDel1.Location = New System.Drawing.Point(147, 265)
        Me.cmdDel1.Name = "cmdDel1"
        Me.cmdDel1.Size = New System.Drawing.Size(53, 23)
        Me.cmdDel1.TabIndex = 3
        Me.cmdDel1.TabStop = False
        Me.cmdDel1.Text = "<"
        Me.cmdDel1.UseVisualStyleBackColor = True
        '
        'cmdDelAll
        '
        Me.cmdDelAll.Location = New System.Drawing.Point(147, 294)
        Me.cmdDelAll.Name = "cmdDelAll"
        Me.cmdDelAll.Size = New System.Drawing.Size(53, 23)
        Me.cmdDelAll.TabIndex = 4
        Me.cmdDelAll.TabStop = False
        Me.cmdDelAll.Text = "<<"
        Me.cmdDelAll.UseVisualStyleBackColor = True
        '
        'txtFolderID
        '
        Me.txtFolderID.BackColor = System.Drawing.Color.Navy
        Me.txtFolderID.ForeColor = System.Drawing.Color.White
        Me.txtFolderID.Location = New System.Drawing.Point(12, 12)
        Me.txtFolderID.Name = "txtFolderID"
        Me.txtFolderID.ReadOnly = True
        Me.txtFolderID.Size = New System.Drawing.Size(53, 20)
        Me.txtFolderID.TabIndex = 82
        Me.txtFolderID.TabStop = False
        Me.txtFolderID.Text = "フォルダID"
        '
        'txtFolderNm
        '
        Me.txtFolderNm.BackColor = System.Drawing.Color.Navy
        Me.txtFolderNm.ForeColor = System.Drawing.Color.White
        Me.txtFolderNm.Location = New System.Drawing.Point(71, 12)
        Me.txtFolderNm.Name = "txtFolderNm"
        Me.txtFolderNm.ReadOnly = True
        Me.txtFolderNm.Size = New System.Drawing.Size(163, 20)
        Me.txtFolderNm.TabIndex = 83
        Me.txtFolderNm.TabStop = False
        Me.txtFolderNm.Text = "フォルダ名"
        '
        'lblMessage
        '
        Me.lblMessage.BackColor = System.Drawing.Color.Yellow
        Me.lblMessage.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMessage.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMessage.Location = New System.Drawing.Point(28, 307)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.Size = New System.Drawing.Size(310, 23)
        Me.lblMessage.TabIndex = 84
        Me.lblMessage.Text = "Message"
        Me.lblMessage.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdClose
        '
        Me.cmdClose.BackColor = System.Drawing.Color.Silver
        Me.cmdClose.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdClose.Location = New System.Drawing.Point(297, 3)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(45, 29)
        Me.cmdClose.TabIndex = 85
        Me.cmdClose.TabStop = False
        Me.cmdClose.Text = "閉じる"
        Me.cmdClose.UseVisualStyleBackColor = False
        '
        'CmdSave
        '
        Me.CmdSave.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CmdSave.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CmdSave.Location = New System.Drawing.Point(291, 2)
        Me.CmdSave.Name = "CmdSave"
        Me.CmdSave.Size = New System.Drawing.Size(45, 23)
        Me.CmdSave.TabIndex = 86
        Me.CmdSave.TabStop = False
        Me.CmdSave.Text = "保存"
        Me.CmdSave.UseVisualStyleBackColor = False
        '
        'lblExclusionExtend
        '
        Me.lblExclusionExtend.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblExclusionExtend.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblExclusionExtend.Location = New System.Drawing.Point(4, 4)
        Me.lblExclusionExtend.Name = "lblExclusionExtend"
        Me.lblExclusionExtend.Size = New System.Drawing.Size(77, 19)
        Me.lblExclusionExtend.TabIndex = 145
        Me.lblExclusionExtend.Text = "除外拡張子"
        Me.lblExclusionExtend.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtFileExclusionExtend
        '
        Me.txtFileExclusionExtend.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtFileExclusionExtend.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtFileExclusionExtend.Location = New System.Drawing.Point(12, 28)
        Me.txtFileExclusionExtend.MaxLength = 250
        Me.txtFileExclusionExtend.Multiline = True
        Me.txtFileExclusionExtend.Name = "txtFileExclusionExtend"
        Me.txtFileExclusionExtend.Size = New System.Drawing.Size(324, 44)
        Me.txtFileExclusionExtend.TabIndex = 144
        Me.txtFileExclusionExtend.TabStop = False
        '
        'panExtendList
        '
        Me.panExtendList.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panExtendList.Controls.Add(Me.lblExclusionExtend)
        Me.panExtendList.Controls.Add(Me.txtFileExclusionExtend)
        Me.panExtendList.Controls.Add(Me.CmdSave)
        Me.panExtendList.Location = New System.Drawing.Point(5, 37)
        Me.panExtendList.Name = "panExtendList"
        Me.panExtendList.Size = New System.Drawing.Size(341, 82)
        Me.panExtendList.TabIndex = 146
        '
        'cmdAdd
        '
        Me.cmdAdd.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cmdAdd.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdAdd.Location = New System.Drawing.Point(216, 124)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.Size = New System.Drawing.Size(120, 25)
        Me.cmdAdd.TabIndex = 146
        Me.cmdAdd.TabStop = False
        Me.cmdAdd.Text = "除外拡張へ追加"
        Me.cmdAdd.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(11, 131)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(119, 13)
        Me.Label1.TabIndex = 147
        Me.Label1.Text = "調査結果の拡張子"
        '
        'txtRead
        '
        Me.txtRead.BackColor = System.Drawing.Color.Red
        Me.txtRead.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtRead.ForeColor = System.Drawing.Color.White
        Me.txtRead.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtRead.Location = New System.Drawing.Point(28, 221)
        Me.txtRead.MaxLength = 250
        Me.txtRead.Multiline = True
        Me.txtRead.Name = "txtRead"
        Me.txtRead.Size = New System.Drawing.Size(117, 44)
        Me.txtRead.TabIndex = 146
        Me.txtRead.TabStop = False
        Me.txtRead.Visible = False
        '
        'frmExtend
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(350, 358)
        Me.Controls.Add(Me.txtRead)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmdAdd)
        Me.Controls.Add(Me.panExtendList)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.lblMessage)
        Me.Controls.Add(Me.txtFolderNm)
        Me.Controls.Add(Me.txtFolderID)
        Me.Controls.Add(Me.cmdDelAll)
        Me.Controls.Add(Me.cmdDel1)
        Me.Controls.Add(Me.cmdAdd1)
        Me.Controls.Add(Me.lstInvalid)
        Me.Controls.Add(Me.lstExtend)
        Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmExtend"
        Me.Text = "拡張子指定"
        Me.panExtendList.ResumeLayout(False)
        Me.panExtendList.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lstExtend As System.Windows.Forms.ListBox
    Friend WithEvents lstInvalid As System.Windows.Forms.ListBox
    Friend WithEvents cmdAdd1 As System.Windows.Forms.Button
    Friend WithEvents cmdDel1 As System.Windows.Forms.Button
    Friend WithEvents cmdDelAll As System.Windows.Forms.Button
    Friend WithEvents txtFolderID As System.Windows.Forms.TextBox
    Friend WithEvents txtFolderNm As System.Windows.Forms.TextBox
    Friend WithEvents lblMessage As System.Windows.Forms.Label
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents CmdSave As System.Windows.Forms.Button
    Friend WithEvents lblExclusionExtend As System.Windows.Forms.Label
    Friend WithEvents txtFileExclusionExtend As System.Windows.Forms.TextBox
    Friend WithEvents panExtendList As System.Windows.Forms.Panel
    Friend WithEvents cmdAdd As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtRead As System.Windows.Forms.TextBox
End Class
