<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFolderView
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

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFolderView))
        Me.objStatus = New System.Windows.Forms.StatusStrip()
        Me.objProgressBar = New System.Windows.Forms.ToolStripProgressBar()
        Me.lblMessageStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblMessage = New System.Windows.Forms.Label()
        Me.objGrid = New System.Windows.Forms.DataGridView()
        Me.objToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdSerachFolder = New System.Windows.Forms.Button()
        Me.CmdSave = New System.Windows.Forms.Button()
        Me.txtNum = New System.Windows.Forms.TextBox()
        Me.cmdMin = New System.Windows.Forms.Button()
        Me.cmdRefresh = New System.Windows.Forms.Button()
        Me.cmdFolder1 = New System.Windows.Forms.Button()
        Me.cmdFolder2 = New System.Windows.Forms.Button()
        Me.cmdFolder3 = New System.Windows.Forms.Button()
        Me.chkUpdate = New System.Windows.Forms.CheckBox()
        Me.CmdSaveStatus = New System.Windows.Forms.Button()
        Me.cmbStatus = New System.Windows.Forms.ComboBox()
        Me.cmbStatusSearch = New System.Windows.Forms.ComboBox()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.cmbFolderSearch = New System.Windows.Forms.ComboBox()
        Me.lblNum = New System.Windows.Forms.Label()
        Me.txtFolderID = New System.Windows.Forms.TextBox()
        Me.TxtFolderRoot = New System.Windows.Forms.TextBox()
        Me.txtFolderName = New System.Windows.Forms.TextBox()
        Me.txtComment = New System.Windows.Forms.TextBox()
        Me.txtCommentRead = New System.Windows.Forms.TextBox()
        Me.txtRowNo = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.objStatus.SuspendLayout()
        CType(Me.objGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'objStatus
        '
        Me.objStatus.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.objProgressBar, Me.lblMessageStatus})
        Me.objStatus.Location = New System.Drawing.Point(0, 444)
        Me.objStatus.Name = "objStatus"
        Me.objStatus.Size = New System.Drawing.Size(584, 22)
        Me.objStatus.TabIndex = 1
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
        'lblMessage
        '
        Me.lblMessage.BackColor = System.Drawing.Color.Yellow
        Me.lblMessage.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMessage.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMessage.Location = New System.Drawing.Point(187, 220)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.Size = New System.Drawing.Size(349, 26)
        Me.lblMessage.TabIndex = 83
        Me.lblMessage.Text = "Message"
        Me.lblMessage.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'objGrid
        '
        Me.objGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.objGrid.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.objGrid.Location = New System.Drawing.Point(4, 102)
        Me.objGrid.Name = "objGrid"
        Me.objGrid.RowTemplate.Height = 21
        Me.objGrid.Size = New System.Drawing.Size(428, 339)
        Me.objGrid.TabIndex = 84
        Me.objGrid.TabStop = False
        '
        'cmdSerachFolder
        '
        Me.cmdSerachFolder.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdSerachFolder.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdSerachFolder.Image = My.Resources.Resources.iexplore_20
        Me.cmdSerachFolder.Location = New System.Drawing.Point(429, 2)
        Me.cmdSerachFolder.Name = "cmdSerachFolder"
        Me.cmdSerachFolder.Size = New System.Drawing.Size(51, 45)
        Me.cmdSerachFolder.TabIndex = 85
        Me.cmdSerachFolder.TabStop = False
        Me.objToolTip.SetToolTip(Me.cmdSerachFolder, "フォルダ階層一覧")
        Me.cmdSerachFolder.UseVisualStyleBackColor = False
        '
        'CmdSave
        '
        Me.CmdSave.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CmdSave.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CmdSave.Location = New System.Drawing.Point(482, 2)
        Me.CmdSave.Name = "CmdSave"
        Me.CmdSave.Size = New System.Drawing.Size(45, 44)
        Me.CmdSave.TabIndex = 90
        Me.CmdSave.TabStop = False
        Me.CmdSave.Text = "保存"
        Me.objToolTip.SetToolTip(Me.CmdSave, "設定を保存する")
        Me.CmdSave.UseVisualStyleBackColor = False
        '
        'txtNum
        '
        Me.txtNum.Location = New System.Drawing.Point(66, 28)
        Me.txtNum.MaxLength = 1
        Me.txtNum.Name = "txtNum"
        Me.txtNum.Size = New System.Drawing.Size(31, 20)
        Me.txtNum.TabIndex = 91
        Me.txtNum.TabStop = False
        Me.txtNum.Text = "2"
        Me.txtNum.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.objToolTip.SetToolTip(Me.txtNum, "階層数")
        '
        'cmdMin
        '
        Me.cmdMin.BackColor = System.Drawing.SystemColors.Control
        Me.cmdMin.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdMin.Location = New System.Drawing.Point(528, 30)
        Me.cmdMin.Name = "cmdMin"
        Me.cmdMin.Size = New System.Drawing.Size(51, 21)
        Me.cmdMin.TabIndex = 141
        Me.cmdMin.TabStop = False
        Me.cmdMin.Text = "最小"
        Me.objToolTip.SetToolTip(Me.cmdMin, "画面の高さ・幅を小さくします")
        Me.cmdMin.UseVisualStyleBackColor = False
        '
        'cmdRefresh
        '
        Me.cmdRefresh.BackColor = System.Drawing.SystemColors.Control
        Me.cmdRefresh.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdRefresh.Location = New System.Drawing.Point(260, 3)
        Me.cmdRefresh.Name = "cmdRefresh"
        Me.cmdRefresh.Size = New System.Drawing.Size(23, 23)
        Me.cmdRefresh.TabIndex = 142
        Me.cmdRefresh.TabStop = False
        Me.cmdRefresh.Text = "!"
        Me.objToolTip.SetToolTip(Me.cmdRefresh, "フォルダリストのリフレッシュ")
        Me.cmdRefresh.UseVisualStyleBackColor = False
        '
        'cmdFolder1
        '
        Me.cmdFolder1.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFolder1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdFolder1.Location = New System.Drawing.Point(103, 26)
        Me.cmdFolder1.Name = "cmdFolder1"
        Me.cmdFolder1.Size = New System.Drawing.Size(23, 23)
        Me.cmdFolder1.TabIndex = 145
        Me.cmdFolder1.TabStop = False
        Me.cmdFolder1.Text = "1"
        Me.objToolTip.SetToolTip(Me.cmdFolder1, "フォルダリストのリフレッシュ")
        Me.cmdFolder1.UseVisualStyleBackColor = False
        '
        'cmdFolder2
        '
        Me.cmdFolder2.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFolder2.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdFolder2.Location = New System.Drawing.Point(131, 26)
        Me.cmdFolder2.Name = "cmdFolder2"
        Me.cmdFolder2.Size = New System.Drawing.Size(23, 23)
        Me.cmdFolder2.TabIndex = 146
        Me.cmdFolder2.TabStop = False
        Me.cmdFolder2.Text = "2"
        Me.objToolTip.SetToolTip(Me.cmdFolder2, "フォルダリストのリフレッシュ")
        Me.cmdFolder2.UseVisualStyleBackColor = False
        '
        'cmdFolder3
        '
        Me.cmdFolder3.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFolder3.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdFolder3.Location = New System.Drawing.Point(161, 26)
        Me.cmdFolder3.Name = "cmdFolder3"
        Me.cmdFolder3.Size = New System.Drawing.Size(23, 23)
        Me.cmdFolder3.TabIndex = 147
        Me.cmdFolder3.TabStop = False
        Me.cmdFolder3.Text = "3"
        Me.objToolTip.SetToolTip(Me.cmdFolder3, "フォルダリストのリフレッシュ")
        Me.cmdFolder3.UseVisualStyleBackColor = False
        '
        'chkUpdate
        '
        Me.chkUpdate.AutoSize = True
        Me.chkUpdate.Location = New System.Drawing.Point(200, 30)
        Me.chkUpdate.Name = "chkUpdate"
        Me.chkUpdate.Size = New System.Drawing.Size(110, 17)
        Me.chkUpdate.TabIndex = 151
        Me.chkUpdate.Text = "コメント変更"
        Me.objToolTip.SetToolTip(Me.chkUpdate, "コメントの変更が行えます")
        Me.chkUpdate.UseVisualStyleBackColor = True
        '
        'CmdSaveStatus
        '
        Me.CmdSaveStatus.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CmdSaveStatus.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CmdSaveStatus.Location = New System.Drawing.Point(189, 75)
        Me.CmdSaveStatus.Name = "CmdSaveStatus"
        Me.CmdSaveStatus.Size = New System.Drawing.Size(45, 24)
        Me.CmdSaveStatus.TabIndex = 153
        Me.CmdSaveStatus.TabStop = False
        Me.CmdSaveStatus.Text = "保存"
        Me.objToolTip.SetToolTip(Me.CmdSaveStatus, "状態を保存する")
        Me.CmdSaveStatus.UseVisualStyleBackColor = False
        '
        'cmbStatus
        '
        Me.cmbStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbStatus.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbStatus.FormattingEnabled = True
        Me.cmbStatus.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.cmbStatus.Location = New System.Drawing.Point(5, 76)
        Me.cmbStatus.Name = "cmbStatus"
        Me.cmbStatus.Size = New System.Drawing.Size(180, 21)
        Me.cmbStatus.TabIndex = 152
        Me.cmbStatus.TabStop = False
        Me.objToolTip.SetToolTip(Me.cmbStatus, "確認状態の変更")
        '
        'cmbStatusSearch
        '
        Me.cmbStatusSearch.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbStatusSearch.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbStatusSearch.FormattingEnabled = True
        Me.cmbStatusSearch.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.cmbStatusSearch.Location = New System.Drawing.Point(289, 5)
        Me.cmbStatusSearch.Name = "cmbStatusSearch"
        Me.cmbStatusSearch.Size = New System.Drawing.Size(134, 21)
        Me.cmbStatusSearch.TabIndex = 156
        Me.cmbStatusSearch.TabStop = False
        Me.objToolTip.SetToolTip(Me.cmbStatusSearch, "確認状態の検索条件")
        '
        'cmdClose
        '
        Me.cmdClose.BackColor = System.Drawing.Color.Silver
        Me.cmdClose.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdClose.Location = New System.Drawing.Point(528, 3)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(51, 27)
        Me.cmdClose.TabIndex = 86
        Me.cmdClose.TabStop = False
        Me.cmdClose.Text = "閉じる"
        Me.cmdClose.UseVisualStyleBackColor = False
        '
        'cmbFolderSearch
        '
        Me.cmbFolderSearch.FormattingEnabled = True
        Me.cmbFolderSearch.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.cmbFolderSearch.Location = New System.Drawing.Point(4, 5)
        Me.cmbFolderSearch.Name = "cmbFolderSearch"
        Me.cmbFolderSearch.Size = New System.Drawing.Size(250, 21)
        Me.cmbFolderSearch.TabIndex = 89
        Me.cmbFolderSearch.TabStop = False
        '
        'lblNum
        '
        Me.lblNum.Location = New System.Drawing.Point(7, 30)
        Me.lblNum.Name = "lblNum"
        Me.lblNum.Size = New System.Drawing.Size(53, 16)
        Me.lblNum.TabIndex = 92
        Me.lblNum.Text = "階層数"
        Me.lblNum.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtFolderID
        '
        Me.txtFolderID.BackColor = System.Drawing.Color.Red
        Me.txtFolderID.ForeColor = System.Drawing.Color.White
        Me.txtFolderID.Location = New System.Drawing.Point(37, 102)
        Me.txtFolderID.Name = "txtFolderID"
        Me.txtFolderID.ReadOnly = True
        Me.txtFolderID.Size = New System.Drawing.Size(108, 20)
        Me.txtFolderID.TabIndex = 143
        Me.txtFolderID.TabStop = False
        Me.txtFolderID.Text = "フォルダID"
        '
        'TxtFolderRoot
        '
        Me.TxtFolderRoot.BackColor = System.Drawing.Color.Red
        Me.TxtFolderRoot.ForeColor = System.Drawing.Color.White
        Me.TxtFolderRoot.Location = New System.Drawing.Point(37, 128)
        Me.TxtFolderRoot.Name = "TxtFolderRoot"
        Me.TxtFolderRoot.ReadOnly = True
        Me.TxtFolderRoot.Size = New System.Drawing.Size(108, 20)
        Me.TxtFolderRoot.TabIndex = 144
        Me.TxtFolderRoot.TabStop = False
        Me.TxtFolderRoot.Text = "調査フォルダ・ルート"
        Me.TxtFolderRoot.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtFolderName
        '
        Me.txtFolderName.BackColor = System.Drawing.Color.Navy
        Me.txtFolderName.ForeColor = System.Drawing.Color.White
        Me.txtFolderName.Location = New System.Drawing.Point(87, 53)
        Me.txtFolderName.Name = "txtFolderName"
        Me.txtFolderName.ReadOnly = True
        Me.txtFolderName.Size = New System.Drawing.Size(492, 20)
        Me.txtFolderName.TabIndex = 148
        '
        'txtComment
        '
        Me.txtComment.BackColor = System.Drawing.Color.Navy
        Me.txtComment.ForeColor = System.Drawing.Color.White
        Me.txtComment.Location = New System.Drawing.Point(240, 77)
        Me.txtComment.MaxLength = 50
        Me.txtComment.Name = "txtComment"
        Me.txtComment.ReadOnly = True
        Me.txtComment.Size = New System.Drawing.Size(339, 20)
        Me.txtComment.TabIndex = 149
        '
        'txtCommentRead
        '
        Me.txtCommentRead.BackColor = System.Drawing.Color.Red
        Me.txtCommentRead.ForeColor = System.Drawing.Color.White
        Me.txtCommentRead.Location = New System.Drawing.Point(10, 154)
        Me.txtCommentRead.MaxLength = 50
        Me.txtCommentRead.Name = "txtCommentRead"
        Me.txtCommentRead.ReadOnly = True
        Me.txtCommentRead.Size = New System.Drawing.Size(163, 20)
        Me.txtCommentRead.TabIndex = 150
        '
        'txtRowNo
        '
        Me.txtRowNo.BackColor = System.Drawing.Color.Red
        Me.txtRowNo.ForeColor = System.Drawing.Color.White
        Me.txtRowNo.Location = New System.Drawing.Point(37, 180)
        Me.txtRowNo.Name = "txtRowNo"
        Me.txtRowNo.ReadOnly = True
        Me.txtRowNo.Size = New System.Drawing.Size(108, 20)
        Me.txtRowNo.TabIndex = 154
        Me.txtRowNo.TabStop = False
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(2, 54)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(87, 16)
        Me.Label1.TabIndex = 155
        Me.Label1.Text = "フォルダ名"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmFolderView
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(584, 466)
        Me.Controls.Add(Me.cmbStatusSearch)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtRowNo)
        Me.Controls.Add(Me.CmdSaveStatus)
        Me.Controls.Add(Me.cmbStatus)
        Me.Controls.Add(Me.chkUpdate)
        Me.Controls.Add(Me.txtCommentRead)
        Me.Controls.Add(Me.txtComment)
        Me.Controls.Add(Me.txtFolderName)
        Me.Controls.Add(Me.cmdFolder3)
        Me.Controls.Add(Me.cmdFolder2)
        Me.Controls.Add(Me.cmdFolder1)
        Me.Controls.Add(Me.TxtFolderRoot)
        Me.Controls.Add(Me.txtFolderID)
        Me.Controls.Add(Me.lblNum)
        Me.Controls.Add(Me.txtNum)
        Me.Controls.Add(Me.CmdSave)
        Me.Controls.Add(Me.cmbFolderSearch)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdSerachFolder)
        Me.Controls.Add(Me.lblMessage)
        Me.Controls.Add(Me.objGrid)
        Me.Controls.Add(Me.objStatus)
        Me.Controls.Add(Me.cmdRefresh)
        Me.Controls.Add(Me.cmdMin)
        Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimizeBox = False
        Me.Name = "frmFolderView"
        Me.Text = "フォルダ一覧"
        Me.objStatus.ResumeLayout(False)
        Me.objStatus.PerformLayout()
        CType(Me.objGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents objStatus As StatusStrip
    Friend WithEvents objProgressBar As ToolStripProgressBar
    Friend WithEvents lblMessageStatus As ToolStripStatusLabel
    Friend WithEvents lblMessage As Label
    Friend WithEvents objGrid As DataGridView
    Friend WithEvents objToolTip As ToolTip
    Friend WithEvents cmdSerachFolder As Button
    Friend WithEvents cmdClose As Button
    Friend WithEvents cmbFolderSearch As ComboBox
    Friend WithEvents CmdSave As Button
    Friend WithEvents txtNum As TextBox
    Friend WithEvents lblNum As Label
    Friend WithEvents cmdMin As Button
    Friend WithEvents cmdRefresh As Button
    Friend WithEvents txtFolderID As TextBox
    Friend WithEvents TxtFolderRoot As TextBox
    Friend WithEvents cmdFolder1 As Button
    Friend WithEvents cmdFolder2 As Button
    Friend WithEvents cmdFolder3 As Button
    Friend WithEvents txtFolderName As TextBox
    Friend WithEvents txtComment As TextBox
    Friend WithEvents txtCommentRead As TextBox
    Friend WithEvents chkUpdate As CheckBox
    Friend WithEvents cmbStatus As ComboBox
    Friend WithEvents CmdSaveStatus As Button
    Friend WithEvents txtRowNo As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents cmbStatusSearch As ComboBox
End Class
