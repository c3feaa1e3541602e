<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmHistory
    Inherits System.Windows.Forms.Form

    'フォームはコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmHistory))
        Me.txtFileNm = New System.Windows.Forms.TextBox()
        Me.objToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.CmdOpen = New System.Windows.Forms.Button()
        Me.objGrid = New System.Windows.Forms.DataGridView()
        Me.CmdClose = New System.Windows.Forms.Button()
        Me.txtFileID = New System.Windows.Forms.TextBox()
        Me.lblMessage = New System.Windows.Forms.Label()
        Me.LstFile = New System.Windows.Forms.ListBox()
        Me.txtFolderSashi = New System.Windows.Forms.TextBox()
        Me.objStatus = New System.Windows.Forms.StatusStrip()
        Me.objProgressBar = New System.Windows.Forms.ToolStripProgressBar()
        Me.lblMessageStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtDateMakeCurr = New System.Windows.Forms.TextBox()
        Me.txtDateUpdateCurr = New System.Windows.Forms.TextBox()
        Me.txtFileSizeCurr = New System.Windows.Forms.TextBox()
        Me.txtFileSizeSelect = New System.Windows.Forms.TextBox()
        Me.txtDateUpdateSelect = New System.Windows.Forms.TextBox()
        Me.txtDateMakeSelect = New System.Windows.Forms.TextBox()
        Me.txtFileFull = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        CType(Me.objGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.objStatus.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtFileNm
        '
        Me.txtFileNm.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtFileNm.ForeColor = System.Drawing.Color.White
        Me.txtFileNm.Location = New System.Drawing.Point(5, 7)
        Me.txtFileNm.Name = "txtFileNm"
        Me.txtFileNm.Size = New System.Drawing.Size(472, 20)
        Me.txtFileNm.TabIndex = 99
        Me.txtFileNm.TabStop = False
        Me.objToolTip.SetToolTip(Me.txtFileNm, "ファイル名")
        '
        'CmdOpen
        '
        Me.CmdOpen.BackColor = System.Drawing.SystemColors.Control
        Me.CmdOpen.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CmdOpen.Location = New System.Drawing.Point(483, 258)
        Me.CmdOpen.Name = "CmdOpen"
        Me.CmdOpen.Size = New System.Drawing.Size(51, 23)
        Me.CmdOpen.TabIndex = 104
        Me.CmdOpen.TabStop = False
        Me.CmdOpen.Text = "開く"
        Me.objToolTip.SetToolTip(Me.CmdOpen, "差換え前のフォルダを開く")
        Me.CmdOpen.UseVisualStyleBackColor = False
        '
        'objGrid
        '
        Me.objGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.objGrid.Location = New System.Drawing.Point(5, 32)
        Me.objGrid.Name = "objGrid"
        Me.objGrid.RowTemplate.Height = 21
        Me.objGrid.Size = New System.Drawing.Size(529, 163)
        Me.objGrid.TabIndex = 100
        Me.objGrid.TabStop = False
        '
        'CmdClose
        '
        Me.CmdClose.BackColor = System.Drawing.Color.Silver
        Me.CmdClose.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CmdClose.Location = New System.Drawing.Point(483, 5)
        Me.CmdClose.Name = "CmdClose"
        Me.CmdClose.Size = New System.Drawing.Size(51, 23)
        Me.CmdClose.TabIndex = 101
        Me.CmdClose.TabStop = False
        Me.CmdClose.Text = "閉じる"
        Me.CmdClose.UseVisualStyleBackColor = False
        '
        'txtFileID
        '
        Me.txtFileID.BackColor = System.Drawing.Color.Red
        Me.txtFileID.ForeColor = System.Drawing.Color.White
        Me.txtFileID.Location = New System.Drawing.Point(137, 135)
        Me.txtFileID.Name = "txtFileID"
        Me.txtFileID.ReadOnly = True
        Me.txtFileID.Size = New System.Drawing.Size(108, 20)
        Me.txtFileID.TabIndex = 102
        Me.txtFileID.TabStop = False
        Me.txtFileID.Text = "FileID"
        Me.txtFileID.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblMessage
        '
        Me.lblMessage.BackColor = System.Drawing.Color.Yellow
        Me.lblMessage.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMessage.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMessage.Location = New System.Drawing.Point(126, 134)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.Size = New System.Drawing.Size(289, 20)
        Me.lblMessage.TabIndex = 103
        Me.lblMessage.Text = "Message"
        Me.lblMessage.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LstFile
        '
        Me.LstFile.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LstFile.FormattingEnabled = True
        Me.LstFile.Location = New System.Drawing.Point(5, 283)
        Me.LstFile.Name = "LstFile"
        Me.LstFile.Size = New System.Drawing.Size(529, 173)
        Me.LstFile.TabIndex = 105
        Me.LstFile.TabStop = False
        '
        'txtFolderSashi
        '
        Me.txtFolderSashi.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtFolderSashi.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtFolderSashi.ForeColor = System.Drawing.Color.White
        Me.txtFolderSashi.Location = New System.Drawing.Point(5, 260)
        Me.txtFolderSashi.Multiline = True
        Me.txtFolderSashi.Name = "txtFolderSashi"
        Me.txtFolderSashi.ReadOnly = True
        Me.txtFolderSashi.Size = New System.Drawing.Size(472, 20)
        Me.txtFolderSashi.TabIndex = 120
        Me.txtFolderSashi.TabStop = False
        Me.txtFolderSashi.Text = "差換え"
        '
        'objStatus
        '
        Me.objStatus.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.objProgressBar, Me.lblMessageStatus})
        Me.objStatus.Location = New System.Drawing.Point(0, 456)
        Me.objStatus.Name = "objStatus"
        Me.objStatus.Size = New System.Drawing.Size(540, 22)
        Me.objStatus.TabIndex = 121
        Me.objStatus.Text = "StatusStrip1"
        '
        'objProgressBar
        '
        Me.objProgressBar.Name = "objProgressBar"
        Me.objProgressBar.Size = New System.Drawing.Size(100, 16)
        '
        'lblMessageStatus
        '
        Me.lblMessageStatus.BackColor = System.Drawing.Color.Green
        Me.lblMessageStatus.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.lblMessageStatus.ForeColor = System.Drawing.Color.White
        Me.lblMessageStatus.Name = "lblMessageStatus"
        Me.lblMessageStatus.Size = New System.Drawing.Size(12, 17)
        Me.lblMessageStatus.Text = "-"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 219)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(70, 13)
        Me.Label1.TabIndex = 122
        Me.Label1.Text = "最新ファイル"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 239)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(70, 13)
        Me.Label2.TabIndex = 123
        Me.Label2.Text = "選択ファイル"
        '
        'txtDateMakeCurr
        '
        Me.txtDateMakeCurr.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtDateMakeCurr.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtDateMakeCurr.ForeColor = System.Drawing.Color.White
        Me.txtDateMakeCurr.Location = New System.Drawing.Point(93, 216)
        Me.txtDateMakeCurr.Name = "txtDateMakeCurr"
        Me.txtDateMakeCurr.ReadOnly = True
        Me.txtDateMakeCurr.Size = New System.Drawing.Size(100, 20)
        Me.txtDateMakeCurr.TabIndex = 124
        Me.txtDateMakeCurr.TabStop = False
        Me.txtDateMakeCurr.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtDateUpdateCurr
        '
        Me.txtDateUpdateCurr.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtDateUpdateCurr.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtDateUpdateCurr.ForeColor = System.Drawing.Color.White
        Me.txtDateUpdateCurr.Location = New System.Drawing.Point(199, 216)
        Me.txtDateUpdateCurr.Name = "txtDateUpdateCurr"
        Me.txtDateUpdateCurr.ReadOnly = True
        Me.txtDateUpdateCurr.Size = New System.Drawing.Size(100, 20)
        Me.txtDateUpdateCurr.TabIndex = 125
        Me.txtDateUpdateCurr.TabStop = False
        Me.txtDateUpdateCurr.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtFileSizeCurr
        '
        Me.txtFileSizeCurr.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtFileSizeCurr.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtFileSizeCurr.ForeColor = System.Drawing.Color.White
        Me.txtFileSizeCurr.Location = New System.Drawing.Point(305, 216)
        Me.txtFileSizeCurr.Name = "txtFileSizeCurr"
        Me.txtFileSizeCurr.ReadOnly = True
        Me.txtFileSizeCurr.Size = New System.Drawing.Size(100, 20)
        Me.txtFileSizeCurr.TabIndex = 126
        Me.txtFileSizeCurr.TabStop = False
        Me.txtFileSizeCurr.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtFileSizeSelect
        '
        Me.txtFileSizeSelect.BackColor = System.Drawing.Color.Navy
        Me.txtFileSizeSelect.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtFileSizeSelect.ForeColor = System.Drawing.Color.White
        Me.txtFileSizeSelect.Location = New System.Drawing.Point(305, 237)
        Me.txtFileSizeSelect.Name = "txtFileSizeSelect"
        Me.txtFileSizeSelect.ReadOnly = True
        Me.txtFileSizeSelect.Size = New System.Drawing.Size(100, 20)
        Me.txtFileSizeSelect.TabIndex = 129
        Me.txtFileSizeSelect.TabStop = False
        Me.txtFileSizeSelect.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtDateUpdateSelect
        '
        Me.txtDateUpdateSelect.BackColor = System.Drawing.Color.Navy
        Me.txtDateUpdateSelect.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtDateUpdateSelect.ForeColor = System.Drawing.Color.White
        Me.txtDateUpdateSelect.Location = New System.Drawing.Point(199, 237)
        Me.txtDateUpdateSelect.Name = "txtDateUpdateSelect"
        Me.txtDateUpdateSelect.ReadOnly = True
        Me.txtDateUpdateSelect.Size = New System.Drawing.Size(100, 20)
        Me.txtDateUpdateSelect.TabIndex = 128
        Me.txtDateUpdateSelect.TabStop = False
        Me.txtDateUpdateSelect.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtDateMakeSelect
        '
        Me.txtDateMakeSelect.BackColor = System.Drawing.Color.Navy
        Me.txtDateMakeSelect.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtDateMakeSelect.ForeColor = System.Drawing.Color.White
        Me.txtDateMakeSelect.Location = New System.Drawing.Point(93, 237)
        Me.txtDateMakeSelect.Name = "txtDateMakeSelect"
        Me.txtDateMakeSelect.ReadOnly = True
        Me.txtDateMakeSelect.Size = New System.Drawing.Size(100, 20)
        Me.txtDateMakeSelect.TabIndex = 127
        Me.txtDateMakeSelect.TabStop = False
        Me.txtDateMakeSelect.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtFileFull
        '
        Me.txtFileFull.BackColor = System.Drawing.Color.Red
        Me.txtFileFull.ForeColor = System.Drawing.Color.White
        Me.txtFileFull.Location = New System.Drawing.Point(34, 61)
        Me.txtFileFull.Name = "txtFileFull"
        Me.txtFileFull.Size = New System.Drawing.Size(472, 20)
        Me.txtFileFull.TabIndex = 130
        Me.txtFileFull.TabStop = False
        Me.objToolTip.SetToolTip(Me.txtFileFull, "ファイル名")
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(97, 200)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(93, 13)
        Me.Label3.TabIndex = 131
        Me.Label3.Text = "作成日"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(201, 200)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(95, 13)
        Me.Label4.TabIndex = 132
        Me.Label4.Text = "更新日"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(307, 200)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(95, 13)
        Me.Label5.TabIndex = 133
        Me.Label5.Text = "サイズ(MB)"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmHistory
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(540, 478)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtFileFull)
        Me.Controls.Add(Me.txtFileSizeSelect)
        Me.Controls.Add(Me.txtDateUpdateSelect)
        Me.Controls.Add(Me.txtDateMakeSelect)
        Me.Controls.Add(Me.txtFileSizeCurr)
        Me.Controls.Add(Me.txtDateUpdateCurr)
        Me.Controls.Add(Me.txtDateMakeCurr)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.objStatus)
        Me.Controls.Add(Me.txtFolderSashi)
        Me.Controls.Add(Me.LstFile)
        Me.Controls.Add(Me.CmdOpen)
        Me.Controls.Add(Me.lblMessage)
        Me.Controls.Add(Me.txtFileID)
        Me.Controls.Add(Me.CmdClose)
        Me.Controls.Add(Me.objGrid)
        Me.Controls.Add(Me.txtFileNm)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmHistory"
        Me.Text = "差換え履歴"
        CType(Me.objGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.objStatus.ResumeLayout(False)
        Me.objStatus.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtFileNm As TextBox
    Friend WithEvents objToolTip As ToolTip
    Friend WithEvents objGrid As DataGridView
    Friend WithEvents CmdClose As Button
    Friend WithEvents txtFileID As TextBox
    Friend WithEvents lblMessage As Label
    Friend WithEvents CmdOpen As Button
    Friend WithEvents LstFile As ListBox
    Friend WithEvents txtFolderSashi As TextBox
    Friend WithEvents objStatus As StatusStrip
    Friend WithEvents objProgressBar As ToolStripProgressBar
    Friend WithEvents lblMessageStatus As ToolStripStatusLabel
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents txtDateMakeCurr As TextBox
    Friend WithEvents txtDateUpdateCurr As TextBox
    Friend WithEvents txtFileSizeCurr As TextBox
    Friend WithEvents txtFileSizeSelect As TextBox
    Friend WithEvents txtDateUpdateSelect As TextBox
    Friend WithEvents txtDateMakeSelect As TextBox
    Friend WithEvents txtFileFull As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label5 As Label
End Class
