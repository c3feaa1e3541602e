<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSashi
    Inherits System.Windows.Forms.Form

    'Form は dispose をオーバーライドしてコンポーネント一覧をクリーンアップします。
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSashi))
        Me.txtFolderSashi = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cmdRefresh = New System.Windows.Forms.Button()
        Me.txtFolderID = New System.Windows.Forms.TextBox()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.LstFile = New System.Windows.Forms.ListBox()
        Me.objMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.objMenuOpenFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.objMenuOpenFolder = New System.Windows.Forms.ToolStripMenuItem()
        Me.objMenuFileProperty = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmdFileList = New System.Windows.Forms.Button()
        Me.objToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdRef = New System.Windows.Forms.Button()
        Me.cmdAuto = New System.Windows.Forms.Button()
        Me.txtSerchYMDprev = New System.Windows.Forms.TextBox()
        Me.txtFolderChange = New System.Windows.Forms.TextBox()
        Me.TxtSerchCount = New System.Windows.Forms.TextBox()
        Me.ChkRenameBat = New System.Windows.Forms.CheckBox()
        Me.lblMessage = New System.Windows.Forms.Label()
        Me.TxtFileCurr = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TxtFileIDSashi = New System.Windows.Forms.TextBox()
        Me.txtFileFolderSashi = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblFileNameSashiTitle = New System.Windows.Forms.Label()
        Me.txtFileNameSashi = New System.Windows.Forms.TextBox()
        Me.cmdSashi = New System.Windows.Forms.Button()
        Me.TxtFolderRoot = New System.Windows.Forms.TextBox()
        Me.TxtSashiCount = New System.Windows.Forms.TextBox()
        Me.lblSashiCount = New System.Windows.Forms.Label()
        Me.ChkCopy = New System.Windows.Forms.CheckBox()
        Me.lblCopy = New System.Windows.Forms.Label()
        Me.LstChange = New System.Windows.Forms.ListBox()
        Me.cmdLogChange = New System.Windows.Forms.Button()
        Me.TxtFileIDCurr = New System.Windows.Forms.TextBox()
        Me.txtSerchYMD = New System.Windows.Forms.TextBox()
        Me.ChkFileID = New System.Windows.Forms.CheckBox()
        Me.txtCountUpdate = New System.Windows.Forms.TextBox()
        Me.txtCountInsert = New System.Windows.Forms.TextBox()
        Me.txtCountAll = New System.Windows.Forms.TextBox()
        Me.chkDuplicate = New System.Windows.Forms.CheckBox()
        Me.chkDSONoSerach = New System.Windows.Forms.CheckBox()
        Me.objMenu.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtFolderSashi
        '
        Me.txtFolderSashi.BackColor = System.Drawing.Color.Green
        Me.txtFolderSashi.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtFolderSashi.ForeColor = System.Drawing.Color.White
        Me.txtFolderSashi.Location = New System.Drawing.Point(5, 26)
        Me.txtFolderSashi.Multiline = True
        Me.txtFolderSashi.Name = "txtFolderSashi"
        Me.txtFolderSashi.ReadOnly = True
        Me.txtFolderSashi.Size = New System.Drawing.Size(399, 42)
        Me.txtFolderSashi.TabIndex = 29
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label9.Location = New System.Drawing.Point(3, 9)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(73, 12)
        Me.Label9.TabIndex = 28
        Me.Label9.Text = "差換えフォルダ"
        '
        'cmdRefresh
        '
        Me.cmdRefresh.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdRefresh.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdRefresh.Image = My.Resources.Resources.iexplore_20
        Me.cmdRefresh.Location = New System.Drawing.Point(353, 0)
        Me.cmdRefresh.Name = "cmdRefresh"
        Me.cmdRefresh.Size = New System.Drawing.Size(51, 28)
        Me.cmdRefresh.TabIndex = 82
        Me.cmdRefresh.TabStop = False
        Me.objToolTip.SetToolTip(Me.cmdRefresh, "フォルダ内のファイル一覧の取得")
        Me.cmdRefresh.UseVisualStyleBackColor = False
        '
        'txtFolderID
        '
        Me.txtFolderID.BackColor = System.Drawing.Color.Red
        Me.txtFolderID.ForeColor = System.Drawing.Color.White
        Me.txtFolderID.Location = New System.Drawing.Point(296, 26)
        Me.txtFolderID.Name = "txtFolderID"
        Me.txtFolderID.ReadOnly = True
        Me.txtFolderID.Size = New System.Drawing.Size(108, 19)
        Me.txtFolderID.TabIndex = 83
        Me.txtFolderID.TabStop = False
        Me.txtFolderID.Text = "フォルダID"
        Me.txtFolderID.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cmdClose
        '
        Me.cmdClose.BackColor = System.Drawing.Color.Silver
        Me.cmdClose.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdClose.Location = New System.Drawing.Point(410, 0)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(51, 28)
        Me.cmdClose.TabIndex = 84
        Me.cmdClose.TabStop = False
        Me.cmdClose.Text = "閉じる"
        Me.cmdClose.UseVisualStyleBackColor = False
        '
        'LstFile
        '
        Me.LstFile.ContextMenuStrip = Me.objMenu
        Me.LstFile.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LstFile.FormattingEnabled = True
        Me.LstFile.ItemHeight = 12
        Me.LstFile.Location = New System.Drawing.Point(50, 71)
        Me.LstFile.Margin = New System.Windows.Forms.Padding(4)
        Me.LstFile.Name = "LstFile"
        Me.LstFile.Size = New System.Drawing.Size(411, 160)
        Me.LstFile.TabIndex = 85
        Me.objToolTip.SetToolTip(Me.LstFile, "ファイルをドラッグ&ドロップしてください")
        '
        'objMenu
        '
        Me.objMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.objMenuOpenFile, Me.objMenuOpenFolder, Me.objMenuFileProperty})
        Me.objMenu.Name = "objMenu"
        Me.objMenu.Size = New System.Drawing.Size(163, 70)
        '
        'objMenuOpenFile
        '
        Me.objMenuOpenFile.Name = "objMenuOpenFile"
        Me.objMenuOpenFile.Size = New System.Drawing.Size(162, 22)
        Me.objMenuOpenFile.Text = "ファイルを開く"
        '
        'objMenuOpenFolder
        '
        Me.objMenuOpenFolder.Name = "objMenuOpenFolder"
        Me.objMenuOpenFolder.Size = New System.Drawing.Size(162, 22)
        Me.objMenuOpenFolder.Text = "フォルダを開く"
        '
        'objMenuFileProperty
        '
        Me.objMenuFileProperty.Name = "objMenuFileProperty"
        Me.objMenuFileProperty.Size = New System.Drawing.Size(162, 22)
        Me.objMenuFileProperty.Text = "ファイルのプロパティ"
        '
        'cmdFileList
        '
        Me.cmdFileList.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdFileList.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdFileList.Location = New System.Drawing.Point(410, 258)
        Me.cmdFileList.Name = "cmdFileList"
        Me.cmdFileList.Size = New System.Drawing.Size(51, 28)
        Me.cmdFileList.TabIndex = 86
        Me.cmdFileList.TabStop = False
        Me.cmdFileList.Text = "検索"
        Me.cmdFileList.UseVisualStyleBackColor = False
        '
        'cmdRef
        '
        Me.cmdRef.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cmdRef.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdRef.Location = New System.Drawing.Point(410, 33)
        Me.cmdRef.Name = "cmdRef"
        Me.cmdRef.Size = New System.Drawing.Size(51, 31)
        Me.cmdRef.TabIndex = 101
        Me.cmdRef.TabStop = False
        Me.cmdRef.Text = "開く"
        Me.objToolTip.SetToolTip(Me.cmdRef, "差換えフォルダを開く")
        Me.cmdRef.UseVisualStyleBackColor = False
        '
        'cmdAuto
        '
        Me.cmdAuto.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdAuto.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdAuto.Location = New System.Drawing.Point(410, 361)
        Me.cmdAuto.Name = "cmdAuto"
        Me.cmdAuto.Size = New System.Drawing.Size(51, 34)
        Me.cmdAuto.TabIndex = 105
        Me.cmdAuto.TabStop = False
        Me.cmdAuto.Text = "自動"
        Me.objToolTip.SetToolTip(Me.cmdAuto, "自動的にファイル差換えを実行します")
        Me.cmdAuto.UseVisualStyleBackColor = False
        '
        'txtSerchYMDprev
        '
        Me.txtSerchYMDprev.BackColor = System.Drawing.Color.Red
        Me.txtSerchYMDprev.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtSerchYMDprev.ForeColor = System.Drawing.Color.White
        Me.txtSerchYMDprev.Location = New System.Drawing.Point(218, 90)
        Me.txtSerchYMDprev.Name = "txtSerchYMDprev"
        Me.txtSerchYMDprev.ReadOnly = True
        Me.txtSerchYMDprev.Size = New System.Drawing.Size(150, 19)
        Me.txtSerchYMDprev.TabIndex = 110
        Me.txtSerchYMDprev.TabStop = False
        Me.txtSerchYMDprev.Text = "yyyy/MM/dd HH:mm:ss"
        Me.txtSerchYMDprev.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.objToolTip.SetToolTip(Me.txtSerchYMDprev, "前回調査日時")
        '
        'txtFolderChange
        '
        Me.txtFolderChange.BackColor = System.Drawing.Color.Red
        Me.txtFolderChange.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtFolderChange.ForeColor = System.Drawing.Color.White
        Me.txtFolderChange.Location = New System.Drawing.Point(61, 115)
        Me.txtFolderChange.Name = "txtFolderChange"
        Me.txtFolderChange.ReadOnly = True
        Me.txtFolderChange.Size = New System.Drawing.Size(118, 19)
        Me.txtFolderChange.TabIndex = 112
        Me.objToolTip.SetToolTip(Me.txtFolderChange, "ドラッグ&ドロップでフォルダを追加してください")
        '
        'TxtSerchCount
        '
        Me.TxtSerchCount.BackColor = System.Drawing.Color.Red
        Me.TxtSerchCount.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TxtSerchCount.ForeColor = System.Drawing.Color.White
        Me.TxtSerchCount.Location = New System.Drawing.Point(374, 115)
        Me.TxtSerchCount.Name = "TxtSerchCount"
        Me.TxtSerchCount.ReadOnly = True
        Me.TxtSerchCount.Size = New System.Drawing.Size(61, 19)
        Me.TxtSerchCount.TabIndex = 116
        Me.TxtSerchCount.TabStop = False
        Me.TxtSerchCount.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.objToolTip.SetToolTip(Me.TxtSerchCount, "調査回数")
        '
        'ChkRenameBat
        '
        Me.ChkRenameBat.AutoSize = True
        Me.ChkRenameBat.BackColor = System.Drawing.Color.Red
        Me.ChkRenameBat.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ChkRenameBat.Location = New System.Drawing.Point(61, 165)
        Me.ChkRenameBat.Name = "ChkRenameBat"
        Me.ChkRenameBat.Size = New System.Drawing.Size(213, 16)
        Me.ChkRenameBat.TabIndex = 117
        Me.ChkRenameBat.TabStop = False
        Me.ChkRenameBat.Text = "bat.vbs.exe等の拡張子にtxtを追加する"
        Me.objToolTip.SetToolTip(Me.ChkRenameBat, "exe/com/bat/cmd/vbs/vbe/js/jse/wsf/wsh/msc/jar/hta")
        Me.ChkRenameBat.UseVisualStyleBackColor = False
        '
        'lblMessage
        '
        Me.lblMessage.BackColor = System.Drawing.Color.Yellow
        Me.lblMessage.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMessage.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMessage.Location = New System.Drawing.Point(115, 349)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.Size = New System.Drawing.Size(289, 20)
        Me.lblMessage.TabIndex = 87
        Me.lblMessage.Text = "Message"
        Me.lblMessage.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TxtFileCurr
        '
        Me.TxtFileCurr.BackColor = System.Drawing.Color.Navy
        Me.TxtFileCurr.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TxtFileCurr.ForeColor = System.Drawing.Color.White
        Me.TxtFileCurr.Location = New System.Drawing.Point(50, 263)
        Me.TxtFileCurr.Name = "TxtFileCurr"
        Me.TxtFileCurr.ReadOnly = True
        Me.TxtFileCurr.Size = New System.Drawing.Size(282, 19)
        Me.TxtFileCurr.TabIndex = 88
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(3, 266)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(41, 12)
        Me.Label1.TabIndex = 89
        Me.Label1.Text = "選択中"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.Location = New System.Drawing.Point(7, 74)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(29, 12)
        Me.Label2.TabIndex = 90
        Me.Label2.Text = "一覧"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.Location = New System.Drawing.Point(3, 290)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(80, 12)
        Me.Label3.TabIndex = 91
        Me.Label3.Text = "差換え FILE_ID"
        '
        'TxtFileIDSashi
        '
        Me.TxtFileIDSashi.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TxtFileIDSashi.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TxtFileIDSashi.ForeColor = System.Drawing.Color.Black
        Me.TxtFileIDSashi.Location = New System.Drawing.Point(89, 287)
        Me.TxtFileIDSashi.Name = "TxtFileIDSashi"
        Me.TxtFileIDSashi.ReadOnly = True
        Me.TxtFileIDSashi.Size = New System.Drawing.Size(90, 19)
        Me.TxtFileIDSashi.TabIndex = 92
        '
        'txtFileFolderSashi
        '
        Me.txtFileFolderSashi.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtFileFolderSashi.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtFileFolderSashi.ForeColor = System.Drawing.Color.Black
        Me.txtFileFolderSashi.Location = New System.Drawing.Point(9, 323)
        Me.txtFileFolderSashi.Multiline = True
        Me.txtFileFolderSashi.Name = "txtFileFolderSashi"
        Me.txtFileFolderSashi.ReadOnly = True
        Me.txtFileFolderSashi.Size = New System.Drawing.Size(399, 35)
        Me.txtFileFolderSashi.TabIndex = 94
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.Location = New System.Drawing.Point(3, 308)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(85, 12)
        Me.Label4.TabIndex = 95
        Me.Label4.Text = "差換え先フォルダ"
        '
        'lblFileNameSashiTitle
        '
        Me.lblFileNameSashiTitle.AutoSize = True
        Me.lblFileNameSashiTitle.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblFileNameSashiTitle.Location = New System.Drawing.Point(3, 361)
        Me.lblFileNameSashiTitle.Name = "lblFileNameSashiTitle"
        Me.lblFileNameSashiTitle.Size = New System.Drawing.Size(96, 12)
        Me.lblFileNameSashiTitle.TabIndex = 96
        Me.lblFileNameSashiTitle.Text = "差換え先ファイル名"
        '
        'txtFileNameSashi
        '
        Me.txtFileNameSashi.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtFileNameSashi.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtFileNameSashi.ForeColor = System.Drawing.Color.Black
        Me.txtFileNameSashi.Location = New System.Drawing.Point(9, 376)
        Me.txtFileNameSashi.Name = "txtFileNameSashi"
        Me.txtFileNameSashi.ReadOnly = True
        Me.txtFileNameSashi.Size = New System.Drawing.Size(399, 19)
        Me.txtFileNameSashi.TabIndex = 97
        '
        'cmdSashi
        '
        Me.cmdSashi.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cmdSashi.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdSashi.Location = New System.Drawing.Point(410, 323)
        Me.cmdSashi.Name = "cmdSashi"
        Me.cmdSashi.Size = New System.Drawing.Size(51, 35)
        Me.cmdSashi.TabIndex = 98
        Me.cmdSashi.TabStop = False
        Me.cmdSashi.Text = mMSG_差替
        Me.cmdSashi.UseVisualStyleBackColor = False
        '
        'TxtFolderRoot
        '
        Me.TxtFolderRoot.BackColor = System.Drawing.Color.Red
        Me.TxtFolderRoot.ForeColor = System.Drawing.Color.White
        Me.TxtFolderRoot.Location = New System.Drawing.Point(182, 26)
        Me.TxtFolderRoot.Name = "TxtFolderRoot"
        Me.TxtFolderRoot.ReadOnly = True
        Me.TxtFolderRoot.Size = New System.Drawing.Size(108, 19)
        Me.TxtFolderRoot.TabIndex = 99
        Me.TxtFolderRoot.TabStop = False
        Me.TxtFolderRoot.Text = "調査フォルダ・ルート"
        Me.TxtFolderRoot.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtSashiCount
        '
        Me.TxtSashiCount.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TxtSashiCount.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TxtSashiCount.ForeColor = System.Drawing.Color.Black
        Me.TxtSashiCount.Location = New System.Drawing.Point(250, 287)
        Me.TxtSashiCount.Name = "TxtSashiCount"
        Me.TxtSashiCount.ReadOnly = True
        Me.TxtSashiCount.Size = New System.Drawing.Size(43, 19)
        Me.TxtSashiCount.TabIndex = 100
        '
        'lblSashiCount
        '
        Me.lblSashiCount.AutoSize = True
        Me.lblSashiCount.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSashiCount.Location = New System.Drawing.Point(185, 291)
        Me.lblSashiCount.Name = "lblSashiCount"
        Me.lblSashiCount.Size = New System.Drawing.Size(62, 12)
        Me.lblSashiCount.TabIndex = 102
        Me.lblSashiCount.Text = "差換え回数"
        '
        'ChkCopy
        '
        Me.ChkCopy.Location = New System.Drawing.Point(64, 235)
        Me.ChkCopy.Name = "ChkCopy"
        Me.ChkCopy.Size = New System.Drawing.Size(153, 25)
        Me.ChkCopy.TabIndex = 103
        Me.ChkCopy.Text = "新規ファイル(フォルダ複写)"
        Me.ChkCopy.UseVisualStyleBackColor = True
        '
        'lblCopy
        '
        Me.lblCopy.BackColor = System.Drawing.Color.Red
        Me.lblCopy.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCopy.ForeColor = System.Drawing.Color.White
        Me.lblCopy.Location = New System.Drawing.Point(241, 235)
        Me.lblCopy.Name = "lblCopy"
        Me.lblCopy.Size = New System.Drawing.Size(165, 27)
        Me.lblCopy.TabIndex = 104
        Me.lblCopy.Text = "新規ファイル・フォルダ複写モード"
        Me.lblCopy.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LstChange
        '
        Me.LstChange.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.LstChange.FormattingEnabled = True
        Me.LstChange.ItemHeight = 12
        Me.LstChange.Location = New System.Drawing.Point(50, 143)
        Me.LstChange.Name = "LstChange"
        Me.LstChange.Size = New System.Drawing.Size(411, 88)
        Me.LstChange.TabIndex = 106
        '
        'cmdLogChange
        '
        Me.cmdLogChange.BackColor = System.Drawing.Color.Silver
        Me.cmdLogChange.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdLogChange.Location = New System.Drawing.Point(1, 143)
        Me.cmdLogChange.Name = "cmdLogChange"
        Me.cmdLogChange.Size = New System.Drawing.Size(49, 37)
        Me.cmdLogChange.TabIndex = 107
        Me.cmdLogChange.TabStop = False
        Me.cmdLogChange.Text = "ログを" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "閉じる"
        Me.cmdLogChange.UseVisualStyleBackColor = False
        '
        'TxtFileIDCurr
        '
        Me.TxtFileIDCurr.BackColor = System.Drawing.Color.Navy
        Me.TxtFileIDCurr.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TxtFileIDCurr.ForeColor = System.Drawing.Color.White
        Me.TxtFileIDCurr.Location = New System.Drawing.Point(338, 263)
        Me.TxtFileIDCurr.Name = "TxtFileIDCurr"
        Me.TxtFileIDCurr.ReadOnly = True
        Me.TxtFileIDCurr.Size = New System.Drawing.Size(70, 19)
        Me.TxtFileIDCurr.TabIndex = 108
        Me.TxtFileIDCurr.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtSerchYMD
        '
        Me.txtSerchYMD.BackColor = System.Drawing.Color.Red
        Me.txtSerchYMD.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtSerchYMD.ForeColor = System.Drawing.Color.White
        Me.txtSerchYMD.Location = New System.Drawing.Point(61, 90)
        Me.txtSerchYMD.Name = "txtSerchYMD"
        Me.txtSerchYMD.ReadOnly = True
        Me.txtSerchYMD.Size = New System.Drawing.Size(151, 19)
        Me.txtSerchYMD.TabIndex = 109
        Me.txtSerchYMD.TabStop = False
        Me.txtSerchYMD.Text = "yyyy/MM/dd HH:mm:ss"
        Me.txtSerchYMD.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ChkFileID
        '
        Me.ChkFileID.AutoSize = True
        Me.ChkFileID.BackColor = System.Drawing.Color.Red
        Me.ChkFileID.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ChkFileID.Location = New System.Drawing.Point(154, 49)
        Me.ChkFileID.Name = "ChkFileID"
        Me.ChkFileID.Size = New System.Drawing.Size(236, 16)
        Me.ChkFileID.TabIndex = 111
        Me.ChkFileID.TabStop = False
        Me.ChkFileID.Text = "ファイルプロパティの件名にFILE_IDをセットする"
        Me.ChkFileID.UseVisualStyleBackColor = False
        '
        'txtCountUpdate
        '
        Me.txtCountUpdate.BackColor = System.Drawing.Color.Red
        Me.txtCountUpdate.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtCountUpdate.ForeColor = System.Drawing.Color.White
        Me.txtCountUpdate.Location = New System.Drawing.Point(305, 115)
        Me.txtCountUpdate.Name = "txtCountUpdate"
        Me.txtCountUpdate.ReadOnly = True
        Me.txtCountUpdate.Size = New System.Drawing.Size(63, 19)
        Me.txtCountUpdate.TabIndex = 115
        Me.txtCountUpdate.TabStop = False
        Me.txtCountUpdate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtCountInsert
        '
        Me.txtCountInsert.BackColor = System.Drawing.Color.Red
        Me.txtCountInsert.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtCountInsert.ForeColor = System.Drawing.Color.White
        Me.txtCountInsert.Location = New System.Drawing.Point(246, 115)
        Me.txtCountInsert.Name = "txtCountInsert"
        Me.txtCountInsert.ReadOnly = True
        Me.txtCountInsert.Size = New System.Drawing.Size(53, 19)
        Me.txtCountInsert.TabIndex = 114
        Me.txtCountInsert.TabStop = False
        Me.txtCountInsert.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtCountAll
        '
        Me.txtCountAll.BackColor = System.Drawing.Color.Red
        Me.txtCountAll.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtCountAll.ForeColor = System.Drawing.Color.White
        Me.txtCountAll.Location = New System.Drawing.Point(185, 115)
        Me.txtCountAll.Name = "txtCountAll"
        Me.txtCountAll.ReadOnly = True
        Me.txtCountAll.Size = New System.Drawing.Size(55, 19)
        Me.txtCountAll.TabIndex = 113
        Me.txtCountAll.TabStop = False
        Me.txtCountAll.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkDuplicate
        '
        Me.chkDuplicate.BackColor = System.Drawing.SystemColors.Control
        Me.chkDuplicate.Location = New System.Drawing.Point(300, 284)
        Me.chkDuplicate.Name = "chkDuplicate"
        Me.chkDuplicate.Size = New System.Drawing.Size(162, 29)
        Me.chkDuplicate.TabIndex = 118
        Me.chkDuplicate.Text = "重複のとき差し替え" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "回数が多いものを優先とする"
        Me.chkDuplicate.UseVisualStyleBackColor = False
        '
        'chkDSONoSerach
        '
        Me.chkDSONoSerach.AutoSize = True
        Me.chkDSONoSerach.BackColor = System.Drawing.Color.Red
        Me.chkDSONoSerach.ForeColor = System.Drawing.Color.White
        Me.chkDSONoSerach.Location = New System.Drawing.Point(199, 194)
        Me.chkDSONoSerach.Name = "chkDSONoSerach"
        Me.chkDSONoSerach.Size = New System.Drawing.Size(71, 16)
        Me.chkDSONoSerach.TabIndex = 138
        Me.chkDSONoSerach.Tag = "NONCOLOR"
        Me.chkDSONoSerach.Text = "DSO無効"
        Me.objToolTip.SetToolTip(Me.chkDSONoSerach, "DSOによる調査をしない")
        Me.chkDSONoSerach.UseVisualStyleBackColor = False
        Me.chkDSONoSerach.Visible = False
        '
        'frmSashi
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(468, 404)
        Me.Controls.Add(Me.chkDSONoSerach)
        Me.Controls.Add(Me.cmdLogChange)
        Me.Controls.Add(Me.ChkRenameBat)
        Me.Controls.Add(Me.lblMessage)
        Me.Controls.Add(Me.TxtSerchCount)
        Me.Controls.Add(Me.txtCountUpdate)
        Me.Controls.Add(Me.txtCountInsert)
        Me.Controls.Add(Me.txtCountAll)
        Me.Controls.Add(Me.txtFolderChange)
        Me.Controls.Add(Me.ChkFileID)
        Me.Controls.Add(Me.txtSerchYMDprev)
        Me.Controls.Add(Me.txtSerchYMD)
        Me.Controls.Add(Me.TxtFileIDCurr)
        Me.Controls.Add(Me.LstChange)
        Me.Controls.Add(Me.cmdAuto)
        Me.Controls.Add(Me.lblCopy)
        Me.Controls.Add(Me.lblSashiCount)
        Me.Controls.Add(Me.cmdRef)
        Me.Controls.Add(Me.TxtSashiCount)
        Me.Controls.Add(Me.TxtFolderRoot)
        Me.Controls.Add(Me.cmdSashi)
        Me.Controls.Add(Me.txtFileNameSashi)
        Me.Controls.Add(Me.lblFileNameSashiTitle)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtFileFolderSashi)
        Me.Controls.Add(Me.TxtFileIDSashi)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TxtFileCurr)
        Me.Controls.Add(Me.cmdFileList)
        Me.Controls.Add(Me.LstFile)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.txtFolderID)
        Me.Controls.Add(Me.cmdRefresh)
        Me.Controls.Add(Me.txtFolderSashi)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.ChkCopy)
        Me.Controls.Add(Me.chkDuplicate)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSashi"
        Me.Text = "ファイルの差換え"
        Me.objMenu.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtFolderSashi As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents cmdRefresh As System.Windows.Forms.Button
    Friend WithEvents txtFolderID As System.Windows.Forms.TextBox
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents LstFile As System.Windows.Forms.ListBox
    Friend WithEvents cmdFileList As System.Windows.Forms.Button
    Friend WithEvents objToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents lblMessage As System.Windows.Forms.Label
    Friend WithEvents TxtFileCurr As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TxtFileIDSashi As System.Windows.Forms.TextBox
    Friend WithEvents txtFileFolderSashi As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblFileNameSashiTitle As System.Windows.Forms.Label
    Friend WithEvents txtFileNameSashi As System.Windows.Forms.TextBox
    Friend WithEvents cmdSashi As System.Windows.Forms.Button
    Friend WithEvents TxtFolderRoot As System.Windows.Forms.TextBox
    Friend WithEvents TxtSashiCount As System.Windows.Forms.TextBox
    Friend WithEvents objMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents objMenuOpenFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents objMenuOpenFolder As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmdRef As System.Windows.Forms.Button
    Friend WithEvents lblSashiCount As System.Windows.Forms.Label
    Friend WithEvents ChkCopy As System.Windows.Forms.CheckBox
    Friend WithEvents lblCopy As System.Windows.Forms.Label
    Friend WithEvents cmdAuto As System.Windows.Forms.Button
    Friend WithEvents LstChange As System.Windows.Forms.ListBox
    Friend WithEvents cmdLogChange As System.Windows.Forms.Button
    Friend WithEvents objMenuFileProperty As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TxtFileIDCurr As System.Windows.Forms.TextBox
    Friend WithEvents txtSerchYMDprev As System.Windows.Forms.TextBox
    Friend WithEvents txtSerchYMD As System.Windows.Forms.TextBox
    Friend WithEvents ChkFileID As System.Windows.Forms.CheckBox
    Friend WithEvents txtFolderChange As System.Windows.Forms.TextBox
    Friend WithEvents txtCountUpdate As System.Windows.Forms.TextBox
    Friend WithEvents txtCountInsert As System.Windows.Forms.TextBox
    Friend WithEvents txtCountAll As System.Windows.Forms.TextBox
    Friend WithEvents TxtSerchCount As System.Windows.Forms.TextBox
    Friend WithEvents ChkRenameBat As System.Windows.Forms.CheckBox
    Friend WithEvents chkDuplicate As System.Windows.Forms.CheckBox
    Friend WithEvents chkDSONoSerach As System.Windows.Forms.CheckBox
End Class
