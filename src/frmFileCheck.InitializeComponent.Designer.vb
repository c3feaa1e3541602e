Imports System.ComponentModel

Partial Class frmFileCheck
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFileCheck))
        Me.LstFolder = New System.Windows.Forms.ListBox()
        Me.objMenuFolder = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.objMenuFolderOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.objMenuFolderDel = New System.Windows.Forms.ToolStripMenuItem()
        Me.objMenuFolderOn = New System.Windows.Forms.ToolStripMenuItem()
        Me.panBody = New System.Windows.Forms.Panel()
        Me.panTime = New System.Windows.Forms.Panel()
        Me.txtEndTime = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtSerchYMD = New System.Windows.Forms.TextBox()
        Me.txtCountAll = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtCountInsert = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtCountUpdate = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtSerchYMDprev = New System.Windows.Forms.TextBox()
        Me.txtMinute = New System.Windows.Forms.TextBox()
        Me.TxtSerchCount = New System.Windows.Forms.TextBox()
        Me.txtCountDelete = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmdEditExclusionExtend = New System.Windows.Forms.Button()
        Me.cmdAccess = New System.Windows.Forms.Button()
        Me.lblExclusionExtend = New System.Windows.Forms.Label()
        Me.txtFileExclusionExtend = New System.Windows.Forms.TextBox()
        Me.cmdSettingFolder = New System.Windows.Forms.Button()
        Me.CmdFileSashiSetting = New System.Windows.Forms.Button()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.chkTextEdtior = New System.Windows.Forms.CheckBox()
        Me.chkDSONoSerach = New System.Windows.Forms.CheckBox()
        Me.chkModeReadOnly = New System.Windows.Forms.CheckBox()
        Me.panFolderExclusion = New System.Windows.Forms.Panel()
        Me.cmdFolderAdd = New System.Windows.Forms.Button()
        Me.txtFolderAdd = New System.Windows.Forms.TextBox()
        Me.cmdExploerFolderExclusion = New System.Windows.Forms.Button()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.lstFolderExclusion = New System.Windows.Forms.ListBox()
        Me.objMenuFolderExclusion = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.objMenuFolderOpenExclustion = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.objMenuFolderDelExclusion = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmdCloseFolderExculusion = New System.Windows.Forms.Button()
        Me.cmdLog = New System.Windows.Forms.Button()
        Me.cmdFolderExclusion = New System.Windows.Forms.Button()
        Me.cmdExtendSort = New System.Windows.Forms.Button()
        Me.cmdExtendList = New System.Windows.Forms.Button()
        Me.cmdSettingFolderTitle = New System.Windows.Forms.Button()
        Me.cmdDAOExtention = New System.Windows.Forms.Button()
        Me.ChkRenameBat = New System.Windows.Forms.CheckBox()
        Me.CmdChangeRootFolder = New System.Windows.Forms.Button()
        Me.ChkFileID = New System.Windows.Forms.CheckBox()
        Me.TxtFolderRoot = New System.Windows.Forms.TextBox()
        Me.CmdFileListCSV = New System.Windows.Forms.Button()
        Me.ChkSubFolder = New System.Windows.Forms.CheckBox()
        Me.CmdWhereComment = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtFolderID = New System.Windows.Forms.TextBox()
        Me.CmdFileSashi = New System.Windows.Forms.Button()
        Me.CmdSave = New System.Windows.Forms.Button()
        Me.CmdFolderMemo = New System.Windows.Forms.Button()
        Me.txtFileExtend = New System.Windows.Forms.TextBox()
        Me.lblExtendClear = New System.Windows.Forms.Label()
        Me.ChkInvalidEdit = New System.Windows.Forms.CheckBox()
        Me.chkExclusionExtend = New System.Windows.Forms.CheckBox()
        Me.panExtendList = New System.Windows.Forms.Panel()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.lstExtension = New System.Windows.Forms.CheckedListBox()
        Me.cmdCloseExtend = New System.Windows.Forms.Button()
        Me.cmdClearExt = New System.Windows.Forms.Button()
        Me.cmdExtendUnSelectAll = New System.Windows.Forms.Button()
        Me.cmdExtendSelectAll = New System.Windows.Forms.Button()
        Me.cmdExtendAddOffice = New System.Windows.Forms.Button()
        Me.cmdExtendAdd = New System.Windows.Forms.Button()
        Me.txtExtendAdd = New System.Windows.Forms.TextBox()
        Me.cmdBackUpMDB = New System.Windows.Forms.Button()
        Me.CmdSettingSystem = New System.Windows.Forms.Button()
        Me.CmdOpenFolderClear = New System.Windows.Forms.Button()
        Me.CmdOpenFolderSashiClear = New System.Windows.Forms.Button()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.CmdRefSashi = New System.Windows.Forms.Button()
        Me.CmdCreateFolderSashi = New System.Windows.Forms.Button()
        Me.CmdOpenFolderSashi = New System.Windows.Forms.Button()
        Me.txtFolderSashi = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.CmdRef = New System.Windows.Forms.Button()
        Me.CmdCreateFolder = New System.Windows.Forms.Button()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.CmdOpenFolder = New System.Windows.Forms.Button()
        Me.txtFolderChange = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.CmdSerch = New System.Windows.Forms.Button()
        Me.CmdSerchText = New System.Windows.Forms.Button()
        Me.txtMinuteprev = New System.Windows.Forms.TextBox()
        Me.txtCountAllprev = New System.Windows.Forms.TextBox()
        Me.objStatus = New System.Windows.Forms.StatusStrip()
        Me.objProgressBar = New System.Windows.Forms.ToolStripProgressBar()
        Me.lblMessageStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.lblMessage = New System.Windows.Forms.Label()
        Me.objToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.CmbFontSize = New System.Windows.Forms.ComboBox()
        Me.CmdExploer = New System.Windows.Forms.Button()
        Me.CmdFind = New System.Windows.Forms.Button()
        Me.CmdFileList = New System.Windows.Forms.Button()
        Me.lstLog = New System.Windows.Forms.ListBox()
        Me.ChkInvalid = New System.Windows.Forms.CheckBox()
        Me.cmdHelp = New System.Windows.Forms.Button()
        Me.chkAllSeach = New System.Windows.Forms.CheckBox()
        Me.CmdStop = New System.Windows.Forms.Button()
        Me.lstSort = New System.Windows.Forms.ListBox()
        Me.lblStop = New System.Windows.Forms.Label()
        Me.panLog = New System.Windows.Forms.Panel()
        Me.cmdCloseLog = New System.Windows.Forms.Button()
        Me.panSashi = New System.Windows.Forms.Panel()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.cmdCloseSashi = New System.Windows.Forms.Button()
        Me.txtFolderApp = New System.Windows.Forms.TextBox()
        Me.txtFolderSelectPrev = New System.Windows.Forms.TextBox()
        Me.objMenuFolder.SuspendLayout()
        Me.panBody.SuspendLayout()
        Me.panTime.SuspendLayout()
        Me.panFolderExclusion.SuspendLayout()
        Me.objMenuFolderExclusion.SuspendLayout()
        Me.panExtendList.SuspendLayout()
        Me.objStatus.SuspendLayout()
        Me.panLog.SuspendLayout()
        Me.panSashi.SuspendLayout()
        Me.SuspendLayout()
        '
        'LstFolder
        '
        Me.LstFolder.ContextMenuStrip = Me.objMenuFolder
        Me.LstFolder.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LstFolder.FormattingEnabled = True
        Me.LstFolder.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.LstFolder.ItemHeight = 16
        Me.LstFolder.Location = New System.Drawing.Point(4, 34)
        Me.LstFolder.Margin = New System.Windows.Forms.Padding(4)
        Me.LstFolder.Name = "LstFolder"
        Me.LstFolder.Size = New System.Drawing.Size(647, 164)
        Me.LstFolder.TabIndex = 0
        Me.objToolTip.SetToolTip(Me.LstFolder, "ドラッグ&ドロップでフォルダを追加してください")
        '
        'objMenuFolder
        '
        Me.objMenuFolder.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.objMenuFolderOpen, Me.ToolStripSeparator1, Me.objMenuFolderDel, Me.objMenuFolderOn})
        Me.objMenuFolder.Name = "objMenuFolder"
        Me.objMenuFolder.Size = New System.Drawing.Size(180, 76)
        '
        'objMenuFolderOpen
        '
        Me.objMenuFolderOpen.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.objMenuFolderOpen.Name = "objMenuFolderOpen"
        Me.objMenuFolderOpen.Size = New System.Drawing.Size(179, 22)
        Me.objMenuFolderOpen.Text = "選択フォルダを開く"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(176, 6)
        '
        'objMenuFolderDel
        '
        Me.objMenuFolderDel.Name = "objMenuFolderDel"
        Me.objMenuFolderDel.Size = New System.Drawing.Size(179, 22)
        Me.objMenuFolderDel.Text = "除外フォルダの削除"
        '
        'objMenuFolderOn
        '
        Me.objMenuFolderOn.Name = "objMenuFolderOn"
        Me.objMenuFolderOn.Size = New System.Drawing.Size(179, 22)
        Me.objMenuFolderOn.Text = "フォルダの無効⇒有効"
        '
        'panBody
        '
        Me.panBody.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.panBody.Controls.Add(Me.panTime)
        Me.panBody.Controls.Add(Me.cmdEditExclusionExtend)
        Me.panBody.Controls.Add(Me.cmdAccess)
        Me.panBody.Controls.Add(Me.lblExclusionExtend)
        Me.panBody.Controls.Add(Me.txtFileExclusionExtend)
        Me.panBody.Controls.Add(Me.cmdSettingFolder)
        Me.panBody.Controls.Add(Me.CmdFileSashiSetting)
        Me.panBody.Controls.Add(Me.Label12)
        Me.panBody.Controls.Add(Me.chkTextEdtior)
        Me.panBody.Controls.Add(Me.chkDSONoSerach)
        Me.panBody.Controls.Add(Me.chkModeReadOnly)
        Me.panBody.Controls.Add(Me.panFolderExclusion)
        Me.panBody.Controls.Add(Me.cmdLog)
        Me.panBody.Controls.Add(Me.cmdFolderExclusion)
        Me.panBody.Controls.Add(Me.cmdExtendSort)
        Me.panBody.Controls.Add(Me.cmdExtendList)
        Me.panBody.Controls.Add(Me.cmdSettingFolderTitle)
        Me.panBody.Controls.Add(Me.cmdDAOExtention)
        Me.panBody.Controls.Add(Me.ChkRenameBat)
        Me.panBody.Controls.Add(Me.CmdChangeRootFolder)
        Me.panBody.Controls.Add(Me.ChkFileID)
        Me.panBody.Controls.Add(Me.TxtFolderRoot)
        Me.panBody.Controls.Add(Me.CmdFileListCSV)
        Me.panBody.Controls.Add(Me.ChkSubFolder)
        Me.panBody.Controls.Add(Me.CmdWhereComment)
        Me.panBody.Controls.Add(Me.Label5)
        Me.panBody.Controls.Add(Me.txtFolderID)
        Me.panBody.Controls.Add(Me.CmdFileSashi)
        Me.panBody.Controls.Add(Me.CmdSave)
        Me.panBody.Controls.Add(Me.CmdFolderMemo)
        Me.panBody.Controls.Add(Me.txtFileExtend)
        Me.panBody.Controls.Add(Me.lblExtendClear)
        Me.panBody.Controls.Add(Me.ChkInvalidEdit)
        Me.panBody.Controls.Add(Me.chkExclusionExtend)
        Me.panBody.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.panBody.Location = New System.Drawing.Point(4, 226)
        Me.panBody.Margin = New System.Windows.Forms.Padding(4)
        Me.panBody.Name = "panBody"
        Me.panBody.Size = New System.Drawing.Size(1212, 359)
        Me.panBody.TabIndex = 1
        '
        'panTime
        '
        Me.panTime.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panTime.Controls.Add(Me.txtEndTime)
        Me.panTime.Controls.Add(Me.Label2)
        Me.panTime.Controls.Add(Me.txtSerchYMD)
        Me.panTime.Controls.Add(Me.txtCountAll)
        Me.panTime.Controls.Add(Me.Label4)
        Me.panTime.Controls.Add(Me.txtCountInsert)
        Me.panTime.Controls.Add(Me.Label6)
        Me.panTime.Controls.Add(Me.txtCountUpdate)
        Me.panTime.Controls.Add(Me.Label7)
        Me.panTime.Controls.Add(Me.txtSerchYMDprev)
        Me.panTime.Controls.Add(Me.txtMinute)
        Me.panTime.Controls.Add(Me.TxtSerchCount)
        Me.panTime.Controls.Add(Me.txtCountDelete)
        Me.panTime.Controls.Add(Me.Label1)
        Me.panTime.Location = New System.Drawing.Point(14, 185)
        Me.panTime.Name = "panTime"
        Me.panTime.Size = New System.Drawing.Size(562, 65)
        Me.panTime.TabIndex = 146
        '
        'txtEndTime
        '
        Me.txtEndTime.BackColor = System.Drawing.Color.Blue
        Me.txtEndTime.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtEndTime.ForeColor = System.Drawing.Color.Yellow
        Me.txtEndTime.Location = New System.Drawing.Point(330, 30)
        Me.txtEndTime.Name = "txtEndTime"
        Me.txtEndTime.ReadOnly = True
        Me.txtEndTime.Size = New System.Drawing.Size(133, 19)
        Me.txtEndTime.TabIndex = 129
        Me.txtEndTime.TabStop = False
        Me.txtEndTime.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.objToolTip.SetToolTip(Me.txtEndTime, "終了予定時間")
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.Location = New System.Drawing.Point(11, 11)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(115, 12)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "調査日/調査時間(分)"
        '
        'txtSerchYMD
        '
        Me.txtSerchYMD.BackColor = System.Drawing.Color.Navy
        Me.txtSerchYMD.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtSerchYMD.ForeColor = System.Drawing.Color.White
        Me.txtSerchYMD.Location = New System.Drawing.Point(133, 7)
        Me.txtSerchYMD.Name = "txtSerchYMD"
        Me.txtSerchYMD.ReadOnly = True
        Me.txtSerchYMD.Size = New System.Drawing.Size(135, 19)
        Me.txtSerchYMD.TabIndex = 3
        Me.txtSerchYMD.TabStop = False
        Me.txtSerchYMD.Text = "yyyy/MM/dd HH:mm:ss"
        Me.txtSerchYMD.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtCountAll
        '
        Me.txtCountAll.BackColor = System.Drawing.Color.Navy
        Me.txtCountAll.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtCountAll.ForeColor = System.Drawing.Color.White
        Me.txtCountAll.Location = New System.Drawing.Point(133, 30)
        Me.txtCountAll.Name = "txtCountAll"
        Me.txtCountAll.ReadOnly = True
        Me.txtCountAll.Size = New System.Drawing.Size(60, 19)
        Me.txtCountAll.TabIndex = 7
        Me.txtCountAll.TabStop = False
        Me.txtCountAll.Text = "999,999"
        Me.txtCountAll.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.Location = New System.Drawing.Point(69, 34)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(51, 12)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "ファイル数"
        '
        'txtCountInsert
        '
        Me.txtCountInsert.BackColor = System.Drawing.Color.Navy
        Me.txtCountInsert.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtCountInsert.ForeColor = System.Drawing.Color.White
        Me.txtCountInsert.Location = New System.Drawing.Point(245, 30)
        Me.txtCountInsert.Name = "txtCountInsert"
        Me.txtCountInsert.ReadOnly = True
        Me.txtCountInsert.Size = New System.Drawing.Size(60, 19)
        Me.txtCountInsert.TabIndex = 13
        Me.txtCountInsert.TabStop = False
        Me.txtCountInsert.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label6.Location = New System.Drawing.Point(203, 34)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(41, 12)
        Me.Label6.TabIndex = 14
        Me.Label6.Text = "追加数"
        '
        'txtCountUpdate
        '
        Me.txtCountUpdate.BackColor = System.Drawing.Color.Navy
        Me.txtCountUpdate.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtCountUpdate.ForeColor = System.Drawing.Color.White
        Me.txtCountUpdate.Location = New System.Drawing.Point(356, 31)
        Me.txtCountUpdate.Name = "txtCountUpdate"
        Me.txtCountUpdate.ReadOnly = True
        Me.txtCountUpdate.Size = New System.Drawing.Size(60, 19)
        Me.txtCountUpdate.TabIndex = 15
        Me.txtCountUpdate.TabStop = False
        Me.txtCountUpdate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label7.Location = New System.Drawing.Point(315, 35)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(41, 12)
        Me.Label7.TabIndex = 16
        Me.Label7.Text = "変更数"
        '
        'txtSerchYMDprev
        '
        Me.txtSerchYMDprev.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtSerchYMDprev.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtSerchYMDprev.ForeColor = System.Drawing.Color.White
        Me.txtSerchYMDprev.Location = New System.Drawing.Point(329, 7)
        Me.txtSerchYMDprev.Name = "txtSerchYMDprev"
        Me.txtSerchYMDprev.ReadOnly = True
        Me.txtSerchYMDprev.Size = New System.Drawing.Size(134, 19)
        Me.txtSerchYMDprev.TabIndex = 17
        Me.txtSerchYMDprev.TabStop = False
        Me.txtSerchYMDprev.Text = "yyyy/MM/dd HH:mm:ss"
        Me.txtSerchYMDprev.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.objToolTip.SetToolTip(Me.txtSerchYMDprev, "前回調査日時")
        '
        'txtMinute
        '
        Me.txtMinute.BackColor = System.Drawing.Color.Navy
        Me.txtMinute.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtMinute.ForeColor = System.Drawing.Color.White
        Me.txtMinute.Location = New System.Drawing.Point(269, 7)
        Me.txtMinute.Name = "txtMinute"
        Me.txtMinute.ReadOnly = True
        Me.txtMinute.Size = New System.Drawing.Size(55, 19)
        Me.txtMinute.TabIndex = 19
        Me.txtMinute.TabStop = False
        Me.txtMinute.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.objToolTip.SetToolTip(Me.txtMinute, "調査時間(分)")
        '
        'TxtSerchCount
        '
        Me.TxtSerchCount.BackColor = System.Drawing.Color.Navy
        Me.TxtSerchCount.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TxtSerchCount.ForeColor = System.Drawing.Color.White
        Me.TxtSerchCount.Location = New System.Drawing.Point(466, 7)
        Me.TxtSerchCount.Name = "TxtSerchCount"
        Me.TxtSerchCount.ReadOnly = True
        Me.TxtSerchCount.Size = New System.Drawing.Size(60, 19)
        Me.TxtSerchCount.TabIndex = 34
        Me.TxtSerchCount.TabStop = False
        Me.TxtSerchCount.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.objToolTip.SetToolTip(Me.TxtSerchCount, "調査回数")
        '
        'txtCountDelete
        '
        Me.txtCountDelete.BackColor = System.Drawing.Color.Navy
        Me.txtCountDelete.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtCountDelete.ForeColor = System.Drawing.Color.White
        Me.txtCountDelete.Location = New System.Drawing.Point(466, 31)
        Me.txtCountDelete.Name = "txtCountDelete"
        Me.txtCountDelete.ReadOnly = True
        Me.txtCountDelete.Size = New System.Drawing.Size(60, 19)
        Me.txtCountDelete.TabIndex = 130
        Me.txtCountDelete.TabStop = False
        Me.txtCountDelete.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(425, 35)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(41, 12)
        Me.Label1.TabIndex = 131
        Me.Label1.Text = "削除数"
        '
        'cmdEditExclusionExtend
        '
        Me.cmdEditExclusionExtend.BackColor = System.Drawing.SystemColors.Control
        Me.cmdEditExclusionExtend.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdEditExclusionExtend.Location = New System.Drawing.Point(407, 51)
        Me.cmdEditExclusionExtend.Name = "cmdEditExclusionExtend"
        Me.cmdEditExclusionExtend.Size = New System.Drawing.Size(25, 23)
        Me.cmdEditExclusionExtend.TabIndex = 145
        Me.cmdEditExclusionExtend.TabStop = False
        Me.cmdEditExclusionExtend.Text = "e"
        Me.objToolTip.SetToolTip(Me.cmdEditExclusionExtend, "除外拡張子 指定")
        Me.cmdEditExclusionExtend.UseVisualStyleBackColor = False
        '
        'cmdAccess
        '
        Me.cmdAccess.Image = My.Resources.Resources.MSACCESS_0
        Me.cmdAccess.Location = New System.Drawing.Point(586, 208)
        Me.cmdAccess.Name = "cmdAccess"
        Me.cmdAccess.Size = New System.Drawing.Size(50, 42)
        Me.cmdAccess.TabIndex = 136
        Me.cmdAccess.TabStop = False
        Me.objToolTip.SetToolTip(Me.cmdAccess, "DBを開く")
        Me.cmdAccess.UseVisualStyleBackColor = True
        '
        'lblExclusionExtend
        '
        Me.lblExclusionExtend.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblExclusionExtend.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblExclusionExtend.Location = New System.Drawing.Point(28, 53)
        Me.lblExclusionExtend.Name = "lblExclusionExtend"
        Me.lblExclusionExtend.Size = New System.Drawing.Size(77, 19)
        Me.lblExclusionExtend.TabIndex = 143
        Me.lblExclusionExtend.Text = "除外拡張子"
        Me.lblExclusionExtend.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtFileExclusionExtend
        '
        Me.txtFileExclusionExtend.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtFileExclusionExtend.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtFileExclusionExtend.Location = New System.Drawing.Point(110, 53)
        Me.txtFileExclusionExtend.Name = "txtFileExclusionExtend"
        Me.txtFileExclusionExtend.Size = New System.Drawing.Size(294, 19)
        Me.txtFileExclusionExtend.TabIndex = 142
        Me.txtFileExclusionExtend.TabStop = False
        Me.objToolTip.SetToolTip(Me.txtFileExclusionExtend, "カンマ区切り")
        '
        'cmdSettingFolder
        '
        Me.cmdSettingFolder.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSettingFolder.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdSettingFolder.Location = New System.Drawing.Point(98, 148)
        Me.cmdSettingFolder.Name = "cmdSettingFolder"
        Me.cmdSettingFolder.Size = New System.Drawing.Size(118, 27)
        Me.cmdSettingFolder.TabIndex = 141
        Me.cmdSettingFolder.TabStop = False
        Me.cmdSettingFolder.Text = "テンプレート"
        Me.objToolTip.SetToolTip(Me.cmdSettingFolder, "フォルダ毎の設定(テンプレート)")
        Me.cmdSettingFolder.UseVisualStyleBackColor = False
        '
        'CmdFileSashiSetting
        '
        Me.CmdFileSashiSetting.BackColor = System.Drawing.SystemColors.Control
        Me.CmdFileSashiSetting.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CmdFileSashiSetting.Location = New System.Drawing.Point(365, 149)
        Me.CmdFileSashiSetting.Name = "CmdFileSashiSetting"
        Me.CmdFileSashiSetting.Size = New System.Drawing.Size(100, 27)
        Me.CmdFileSashiSetting.TabIndex = 140
        Me.CmdFileSashiSetting.TabStop = False
        Me.CmdFileSashiSetting.Text = "差換え設定"
        Me.objToolTip.SetToolTip(Me.CmdFileSashiSetting, "ファイルの差換え設定(保存先)")
        Me.CmdFileSashiSetting.UseVisualStyleBackColor = False
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label12.Location = New System.Drawing.Point(6, 156)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(86, 12)
        Me.Label12.TabIndex = 139
        Me.Label12.Text = "フォルダ毎の設定"
        '
        'chkTextEdtior
        '
        Me.chkTextEdtior.AutoSize = True
        Me.chkTextEdtior.Location = New System.Drawing.Point(361, 127)
        Me.chkTextEdtior.Name = "chkTextEdtior"
        Me.chkTextEdtior.Size = New System.Drawing.Size(103, 17)
        Me.chkTextEdtior.TabIndex = 138
        Me.chkTextEdtior.Tag = "NONCOLOR"
        Me.chkTextEdtior.Text = "TEXT Editor"
        Me.objToolTip.SetToolTip(Me.chkTextEdtior, "テキストエディターのみで開く")
        Me.chkTextEdtior.UseVisualStyleBackColor = True
        '
        'chkDSONoSerach
        '
        Me.chkDSONoSerach.AutoSize = True
        Me.chkDSONoSerach.Location = New System.Drawing.Point(483, 127)
        Me.chkDSONoSerach.Name = "chkDSONoSerach"
        Me.chkDSONoSerach.Size = New System.Drawing.Size(103, 17)
        Me.chkDSONoSerach.TabIndex = 137
        Me.chkDSONoSerach.Tag = "NONCOLOR"
        Me.chkDSONoSerach.Text = "DSO調査無効"
        Me.objToolTip.SetToolTip(Me.chkDSONoSerach, "DSOによるOffice製品の詳細調査をしない")
        Me.chkDSONoSerach.UseVisualStyleBackColor = True
        '
        'chkModeReadOnly
        '
        Me.chkModeReadOnly.AutoSize = True
        Me.chkModeReadOnly.Location = New System.Drawing.Point(273, 127)
        Me.chkModeReadOnly.Name = "chkModeReadOnly"
        Me.chkModeReadOnly.Size = New System.Drawing.Size(82, 17)
        Me.chkModeReadOnly.TabIndex = 136
        Me.chkModeReadOnly.Tag = ""
        Me.chkModeReadOnly.Text = "ReadOnly"
        Me.objToolTip.SetToolTip(Me.chkModeReadOnly, "読込専用モード")
        Me.chkModeReadOnly.UseVisualStyleBackColor = True
        '
        'panFolderExclusion
        '
        Me.panFolderExclusion.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.panFolderExclusion.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panFolderExclusion.Controls.Add(Me.cmdFolderAdd)
        Me.panFolderExclusion.Controls.Add(Me.txtFolderAdd)
        Me.panFolderExclusion.Controls.Add(Me.cmdExploerFolderExclusion)
        Me.panFolderExclusion.Controls.Add(Me.Label11)
        Me.panFolderExclusion.Controls.Add(Me.lstFolderExclusion)
        Me.panFolderExclusion.Controls.Add(Me.cmdCloseFolderExculusion)
        Me.panFolderExclusion.Location = New System.Drawing.Point(849, 27)
        Me.panFolderExclusion.Name = "panFolderExclusion"
        Me.panFolderExclusion.Size = New System.Drawing.Size(305, 241)
        Me.panFolderExclusion.TabIndex = 128
        '
        'cmdFolderAdd
        '
        Me.cmdFolderAdd.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFolderAdd.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdFolderAdd.Location = New System.Drawing.Point(172, 6)
        Me.cmdFolderAdd.Name = "cmdFolderAdd"
        Me.cmdFolderAdd.Size = New System.Drawing.Size(57, 23)
        Me.cmdFolderAdd.TabIndex = 134
        Me.cmdFolderAdd.TabStop = False
        Me.cmdFolderAdd.Text = "追加"
        Me.objToolTip.SetToolTip(Me.cmdFolderAdd, "サブフォルダ名を追加します")
        Me.cmdFolderAdd.UseVisualStyleBackColor = False
        '
        'txtFolderAdd
        '
        Me.txtFolderAdd.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtFolderAdd.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtFolderAdd.Location = New System.Drawing.Point(11, 8)
        Me.txtFolderAdd.Multiline = True
        Me.txtFolderAdd.Name = "txtFolderAdd"
        Me.txtFolderAdd.Size = New System.Drawing.Size(155, 36)
        Me.txtFolderAdd.TabIndex = 132
        Me.txtFolderAdd.TabStop = False
        '
        'cmdExploerFolderExclusion
        '
        Me.cmdExploerFolderExclusion.BackColor = System.Drawing.SystemColors.Control
        Me.cmdExploerFolderExclusion.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdExploerFolderExclusion.Image = My.Resources.Resources.EXPLORE2
        Me.cmdExploerFolderExclusion.Location = New System.Drawing.Point(235, 31)
        Me.cmdExploerFolderExclusion.Name = "cmdExploerFolderExclusion"
        Me.cmdExploerFolderExclusion.Size = New System.Drawing.Size(64, 32)
        Me.cmdExploerFolderExclusion.TabIndex = 131
        Me.cmdExploerFolderExclusion.TabStop = False
        Me.objToolTip.SetToolTip(Me.cmdExploerFolderExclusion, "Exploerを起動する")
        Me.cmdExploerFolderExclusion.UseVisualStyleBackColor = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.Green
        Me.Label11.Location = New System.Drawing.Point(3, 47)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(139, 12)
        Me.Label11.TabIndex = 130
        Me.Label11.Text = "※ ドラッグ&ドロップしてください"
        '
        'lstFolderExclusion
        '
        Me.lstFolderExclusion.ContextMenuStrip = Me.objMenuFolderExclusion
        Me.lstFolderExclusion.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lstFolderExclusion.FormattingEnabled = True
        Me.lstFolderExclusion.Location = New System.Drawing.Point(3, 63)
        Me.lstFolderExclusion.Name = "lstFolderExclusion"
        Me.lstFolderExclusion.Size = New System.Drawing.Size(297, 173)
        Me.lstFolderExclusion.TabIndex = 129
        '
        'objMenuFolderExclusion
        '
        Me.objMenuFolderExclusion.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.objMenuFolderOpenExclustion, Me.ToolStripSeparator2, Me.objMenuFolderDelExclusion})
        Me.objMenuFolderExclusion.Name = "objMenuFolder"
        Me.objMenuFolderExclusion.Size = New System.Drawing.Size(168, 54)
        '
        'objMenuFolderOpenExclustion
        '
        Me.objMenuFolderOpenExclustion.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.objMenuFolderOpenExclustion.Name = "objMenuFolderOpenExclustion"
        Me.objMenuFolderOpenExclustion.Size = New System.Drawing.Size(167, 22)
        Me.objMenuFolderOpenExclustion.Text = "除外フォルダを開く"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(164, 6)
        '
        'objMenuFolderDelExclusion
        '
        Me.objMenuFolderDelExclusion.Name = "objMenuFolderDelExclusion"
        Me.objMenuFolderDelExclusion.Size = New System.Drawing.Size(167, 22)
        Me.objMenuFolderDelExclusion.Text = "除外フォルダの削除"
        '
        'cmdCloseFolderExculusion
        '
        Me.cmdCloseFolderExculusion.BackColor = System.Drawing.Color.Silver
        Me.cmdCloseFolderExculusion.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdCloseFolderExculusion.Location = New System.Drawing.Point(235, 6)
        Me.cmdCloseFolderExculusion.Name = "cmdCloseFolderExculusion"
        Me.cmdCloseFolderExculusion.Size = New System.Drawing.Size(64, 24)
        Me.cmdCloseFolderExculusion.TabIndex = 128
        Me.cmdCloseFolderExculusion.TabStop = False
        Me.cmdCloseFolderExculusion.Text = "閉じる"
        Me.cmdCloseFolderExculusion.UseVisualStyleBackColor = False
        '
        'cmdLog
        '
        Me.cmdLog.BackColor = System.Drawing.SystemColors.Control
        Me.cmdLog.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdLog.Location = New System.Drawing.Point(591, 55)
        Me.cmdLog.Name = "cmdLog"
        Me.cmdLog.Size = New System.Drawing.Size(42, 27)
        Me.cmdLog.TabIndex = 132
        Me.cmdLog.TabStop = False
        Me.cmdLog.Text = "ログ"
        Me.objToolTip.SetToolTip(Me.cmdLog, "ログフォルダを開く")
        Me.cmdLog.UseVisualStyleBackColor = False
        '
        'cmdFolderExclusion
        '
        Me.cmdFolderExclusion.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFolderExclusion.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdFolderExclusion.Location = New System.Drawing.Point(28, 74)
        Me.cmdFolderExclusion.Name = "cmdFolderExclusion"
        Me.cmdFolderExclusion.Size = New System.Drawing.Size(78, 27)
        Me.cmdFolderExclusion.TabIndex = 133
        Me.cmdFolderExclusion.TabStop = False
        Me.cmdFolderExclusion.Text = "除外フォルダ"
        Me.objToolTip.SetToolTip(Me.cmdFolderExclusion, "除外フォルダ")
        Me.cmdFolderExclusion.UseVisualStyleBackColor = False
        '
        'cmdExtendSort
        '
        Me.cmdExtendSort.BackColor = System.Drawing.SystemColors.Control
        Me.cmdExtendSort.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdExtendSort.Location = New System.Drawing.Point(509, 29)
        Me.cmdExtendSort.Name = "cmdExtendSort"
        Me.cmdExtendSort.Size = New System.Drawing.Size(25, 23)
        Me.cmdExtendSort.TabIndex = 127
        Me.cmdExtendSort.TabStop = False
        Me.cmdExtendSort.Text = "s"
        Me.objToolTip.SetToolTip(Me.cmdExtendSort, "拡張子入力のSort")
        Me.cmdExtendSort.UseVisualStyleBackColor = False
        '
        'cmdExtendList
        '
        Me.cmdExtendList.BackColor = System.Drawing.SystemColors.Control
        Me.cmdExtendList.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdExtendList.Location = New System.Drawing.Point(535, 29)
        Me.cmdExtendList.Name = "cmdExtendList"
        Me.cmdExtendList.Size = New System.Drawing.Size(52, 23)
        Me.cmdExtendList.TabIndex = 90
        Me.cmdExtendList.TabStop = False
        Me.cmdExtendList.Text = "拡張子"
        Me.objToolTip.SetToolTip(Me.cmdExtendList, "拡張子指定(選択式)")
        Me.cmdExtendList.UseVisualStyleBackColor = False
        '
        'cmdSettingFolderTitle
        '
        Me.cmdSettingFolderTitle.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSettingFolderTitle.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdSettingFolderTitle.Location = New System.Drawing.Point(436, 4)
        Me.cmdSettingFolderTitle.Name = "cmdSettingFolderTitle"
        Me.cmdSettingFolderTitle.Size = New System.Drawing.Size(25, 23)
        Me.cmdSettingFolderTitle.TabIndex = 89
        Me.cmdSettingFolderTitle.TabStop = False
        Me.cmdSettingFolderTitle.Text = "!"
        Me.objToolTip.SetToolTip(Me.cmdSettingFolderTitle, "フォルダの表示タイトル設定")
        Me.cmdSettingFolderTitle.UseVisualStyleBackColor = False
        '
        'cmdDAOExtention
        '
        Me.cmdDAOExtention.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDAOExtention.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdDAOExtention.Location = New System.Drawing.Point(112, 74)
        Me.cmdDAOExtention.Name = "cmdDAOExtention"
        Me.cmdDAOExtention.Size = New System.Drawing.Size(76, 27)
        Me.cmdDAOExtention.TabIndex = 128
        Me.cmdDAOExtention.TabStop = False
        Me.cmdDAOExtention.Text = "DSO拡張子"
        Me.objToolTip.SetToolTip(Me.cmdDAOExtention, "DSOの指定拡張子を登録する")
        Me.cmdDAOExtention.UseVisualStyleBackColor = False
        '
        'ChkRenameBat
        '
        Me.ChkRenameBat.AutoSize = True
        Me.ChkRenameBat.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ChkRenameBat.Location = New System.Drawing.Point(187, 104)
        Me.ChkRenameBat.Name = "ChkRenameBat"
        Me.ChkRenameBat.Size = New System.Drawing.Size(313, 16)
        Me.ChkRenameBat.TabIndex = 85
        Me.ChkRenameBat.TabStop = False
        Me.ChkRenameBat.Text = " bat.vbs.exe 等の拡張子を txt 変更(追加)にする。(要注意)"
        Me.objToolTip.SetToolTip(Me.ChkRenameBat, "exe/com/bat/cmd/vbs/vbe/js/jse/wsf/wsh/msc/jar/hta")
        Me.ChkRenameBat.UseVisualStyleBackColor = True
        '
        'CmdChangeRootFolder
        '
        Me.CmdChangeRootFolder.BackColor = System.Drawing.SystemColors.Control
        Me.CmdChangeRootFolder.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CmdChangeRootFolder.Location = New System.Drawing.Point(466, 4)
        Me.CmdChangeRootFolder.Name = "CmdChangeRootFolder"
        Me.CmdChangeRootFolder.Size = New System.Drawing.Size(25, 23)
        Me.CmdChangeRootFolder.TabIndex = 36
        Me.CmdChangeRootFolder.TabStop = False
        Me.CmdChangeRootFolder.Text = "!!"
        Me.objToolTip.SetToolTip(Me.CmdChangeRootFolder, "ルートフォルダの変更")
        Me.CmdChangeRootFolder.UseVisualStyleBackColor = False
        '
        'ChkFileID
        '
        Me.ChkFileID.AutoSize = True
        Me.ChkFileID.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ChkFileID.Location = New System.Drawing.Point(14, 128)
        Me.ChkFileID.Name = "ChkFileID"
        Me.ChkFileID.Size = New System.Drawing.Size(236, 16)
        Me.ChkFileID.TabIndex = 35
        Me.ChkFileID.TabStop = False
        Me.ChkFileID.Text = "ファイルプロパティの件名にFILE_IDをセットする"
        Me.ChkFileID.UseVisualStyleBackColor = True
        '
        'TxtFolderRoot
        '
        Me.TxtFolderRoot.BackColor = System.Drawing.Color.Navy
        Me.TxtFolderRoot.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TxtFolderRoot.ForeColor = System.Drawing.Color.White
        Me.TxtFolderRoot.Location = New System.Drawing.Point(110, 6)
        Me.TxtFolderRoot.Name = "TxtFolderRoot"
        Me.TxtFolderRoot.ReadOnly = True
        Me.TxtFolderRoot.Size = New System.Drawing.Size(223, 19)
        Me.TxtFolderRoot.TabIndex = 12
        Me.TxtFolderRoot.TabStop = False
        '
        'CmdFileListCSV
        '
        Me.CmdFileListCSV.BackColor = System.Drawing.SystemColors.Control
        Me.CmdFileListCSV.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CmdFileListCSV.Location = New System.Drawing.Point(436, 74)
        Me.CmdFileListCSV.Name = "CmdFileListCSV"
        Me.CmdFileListCSV.Size = New System.Drawing.Size(87, 27)
        Me.CmdFileListCSV.TabIndex = 88
        Me.CmdFileListCSV.TabStop = False
        Me.CmdFileListCSV.Text = "CSV出力"
        Me.objToolTip.SetToolTip(Me.CmdFileListCSV, "ファイルリストをCSV作成([TAB]区切り)")
        Me.CmdFileListCSV.UseVisualStyleBackColor = False
        '
        'ChkSubFolder
        '
        Me.ChkSubFolder.AutoSize = True
        Me.ChkSubFolder.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ChkSubFolder.Location = New System.Drawing.Point(14, 104)
        Me.ChkSubFolder.Name = "ChkSubFolder"
        Me.ChkSubFolder.Size = New System.Drawing.Size(162, 16)
        Me.ChkSubFolder.TabIndex = 25
        Me.ChkSubFolder.TabStop = False
        Me.ChkSubFolder.Text = "サブフォルダも検索対象とする"
        Me.ChkSubFolder.UseVisualStyleBackColor = True
        '
        'CmdWhereComment
        '
        Me.CmdWhereComment.BackColor = System.Drawing.SystemColors.Control
        Me.CmdWhereComment.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CmdWhereComment.Location = New System.Drawing.Point(194, 74)
        Me.CmdWhereComment.Name = "CmdWhereComment"
        Me.CmdWhereComment.Size = New System.Drawing.Size(76, 27)
        Me.CmdWhereComment.TabIndex = 86
        Me.CmdWhereComment.TabStop = False
        Me.CmdWhereComment.Text = "条件"
        Me.objToolTip.SetToolTip(Me.CmdWhereComment, "条件のメンテ")
        Me.CmdWhereComment.UseVisualStyleBackColor = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.Location = New System.Drawing.Point(9, 9)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(16, 12)
        Me.Label5.TabIndex = 11
        Me.Label5.Text = "ID"
        '
        'txtFolderID
        '
        Me.txtFolderID.BackColor = System.Drawing.Color.Navy
        Me.txtFolderID.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtFolderID.ForeColor = System.Drawing.Color.White
        Me.txtFolderID.Location = New System.Drawing.Point(28, 6)
        Me.txtFolderID.Name = "txtFolderID"
        Me.txtFolderID.ReadOnly = True
        Me.txtFolderID.Size = New System.Drawing.Size(76, 19)
        Me.txtFolderID.TabIndex = 10
        Me.txtFolderID.TabStop = False
        Me.txtFolderID.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'CmdFileSashi
        '
        Me.CmdFileSashi.BackColor = System.Drawing.SystemColors.Control
        Me.CmdFileSashi.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CmdFileSashi.Location = New System.Drawing.Point(296, 149)
        Me.CmdFileSashi.Name = "CmdFileSashi"
        Me.CmdFileSashi.Size = New System.Drawing.Size(63, 27)
        Me.CmdFileSashi.TabIndex = 32
        Me.CmdFileSashi.TabStop = False
        Me.CmdFileSashi.Text = "差換え"
        Me.objToolTip.SetToolTip(Me.CmdFileSashi, "ファイルの差換え画面を開く")
        Me.CmdFileSashi.UseVisualStyleBackColor = False
        '
        'CmdSave
        '
        Me.CmdSave.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CmdSave.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CmdSave.Location = New System.Drawing.Point(591, 7)
        Me.CmdSave.Name = "CmdSave"
        Me.CmdSave.Size = New System.Drawing.Size(45, 44)
        Me.CmdSave.TabIndex = 9
        Me.CmdSave.TabStop = False
        Me.CmdSave.Text = "保存"
        Me.objToolTip.SetToolTip(Me.CmdSave, "設定を保存する")
        Me.CmdSave.UseVisualStyleBackColor = False
        '
        'CmdFolderMemo
        '
        Me.CmdFolderMemo.BackColor = System.Drawing.SystemColors.Control
        Me.CmdFolderMemo.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CmdFolderMemo.Location = New System.Drawing.Point(219, 148)
        Me.CmdFolderMemo.Name = "CmdFolderMemo"
        Me.CmdFolderMemo.Size = New System.Drawing.Size(71, 27)
        Me.CmdFolderMemo.TabIndex = 24
        Me.CmdFolderMemo.TabStop = False
        Me.CmdFolderMemo.Text = "メモ"
        Me.objToolTip.SetToolTip(Me.CmdFolderMemo, "フォルダのメモの管理")
        Me.CmdFolderMemo.UseVisualStyleBackColor = False
        '
        'txtFileExtend
        '
        Me.txtFileExtend.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtFileExtend.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtFileExtend.Location = New System.Drawing.Point(110, 31)
        Me.txtFileExtend.Name = "txtFileExtend"
        Me.txtFileExtend.Size = New System.Drawing.Size(398, 19)
        Me.txtFileExtend.TabIndex = 1
        Me.objToolTip.SetToolTip(Me.txtFileExtend, "カンマ区切り")
        '
        'lblExtendClear
        '
        Me.lblExtendClear.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblExtendClear.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblExtendClear.Location = New System.Drawing.Point(28, 30)
        Me.lblExtendClear.Name = "lblExtendClear"
        Me.lblExtendClear.Size = New System.Drawing.Size(77, 19)
        Me.lblExtendClear.TabIndex = 0
        Me.lblExtendClear.Text = "拡張子指定"
        Me.lblExtendClear.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ChkInvalidEdit
        '
        Me.ChkInvalidEdit.AutoSize = True
        Me.ChkInvalidEdit.Location = New System.Drawing.Point(337, 8)
        Me.ChkInvalidEdit.Name = "ChkInvalidEdit"
        Me.ChkInvalidEdit.Size = New System.Drawing.Size(96, 17)
        Me.ChkInvalidEdit.TabIndex = 33
        Me.ChkInvalidEdit.Tag = "NONCOLOR"
        Me.ChkInvalidEdit.Text = "無効フラグ"
        Me.objToolTip.SetToolTip(Me.ChkInvalidEdit, "✔でフォルダ一覧で非表示=無効になる")
        Me.ChkInvalidEdit.UseVisualStyleBackColor = True
        '
        'chkExclusionExtend
        '
        Me.chkExclusionExtend.AutoSize = True
        Me.chkExclusionExtend.Location = New System.Drawing.Point(438, 55)
        Me.chkExclusionExtend.Name = "chkExclusionExtend"
        Me.chkExclusionExtend.Size = New System.Drawing.Size(138, 17)
        Me.chkExclusionExtend.TabIndex = 144
        Me.chkExclusionExtend.Tag = ""
        Me.chkExclusionExtend.Text = "除外拡張子・無効"
        Me.objToolTip.SetToolTip(Me.chkExclusionExtend, "除外拡張子を考慮しない")
        Me.chkExclusionExtend.UseVisualStyleBackColor = True
        '
        'panExtendList
        '
        Me.panExtendList.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.panExtendList.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panExtendList.Controls.Add(Me.Label14)
        Me.panExtendList.Controls.Add(Me.lstExtension)
        Me.panExtendList.Controls.Add(Me.cmdCloseExtend)
        Me.panExtendList.Controls.Add(Me.cmdClearExt)
        Me.panExtendList.Controls.Add(Me.cmdExtendUnSelectAll)
        Me.panExtendList.Controls.Add(Me.cmdExtendSelectAll)
        Me.panExtendList.Controls.Add(Me.cmdExtendAddOffice)
        Me.panExtendList.Controls.Add(Me.cmdExtendAdd)
        Me.panExtendList.Controls.Add(Me.txtExtendAdd)
        Me.panExtendList.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.panExtendList.Location = New System.Drawing.Point(1234, 28)
        Me.panExtendList.Name = "panExtendList"
        Me.panExtendList.Size = New System.Drawing.Size(309, 170)
        Me.panExtendList.TabIndex = 126
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(3, 6)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(147, 13)
        Me.Label14.TabIndex = 135
        Me.Label14.Text = "指定拡張子の簡易入力"
        '
        'lstExtension
        '
        Me.lstExtension.CheckOnClick = True
        Me.lstExtension.ColumnWidth = 100
        Me.lstExtension.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lstExtension.FormattingEnabled = True
        Me.lstExtension.Location = New System.Drawing.Point(6, 46)
        Me.lstExtension.MultiColumn = True
        Me.lstExtension.Name = "lstExtension"
        Me.lstExtension.Size = New System.Drawing.Size(293, 94)
        Me.lstExtension.TabIndex = 128
        Me.lstExtension.TabStop = False
        '
        'cmdCloseExtend
        '
        Me.cmdCloseExtend.BackColor = System.Drawing.Color.Silver
        Me.cmdCloseExtend.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdCloseExtend.Location = New System.Drawing.Point(235, 2)
        Me.cmdCloseExtend.Name = "cmdCloseExtend"
        Me.cmdCloseExtend.Size = New System.Drawing.Size(64, 24)
        Me.cmdCloseExtend.TabIndex = 127
        Me.cmdCloseExtend.TabStop = False
        Me.cmdCloseExtend.Text = "閉じる"
        Me.cmdCloseExtend.UseVisualStyleBackColor = False
        '
        'cmdClearExt
        '
        Me.cmdClearExt.BackColor = System.Drawing.SystemColors.Control
        Me.cmdClearExt.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdClearExt.Location = New System.Drawing.Point(241, 142)
        Me.cmdClearExt.Name = "cmdClearExt"
        Me.cmdClearExt.Size = New System.Drawing.Size(59, 23)
        Me.cmdClearExt.TabIndex = 134
        Me.cmdClearExt.TabStop = False
        Me.cmdClearExt.Text = "全削除"
        Me.cmdClearExt.UseVisualStyleBackColor = False
        '
        'cmdExtendUnSelectAll
        '
        Me.cmdExtendUnSelectAll.BackColor = System.Drawing.SystemColors.Control
        Me.cmdExtendUnSelectAll.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdExtendUnSelectAll.Location = New System.Drawing.Point(91, 142)
        Me.cmdExtendUnSelectAll.Name = "cmdExtendUnSelectAll"
        Me.cmdExtendUnSelectAll.Size = New System.Drawing.Size(59, 23)
        Me.cmdExtendUnSelectAll.TabIndex = 132
        Me.cmdExtendUnSelectAll.TabStop = False
        Me.cmdExtendUnSelectAll.Text = "全解除"
        Me.cmdExtendUnSelectAll.UseVisualStyleBackColor = False
        '
        'cmdExtendSelectAll
        '
        Me.cmdExtendSelectAll.BackColor = System.Drawing.SystemColors.Control
        Me.cmdExtendSelectAll.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdExtendSelectAll.Location = New System.Drawing.Point(26, 142)
        Me.cmdExtendSelectAll.Name = "cmdExtendSelectAll"
        Me.cmdExtendSelectAll.Size = New System.Drawing.Size(59, 23)
        Me.cmdExtendSelectAll.TabIndex = 131
        Me.cmdExtendSelectAll.TabStop = False
        Me.cmdExtendSelectAll.Text = "全選択"
        Me.cmdExtendSelectAll.UseVisualStyleBackColor = False
        '
        'cmdExtendAddOffice
        '
        Me.cmdExtendAddOffice.BackColor = System.Drawing.SystemColors.Control
        Me.cmdExtendAddOffice.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdExtendAddOffice.Location = New System.Drawing.Point(150, 21)
        Me.cmdExtendAddOffice.Name = "cmdExtendAddOffice"
        Me.cmdExtendAddOffice.Size = New System.Drawing.Size(79, 23)
        Me.cmdExtendAddOffice.TabIndex = 133
        Me.cmdExtendAddOffice.TabStop = False
        Me.cmdExtendAddOffice.Text = "Office追加"
        Me.objToolTip.SetToolTip(Me.cmdExtendAddOffice, "Officeの拡張子を追加します。")
        Me.cmdExtendAddOffice.UseVisualStyleBackColor = False
        '
        'cmdExtendAdd
        '
        Me.cmdExtendAdd.BackColor = System.Drawing.SystemColors.Control
        Me.cmdExtendAdd.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdExtendAdd.Location = New System.Drawing.Point(68, 21)
        Me.cmdExtendAdd.Name = "cmdExtendAdd"
        Me.cmdExtendAdd.Size = New System.Drawing.Size(76, 23)
        Me.cmdExtendAdd.TabIndex = 130
        Me.cmdExtendAdd.TabStop = False
        Me.cmdExtendAdd.Text = "拡張子追加"
        Me.cmdExtendAdd.UseVisualStyleBackColor = False
        '
        'txtExtendAdd
        '
        Me.txtExtendAdd.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtExtendAdd.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtExtendAdd.Location = New System.Drawing.Point(4, 23)
        Me.txtExtendAdd.Name = "txtExtendAdd"
        Me.txtExtendAdd.Size = New System.Drawing.Size(59, 19)
        Me.txtExtendAdd.TabIndex = 129
        Me.txtExtendAdd.TabStop = False
        '
        'cmdBackUpMDB
        '
        Me.cmdBackUpMDB.BackColor = System.Drawing.SystemColors.Control
        Me.cmdBackUpMDB.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdBackUpMDB.Location = New System.Drawing.Point(508, 199)
        Me.cmdBackUpMDB.Name = "cmdBackUpMDB"
        Me.cmdBackUpMDB.Size = New System.Drawing.Size(92, 25)
        Me.cmdBackUpMDB.TabIndex = 135
        Me.cmdBackUpMDB.TabStop = False
        Me.cmdBackUpMDB.Text = "-"
        Me.objToolTip.SetToolTip(Me.cmdBackUpMDB, "MDBファイルのバックアップ")
        Me.cmdBackUpMDB.UseVisualStyleBackColor = False
        '
        'CmdSettingSystem
        '
        Me.CmdSettingSystem.BackColor = System.Drawing.SystemColors.Control
        Me.CmdSettingSystem.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CmdSettingSystem.Image = My.Resources.Resources.AuditNativeSnapIn_0
        Me.CmdSettingSystem.Location = New System.Drawing.Point(606, 199)
        Me.CmdSettingSystem.Name = "CmdSettingSystem"
        Me.CmdSettingSystem.Size = New System.Drawing.Size(45, 25)
        Me.CmdSettingSystem.TabIndex = 83
        Me.CmdSettingSystem.TabStop = False
        Me.objToolTip.SetToolTip(Me.CmdSettingSystem, "システム設定を開く")
        Me.CmdSettingSystem.UseVisualStyleBackColor = False
        '
        'CmdOpenFolderClear
        '
        Me.CmdOpenFolderClear.BackColor = System.Drawing.SystemColors.Control
        Me.CmdOpenFolderClear.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CmdOpenFolderClear.Location = New System.Drawing.Point(589, 37)
        Me.CmdOpenFolderClear.Name = "CmdOpenFolderClear"
        Me.CmdOpenFolderClear.Size = New System.Drawing.Size(45, 23)
        Me.CmdOpenFolderClear.TabIndex = 84
        Me.CmdOpenFolderClear.TabStop = False
        Me.CmdOpenFolderClear.Text = "空白"
        Me.objToolTip.SetToolTip(Me.CmdOpenFolderClear, "変更保存フォルダを空白(クリア)にする")
        Me.CmdOpenFolderClear.UseVisualStyleBackColor = False
        '
        'CmdOpenFolderSashiClear
        '
        Me.CmdOpenFolderSashiClear.BackColor = System.Drawing.SystemColors.Control
        Me.CmdOpenFolderSashiClear.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CmdOpenFolderSashiClear.Location = New System.Drawing.Point(589, 86)
        Me.CmdOpenFolderSashiClear.Name = "CmdOpenFolderSashiClear"
        Me.CmdOpenFolderSashiClear.Size = New System.Drawing.Size(45, 23)
        Me.CmdOpenFolderSashiClear.TabIndex = 37
        Me.CmdOpenFolderSashiClear.TabStop = False
        Me.CmdOpenFolderSashiClear.Text = "空白"
        Me.objToolTip.SetToolTip(Me.CmdOpenFolderSashiClear, "差換えフォルダを空白(クリア)にする")
        Me.CmdOpenFolderSashiClear.UseVisualStyleBackColor = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Maroon
        Me.Label10.Location = New System.Drawing.Point(106, 150)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(368, 12)
        Me.Label10.TabIndex = 31
        Me.Label10.Text = "※　変更保存フォルダ/差換えフォルダは調査フォルダの配下でも大丈夫です。"
        '
        'CmdRefSashi
        '
        Me.CmdRefSashi.BackColor = System.Drawing.SystemColors.Control
        Me.CmdRefSashi.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CmdRefSashi.Location = New System.Drawing.Point(589, 110)
        Me.CmdRefSashi.Name = "CmdRefSashi"
        Me.CmdRefSashi.Size = New System.Drawing.Size(45, 23)
        Me.CmdRefSashi.TabIndex = 30
        Me.CmdRefSashi.TabStop = False
        Me.CmdRefSashi.Text = "参照"
        Me.objToolTip.SetToolTip(Me.CmdRefSashi, "フォルダ参照")
        Me.CmdRefSashi.UseVisualStyleBackColor = False
        '
        'CmdCreateFolderSashi
        '
        Me.CmdCreateFolderSashi.BackColor = System.Drawing.SystemColors.Control
        Me.CmdCreateFolderSashi.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CmdCreateFolderSashi.Location = New System.Drawing.Point(497, 86)
        Me.CmdCreateFolderSashi.Name = "CmdCreateFolderSashi"
        Me.CmdCreateFolderSashi.Size = New System.Drawing.Size(45, 23)
        Me.CmdCreateFolderSashi.TabIndex = 29
        Me.CmdCreateFolderSashi.TabStop = False
        Me.CmdCreateFolderSashi.Text = "作成"
        Me.objToolTip.SetToolTip(Me.CmdCreateFolderSashi, "差換えフォルダを作成する")
        Me.CmdCreateFolderSashi.UseVisualStyleBackColor = False
        '
        'CmdOpenFolderSashi
        '
        Me.CmdOpenFolderSashi.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CmdOpenFolderSashi.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CmdOpenFolderSashi.Location = New System.Drawing.Point(544, 86)
        Me.CmdOpenFolderSashi.Name = "CmdOpenFolderSashi"
        Me.CmdOpenFolderSashi.Size = New System.Drawing.Size(45, 23)
        Me.CmdOpenFolderSashi.TabIndex = 28
        Me.CmdOpenFolderSashi.TabStop = False
        Me.CmdOpenFolderSashi.Text = "開く"
        Me.objToolTip.SetToolTip(Me.CmdOpenFolderSashi, "差換えフォルダを開く")
        Me.CmdOpenFolderSashi.UseVisualStyleBackColor = False
        '
        'txtFolderSashi
        '
        Me.txtFolderSashi.BackColor = System.Drawing.Color.Green
        Me.txtFolderSashi.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtFolderSashi.ForeColor = System.Drawing.Color.White
        Me.txtFolderSashi.Location = New System.Drawing.Point(108, 112)
        Me.txtFolderSashi.Name = "txtFolderSashi"
        Me.txtFolderSashi.ReadOnly = True
        Me.txtFolderSashi.Size = New System.Drawing.Size(480, 19)
        Me.txtFolderSashi.TabIndex = 27
        Me.objToolTip.SetToolTip(Me.txtFolderSashi, "ドラッグ&ドロップでフォルダを追加してください")
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label9.Location = New System.Drawing.Point(26, 116)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(73, 12)
        Me.Label9.TabIndex = 26
        Me.Label9.Text = "差換えフォルダ"
        '
        'CmdRef
        '
        Me.CmdRef.BackColor = System.Drawing.SystemColors.Control
        Me.CmdRef.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CmdRef.Location = New System.Drawing.Point(589, 61)
        Me.CmdRef.Name = "CmdRef"
        Me.CmdRef.Size = New System.Drawing.Size(45, 23)
        Me.CmdRef.TabIndex = 23
        Me.CmdRef.TabStop = False
        Me.CmdRef.Text = "参照"
        Me.objToolTip.SetToolTip(Me.CmdRef, "フォルダ参照")
        Me.CmdRef.UseVisualStyleBackColor = False
        '
        'CmdCreateFolder
        '
        Me.CmdCreateFolder.BackColor = System.Drawing.SystemColors.Control
        Me.CmdCreateFolder.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CmdCreateFolder.Location = New System.Drawing.Point(497, 37)
        Me.CmdCreateFolder.Name = "CmdCreateFolder"
        Me.CmdCreateFolder.Size = New System.Drawing.Size(45, 23)
        Me.CmdCreateFolder.TabIndex = 22
        Me.CmdCreateFolder.TabStop = False
        Me.CmdCreateFolder.Text = "作成"
        Me.objToolTip.SetToolTip(Me.CmdCreateFolder, "変更保存フォルダを作成する")
        Me.CmdCreateFolder.UseVisualStyleBackColor = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Maroon
        Me.Label8.Location = New System.Drawing.Point(106, 134)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(292, 12)
        Me.Label8.TabIndex = 21
        Me.Label8.Text = "※　変更保存フォルダ/差換えフォルダ以下は、調査対象外。"
        '
        'CmdOpenFolder
        '
        Me.CmdOpenFolder.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CmdOpenFolder.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CmdOpenFolder.Location = New System.Drawing.Point(544, 37)
        Me.CmdOpenFolder.Name = "CmdOpenFolder"
        Me.CmdOpenFolder.Size = New System.Drawing.Size(45, 23)
        Me.CmdOpenFolder.TabIndex = 6
        Me.CmdOpenFolder.TabStop = False
        Me.CmdOpenFolder.Text = "開く"
        Me.objToolTip.SetToolTip(Me.CmdOpenFolder, "変更保存フォルダを開く")
        Me.CmdOpenFolder.UseVisualStyleBackColor = False
        '
        'txtFolderChange
        '
        Me.txtFolderChange.BackColor = System.Drawing.Color.Green
        Me.txtFolderChange.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtFolderChange.ForeColor = System.Drawing.Color.White
        Me.txtFolderChange.Location = New System.Drawing.Point(108, 62)
        Me.txtFolderChange.Name = "txtFolderChange"
        Me.txtFolderChange.ReadOnly = True
        Me.txtFolderChange.Size = New System.Drawing.Size(480, 19)
        Me.txtFolderChange.TabIndex = 5
        Me.objToolTip.SetToolTip(Me.txtFolderChange, "ドラッグ&ドロップでフォルダを追加してください")
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.Location = New System.Drawing.Point(13, 66)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(88, 12)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "変更保存フォルダ"
        '
        'CmdSerch
        '
        Me.CmdSerch.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CmdSerch.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CmdSerch.Location = New System.Drawing.Point(520, 2)
        Me.CmdSerch.Name = "CmdSerch"
        Me.CmdSerch.Size = New System.Drawing.Size(45, 31)
        Me.CmdSerch.TabIndex = 4
        Me.CmdSerch.TabStop = False
        Me.CmdSerch.Text = "調査"
        Me.objToolTip.SetToolTip(Me.CmdSerch, "調査の開始")
        Me.CmdSerch.UseVisualStyleBackColor = False
        '
        'CmdSerchText
        '
        Me.CmdSerchText.BackColor = System.Drawing.Color.Red
        Me.CmdSerchText.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CmdSerchText.Location = New System.Drawing.Point(201, 53)
        Me.CmdSerchText.Name = "CmdSerchText"
        Me.CmdSerchText.Size = New System.Drawing.Size(95, 26)
        Me.CmdSerchText.TabIndex = 87
        Me.CmdSerchText.TabStop = False
        Me.CmdSerchText.Text = "Excel全文調査"
        Me.objToolTip.SetToolTip(Me.CmdSerchText, "Excel全文検索データの調査")
        Me.CmdSerchText.UseVisualStyleBackColor = False
        Me.CmdSerchText.Visible = False
        '
        'txtMinuteprev
        '
        Me.txtMinuteprev.BackColor = System.Drawing.Color.Red
        Me.txtMinuteprev.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtMinuteprev.ForeColor = System.Drawing.Color.White
        Me.txtMinuteprev.Location = New System.Drawing.Point(180, 149)
        Me.txtMinuteprev.Name = "txtMinuteprev"
        Me.txtMinuteprev.ReadOnly = True
        Me.txtMinuteprev.Size = New System.Drawing.Size(36, 19)
        Me.txtMinuteprev.TabIndex = 20
        Me.txtMinuteprev.TabStop = False
        Me.txtMinuteprev.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtCountAllprev
        '
        Me.txtCountAllprev.BackColor = System.Drawing.Color.Red
        Me.txtCountAllprev.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtCountAllprev.ForeColor = System.Drawing.Color.White
        Me.txtCountAllprev.Location = New System.Drawing.Point(134, 149)
        Me.txtCountAllprev.Name = "txtCountAllprev"
        Me.txtCountAllprev.ReadOnly = True
        Me.txtCountAllprev.Size = New System.Drawing.Size(36, 19)
        Me.txtCountAllprev.TabIndex = 18
        Me.txtCountAllprev.TabStop = False
        Me.txtCountAllprev.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'objStatus
        '
        Me.objStatus.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.objProgressBar, Me.lblMessageStatus})
        Me.objStatus.Location = New System.Drawing.Point(0, 718)
        Me.objStatus.Name = "objStatus"
        Me.objStatus.Padding = New System.Windows.Forms.Padding(1, 0, 12, 0)
        Me.objStatus.Size = New System.Drawing.Size(1670, 22)
        Me.objStatus.TabIndex = 2
        Me.objStatus.Text = "StatusStrip1"
        '
        'objProgressBar
        '
        Me.objProgressBar.Name = "objProgressBar"
        Me.objProgressBar.Size = New System.Drawing.Size(89, 16)
        '
        'lblMessageStatus
        '
        Me.lblMessageStatus.BackColor = System.Drawing.Color.Navy
        Me.lblMessageStatus.ForeColor = System.Drawing.Color.White
        Me.lblMessageStatus.Name = "lblMessageStatus"
        Me.lblMessageStatus.Size = New System.Drawing.Size(12, 17)
        Me.lblMessageStatus.Text = "-"
        '
        'cmdClose
        '
        Me.cmdClose.BackColor = System.Drawing.Color.Silver
        Me.cmdClose.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdClose.Location = New System.Drawing.Point(606, 2)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(45, 31)
        Me.cmdClose.TabIndex = 3
        Me.cmdClose.TabStop = False
        Me.cmdClose.Text = "閉じる"
        Me.cmdClose.UseVisualStyleBackColor = False
        '
        'lblMessage
        '
        Me.lblMessage.BackColor = System.Drawing.Color.Yellow
        Me.lblMessage.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMessage.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMessage.Location = New System.Drawing.Point(134, 123)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.Size = New System.Drawing.Size(310, 23)
        Me.lblMessage.TabIndex = 5
        Me.lblMessage.Text = "Message"
        Me.lblMessage.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CmbFontSize
        '
        Me.CmbFontSize.BackColor = System.Drawing.Color.White
        Me.CmbFontSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbFontSize.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CmbFontSize.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CmbFontSize.FormattingEnabled = True
        Me.CmbFontSize.Location = New System.Drawing.Point(134, 6)
        Me.CmbFontSize.Name = "CmbFontSize"
        Me.CmbFontSize.Size = New System.Drawing.Size(38, 21)
        Me.CmbFontSize.TabIndex = 125
        Me.CmbFontSize.TabStop = False
        Me.objToolTip.SetToolTip(Me.CmbFontSize, "フォルダ一覧のフォントサイズ")
        '
        'CmdExploer
        '
        Me.CmdExploer.BackColor = System.Drawing.SystemColors.Control
        Me.CmdExploer.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CmdExploer.Image = My.Resources.Resources.EXPLORE2
        Me.CmdExploer.Location = New System.Drawing.Point(602, 163)
        Me.CmdExploer.Name = "CmdExploer"
        Me.CmdExploer.Size = New System.Drawing.Size(45, 32)
        Me.CmdExploer.TabIndex = 82
        Me.CmdExploer.TabStop = False
        Me.objToolTip.SetToolTip(Me.CmdExploer, "Exploerを起動する")
        Me.CmdExploer.UseVisualStyleBackColor = False
        '
        'CmdFind
        '
        Me.CmdFind.BackColor = System.Drawing.SystemColors.Control
        Me.CmdFind.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CmdFind.Image = My.Resources.Resources.wmploc_120
        Me.CmdFind.Location = New System.Drawing.Point(4, 2)
        Me.CmdFind.Name = "CmdFind"
        Me.CmdFind.Size = New System.Drawing.Size(45, 32)
        Me.CmdFind.TabIndex = 81
        Me.CmdFind.TabStop = False
        Me.objToolTip.SetToolTip(Me.CmdFind, "フォルダ一覧の表示")
        Me.CmdFind.UseVisualStyleBackColor = False
        '
        'CmdFileList
        '
        Me.CmdFileList.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.CmdFileList.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CmdFileList.Location = New System.Drawing.Point(201, 2)
        Me.CmdFileList.Name = "CmdFileList"
        Me.CmdFileList.Size = New System.Drawing.Size(60, 32)
        Me.CmdFileList.TabIndex = 7
        Me.CmdFileList.TabStop = False
        Me.CmdFileList.Text = "表示"
        Me.objToolTip.SetToolTip(Me.CmdFileList, "ファイル一覧画面を表示する")
        Me.CmdFileList.UseVisualStyleBackColor = False
        '
        'lstLog
        '
        Me.lstLog.ContextMenuStrip = Me.objMenuFolder
        Me.lstLog.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lstLog.FormattingEnabled = True
        Me.lstLog.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.lstLog.Location = New System.Drawing.Point(4, 28)
        Me.lstLog.Margin = New System.Windows.Forms.Padding(4)
        Me.lstLog.Name = "lstLog"
        Me.lstLog.Size = New System.Drawing.Size(459, 134)
        Me.lstLog.TabIndex = 1
        Me.objToolTip.SetToolTip(Me.lstLog, "ドラッグ&ドロップでフォルダを追加してください")
        '
        'ChkInvalid
        '
        Me.ChkInvalid.AutoSize = True
        Me.ChkInvalid.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ChkInvalid.Location = New System.Drawing.Point(54, 10)
        Me.ChkInvalid.Name = "ChkInvalid"
        Me.ChkInvalid.Size = New System.Drawing.Size(72, 16)
        Me.ChkInvalid.TabIndex = 8
        Me.ChkInvalid.TabStop = False
        Me.ChkInvalid.Text = "無効表示"
        Me.objToolTip.SetToolTip(Me.ChkInvalid, "「表示無効」を表示する")
        Me.ChkInvalid.UseVisualStyleBackColor = True
        '
        'cmdHelp
        '
        Me.cmdHelp.BackColor = System.Drawing.SystemColors.Control
        Me.cmdHelp.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdHelp.Location = New System.Drawing.Point(571, 2)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(29, 31)
        Me.cmdHelp.TabIndex = 129
        Me.cmdHelp.TabStop = False
        Me.cmdHelp.Text = "?"
        Me.objToolTip.SetToolTip(Me.cmdHelp, "ヘルプ")
        Me.cmdHelp.UseVisualStyleBackColor = False
        '
        'chkAllSeach
        '
        Me.chkAllSeach.AutoSize = True
        Me.chkAllSeach.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkAllSeach.Location = New System.Drawing.Point(376, 10)
        Me.chkAllSeach.Name = "chkAllSeach"
        Me.chkAllSeach.Size = New System.Drawing.Size(138, 17)
        Me.chkAllSeach.TabIndex = 130
        Me.chkAllSeach.Tag = "NONCOLOR"
        Me.chkAllSeach.Text = "全数調査(再調査)"
        Me.objToolTip.SetToolTip(Me.chkAllSeach, "ファイル更新の有無に関わらず、全調査する")
        Me.chkAllSeach.UseVisualStyleBackColor = True
        '
        'CmdStop
        '
        Me.CmdStop.BackColor = System.Drawing.Color.Red
        Me.CmdStop.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CmdStop.ForeColor = System.Drawing.Color.White
        Me.CmdStop.Location = New System.Drawing.Point(317, 199)
        Me.CmdStop.Name = "CmdStop"
        Me.CmdStop.Size = New System.Drawing.Size(69, 25)
        Me.CmdStop.TabIndex = 84
        Me.CmdStop.Text = "中止"
        Me.CmdStop.UseVisualStyleBackColor = False
        '
        'lstSort
        '
        Me.lstSort.BackColor = System.Drawing.Color.Red
        Me.lstSort.FormattingEnabled = True
        Me.lstSort.ItemHeight = 16
        Me.lstSort.Location = New System.Drawing.Point(83, 53)
        Me.lstSort.Name = "lstSort"
        Me.lstSort.Size = New System.Drawing.Size(107, 52)
        Me.lstSort.TabIndex = 126
        Me.lstSort.TabStop = False
        Me.lstSort.Visible = False
        '
        'lblStop
        '
        Me.lblStop.BackColor = System.Drawing.Color.Red
        Me.lblStop.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblStop.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStop.ForeColor = System.Drawing.Color.White
        Me.lblStop.Location = New System.Drawing.Point(281, 6)
        Me.lblStop.Name = "lblStop"
        Me.lblStop.Size = New System.Drawing.Size(39, 25)
        Me.lblStop.TabIndex = 127
        Me.lblStop.Text = "中止"
        Me.lblStop.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'panLog
        '
        Me.panLog.BackColor = System.Drawing.Color.Silver
        Me.panLog.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.panLog.Controls.Add(Me.cmdCloseLog)
        Me.panLog.Controls.Add(Me.lstLog)
        Me.panLog.Location = New System.Drawing.Point(746, 28)
        Me.panLog.Name = "panLog"
        Me.panLog.Size = New System.Drawing.Size(470, 170)
        Me.panLog.TabIndex = 128
        '
        'cmdCloseLog
        '
        Me.cmdCloseLog.BackColor = System.Drawing.Color.Silver
        Me.cmdCloseLog.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdCloseLog.Location = New System.Drawing.Point(400, 2)
        Me.cmdCloseLog.Name = "cmdCloseLog"
        Me.cmdCloseLog.Size = New System.Drawing.Size(62, 24)
        Me.cmdCloseLog.TabIndex = 4
        Me.cmdCloseLog.TabStop = False
        Me.cmdCloseLog.Text = "閉じる"
        Me.cmdCloseLog.UseVisualStyleBackColor = False
        '
        'panSashi
        '
        Me.panSashi.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.panSashi.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panSashi.Controls.Add(Me.Label13)
        Me.panSashi.Controls.Add(Me.cmdCloseSashi)
        Me.panSashi.Controls.Add(Me.txtFolderChange)
        Me.panSashi.Controls.Add(Me.Label3)
        Me.panSashi.Controls.Add(Me.CmdOpenFolder)
        Me.panSashi.Controls.Add(Me.CmdCreateFolder)
        Me.panSashi.Controls.Add(Me.CmdRef)
        Me.panSashi.Controls.Add(Me.Label9)
        Me.panSashi.Controls.Add(Me.txtFolderSashi)
        Me.panSashi.Controls.Add(Me.CmdOpenFolderSashi)
        Me.panSashi.Controls.Add(Me.CmdCreateFolderSashi)
        Me.panSashi.Controls.Add(Me.CmdRefSashi)
        Me.panSashi.Controls.Add(Me.CmdOpenFolderSashiClear)
        Me.panSashi.Controls.Add(Me.CmdOpenFolderClear)
        Me.panSashi.Controls.Add(Me.Label8)
        Me.panSashi.Controls.Add(Me.Label10)
        Me.panSashi.Location = New System.Drawing.Point(1234, 217)
        Me.panSashi.Name = "panSashi"
        Me.panSashi.Size = New System.Drawing.Size(mPANEL_BODY_W, 175)
        Me.panSashi.TabIndex = 131
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label13.Location = New System.Drawing.Point(16, 12)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(145, 12)
        Me.Label13.TabIndex = 129
        Me.Label13.Text = "変更 / 差替えのフォルダ設定"
        '
        'cmdCloseSashi
        '
        Me.cmdCloseSashi.BackColor = System.Drawing.Color.Silver
        Me.cmdCloseSashi.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdCloseSashi.Location = New System.Drawing.Point(570, 3)
        Me.cmdCloseSashi.Name = "cmdCloseSashi"
        Me.cmdCloseSashi.Size = New System.Drawing.Size(64, 28)
        Me.cmdCloseSashi.TabIndex = 128
        Me.cmdCloseSashi.TabStop = False
        Me.cmdCloseSashi.Text = "閉じる"
        Me.cmdCloseSashi.UseVisualStyleBackColor = False
        '
        'txtFolderApp
        '
        Me.txtFolderApp.BackColor = System.Drawing.SystemColors.Control
        Me.txtFolderApp.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtFolderApp.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtFolderApp.Location = New System.Drawing.Point(4, 202)
        Me.txtFolderApp.Name = "txtFolderApp"
        Me.txtFolderApp.ReadOnly = True
        Me.txtFolderApp.Size = New System.Drawing.Size(502, 20)
        Me.txtFolderApp.TabIndex = 136
        '
        'txtFolderSelectPrev
        '
        Me.txtFolderSelectPrev.BackColor = System.Drawing.Color.Red
        Me.txtFolderSelectPrev.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtFolderSelectPrev.ForeColor = System.Drawing.Color.White
        Me.txtFolderSelectPrev.Location = New System.Drawing.Point(401, 57)
        Me.txtFolderSelectPrev.Name = "txtFolderSelectPrev"
        Me.txtFolderSelectPrev.ReadOnly = True
        Me.txtFolderSelectPrev.Size = New System.Drawing.Size(211, 19)
        Me.txtFolderSelectPrev.TabIndex = 137
        Me.txtFolderSelectPrev.TabStop = False
        Me.txtFolderSelectPrev.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtFolderSelectPrev.Visible = False
        '
        'frmFileCheck
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1670, 740)
        Me.Controls.Add(Me.txtFolderSelectPrev)
        Me.Controls.Add(Me.panSashi)
        Me.Controls.Add(Me.chkAllSeach)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.cmdBackUpMDB)
        Me.Controls.Add(Me.panLog)
        Me.Controls.Add(Me.lblStop)
        Me.Controls.Add(Me.lstSort)
        Me.Controls.Add(Me.CmbFontSize)
        Me.Controls.Add(Me.CmdStop)
        Me.Controls.Add(Me.CmdSerchText)
        Me.Controls.Add(Me.CmdExploer)
        Me.Controls.Add(Me.CmdSettingSystem)
        Me.Controls.Add(Me.panExtendList)
        Me.Controls.Add(Me.CmdFind)
        Me.Controls.Add(Me.ChkInvalid)
        Me.Controls.Add(Me.CmdFileList)
        Me.Controls.Add(Me.lblMessage)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.objStatus)
        Me.Controls.Add(Me.panBody)
        Me.Controls.Add(Me.txtMinuteprev)
        Me.Controls.Add(Me.txtCountAllprev)
        Me.Controls.Add(Me.LstFolder)
        Me.Controls.Add(Me.CmdSerch)
        Me.Controls.Add(Me.txtFolderApp)
        Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.Name = "frmFileCheck"
        Me.Text = "weldaVex"
        Me.objMenuFolder.ResumeLayout(False)
        Me.panBody.ResumeLayout(False)
        Me.panBody.PerformLayout()
        Me.panTime.ResumeLayout(False)
        Me.panTime.PerformLayout()
        Me.panFolderExclusion.ResumeLayout(False)
        Me.panFolderExclusion.PerformLayout()
        Me.objMenuFolderExclusion.ResumeLayout(False)
        Me.panExtendList.ResumeLayout(False)
        Me.panExtendList.PerformLayout()
        Me.objStatus.ResumeLayout(False)
        Me.objStatus.PerformLayout()
        Me.panLog.ResumeLayout(False)
        Me.panSashi.ResumeLayout(False)
        Me.panSashi.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
