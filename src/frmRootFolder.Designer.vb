Imports System.ComponentModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRootFolder
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRootFolder))
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtFolderID = New System.Windows.Forms.TextBox
        Me.CmdClose = New System.Windows.Forms.Button
        Me.txtFolderRoot = New System.Windows.Forms.TextBox
        Me.CmdRefFolder = New System.Windows.Forms.Button
        Me.CmdOpenFolderRootChange = New System.Windows.Forms.Button
        Me.txtFolderRootChange = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.CmdOpenFolderRoot = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.CmdSave = New System.Windows.Forms.Button
        Me.lblMessageUpdate = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.Location = New System.Drawing.Point(9, 15)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(51, 12)
        Me.Label5.TabIndex = 14
        Me.Label5.Text = "フォルダID"
        '
        'txtFolderID
        '
        Me.txtFolderID.BackColor = System.Drawing.Color.Navy
        Me.txtFolderID.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtFolderID.ForeColor = System.Drawing.Color.White
        Me.txtFolderID.Location = New System.Drawing.Point(62, 12)
        Me.txtFolderID.Name = "txtFolderID"
        Me.txtFolderID.ReadOnly = True
        Me.txtFolderID.Size = New System.Drawing.Size(108, 19)
        Me.txtFolderID.TabIndex = 13
        Me.txtFolderID.TabStop = False
        Me.txtFolderID.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'CmdClose
        '
        Me.CmdClose.BackColor = System.Drawing.Color.Silver
        Me.CmdClose.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CmdClose.Location = New System.Drawing.Point(429, 4)
        Me.CmdClose.Name = "CmdClose"
        Me.CmdClose.Size = New System.Drawing.Size(51, 32)
        Me.CmdClose.TabIndex = 12
        Me.CmdClose.TabStop = False
        Me.CmdClose.Text = "閉じる"
        Me.CmdClose.UseVisualStyleBackColor = False
        '
        'txtFolderRoot
        '
        Me.txtFolderRoot.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtFolderRoot.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtFolderRoot.ForeColor = System.Drawing.Color.Blue
        Me.txtFolderRoot.Location = New System.Drawing.Point(62, 46)
        Me.txtFolderRoot.Name = "txtFolderRoot"
        Me.txtFolderRoot.ReadOnly = True
        Me.txtFolderRoot.Size = New System.Drawing.Size(363, 19)
        Me.txtFolderRoot.TabIndex = 15
        Me.txtFolderRoot.TabStop = False
        '
        'CmdRefFolder
        '
        Me.CmdRefFolder.BackColor = System.Drawing.SystemColors.Control
        Me.CmdRefFolder.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CmdRefFolder.Location = New System.Drawing.Point(429, 97)
        Me.CmdRefFolder.Name = "CmdRefFolder"
        Me.CmdRefFolder.Size = New System.Drawing.Size(51, 23)
        Me.CmdRefFolder.TabIndex = 28
        Me.CmdRefFolder.TabStop = False
        Me.CmdRefFolder.Text = "参照"
        Me.CmdRefFolder.UseVisualStyleBackColor = False
        '
        'CmdOpenFolderRootChange
        '
        Me.CmdOpenFolderRootChange.BackColor = System.Drawing.SystemColors.Control
        Me.CmdOpenFolderRootChange.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CmdOpenFolderRootChange.Location = New System.Drawing.Point(429, 73)
        Me.CmdOpenFolderRootChange.Name = "CmdOpenFolderRootChange"
        Me.CmdOpenFolderRootChange.Size = New System.Drawing.Size(51, 23)
        Me.CmdOpenFolderRootChange.TabIndex = 26
        Me.CmdOpenFolderRootChange.TabStop = False
        Me.CmdOpenFolderRootChange.Text = "開く"
        Me.CmdOpenFolderRootChange.UseVisualStyleBackColor = False
        '
        'txtFolderRootChange
        '
        Me.txtFolderRootChange.BackColor = System.Drawing.Color.Green
        Me.txtFolderRootChange.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtFolderRootChange.ForeColor = System.Drawing.Color.White
        Me.txtFolderRootChange.Location = New System.Drawing.Point(62, 100)
        Me.txtFolderRootChange.Name = "txtFolderRootChange"
        Me.txtFolderRootChange.ReadOnly = True
        Me.txtFolderRootChange.Size = New System.Drawing.Size(363, 19)
        Me.txtFolderRootChange.TabIndex = 25
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.Location = New System.Drawing.Point(-84, 131)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(88, 12)
        Me.Label3.TabIndex = 24
        Me.Label3.Text = "変更保存フォルダ"
        '
        'CmdOpenFolderRoot
        '
        Me.CmdOpenFolderRoot.BackColor = System.Drawing.SystemColors.Control
        Me.CmdOpenFolderRoot.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CmdOpenFolderRoot.Location = New System.Drawing.Point(429, 44)
        Me.CmdOpenFolderRoot.Name = "CmdOpenFolderRoot"
        Me.CmdOpenFolderRoot.Size = New System.Drawing.Size(51, 23)
        Me.CmdOpenFolderRoot.TabIndex = 29
        Me.CmdOpenFolderRoot.TabStop = False
        Me.CmdOpenFolderRoot.Text = "開く"
        Me.CmdOpenFolderRoot.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(19, 49)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(41, 12)
        Me.Label1.TabIndex = 30
        Me.Label1.Text = "変更前"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.Location = New System.Drawing.Point(19, 103)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(41, 12)
        Me.Label2.TabIndex = 31
        Me.Label2.Text = "変更後"
        '
        'CmdSave
        '
        Me.CmdSave.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CmdSave.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CmdSave.Location = New System.Drawing.Point(372, 4)
        Me.CmdSave.Name = "CmdSave"
        Me.CmdSave.Size = New System.Drawing.Size(51, 32)
        Me.CmdSave.TabIndex = 80
        Me.CmdSave.TabStop = False
        Me.CmdSave.Text = "保存"
        Me.CmdSave.UseVisualStyleBackColor = False
        '
        'lblMessageUpdate
        '
        Me.lblMessageUpdate.BackColor = System.Drawing.Color.Red
        Me.lblMessageUpdate.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMessageUpdate.ForeColor = System.Drawing.Color.Yellow
        Me.lblMessageUpdate.Location = New System.Drawing.Point(193, 11)
        Me.lblMessageUpdate.Name = "lblMessageUpdate"
        Me.lblMessageUpdate.Size = New System.Drawing.Size(159, 21)
        Me.lblMessageUpdate.TabIndex = 103
        Me.lblMessageUpdate.Text = "[保続]ボタンを押してください。"
        Me.lblMessageUpdate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("ＭＳ ゴシック", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.Location = New System.Drawing.Point(74, 73)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(21, 21)
        Me.Label4.TabIndex = 104
        Me.Label4.Text = "⇓"
        '
        'frmRootFolder
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(492, 131)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lblMessageUpdate)
        Me.Controls.Add(Me.CmdSave)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.CmdOpenFolderRoot)
        Me.Controls.Add(Me.CmdRefFolder)
        Me.Controls.Add(Me.CmdOpenFolderRootChange)
        Me.Controls.Add(Me.txtFolderRootChange)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtFolderRoot)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtFolderID)
        Me.Controls.Add(Me.CmdClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRootFolder"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ルートフォルダの変更"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtFolderID As System.Windows.Forms.TextBox
    Friend WithEvents CmdClose As System.Windows.Forms.Button
    Friend WithEvents txtFolderRoot As System.Windows.Forms.TextBox
    Friend WithEvents CmdRefFolder As System.Windows.Forms.Button
    Friend WithEvents CmdOpenFolderRootChange As System.Windows.Forms.Button
    Friend WithEvents txtFolderRootChange As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents CmdOpenFolderRoot As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents CmdSave As System.Windows.Forms.Button
    Friend WithEvents lblMessageUpdate As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
End Class
