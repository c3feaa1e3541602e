Partial Class frmFileList
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFileList))
        Me.objToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdOpenFolder = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdInfo = New System.Windows.Forms.Button()
        Me.ChkToday = New System.Windows.Forms.CheckBox()
        Me.lblStat = New System.Windows.Forms.Label()
        Me.cmdFolderMemo = New System.Windows.Forms.Button()
        Me.cmdListAdd01 = New System.Windows.Forms.Button()
        Me.cmdWhereClearAll = New System.Windows.Forms.Button()
        Me.Chk3Day = New System.Windows.Forms.CheckBox()
        Me.ChkNewFile = New System.Windows.Forms.CheckBox()
        Me.cmbFontSize = New System.Windows.Forms.ComboBox()
        Me.LstCommentCurr = New System.Windows.Forms.ListBox()
        Me.cmdWhereClearName = New System.Windows.Forms.Button()
        Me.cmdStatusClear = New System.Windows.Forms.Button()
        Me.TxtFileIDWhere = New System.Windows.Forms.TextBox()
        Me.lblFile = New System.Windows.Forms.Label()
        Me.lblFolder = New System.Windows.Forms.Label()
        Me.cmbFolderWhere = New System.Windows.Forms.ComboBox()
        Me.lblComment = New System.Windows.Forms.Label()
        Me.txtFileNm = New System.Windows.Forms.TextBox()
        Me.ChkTodayUpdate = New System.Windows.Forms.CheckBox()
        Me.cmdClearCheckPoint = New System.Windows.Forms.Button()
        Me.cmdSaveShiori = New System.Windows.Forms.Button()
        Me.cmdClearShiori = New System.Windows.Forms.Button()
        Me.lstFileComment = New System.Windows.Forms.ListBox()
        Me.cmbCommentStatus = New System.Windows.Forms.ComboBox()
        Me.cmdListAdd02 = New System.Windows.Forms.Button()
        Me.cmdRef01 = New System.Windows.Forms.Button()
        Me.cmdRef02 = New System.Windows.Forms.Button()
        Me.cmdDeleteCommentList = New System.Windows.Forms.Button()
        Me.LstCommentList = New System.Windows.Forms.ListBox()
        Me.cmdSet = New System.Windows.Forms.Button()
        Me.cmdFileSetting = New System.Windows.Forms.Button()
        Me.txtFileSettingPut = New System.Windows.Forms.TextBox()
        Me.TxtNum = New System.Windows.Forms.TextBox()
        Me.TxtFileComment02 = New System.Windows.Forms.TextBox()
        Me.TxtFileComment01 = New System.Windows.Forms.TextBox()
        Me.cmdExcelHidden = New System.Windows.Forms.Button()
        Me.cmdListHidden = New System.Windows.Forms.Button()
        Me.cmdSelectAllHidden = New System.Windows.Forms.Button()
        Me.cmdSaveHidden = New System.Windows.Forms.Button()
        Me.cmdWhereExtend = New System.Windows.Forms.Button()
        Me.cmdMin = New System.Windows.Forms.Button()
        Me.cmdComment = New System.Windows.Forms.Button()
        Me.txtCommentId = New System.Windows.Forms.TextBox()
        Me.TxtFileIDCurr = New System.Windows.Forms.TextBox()
        Me.cmdFileRef = New System.Windows.Forms.Button()
        Me.lstRefFiles = New System.Windows.Forms.ListBox()
        Me.lstRefFilesTemplate = New System.Windows.Forms.ListBox()
        Me.txtFileRefFolderTemplate = New System.Windows.Forms.TextBox()
        Me.txtFileRefFolder = New System.Windows.Forms.TextBox()
        Me.txtCell00 = New System.Windows.Forms.TextBox()
        Me.txtCell02 = New System.Windows.Forms.TextBox()
        Me.txtCell01 = New System.Windows.Forms.TextBox()
        Me.txtFileTemplate = New System.Windows.Forms.TextBox()
        Me.txtSheetNm = New System.Windows.Forms.TextBox()
        Me.cmdRefFolderOpen = New System.Windows.Forms.Button()
        Me.cmdRefTemplateFolderOpen = New System.Windows.Forms.Button()
        Me.cmdRefFileOpen = New System.Windows.Forms.Button()
        Me.cmdDivStatus = New System.Windows.Forms.Button()
        Me.cmdGridWidth = New System.Windows.Forms.Button()
        Me.cmdGridMulti = New System.Windows.Forms.Button()
        Me.ChkFileDelete = New System.Windows.Forms.CheckBox()
        Me.ChkFileSashi = New System.Windows.Forms.CheckBox()
        Me.cmdRefrashTree = New System.Windows.Forms.Button()
        Me.cmdOpenFileType = New System.Windows.Forms.Button()
        Me.cmdRefresh = New System.Windows.Forms.Button()
        Me.cmdSettingFolder = New System.Windows.Forms.Button()
        Me.cmdFileTemplateRefresh = New System.Windows.Forms.Button()
        Me.cmdSerachFile = New System.Windows.Forms.Button()
        Me.cmdSerchGrid = New System.Windows.Forms.Button()
        Me.cmdExcel = New System.Windows.Forms.Button()
        Me.cmdFolderView = New System.Windows.Forms.Button()
        Me.cmdFileRefOpen = New System.Windows.Forms.Button()
        Me.cmdClearBookMark = New System.Windows.Forms.Button()
        Me.cmdOpenBookMark = New System.Windows.Forms.Button()
        Me.cmdBookMarkCheck = New System.Windows.Forms.Button()
        Me.txtShiori = New System.Windows.Forms.TextBox()
        Me.txtBookMarkCurr = New System.Windows.Forms.TextBox()
        Me.txtShioriCurr = New System.Windows.Forms.TextBox()
        Me.objTreeA = New System.Windows.Forms.TreeView()
        Me.lstFolder = New System.Windows.Forms.ListBox()
        Me.objStatus = New System.Windows.Forms.StatusStrip()
        Me.objProgressBar = New System.Windows.Forms.ToolStripProgressBar()
        Me.lblMessageStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.objGrid = New System.Windows.Forms.DataGridView()
        Me.objMenuEdit = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.objMenuSelect = New System.Windows.Forms.ToolStripMenuItem()
        Me.objMenuSelect01 = New System.Windows.Forms.ToolStripMenuItem()
        Me.objMenuSelect02 = New System.Windows.Forms.ToolStripMenuItem()
        Me.objMenuSelect03 = New System.Windows.Forms.ToolStripMenuItem()
        Me.objMenuSelect04 = New System.Windows.Forms.ToolStripMenuItem()
        Me.objMenuSelect05 = New System.Windows.Forms.ToolStripMenuItem()
        Me.objMenuSelect06 = New System.Windows.Forms.ToolStripMenuItem()
        Me.objMenuSelect07 = New System.Windows.Forms.ToolStripMenuItem()
        Me.objMenuSelect00 = New System.Windows.Forms.ToolStripMenuItem()
        Me.objMenuOpenRefDoc = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.objMenuFolderOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.objMenuFileCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.objMenuCheckPoint = New System.Windows.Forms.ToolStripMenuItem()
        Me.objMenuComment = New System.Windows.Forms.ToolStripMenuItem()
        Me.objMenuInfo = New System.Windows.Forms.ToolStripMenuItem()
        Me.objMenuOpenHistory = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.objMenuSerch = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.objMenuFileProperties = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.txtFolderID = New System.Windows.Forms.TextBox()
        Me.lblMessage = New System.Windows.Forms.Label()
        Me.txtFolderChange = New System.Windows.Forms.TextBox()
        Me.cmbName = New System.Windows.Forms.ComboBox()
        Me.cmbFolder = New System.Windows.Forms.ComboBox()
        Me.cmbName2 = New System.Windows.Forms.ComboBox()
        Me.TxtFolderRoot = New System.Windows.Forms.TextBox()
        Me.panInfo = New System.Windows.Forms.Panel()
        Me.ChkAllDispFiles = New System.Windows.Forms.CheckBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.rdoReadOnlyOff = New System.Windows.Forms.RadioButton()
        Me.rdoReadOnlyOn = New System.Windows.Forms.RadioButton()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cmbComment = New System.Windows.Forms.ComboBox()
        Me.cmbDiv = New System.Windows.Forms.ComboBox()
        Me.cmbSubject = New System.Windows.Forms.ComboBox()
        Me.cmbTitle = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmdCloseInfo = New System.Windows.Forms.Button()
        Me.cmdUpdateInfo = New System.Windows.Forms.Button()
        Me.panComment = New System.Windows.Forms.Panel()
        Me.cmdClearFileCommentInput = New System.Windows.Forms.Button()
        Me.cmdDeleteFileComment = New System.Windows.Forms.Button()
        Me.cmdAddNew = New System.Windows.Forms.Button()
        Me.cmdFindComment = New System.Windows.Forms.Button()
        Me.cmdUpdateComment = New System.Windows.Forms.Button()
        Me.cmdCloseComment = New System.Windows.Forms.Button()
        Me.PanCommentList = New System.Windows.Forms.Panel()
        Me.cmdCloseList = New System.Windows.Forms.Button()
        Me.TxtFileNmCurr = New System.Windows.Forms.TextBox()
        Me.cmbName3 = New System.Windows.Forms.ComboBox()
        Me.cmbStatus = New System.Windows.Forms.ComboBox()
        Me.lblMessageUpdate = New System.Windows.Forms.Label()
        Me.ChkStatus01 = New System.Windows.Forms.CheckBox()
        Me.ChkStatus02 = New System.Windows.Forms.CheckBox()
        Me.ChkStatus03 = New System.Windows.Forms.CheckBox()
        Me.ChkStatus04 = New System.Windows.Forms.CheckBox()
        Me.ChkStatus05 = New System.Windows.Forms.CheckBox()
        Me.ChkStatus06 = New System.Windows.Forms.CheckBox()
        Me.ChkStatus07 = New System.Windows.Forms.CheckBox()
        Me.ChkCheck00 = New System.Windows.Forms.CheckBox()
        Me.cmdStop = New System.Windows.Forms.Button()
        Me.txtFolderSashi = New System.Windows.Forms.TextBox()
        Me.txtSerchYMDLast = New System.Windows.Forms.TextBox()
        Me.panWhere = New System.Windows.Forms.Panel()
        Me.cmbWhereBookMark = New System.Windows.Forms.ComboBox()
        Me.cmbWhereComment2 = New System.Windows.Forms.ComboBox()
        Me.cmbWhereComment1 = New System.Windows.Forms.ComboBox()
        Me.cmbExtend = New System.Windows.Forms.ComboBox()
        Me.ChkTree = New System.Windows.Forms.CheckBox()
        Me.lblReadOnly = New System.Windows.Forms.Label()
        Me.TxtFolderRootClick = New System.Windows.Forms.TextBox()
        Me.panCheckPoint = New System.Windows.Forms.Panel()
        Me.cmdUpdateCheckPoint = New System.Windows.Forms.Button()
        Me.txtCheckPoint = New System.Windows.Forms.TextBox()
        Me.cmdCheckPointClose = New System.Windows.Forms.Button()
        Me.panFileSetting = New System.Windows.Forms.Panel()
        Me.chkDelColumn = New System.Windows.Forms.CheckBox()
        Me.chkFileNameYMD = New System.Windows.Forms.CheckBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cmdSaveFileSetting = New System.Windows.Forms.Button()
        Me.cmdCloseFileSetting = New System.Windows.Forms.Button()
        Me.panHidden = New System.Windows.Forms.Panel()
        Me.lstHidden = New System.Windows.Forms.CheckedListBox()
        Me.cmdCloseHidden = New System.Windows.Forms.Button()
        Me.panWhereExt = New System.Windows.Forms.Panel()
        Me.cmdCloseWhereExtend = New System.Windows.Forms.Button()
        Me.chkExtend = New System.Windows.Forms.CheckBox()
        Me.chkCompany = New System.Windows.Forms.CheckBox()
        Me.lstExtension = New System.Windows.Forms.CheckedListBox()
        Me.lstCompany = New System.Windows.Forms.CheckedListBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.panFileRef = New System.Windows.Forms.Panel()
        Me.cmdFileRefAdd = New System.Windows.Forms.Button()
        Me.cmdCloseFileRef = New System.Windows.Forms.Button()
        Me.txtCell00data = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtCell02data = New System.Windows.Forms.TextBox()
        Me.txtCell01data = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.lblTextEditor = New System.Windows.Forms.Label()
        Me.panFileType = New System.Windows.Forms.Panel()
        Me.objGridF = New System.Windows.Forms.DataGridView()
        Me.cmdCloseFileType = New System.Windows.Forms.Button()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtRefFileFull = New System.Windows.Forms.TextBox()
        Me.txtRefFolderRoot = New System.Windows.Forms.TextBox()
        Me.chkBatOpenSakura = New System.Windows.Forms.CheckBox()
        Me.txtSakura = New System.Windows.Forms.TextBox()
        Me.cmbBookMark = New System.Windows.Forms.ComboBox()
        Me.panBookMark = New System.Windows.Forms.Panel()
        Me.cmdCloseBookMark = New System.Windows.Forms.Button()
        Me.cmd01 = New System.Windows.Forms.Button()
        Me.cmd02 = New System.Windows.Forms.Button()
        Me.cmd04 = New System.Windows.Forms.Button()
        Me.cmd03 = New System.Windows.Forms.Button()
        Me.cmd08 = New System.Windows.Forms.Button()
        Me.cmd07 = New System.Windows.Forms.Button()
        Me.cmd06 = New System.Windows.Forms.Button()
        Me.cmd05 = New System.Windows.Forms.Button()
        Me.cmd00 = New System.Windows.Forms.Button()
        Me.cmd09 = New System.Windows.Forms.Button()
        Me.objStatus.SuspendLayout()
        CType(Me.objGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.objMenuEdit.SuspendLayout()
        Me.panInfo.SuspendLayout()
        Me.panComment.SuspendLayout()
        Me.PanCommentList.SuspendLayout()
        Me.panWhere.SuspendLayout()
        Me.panCheckPoint.SuspendLayout()
        Me.panFileSetting.SuspendLayout()
        Me.panHidden.SuspendLayout()
        Me.panWhereExt.SuspendLayout()
        Me.panFileRef.SuspendLayout()
        Me.panFileType.SuspendLayout()
        CType(Me.objGridF, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panBookMark.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdOpenFolder
        '
        Me.cmdOpenFolder.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOpenFolder.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdOpenFolder.Location = New System.Drawing.Point(783, 49)
        Me.cmdOpenFolder.Name = "cmdOpenFolder"
        Me.cmdOpenFolder.Size = New System.Drawing.Size(51, COL_FOLDER)
        Me.cmdOpenFolder.TabIndex = 95
        Me.cmdOpenFolder.TabStop = False
        Me.cmdOpenFolder.Text = "開く"
        Me.objToolTip.SetToolTip(Me.cmdOpenFolder, "変更保存フォルダを開く")
        Me.cmdOpenFolder.UseVisualStyleBackColor = False
        '
        'cmdSave
        '
        Me.cmdSave.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cmdSave.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdSave.Location = New System.Drawing.Point(954, 3)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(51, COL_行背景)
        Me.cmdSave.TabIndex = 79
        Me.cmdSave.TabStop = False
        Me.cmdSave.Text = "保存"
        Me.objToolTip.SetToolTip(Me.cmdSave, "保存")
        Me.cmdSave.UseVisualStyleBackColor = False
        Me.cmdSave.Visible = False
        '
        'cmdInfo
        '
        Me.cmdInfo.BackColor = System.Drawing.SystemColors.Control
        Me.cmdInfo.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdInfo.Location = New System.Drawing.Point(897, 3)
        Me.cmdInfo.Name = "cmdInfo"
        Me.cmdInfo.Size = New System.Drawing.Size(51, COL_行背景)
        Me.cmdInfo.TabIndex = 92
        Me.cmdInfo.TabStop = False
        Me.cmdInfo.Text = "属性"
        Me.objToolTip.SetToolTip(Me.cmdInfo, "ファイル属性の変更")
        Me.cmdInfo.UseVisualStyleBackColor = False
        '
        'ChkToday
        '
        Me.ChkToday.AutoSize = True
        Me.ChkToday.Location = New System.Drawing.Point(559, 55)
        Me.ChkToday.Name = "ChkToday"
        Me.ChkToday.Size = New System.Drawing.Size(COL_REF_FILE_FULL, 16)
        Me.ChkToday.TabIndex = 105
        Me.ChkToday.TabStop = False
        Me.ChkToday.Text = "当日"
        Me.objToolTip.SetToolTip(Me.ChkToday, "当日開いたファイル")
        Me.ChkToday.UseVisualStyleBackColor = True
        '
        'lblStat
        '
        Me.lblStat.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblStat.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblStat.Location = New System.Drawing.Point(61, 101)
        Me.lblStat.Name = "lblStat"
        Me.lblStat.Size = New System.Drawing.Size(COL_状態PREV, COL_ファイル属性作成者)
        Me.lblStat.TabIndex = 100
        Me.lblStat.Text = "状態"
        Me.lblStat.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.objToolTip.SetToolTip(Me.lblStat, "クリックで「状態名」を変更できます")
        '
        'cmdFolderMemo
        '
        Me.cmdFolderMemo.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFolderMemo.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdFolderMemo.Location = New System.Drawing.Point(783, 5)
        Me.cmdFolderMemo.Name = "cmdFolderMemo"
        Me.cmdFolderMemo.Size = New System.Drawing.Size(51, COL_FILEFULL_SHORT)
        Me.cmdFolderMemo.TabIndex = 106
        Me.cmdFolderMemo.TabStop = False
        Me.cmdFolderMemo.Text = "メモ"
        Me.objToolTip.SetToolTip(Me.cmdFolderMemo, "フォルダ毎のメモ")
        Me.cmdFolderMemo.UseVisualStyleBackColor = False
        '
        'cmdListAdd01
        '
        Me.cmdListAdd01.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cmdListAdd01.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdListAdd01.Location = New System.Drawing.Point(422, 79)
        Me.cmdListAdd01.Name = "cmdListAdd01"
        Me.cmdListAdd01.Size = New System.Drawing.Size(COL_FOLDER_ID, COL_ファイル属性作成者)
        Me.cmdListAdd01.TabIndex = 99
        Me.cmdListAdd01.TabStop = False
        Me.cmdListAdd01.Text = "追加"
        Me.objToolTip.SetToolTip(Me.cmdListAdd01, "よく使うコメントに追加")
        Me.cmdListAdd01.UseVisualStyleBackColor = False
        '
        'cmdWhereClearAll
        '
        Me.cmdWhereClearAll.BackColor = System.Drawing.Color.Gray
        Me.cmdWhereClearAll.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdWhereClearAll.ForeColor = System.Drawing.Color.White
        Me.cmdWhereClearAll.Location = New System.Drawing.Point(582, COL_FILEFULL)
        Me.cmdWhereClearAll.Name = "cmdWhereClearAll"
        Me.cmdWhereClearAll.Size = New System.Drawing.Size(COL_FILEFULL, COL_FOLDER)
        Me.cmdWhereClearAll.TabIndex = 89
        Me.cmdWhereClearAll.TabStop = False
        Me.objToolTip.SetToolTip(Me.cmdWhereClearAll, "検索条件を「全て」クリアする")
        Me.cmdWhereClearAll.UseVisualStyleBackColor = False
        '
        'Chk3Day
        '
        Me.Chk3Day.AutoSize = True
        Me.Chk3Day.Location = New System.Drawing.Point(615, 55)
        Me.Chk3Day.Name = "Chk3Day"
        Me.Chk3Day.Size = New System.Drawing.Size(COL_確認状態番号, 16)
        Me.Chk3Day.TabIndex = 121
        Me.Chk3Day.TabStop = False
        Me.Chk3Day.Text = "3日"
        Me.objToolTip.SetToolTip(Me.Chk3Day, "3日以内に開いたファイル(月曜なら前週の木曜日)")
        Me.Chk3Day.UseVisualStyleBackColor = True
        '
        'ChkNewFile
        '
        Me.ChkNewFile.AutoSize = True
        Me.ChkNewFile.Location = New System.Drawing.Point(664, 55)
        Me.ChkNewFile.Name = "ChkNewFile"
        Me.ChkNewFile.Size = New System.Drawing.Size(COL_REF_FILE_FULL, 16)
        Me.ChkNewFile.TabIndex = 123
        Me.ChkNewFile.TabStop = False
        Me.ChkNewFile.Text = "最新"
        Me.objToolTip.SetToolTip(Me.ChkNewFile, "最新の追加ファイルのみ表示(他の条件は無効)")
        Me.ChkNewFile.UseVisualStyleBackColor = True
        '
        'cmbFontSize
        '
        Me.cmbFontSize.BackColor = System.Drawing.Color.White
        Me.cmbFontSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFontSize.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmbFontSize.FormattingEnabled = True
        Me.cmbFontSize.Location = New System.Drawing.Point(673, 101)
        Me.cmbFontSize.Name = "cmbFontSize"
        Me.cmbFontSize.Size = New System.Drawing.Size(COL_確認状態番号, COL_ファイル属性作成者)
        Me.cmbFontSize.TabIndex = 124
        Me.cmbFontSize.TabStop = False
        Me.objToolTip.SetToolTip(Me.cmbFontSize, "ファイル一覧のフォントサイズ")
        '
        'LstCommentCurr
        '
        Me.LstCommentCurr.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LstCommentCurr.FormattingEnabled = True
        Me.LstCommentCurr.ItemHeight = COL_重複件数
        Me.LstCommentCurr.Location = New System.Drawing.Point(731, 75)
        Me.LstCommentCurr.Name = "LstCommentCurr"
        Me.LstCommentCurr.Size = New System.Drawing.Size(331, COL_BOOKMARK)
        Me.LstCommentCurr.TabIndex = 125
        Me.LstCommentCurr.TabStop = False
        Me.objToolTip.SetToolTip(Me.LstCommentCurr, "ファイルのコメント")
        '
        'cmdWhereClearName
        '
        Me.cmdWhereClearName.BackColor = System.Drawing.Color.Gray
        Me.cmdWhereClearName.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdWhereClearName.Location = New System.Drawing.Point(475, 5)
        Me.cmdWhereClearName.Name = "cmdWhereClearName"
        Me.cmdWhereClearName.Size = New System.Drawing.Size(COL_FILEFULL, COL_FOLDER)
        Me.cmdWhereClearName.TabIndex = 128
        Me.cmdWhereClearName.TabStop = False
        Me.objToolTip.SetToolTip(Me.cmdWhereClearName, "条件クリア")
        Me.cmdWhereClearName.UseVisualStyleBackColor = False
        '
        'cmdStatusClear
        '
        Me.cmdStatusClear.BackColor = System.Drawing.Color.Gray
        Me.cmdStatusClear.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdStatusClear.ForeColor = System.Drawing.Color.White
        Me.cmdStatusClear.Location = New System.Drawing.Point(358, 4)
        Me.cmdStatusClear.Name = "cmdStatusClear"
        Me.cmdStatusClear.Size = New System.Drawing.Size(106, COL_ファイル変更日)
        Me.cmdStatusClear.TabIndex = 116
        Me.cmdStatusClear.TabStop = False
        Me.cmdStatusClear.Text = "状態.条件クリア"
        Me.objToolTip.SetToolTip(Me.cmdStatusClear, "状態の条件クリア")
        Me.cmdStatusClear.UseVisualStyleBackColor = False
        '
        'TxtFileIDWhere
        '
        Me.TxtFileIDWhere.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TxtFileIDWhere.Location = New System.Drawing.Point(5, COL_FILE_DELETE)
        Me.TxtFileIDWhere.Name = "TxtFileIDWhere"
        Me.TxtFileIDWhere.Size = New System.Drawing.Size(78, COL_ファイル属性コメント)
        Me.TxtFileIDWhere.TabIndex = 130
        Me.TxtFileIDWhere.TabStop = False
        Me.TxtFileIDWhere.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.objToolTip.SetToolTip(Me.TxtFileIDWhere, "ファイルIDの指定")
        '
        'lblFile
        '
        Me.lblFile.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblFile.Location = New System.Drawing.Point(5, 6)
        Me.lblFile.Name = "lblFile"
        Me.lblFile.Size = New System.Drawing.Size(78, COL_ファイル属性作成者)
        Me.lblFile.TabIndex = 85
        Me.lblFile.Text = "ファイル名"
        Me.lblFile.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.objToolTip.SetToolTip(Me.lblFile, "ダブルクリックでファイル条件クリア")
        '
        'lblFolder
        '
        Me.lblFolder.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblFolder.Location = New System.Drawing.Point(5, 76)
        Me.lblFolder.Name = "lblFolder"
        Me.lblFolder.Size = New System.Drawing.Size(78, COL_ファイル属性コメント)
        Me.lblFolder.TabIndex = 88
        Me.lblFolder.Text = "フォルダ"
        Me.lblFolder.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.objToolTip.SetToolTip(Me.lblFolder, "ダブルクリックでフォルダ条件クリア")
        '
        'cmbFolderWhere
        '
        Me.cmbFolderWhere.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFolderWhere.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmbFolderWhere.FormattingEnabled = True
        Me.cmbFolderWhere.Location = New System.Drawing.Point(411, 76)
        Me.cmbFolderWhere.Name = "cmbFolderWhere"
        Me.cmbFolderWhere.Size = New System.Drawing.Size(61, COL_ファイル属性作成者)
        Me.cmbFolderWhere.TabIndex = 131
        Me.cmbFolderWhere.TabStop = False
        Me.objToolTip.SetToolTip(Me.cmbFolderWhere, "フォルダ条件")
        '
        'lblComment
        '
        Me.lblComment.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblComment.Location = New System.Drawing.Point(5, 53)
        Me.lblComment.Name = "lblComment"
        Me.lblComment.Size = New System.Drawing.Size(78, COL_ファイル属性作成者)
        Me.lblComment.TabIndex = 134
        Me.lblComment.Text = "コメント"
        Me.lblComment.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.objToolTip.SetToolTip(Me.lblComment, "ダブルクリックでコメント条件クリア")
        '
        'txtFileNm
        '
        Me.txtFileNm.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtFileNm.Location = New System.Drawing.Point(87, COL_FILE_DELETE)
        Me.txtFileNm.MaxLength = 50
        Me.txtFileNm.Name = "txtFileNm"
        Me.txtFileNm.Size = New System.Drawing.Size(323, COL_ファイル属性コメント)
        Me.txtFileNm.TabIndex = 98
        Me.txtFileNm.TabStop = False
        Me.objToolTip.SetToolTip(Me.txtFileNm, "\ 区切りで、And検索")
        Me.txtFileNm.WordWrap = False
        '
        'ChkTodayUpdate
        '
        Me.ChkTodayUpdate.AutoSize = True
        Me.ChkTodayUpdate.Location = New System.Drawing.Point(479, 55)
        Me.ChkTodayUpdate.Name = "ChkTodayUpdate"
        Me.ChkTodayUpdate.Size = New System.Drawing.Size(72, 16)
        Me.ChkTodayUpdate.TabIndex = 138
        Me.ChkTodayUpdate.TabStop = False
        Me.ChkTodayUpdate.Text = "当日更新"
        Me.objToolTip.SetToolTip(Me.ChkTodayUpdate, "当日・更新したファイル")
        Me.ChkTodayUpdate.UseVisualStyleBackColor = True
        '
        'cmdClearCheckPoint
        '
        Me.cmdClearCheckPoint.BackColor = System.Drawing.SystemColors.Control
        Me.cmdClearCheckPoint.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdClearCheckPoint.Location = New System.Drawing.Point(COL_重複件数, 2)
        Me.cmdClearCheckPoint.Name = "cmdClearCheckPoint"
        Me.cmdClearCheckPoint.Size = New System.Drawing.Size(51, COL_FILEFULL)
        Me.cmdClearCheckPoint.TabIndex = 105
        Me.cmdClearCheckPoint.TabStop = False
        Me.cmdClearCheckPoint.Text = "クリア"
        Me.objToolTip.SetToolTip(Me.cmdClearCheckPoint, "確認状態をクリアする")
        Me.cmdClearCheckPoint.UseVisualStyleBackColor = False
        '
        'cmdSaveShiori
        '
        Me.cmdSaveShiori.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cmdSaveShiori.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdSaveShiori.Location = New System.Drawing.Point(251, 9)
        Me.cmdSaveShiori.Name = "cmdSaveShiori"
        Me.cmdSaveShiori.Size = New System.Drawing.Size(52, 52)
        Me.cmdSaveShiori.TabIndex = 131
        Me.cmdSaveShiori.TabStop = False
        Me.cmdSaveShiori.Text = "保存"
        Me.objToolTip.SetToolTip(Me.cmdSaveShiori, "BookMark / しおりの保存")
        Me.cmdSaveShiori.UseVisualStyleBackColor = False
        '
        'cmdClearShiori
        '
        Me.cmdClearShiori.BackColor = System.Drawing.Color.Silver
        Me.cmdClearShiori.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdClearShiori.Location = New System.Drawing.Point(222, COL_確認日PREV)
        Me.cmdClearShiori.Name = "cmdClearShiori"
        Me.cmdClearShiori.Size = New System.Drawing.Size(COL_FOLDER_ROOT, COL_FOLDER)
        Me.cmdClearShiori.TabIndex = 133
        Me.cmdClearShiori.TabStop = False
        Me.objToolTip.SetToolTip(Me.cmdClearShiori, "しおりをクリア")
        Me.cmdClearShiori.UseVisualStyleBackColor = False
        '
        'lstFileComment
        '
        Me.lstFileComment.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lstFileComment.FormattingEnabled = True
        Me.lstFileComment.Location = New System.Drawing.Point(465, 8)
        Me.lstFileComment.Name = "lstFileComment"
        Me.lstFileComment.Size = New System.Drawing.Size(341, 147)
        Me.lstFileComment.TabIndex = 211
        Me.lstFileComment.TabStop = False
        Me.objToolTip.SetToolTip(Me.lstFileComment, "ファイルの表示")
        '
        'cmbCommentStatus
        '
        Me.cmbCommentStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCommentStatus.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbCommentStatus.FormattingEnabled = True
        Me.cmbCommentStatus.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.cmbCommentStatus.Location = New System.Drawing.Point(6, 56)
        Me.cmbCommentStatus.Name = "cmbCommentStatus"
        Me.cmbCommentStatus.Size = New System.Drawing.Size(120, COL_ファイル属性作成者)
        Me.cmbCommentStatus.TabIndex = 212
        Me.cmbCommentStatus.TabStop = False
        Me.objToolTip.SetToolTip(Me.cmbCommentStatus, "コメント状態")
        '
        'cmdListAdd02
        '
        Me.cmdListAdd02.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cmdListAdd02.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdListAdd02.Location = New System.Drawing.Point(422, 119)
        Me.cmdListAdd02.Name = "cmdListAdd02"
        Me.cmdListAdd02.Size = New System.Drawing.Size(COL_FOLDER_ID, COL_ファイル属性会社名)
        Me.cmdListAdd02.TabIndex = 217
        Me.cmdListAdd02.TabStop = False
        Me.cmdListAdd02.Text = "追加"
        Me.objToolTip.SetToolTip(Me.cmdListAdd02, "よく使うコメントに追加")
        Me.cmdListAdd02.UseVisualStyleBackColor = False
        '
        'cmdRef01
        '
        Me.cmdRef01.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdRef01.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdRef01.Location = New System.Drawing.Point(422, 98)
        Me.cmdRef01.Name = "cmdRef01"
        Me.cmdRef01.Size = New System.Drawing.Size(COL_FOLDER_ID, COL_ファイル属性作成者)
        Me.cmdRef01.TabIndex = 218
        Me.cmdRef01.TabStop = False
        Me.cmdRef01.Text = "参照"
        Me.objToolTip.SetToolTip(Me.cmdRef01, "よく使うコメントを参照")
        Me.cmdRef01.UseVisualStyleBackColor = False
        '
        'cmdRef02
        '
        Me.cmdRef02.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdRef02.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdRef02.Location = New System.Drawing.Point(422, 138)
        Me.cmdRef02.Name = "cmdRef02"
        Me.cmdRef02.Size = New System.Drawing.Size(COL_FOLDER_ID, COL_ファイル属性作成者)
        Me.cmdRef02.TabIndex = 219
        Me.cmdRef02.TabStop = False
        Me.cmdRef02.Text = "参照"
        Me.objToolTip.SetToolTip(Me.cmdRef02, "よく使うコメントを参照")
        Me.cmdRef02.UseVisualStyleBackColor = False
        '
        'cmdDeleteCommentList
        '
        Me.cmdDeleteCommentList.BackColor = System.Drawing.Color.Gray
        Me.cmdDeleteCommentList.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdDeleteCommentList.ForeColor = System.Drawing.Color.White
        Me.cmdDeleteCommentList.Location = New System.Drawing.Point(230, 0)
        Me.cmdDeleteCommentList.Name = "cmdDeleteCommentList"
        Me.cmdDeleteCommentList.Size = New System.Drawing.Size(51, COL_FILEFULL)
        Me.cmdDeleteCommentList.TabIndex = 217
        Me.cmdDeleteCommentList.TabStop = False
        Me.cmdDeleteCommentList.Text = "削除"
        Me.objToolTip.SetToolTip(Me.cmdDeleteCommentList, "コメントリストの削除")
        Me.cmdDeleteCommentList.UseVisualStyleBackColor = False
        '
        'LstCommentList
        '
        Me.LstCommentList.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LstCommentList.FormattingEnabled = True
        Me.LstCommentList.Location = New System.Drawing.Point(9, COL_FILE_EDIT)
        Me.LstCommentList.Name = "LstCommentList"
        Me.LstCommentList.Size = New System.Drawing.Size(329, 108)
        Me.LstCommentList.TabIndex = 101
        Me.objToolTip.SetToolTip(Me.LstCommentList, "コメントリスト")
        '
        'cmdSet
        '
        Me.cmdSet.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cmdSet.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdSet.Location = New System.Drawing.Point(9, 0)
        Me.cmdSet.Name = "cmdSet"
        Me.cmdSet.Size = New System.Drawing.Size(73, COL_FILEFULL)
        Me.cmdSet.TabIndex = 100
        Me.cmdSet.TabStop = False
        Me.cmdSet.Text = "値をセット"
        Me.objToolTip.SetToolTip(Me.cmdSet, "コメントリストを設定値をセットする")
        Me.cmdSet.UseVisualStyleBackColor = False
        '
        'cmdFileSetting
        '
        Me.cmdFileSetting.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFileSetting.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdFileSetting.Location = New System.Drawing.Point(731, 8)
        Me.cmdFileSetting.Name = "cmdFileSetting"
        Me.cmdFileSetting.Size = New System.Drawing.Size(COL_FILE_製品名, COL_FOLDER)
        Me.cmdFileSetting.TabIndex = 134
        Me.cmdFileSetting.TabStop = False
        Me.cmdFileSetting.Text = "!!"
        Me.objToolTip.SetToolTip(Me.cmdFileSetting, "Excel.出力ファイル名の設定")
        Me.cmdFileSetting.UseVisualStyleBackColor = False
        '
        'txtFileSettingPut
        '
        Me.txtFileSettingPut.BackColor = System.Drawing.Color.White
        Me.txtFileSettingPut.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtFileSettingPut.HideSelection = False
        Me.txtFileSettingPut.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtFileSettingPut.Location = New System.Drawing.Point(92, COL_FOLDER_ID)
        Me.txtFileSettingPut.Name = "txtFileSettingPut"
        Me.txtFileSettingPut.Size = New System.Drawing.Size(253, COL_ファイル属性作成者)
        Me.txtFileSettingPut.TabIndex = 133
        Me.txtFileSettingPut.TabStop = False
        Me.txtFileSettingPut.Text = "　"
        Me.objToolTip.SetToolTip(Me.txtFileSettingPut, "しおり")
        Me.txtFileSettingPut.WordWrap = False
        '
        'TxtNum
        '
        Me.TxtNum.BackColor = System.Drawing.Color.Navy
        Me.TxtNum.ForeColor = System.Drawing.Color.White
        Me.TxtNum.Location = New System.Drawing.Point(654, 75)
        Me.TxtNum.Name = "TxtNum"
        Me.TxtNum.ReadOnly = True
        Me.TxtNum.Size = New System.Drawing.Size(60, COL_ファイル属性コメント)
        Me.TxtNum.TabIndex = 94
        Me.TxtNum.TabStop = False
        Me.TxtNum.Tag = ""
        Me.TxtNum.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.objToolTip.SetToolTip(Me.TxtNum, "表示ファイル数")
        '
        'TxtFileComment02
        '
        Me.TxtFileComment02.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TxtFileComment02.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.TxtFileComment02.Location = New System.Drawing.Point(5, 119)
        Me.TxtFileComment02.MaxLength = 80
        Me.TxtFileComment02.Multiline = True
        Me.TxtFileComment02.Name = "TxtFileComment02"
        Me.TxtFileComment02.Size = New System.Drawing.Size(403, COL_SINGLE_FLG)
        Me.TxtFileComment02.TabIndex = 214
        Me.objToolTip.SetToolTip(Me.TxtFileComment02, "80文字まで")
        '
        'TxtFileComment01
        '
        Me.TxtFileComment01.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TxtFileComment01.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.TxtFileComment01.Location = New System.Drawing.Point(6, 79)
        Me.TxtFileComment01.MaxLength = 50
        Me.TxtFileComment01.Multiline = True
        Me.TxtFileComment01.Name = "TxtFileComment01"
        Me.TxtFileComment01.Size = New System.Drawing.Size(402, COL_SINGLE_FLG)
        Me.TxtFileComment01.TabIndex = 200
        Me.objToolTip.SetToolTip(Me.TxtFileComment01, "50文字")
        '
        'cmdExcelHidden
        '
        Me.cmdExcelHidden.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdExcelHidden.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdExcelHidden.ForeColor = System.Drawing.Color.Blue
        Me.cmdExcelHidden.Location = New System.Drawing.Point(840, 49)
        Me.cmdExcelHidden.Name = "cmdExcelHidden"
        Me.cmdExcelHidden.Size = New System.Drawing.Size(51, COL_FOLDER)
        Me.cmdExcelHidden.TabIndex = 136
        Me.cmdExcelHidden.TabStop = False
        Me.cmdExcelHidden.Text = "Excel"
        Me.objToolTip.SetToolTip(Me.cmdExcelHidden, "Excel出力(非表示列反映)")
        Me.cmdExcelHidden.UseVisualStyleBackColor = False
        '
        'cmdListHidden
        '
        Me.cmdListHidden.BackColor = System.Drawing.SystemColors.Control
        Me.cmdListHidden.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdListHidden.Location = New System.Drawing.Point(731, COL_FILE_著作権)
        Me.cmdListHidden.Name = "cmdListHidden"
        Me.cmdListHidden.Size = New System.Drawing.Size(COL_FILE_製品名, COL_FOLDER)
        Me.cmdListHidden.TabIndex = 137
        Me.cmdListHidden.TabStop = False
        Me.cmdListHidden.Text = "▼"
        Me.objToolTip.SetToolTip(Me.cmdListHidden, "Excel.非表示列の設定")
        Me.cmdListHidden.UseVisualStyleBackColor = False
        '
        'cmdSelectAllHidden
        '
        Me.cmdSelectAllHidden.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSelectAllHidden.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdSelectAllHidden.Location = New System.Drawing.Point(6, 2)
        Me.cmdSelectAllHidden.Name = "cmdSelectAllHidden"
        Me.cmdSelectAllHidden.Size = New System.Drawing.Size(54, COL_FILEFULL)
        Me.cmdSelectAllHidden.TabIndex = 105
        Me.cmdSelectAllHidden.TabStop = False
        Me.cmdSelectAllHidden.Text = "全選択"
        Me.objToolTip.SetToolTip(Me.cmdSelectAllHidden, "全選択")
        Me.cmdSelectAllHidden.UseVisualStyleBackColor = False
        '
        'cmdSaveHidden
        '
        Me.cmdSaveHidden.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cmdSaveHidden.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdSaveHidden.Location = New System.Drawing.Point(64, 2)
        Me.cmdSaveHidden.Name = "cmdSaveHidden"
        Me.cmdSaveHidden.Size = New System.Drawing.Size(54, COL_FILEFULL)
        Me.cmdSaveHidden.TabIndex = 104
        Me.cmdSaveHidden.TabStop = False
        Me.cmdSaveHidden.Text = "保存"
        Me.objToolTip.SetToolTip(Me.cmdSaveHidden, "Excel出力列の指定")
        Me.cmdSaveHidden.UseVisualStyleBackColor = False
        '
        'cmdWhereExtend
        '
        Me.cmdWhereExtend.BackColor = System.Drawing.SystemColors.ControlLight
        Me.cmdWhereExtend.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdWhereExtend.Location = New System.Drawing.Point(228, 98)
        Me.cmdWhereExtend.Name = "cmdWhereExtend"
        Me.cmdWhereExtend.Size = New System.Drawing.Size(80, COL_FILEFULL_SHORT)
        Me.cmdWhereExtend.TabIndex = 140
        Me.cmdWhereExtend.TabStop = False
        Me.cmdWhereExtend.Text = "拡張条件"
        Me.objToolTip.SetToolTip(Me.cmdWhereExtend, "拡張の検索条件")
        Me.cmdWhereExtend.UseVisualStyleBackColor = False
        '
        'cmdMin
        '
        Me.cmdMin.BackColor = System.Drawing.SystemColors.Control
        Me.cmdMin.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdMin.Location = New System.Drawing.Point(1011, 49)
        Me.cmdMin.Name = "cmdMin"
        Me.cmdMin.Size = New System.Drawing.Size(51, COL_FOLDER)
        Me.cmdMin.TabIndex = 140
        Me.cmdMin.TabStop = False
        Me.cmdMin.Text = "最小"
        Me.objToolTip.SetToolTip(Me.cmdMin, "画面の高さ・幅を小さくします")
        Me.cmdMin.UseVisualStyleBackColor = False
        '
        'cmdComment
        '
        Me.cmdComment.BackColor = System.Drawing.SystemColors.Control
        Me.cmdComment.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdComment.Location = New System.Drawing.Point(412, 99)
        Me.cmdComment.Name = "cmdComment"
        Me.cmdComment.Size = New System.Drawing.Size(62, COL_FILEFULL_SHORT)
        Me.cmdComment.TabIndex = 141
        Me.cmdComment.TabStop = False
        Me.cmdComment.Text = "コメント"
        Me.objToolTip.SetToolTip(Me.cmdComment, "ファイルのコメント付与")
        Me.cmdComment.UseVisualStyleBackColor = False
        '
        'txtCommentId
        '
        Me.txtCommentId.BackColor = System.Drawing.Color.Navy
        Me.txtCommentId.ForeColor = System.Drawing.Color.White
        Me.txtCommentId.Location = New System.Drawing.Point(162, 55)
        Me.txtCommentId.Name = "txtCommentId"
        Me.txtCommentId.ReadOnly = True
        Me.txtCommentId.Size = New System.Drawing.Size(100, COL_ファイル属性コメント)
        Me.txtCommentId.TabIndex = 213
        Me.txtCommentId.TabStop = False
        Me.objToolTip.SetToolTip(Me.txtCommentId, "Commnt ID")
        '
        'TxtFileIDCurr
        '
        Me.TxtFileIDCurr.BackColor = System.Drawing.Color.Navy
        Me.TxtFileIDCurr.ForeColor = System.Drawing.Color.White
        Me.TxtFileIDCurr.Location = New System.Drawing.Point(61, 126)
        Me.TxtFileIDCurr.Name = "TxtFileIDCurr"
        Me.TxtFileIDCurr.ReadOnly = True
        Me.TxtFileIDCurr.Size = New System.Drawing.Size(60, COL_ファイル属性コメント)
        Me.TxtFileIDCurr.TabIndex = 119
        Me.TxtFileIDCurr.TabStop = False
        Me.objToolTip.SetToolTip(Me.TxtFileIDCurr, "File ID")
        '
        'cmdFileRef
        '
        Me.cmdFileRef.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFileRef.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdFileRef.Location = New System.Drawing.Point(480, 124)
        Me.cmdFileRef.Name = "cmdFileRef"
        Me.cmdFileRef.Size = New System.Drawing.Size(68, COL_FILEFULL_SHORT)
        Me.cmdFileRef.TabIndex = 142
        Me.cmdFileRef.TabStop = False
        Me.cmdFileRef.Text = "関連設定"
        Me.objToolTip.SetToolTip(Me.cmdFileRef, "関連ファイルの設定")
        Me.cmdFileRef.UseVisualStyleBackColor = False
        '
        'lstRefFiles
        '
        Me.lstRefFiles.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lstRefFiles.FormattingEnabled = True
        Me.lstRefFiles.ItemHeight = COL_重複件数
        Me.lstRefFiles.Location = New System.Drawing.Point(7, 2)
        Me.lstRefFiles.Name = "lstRefFiles"
        Me.lstRefFiles.Size = New System.Drawing.Size(348, 76)
        Me.lstRefFiles.TabIndex = 212
        Me.lstRefFiles.TabStop = False
        Me.objToolTip.SetToolTip(Me.lstRefFiles, "ファイルの表示")
        '
        'lstRefFilesTemplate
        '
        Me.lstRefFilesTemplate.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lstRefFilesTemplate.FormattingEnabled = True
        Me.lstRefFilesTemplate.ItemHeight = COL_重複件数
        Me.lstRefFilesTemplate.Location = New System.Drawing.Point(465, 2)
        Me.lstRefFilesTemplate.Name = "lstRefFilesTemplate"
        Me.lstRefFilesTemplate.Size = New System.Drawing.Size(341, 76)
        Me.lstRefFilesTemplate.TabIndex = 214
        Me.lstRefFilesTemplate.TabStop = False
        Me.objToolTip.SetToolTip(Me.lstRefFilesTemplate, "ファイルの表示")
        '
        'txtFileRefFolderTemplate
        '
        Me.txtFileRefFolderTemplate.BackColor = System.Drawing.Color.Green
        Me.txtFileRefFolderTemplate.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtFileRefFolderTemplate.ForeColor = System.Drawing.Color.White
        Me.txtFileRefFolderTemplate.Location = New System.Drawing.Point(465, 79)
        Me.txtFileRefFolderTemplate.MaxLength = 50
        Me.txtFileRefFolderTemplate.Name = "txtFileRefFolderTemplate"
        Me.txtFileRefFolderTemplate.ReadOnly = True
        Me.txtFileRefFolderTemplate.Size = New System.Drawing.Size(220, COL_ファイル属性コメント)
        Me.txtFileRefFolderTemplate.TabIndex = 218
        Me.objToolTip.SetToolTip(Me.txtFileRefFolderTemplate, "テンプレート保存フォルダ")
        '
        'txtFileRefFolder
        '
        Me.txtFileRefFolder.BackColor = System.Drawing.Color.Green
        Me.txtFileRefFolder.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtFileRefFolder.ForeColor = System.Drawing.Color.White
        Me.txtFileRefFolder.Location = New System.Drawing.Point(6, 79)
        Me.txtFileRefFolder.MaxLength = 250
        Me.txtFileRefFolder.Name = "txtFileRefFolder"
        Me.txtFileRefFolder.ReadOnly = True
        Me.txtFileRefFolder.Size = New System.Drawing.Size(294, COL_ファイル属性コメント)
        Me.txtFileRefFolder.TabIndex = 213
        Me.objToolTip.SetToolTip(Me.txtFileRefFolder, "関連ファイル.保存フォルダ")
        '
        'txtCell00
        '
        Me.txtCell00.BackColor = System.Drawing.Color.Red
        Me.txtCell00.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtCell00.ForeColor = System.Drawing.Color.White
        Me.txtCell00.Location = New System.Drawing.Point(90, 622)
        Me.txtCell00.MaxLength = 3
        Me.txtCell00.Name = "txtCell00"
        Me.txtCell00.Size = New System.Drawing.Size(47, COL_ファイル属性コメント)
        Me.txtCell00.TabIndex = 211
        Me.txtCell00.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.objToolTip.SetToolTip(Me.txtCell00, "Excel.セル名")
        Me.txtCell00.Visible = False
        '
        'txtCell02
        '
        Me.txtCell02.BackColor = System.Drawing.Color.Red
        Me.txtCell02.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtCell02.ForeColor = System.Drawing.Color.White
        Me.txtCell02.Location = New System.Drawing.Point(90, 669)
        Me.txtCell02.MaxLength = 3
        Me.txtCell02.Name = "txtCell02"
        Me.txtCell02.Size = New System.Drawing.Size(47, COL_ファイル属性コメント)
        Me.txtCell02.TabIndex = 215
        Me.txtCell02.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.objToolTip.SetToolTip(Me.txtCell02, "Excel.セル名")
        Me.txtCell02.Visible = False
        '
        'txtCell01
        '
        Me.txtCell01.BackColor = System.Drawing.Color.Red
        Me.txtCell01.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtCell01.ForeColor = System.Drawing.Color.White
        Me.txtCell01.Location = New System.Drawing.Point(90, 645)
        Me.txtCell01.MaxLength = 3
        Me.txtCell01.Name = "txtCell01"
        Me.txtCell01.Size = New System.Drawing.Size(47, COL_ファイル属性コメント)
        Me.txtCell01.TabIndex = 213
        Me.txtCell01.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.objToolTip.SetToolTip(Me.txtCell01, "Excel.セル名")
        Me.txtCell01.Visible = False
        '
        'txtFileTemplate
        '
        Me.txtFileTemplate.BackColor = System.Drawing.Color.Green
        Me.txtFileTemplate.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtFileTemplate.ForeColor = System.Drawing.Color.White
        Me.txtFileTemplate.Location = New System.Drawing.Point(465, 101)
        Me.txtFileTemplate.MaxLength = 50
        Me.txtFileTemplate.Name = "txtFileTemplate"
        Me.txtFileTemplate.ReadOnly = True
        Me.txtFileTemplate.Size = New System.Drawing.Size(220, COL_ファイル属性コメント)
        Me.txtFileTemplate.TabIndex = 206
        Me.txtFileTemplate.TabStop = False
        Me.objToolTip.SetToolTip(Me.txtFileTemplate, "テンプレートファイル( Excel )")
        '
        'txtSheetNm
        '
        Me.txtSheetNm.BackColor = System.Drawing.Color.Green
        Me.txtSheetNm.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtSheetNm.ForeColor = System.Drawing.Color.White
        Me.txtSheetNm.Location = New System.Drawing.Point(691, 101)
        Me.txtSheetNm.MaxLength = 3
        Me.txtSheetNm.Name = "txtSheetNm"
        Me.txtSheetNm.ReadOnly = True
        Me.txtSheetNm.Size = New System.Drawing.Size(115, COL_ファイル属性コメント)
        Me.txtSheetNm.TabIndex = 217
        Me.objToolTip.SetToolTip(Me.txtSheetNm, "Excel.シート名")
        '
        'cmdRefFolderOpen
        '
        Me.cmdRefFolderOpen.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cmdRefFolderOpen.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdRefFolderOpen.Location = New System.Drawing.Point(311, 77)
        Me.cmdRefFolderOpen.Name = "cmdRefFolderOpen"
        Me.cmdRefFolderOpen.Size = New System.Drawing.Size(COL_文字色, COL_FOLDER)
        Me.cmdRefFolderOpen.TabIndex = 221
        Me.cmdRefFolderOpen.TabStop = False
        Me.cmdRefFolderOpen.Text = "開く"
        Me.objToolTip.SetToolTip(Me.cmdRefFolderOpen, "関連ファイル.保管フォルダを開く")
        Me.cmdRefFolderOpen.UseVisualStyleBackColor = False
        '
        'cmdRefTemplateFolderOpen
        '
        Me.cmdRefTemplateFolderOpen.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cmdRefTemplateFolderOpen.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdRefTemplateFolderOpen.Location = New System.Drawing.Point(691, 77)
        Me.cmdRefTemplateFolderOpen.Name = "cmdRefTemplateFolderOpen"
        Me.cmdRefTemplateFolderOpen.Size = New System.Drawing.Size(COL_BOOKMARK, COL_FOLDER)
        Me.cmdRefTemplateFolderOpen.TabIndex = 219
        Me.cmdRefTemplateFolderOpen.TabStop = False
        Me.cmdRefTemplateFolderOpen.Text = "開く"
        Me.objToolTip.SetToolTip(Me.cmdRefTemplateFolderOpen, "テンプレートフォルダを開く")
        Me.cmdRefTemplateFolderOpen.UseVisualStyleBackColor = False
        '
        'cmdRefFileOpen
        '
        Me.cmdRefFileOpen.BackColor = System.Drawing.SystemColors.Control
        Me.cmdRefFileOpen.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdRefFileOpen.Location = New System.Drawing.Point(360, 2)
        Me.cmdRefFileOpen.Name = "cmdRefFileOpen"
        Me.cmdRefFileOpen.Size = New System.Drawing.Size(COL_確認状態番号, COL_FILEFULL)
        Me.cmdRefFileOpen.TabIndex = 217
        Me.cmdRefFileOpen.TabStop = False
        Me.cmdRefFileOpen.Text = "開く"
        Me.objToolTip.SetToolTip(Me.cmdRefFileOpen, "関連ファイルを開く")
        Me.cmdRefFileOpen.UseVisualStyleBackColor = False
        '
        'cmdDivStatus
        '
        Me.cmdDivStatus.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDivStatus.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdDivStatus.Location = New System.Drawing.Point(624, 99)
        Me.cmdDivStatus.Name = "cmdDivStatus"
        Me.cmdDivStatus.Size = New System.Drawing.Size(COL_文字色, COL_FILEFULL_SHORT)
        Me.cmdDivStatus.TabIndex = 212
        Me.cmdDivStatus.TabStop = False
        Me.cmdDivStatus.Text = "状態"
        Me.objToolTip.SetToolTip(Me.cmdDivStatus, "チェック状態名称の変更/背景・文字変更")
        Me.cmdDivStatus.UseVisualStyleBackColor = False
        '
        'cmdGridWidth
        '
        Me.cmdGridWidth.BackColor = System.Drawing.SystemColors.Control
        Me.cmdGridWidth.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdGridWidth.Location = New System.Drawing.Point(673, 125)
        Me.cmdGridWidth.Name = "cmdGridWidth"
        Me.cmdGridWidth.Size = New System.Drawing.Size(COL_行背景, COL_FOLDER)
        Me.cmdGridWidth.TabIndex = 213
        Me.cmdGridWidth.TabStop = False
        Me.cmdGridWidth.Text = "列幅"
        Me.objToolTip.SetToolTip(Me.cmdGridWidth, "ファイル一覧.列幅のリセット")
        Me.cmdGridWidth.UseVisualStyleBackColor = False
        '
        'cmdGridMulti
        '
        Me.cmdGridMulti.Location = New System.Drawing.Point(624, 125)
        Me.cmdGridMulti.Name = "cmdGridMulti"
        Me.cmdGridMulti.Size = New System.Drawing.Size(COL_文字色, COL_FOLDER)
        Me.cmdGridMulti.TabIndex = 215
        Me.cmdGridMulti.TabStop = False
        Me.cmdGridMulti.Text = "複数"
        Me.objToolTip.SetToolTip(Me.cmdGridMulti, "複数選択モード")
        Me.cmdGridMulti.UseVisualStyleBackColor = True
        '
        'ChkFileDelete
        '
        Me.ChkFileDelete.AutoSize = True
        Me.ChkFileDelete.Location = New System.Drawing.Point(559, 77)
        Me.ChkFileDelete.Name = "ChkFileDelete"
        Me.ChkFileDelete.Size = New System.Drawing.Size(COL_REF_FILE_FULL, 16)
        Me.ChkFileDelete.TabIndex = 115
        Me.ChkFileDelete.TabStop = False
        Me.ChkFileDelete.Text = "削除"
        Me.objToolTip.SetToolTip(Me.ChkFileDelete, "削除されたファイルも一覧に表示")
        Me.ChkFileDelete.UseVisualStyleBackColor = True
        '
        'ChkFileSashi
        '
        Me.ChkFileSashi.AutoSize = True
        Me.ChkFileSashi.Location = New System.Drawing.Point(479, 78)
        Me.ChkFileSashi.Name = "ChkFileSashi"
        Me.ChkFileSashi.Size = New System.Drawing.Size(60, 16)
        Me.ChkFileSashi.TabIndex = 120
        Me.ChkFileSashi.TabStop = False
        Me.ChkFileSashi.Text = "差換え"
        Me.objToolTip.SetToolTip(Me.ChkFileSashi, "差し替えファイルのみ表示")
        Me.ChkFileSashi.UseVisualStyleBackColor = True
        '
        'cmdRefrashTree
        '
        Me.cmdRefrashTree.BackColor = System.Drawing.SystemColors.Control
        Me.cmdRefrashTree.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdRefrashTree.Location = New System.Drawing.Point(6, 124)
        Me.cmdRefrashTree.Name = "cmdRefrashTree"
        Me.cmdRefrashTree.Size = New System.Drawing.Size(COL_FOLDER_SHORT, COL_FOLDER_SHORT)
        Me.cmdRefrashTree.TabIndex = 216
        Me.cmdRefrashTree.TabStop = False
        Me.cmdRefrashTree.Text = "-"
        Me.objToolTip.SetToolTip(Me.cmdRefrashTree, "フォルダーツリーのリフレッシュ(条件考慮)")
        Me.cmdRefrashTree.UseVisualStyleBackColor = False
        '
        'cmdOpenFileType
        '
        Me.cmdOpenFileType.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOpenFileType.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdOpenFileType.Location = New System.Drawing.Point(480, 99)
        Me.cmdOpenFileType.Name = "cmdOpenFileType"
        Me.cmdOpenFileType.Size = New System.Drawing.Size(COL_確認状態背景, COL_FILEFULL_SHORT)
        Me.cmdOpenFileType.TabIndex = 217
        Me.cmdOpenFileType.TabStop = False
        Me.cmdOpenFileType.Text = "TYPE"
        Me.objToolTip.SetToolTip(Me.cmdOpenFileType, "ファイルタイプを登録")
        Me.cmdOpenFileType.UseVisualStyleBackColor = False
        '
        'cmdRefresh
        '
        Me.cmdRefresh.BackColor = System.Drawing.SystemColors.Control
        Me.cmdRefresh.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdRefresh.Image = My.Resources.Resources.wmploc_120
        Me.cmdRefresh.Location = New System.Drawing.Point(360, 79)
        Me.cmdRefresh.Name = "cmdRefresh"
        Me.cmdRefresh.Size = New System.Drawing.Size(COL_確認状態番号, COL_SINGLE_FLG)
        Me.cmdRefresh.TabIndex = 222
        Me.cmdRefresh.TabStop = False
        Me.objToolTip.SetToolTip(Me.cmdRefresh, "関連ファイル一覧")
        Me.cmdRefresh.UseVisualStyleBackColor = False
        '
        'cmdSettingFolder
        '
        Me.cmdSettingFolder.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSettingFolder.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdSettingFolder.Image = My.Resources.Resources.imageres_253
        Me.cmdSettingFolder.Location = New System.Drawing.Point(408, 79)
        Me.cmdSettingFolder.Name = "cmdSettingFolder"
        Me.cmdSettingFolder.Size = New System.Drawing.Size(51, COL_SINGLE_FLG)
        Me.cmdSettingFolder.TabIndex = 220
        Me.cmdSettingFolder.TabStop = False
        Me.objToolTip.SetToolTip(Me.cmdSettingFolder, "フォルダ毎の設定")
        Me.cmdSettingFolder.UseVisualStyleBackColor = False
        '
        'cmdFileTemplateRefresh
        '
        Me.cmdFileTemplateRefresh.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdFileTemplateRefresh.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdFileTemplateRefresh.Image = My.Resources.Resources.dsquery_2
        Me.cmdFileTemplateRefresh.Location = New System.Drawing.Point(757, 77)
        Me.cmdFileTemplateRefresh.Name = "cmdFileTemplateRefresh"
        Me.cmdFileTemplateRefresh.Size = New System.Drawing.Size(51, COL_FOLDER)
        Me.cmdFileTemplateRefresh.TabIndex = 216
        Me.cmdFileTemplateRefresh.TabStop = False
        Me.objToolTip.SetToolTip(Me.cmdFileTemplateRefresh, "templateフォルダの再表示")
        Me.cmdFileTemplateRefresh.UseVisualStyleBackColor = False
        '
        'cmdSerachFile
        '
        Me.cmdSerachFile.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdSerachFile.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdSerachFile.Image = My.Resources.Resources.iexplore_20
        Me.cmdSerachFile.Location = New System.Drawing.Point(611, 4)
        Me.cmdSerachFile.Name = "cmdSerachFile"
        Me.cmdSerachFile.Size = New System.Drawing.Size(51, COL_行背景)
        Me.cmdSerachFile.TabIndex = 80
        Me.cmdSerachFile.TabStop = False
        Me.objToolTip.SetToolTip(Me.cmdSerachFile, "ファイル一覧の検索")
        Me.cmdSerachFile.UseVisualStyleBackColor = False
        '
        'cmdSerchGrid
        '
        Me.cmdSerchGrid.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSerchGrid.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdSerchGrid.Image = My.Resources.Resources.dsquery_2
        Me.cmdSerchGrid.Location = New System.Drawing.Point(662, 4)
        Me.cmdSerchGrid.Name = "cmdSerchGrid"
        Me.cmdSerchGrid.Size = New System.Drawing.Size(52, COL_行背景)
        Me.cmdSerchGrid.TabIndex = 104
        Me.cmdSerchGrid.TabStop = False
        Me.objToolTip.SetToolTip(Me.cmdSerchGrid, "表示済みの一覧内のファイル検索")
        Me.cmdSerchGrid.UseVisualStyleBackColor = False
        '
        'cmdExcel
        '
        Me.cmdExcel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdExcel.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdExcel.Image = My.Resources.Resources.EXCEL_1
        Me.cmdExcel.Location = New System.Drawing.Point(840, 3)
        Me.cmdExcel.Name = "cmdExcel"
        Me.cmdExcel.Size = New System.Drawing.Size(51, COL_行背景)
        Me.cmdExcel.TabIndex = 103
        Me.cmdExcel.TabStop = False
        Me.objToolTip.SetToolTip(Me.cmdExcel, "Excel一覧の出力")
        Me.cmdExcel.UseVisualStyleBackColor = False
        '
        'cmdFolderView
        '
        Me.cmdFolderView.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFolderView.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdFolderView.Location = New System.Drawing.Point(COL_FILE_商標, 125)
        Me.cmdFolderView.Name = "cmdFolderView"
        Me.cmdFolderView.Size = New System.Drawing.Size(COL_FOLDER_SHORT, COL_FOLDER_SHORT)
        Me.cmdFolderView.TabIndex = 218
        Me.cmdFolderView.TabStop = False
        Me.cmdFolderView.Text = "F"
        Me.objToolTip.SetToolTip(Me.cmdFolderView, "フォルダーツリーの表示")
        Me.cmdFolderView.UseVisualStyleBackColor = False
        '
        'cmdFileRefOpen
        '
        Me.cmdFileRefOpen.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFileRefOpen.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdFileRefOpen.Location = New System.Drawing.Point(549, 124)
        Me.cmdFileRefOpen.Name = "cmdFileRefOpen"
        Me.cmdFileRefOpen.Size = New System.Drawing.Size(68, COL_FILEFULL_SHORT)
        Me.cmdFileRefOpen.TabIndex = 219
        Me.cmdFileRefOpen.TabStop = False
        Me.cmdFileRefOpen.Text = "関連開く"
        Me.objToolTip.SetToolTip(Me.cmdFileRefOpen, "関連ファイルを開きます")
        Me.cmdFileRefOpen.UseVisualStyleBackColor = False
        '
        'cmdClearBookMark
        '
        Me.cmdClearBookMark.BackColor = System.Drawing.Color.Silver
        Me.cmdClearBookMark.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdClearBookMark.Location = New System.Drawing.Point(223, 9)
        Me.cmdClearBookMark.Name = "cmdClearBookMark"
        Me.cmdClearBookMark.Size = New System.Drawing.Size(COL_FOLDER_ROOT, COL_FOLDER)
        Me.cmdClearBookMark.TabIndex = 224
        Me.cmdClearBookMark.TabStop = False
        Me.objToolTip.SetToolTip(Me.cmdClearBookMark, "BookMarkのクリア")
        Me.cmdClearBookMark.UseVisualStyleBackColor = False
        '
        'cmdOpenBookMark
        '
        Me.cmdOpenBookMark.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOpenBookMark.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdOpenBookMark.Location = New System.Drawing.Point(532, 99)
        Me.cmdOpenBookMark.Name = "cmdOpenBookMark"
        Me.cmdOpenBookMark.Size = New System.Drawing.Size(71, COL_FILEFULL_SHORT)
        Me.cmdOpenBookMark.TabIndex = 220
        Me.cmdOpenBookMark.TabStop = False
        Me.cmdOpenBookMark.Text = "BookMark"
        Me.objToolTip.SetToolTip(Me.cmdOpenBookMark, "BookMark / しおりの登録")
        Me.cmdOpenBookMark.UseVisualStyleBackColor = False
        '
        'cmdBookMarkCheck
        '
        Me.cmdBookMarkCheck.BackColor = System.Drawing.SystemColors.Control
        Me.cmdBookMarkCheck.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdBookMarkCheck.Location = New System.Drawing.Point(714, 9)
        Me.cmdBookMarkCheck.Name = "cmdBookMarkCheck"
        Me.cmdBookMarkCheck.Size = New System.Drawing.Size(92, COL_REF_FILE_FULL)
        Me.cmdBookMarkCheck.TabIndex = 226
        Me.cmdBookMarkCheck.TabStop = False
        Me.cmdBookMarkCheck.Text = "BookMark" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "最適化"
        Me.objToolTip.SetToolTip(Me.cmdBookMarkCheck, "BookMarkで使用されていないものを削除する")
        Me.cmdBookMarkCheck.UseVisualStyleBackColor = False
        '
        'txtShiori
        '
        Me.txtShiori.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtShiori.Location = New System.Drawing.Point(9, COL_BOOKMARK)
        Me.txtShiori.MaxLength = 50
        Me.txtShiori.Name = "txtShiori"
        Me.txtShiori.Size = New System.Drawing.Size(209, COL_ファイル属性コメント)
        Me.txtShiori.TabIndex = 227
        Me.txtShiori.TabStop = False
        Me.objToolTip.SetToolTip(Me.txtShiori, "\ 区切りで、And検索")
        Me.txtShiori.WordWrap = False
        '
        'txtBookMarkCurr
        '
        Me.txtBookMarkCurr.ForeColor = System.Drawing.Color.Blue
        Me.txtBookMarkCurr.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtBookMarkCurr.Location = New System.Drawing.Point(731, 116)
        Me.txtBookMarkCurr.MaxLength = 50
        Me.txtBookMarkCurr.Name = "txtBookMarkCurr"
        Me.txtBookMarkCurr.ReadOnly = True
        Me.txtBookMarkCurr.Size = New System.Drawing.Size(160, COL_ファイル属性コメント)
        Me.txtBookMarkCurr.TabIndex = 228
        Me.txtBookMarkCurr.TabStop = False
        Me.objToolTip.SetToolTip(Me.txtBookMarkCurr, "BookMark")
        Me.txtBookMarkCurr.WordWrap = False
        '
        'txtShioriCurr
        '
        Me.txtShioriCurr.ForeColor = System.Drawing.Color.Blue
        Me.txtShioriCurr.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtShioriCurr.Location = New System.Drawing.Point(897, 116)
        Me.txtShioriCurr.MaxLength = 50
        Me.txtShioriCurr.Name = "txtShioriCurr"
        Me.txtShioriCurr.ReadOnly = True
        Me.txtShioriCurr.Size = New System.Drawing.Size(165, COL_ファイル属性コメント)
        Me.txtShioriCurr.TabIndex = 229
        Me.txtShioriCurr.TabStop = False
        Me.objToolTip.SetToolTip(Me.txtShioriCurr, "しおり")
        Me.txtShioriCurr.WordWrap = False
        '
        'objTreeA
        '
        Me.objTreeA.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.objTreeA.Location = New System.Drawing.Point(COL_ファイル属性項目分類, 156)
        Me.objTreeA.Name = "objTreeA"
        Me.objTreeA.ShowNodeToolTips = True
        Me.objTreeA.Size = New System.Drawing.Size(121, 97)
        Me.objTreeA.TabIndex = 126
        Me.objTreeA.TabStop = False
        '
        'lstFolder
        '
        Me.lstFolder.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lstFolder.FormattingEnabled = True
        Me.lstFolder.Location = New System.Drawing.Point(COL_FILE_DELETE, 347)
        Me.lstFolder.Name = "lstFolder"
        Me.lstFolder.Size = New System.Drawing.Size(72, COL_ファイル属性件名)
        Me.lstFolder.TabIndex = 127
        Me.lstFolder.TabStop = False
        '
        'objStatus
        '
        Me.objStatus.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.objProgressBar, Me.lblMessageStatus})
        Me.objStatus.Location = New System.Drawing.Point(0, 746)
        Me.objStatus.Name = "objStatus"
        Me.objStatus.Size = New System.Drawing.Size(1671, COL_FOLDER_ROOT)
        Me.objStatus.TabIndex = 0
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
        Me.lblMessageStatus.Size = New System.Drawing.Size(COL_重複件数, COL_ファイル属性件名)
        Me.lblMessageStatus.Text = "-"
        '
        'objGrid
        '
        Me.objGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.objGrid.ContextMenuStrip = Me.objMenuEdit
        Me.objGrid.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.objGrid.Location = New System.Drawing.Point(1, 176)
        Me.objGrid.Name = "objGrid"
        Me.objGrid.RowTemplate.Height = COL_ファイル属性会社名
        Me.objGrid.Size = New System.Drawing.Size(242, 136)
        Me.objGrid.TabIndex = 77
        Me.objGrid.TabStop = False
        '
        'objMenuEdit
        '
        Me.objMenuEdit.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.objMenuSelect, Me.objMenuOpenRefDoc, Me.ToolStripSeparator1, Me.objMenuFolderOpen, Me.objMenuFileCopy, Me.objMenuCheckPoint, Me.objMenuComment, Me.objMenuInfo, Me.objMenuOpenHistory, Me.ToolStripMenuItem1, Me.objMenuSerch, Me.ToolStripMenuItem2, Me.objMenuFileProperties})
        Me.objMenuEdit.Name = "objMenuFolder"
        Me.objMenuEdit.Size = New System.Drawing.Size(206, 242)
        Me.objMenuEdit.Text = "属性の表示"
        '
        'objMenuSelect
        '
        Me.objMenuSelect.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.objMenuSelect.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.objMenuSelect01, Me.objMenuSelect02, Me.objMenuSelect03, Me.objMenuSelect04, Me.objMenuSelect05, Me.objMenuSelect06, Me.objMenuSelect07, Me.objMenuSelect00})
        Me.objMenuSelect.Name = "objMenuSelect"
        Me.objMenuSelect.Size = New System.Drawing.Size(205, COL_FOLDER_ROOT)
        Me.objMenuSelect.Text = "一括登録"
        '
        'objMenuSelect01
        '
        Me.objMenuSelect01.Name = "objMenuSelect01"
        Me.objMenuSelect01.Size = New System.Drawing.Size(190, COL_FOLDER_ROOT)
        Me.objMenuSelect01.Text = "01.中:初回確認"
        '
        'objMenuSelect02
        '
        Me.objMenuSelect02.Name = "objMenuSelect02"
        Me.objMenuSelect02.Size = New System.Drawing.Size(190, COL_FOLDER_ROOT)
        Me.objMenuSelect02.Text = "02.中:二回後確認"
        '
        'objMenuSelect03
        '
        Me.objMenuSelect03.Name = "objMenuSelect03"
        Me.objMenuSelect03.Size = New System.Drawing.Size(190, COL_FOLDER_ROOT)
        Me.objMenuSelect03.Text = "10.済:要修正(初回)"
        '
        'objMenuSelect04
        '
        Me.objMenuSelect04.Name = "objMenuSelect04"
        Me.objMenuSelect04.Size = New System.Drawing.Size(190, COL_FOLDER_ROOT)
        Me.objMenuSelect04.Text = "20.済:要修正(二回)"
        '
        'objMenuSelect05
        '
        Me.objMenuSelect05.Name = "objMenuSelect05"
        Me.objMenuSelect05.Size = New System.Drawing.Size(190, COL_FOLDER_ROOT)
        Me.objMenuSelect05.Text = "90.済:問題なし"
        '
        'objMenuSelect06
        '
        Me.objMenuSelect06.Name = "objMenuSelect06"
        Me.objMenuSelect06.Size = New System.Drawing.Size(190, COL_FOLDER_ROOT)
        Me.objMenuSelect06.Text = "91.済:問題なし(修正後)"
        '
        'objMenuSelect07
        '
        Me.objMenuSelect07.Name = "objMenuSelect07"
        Me.objMenuSelect07.Size = New System.Drawing.Size(190, COL_FOLDER_ROOT)
        Me.objMenuSelect07.Text = "99.済:対象外"
        '
        'objMenuSelect00
        '
        Me.objMenuSelect00.Name = "objMenuSelect00"
        Me.objMenuSelect00.Size = New System.Drawing.Size(190, COL_FOLDER_ROOT)
        Me.objMenuSelect00.Text = mMSG_00
        '
        'objMenuOpenRefDoc
        '
        Me.objMenuOpenRefDoc.Name = "objMenuOpenRefDoc"
        Me.objMenuOpenRefDoc.Size = New System.Drawing.Size(205, COL_FOLDER_ROOT)
        Me.objMenuOpenRefDoc.Text = "関連文書(テンプレート)"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(202, 6)
        '
        'objMenuFolderOpen
        '
        Me.objMenuFolderOpen.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.objMenuFolderOpen.Name = "objMenuFolderOpen"
        Me.objMenuFolderOpen.Size = New System.Drawing.Size(205, COL_FOLDER_ROOT)
        Me.objMenuFolderOpen.Text = "選択ファイルのフォルダを開く"
        '
        'objMenuFileCopy
        '
        Me.objMenuFileCopy.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.objMenuFileCopy.Name = "objMenuFileCopy"
        Me.objMenuFileCopy.Size = New System.Drawing.Size(205, COL_FOLDER_ROOT)
        Me.objMenuFileCopy.Text = "変更フォルダへ複写"
        '
        'objMenuCheckPoint
        '
        Me.objMenuCheckPoint.Name = "objMenuCheckPoint"
        Me.objMenuCheckPoint.Size = New System.Drawing.Size(205, COL_FOLDER_ROOT)
        Me.objMenuCheckPoint.Text = "確認(チェックポイント)"
        '
        'objMenuComment
        '
        Me.objMenuComment.Name = "objMenuComment"
        Me.objMenuComment.Size = New System.Drawing.Size(205, COL_FOLDER_ROOT)
        Me.objMenuComment.Text = "ファイルのコメント追加"
        '
        'objMenuInfo
        '
        Me.objMenuInfo.Name = "objMenuInfo"
        Me.objMenuInfo.Size = New System.Drawing.Size(205, COL_FOLDER_ROOT)
        Me.objMenuInfo.Text = "ファイル属性の変更"
        '
        'objMenuOpenHistory
        '
        Me.objMenuOpenHistory.Name = "objMenuOpenHistory"
        Me.objMenuOpenHistory.Size = New System.Drawing.Size(205, COL_FOLDER_ROOT)
        Me.objMenuOpenHistory.Text = "ファイルの差換え履歴"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(202, 6)
        '
        'objMenuSerch
        '
        Me.objMenuSerch.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.objMenuSerch.Name = "objMenuSerch"
        Me.objMenuSerch.Size = New System.Drawing.Size(205, COL_FOLDER_ROOT)
        Me.objMenuSerch.Text = "同一ファイル名の検索"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(202, 6)
        '
        'objMenuFileProperties
        '
        Me.objMenuFileProperties.Name = "objMenuFileProperties"
        Me.objMenuFileProperties.Size = New System.Drawing.Size(205, COL_FOLDER_ROOT)
        Me.objMenuFileProperties.Text = "ファイルのプロパティ"
        '
        'cmdClose
        '
        Me.cmdClose.BackColor = System.Drawing.Color.Silver
        Me.cmdClose.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdClose.Location = New System.Drawing.Point(1011, 3)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(51, COL_行背景)
        Me.cmdClose.TabIndex = 78
        Me.cmdClose.TabStop = False
        Me.cmdClose.Text = "閉じる"
        Me.cmdClose.UseVisualStyleBackColor = False
        '
        'txtFolderID
        '
        Me.txtFolderID.BackColor = System.Drawing.Color.Red
        Me.txtFolderID.ForeColor = System.Drawing.Color.White
        Me.txtFolderID.Location = New System.Drawing.Point(125, 203)
        Me.txtFolderID.Name = "txtFolderID"
        Me.txtFolderID.ReadOnly = True
        Me.txtFolderID.Size = New System.Drawing.Size(108, COL_ファイル属性コメント)
        Me.txtFolderID.TabIndex = 81
        Me.txtFolderID.TabStop = False
        Me.txtFolderID.Text = "フォルダID"
        '
        'lblMessage
        '
        Me.lblMessage.BackColor = System.Drawing.Color.Yellow
        Me.lblMessage.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMessage.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMessage.Location = New System.Drawing.Point(1095, COL_FILEOPEN)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.Size = New System.Drawing.Size(349, COL_リスト追加日)
        Me.lblMessage.TabIndex = 82
        Me.lblMessage.Text = "Message"
        Me.lblMessage.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtFolderChange
        '
        Me.txtFolderChange.BackColor = System.Drawing.Color.Red
        Me.txtFolderChange.ForeColor = System.Drawing.Color.White
        Me.txtFolderChange.Location = New System.Drawing.Point(125, 178)
        Me.txtFolderChange.Name = "txtFolderChange"
        Me.txtFolderChange.ReadOnly = True
        Me.txtFolderChange.Size = New System.Drawing.Size(108, COL_ファイル属性コメント)
        Me.txtFolderChange.TabIndex = 84
        Me.txtFolderChange.TabStop = False
        Me.txtFolderChange.Text = "変更保存フォルダ"
        '
        'cmbName
        '
        Me.cmbName.FormattingEnabled = True
        Me.cmbName.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.cmbName.Location = New System.Drawing.Point(87, 6)
        Me.cmbName.Name = "cmbName"
        Me.cmbName.Size = New System.Drawing.Size(133, COL_ファイル属性作成者)
        Me.cmbName.TabIndex = 86
        Me.cmbName.TabStop = False
        '
        'cmbFolder
        '
        Me.cmbFolder.FormattingEnabled = True
        Me.cmbFolder.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.cmbFolder.Location = New System.Drawing.Point(87, 76)
        Me.cmbFolder.Name = "cmbFolder"
        Me.cmbFolder.Size = New System.Drawing.Size(323, COL_ファイル属性作成者)
        Me.cmbFolder.TabIndex = 87
        Me.cmbFolder.TabStop = False
        '
        'cmbName2
        '
        Me.cmbName2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbName2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbName2.FormattingEnabled = True
        Me.cmbName2.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.cmbName2.Location = New System.Drawing.Point(226, 6)
        Me.cmbName2.Name = "cmbName2"
        Me.cmbName2.Size = New System.Drawing.Size(120, COL_ファイル属性作成者)
        Me.cmbName2.TabIndex = 90
        Me.cmbName2.TabStop = False
        '
        'TxtFolderRoot
        '
        Me.TxtFolderRoot.BackColor = System.Drawing.Color.Red
        Me.TxtFolderRoot.ForeColor = System.Drawing.Color.White
        Me.TxtFolderRoot.Location = New System.Drawing.Point(125, 228)
        Me.TxtFolderRoot.Name = "TxtFolderRoot"
        Me.TxtFolderRoot.ReadOnly = True
        Me.TxtFolderRoot.Size = New System.Drawing.Size(108, COL_ファイル属性コメント)
        Me.TxtFolderRoot.TabIndex = 91
        Me.TxtFolderRoot.TabStop = False
        Me.TxtFolderRoot.Text = "調査フォルダ・ルート"
        Me.TxtFolderRoot.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'panInfo
        '
        Me.panInfo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.panInfo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.panInfo.Controls.Add(Me.ChkAllDispFiles)
        Me.panInfo.Controls.Add(Me.Label7)
        Me.panInfo.Controls.Add(Me.rdoReadOnlyOff)
        Me.panInfo.Controls.Add(Me.rdoReadOnlyOn)
        Me.panInfo.Controls.Add(Me.Label6)
        Me.panInfo.Controls.Add(Me.cmbComment)
        Me.panInfo.Controls.Add(Me.cmbDiv)
        Me.panInfo.Controls.Add(Me.cmbSubject)
        Me.panInfo.Controls.Add(Me.cmbTitle)
        Me.panInfo.Controls.Add(Me.Label5)
        Me.panInfo.Controls.Add(Me.Label4)
        Me.panInfo.Controls.Add(Me.Label3)
        Me.panInfo.Controls.Add(Me.Label2)
        Me.panInfo.Controls.Add(Me.cmdCloseInfo)
        Me.panInfo.Controls.Add(Me.cmdUpdateInfo)
        Me.panInfo.Location = New System.Drawing.Point(1095, 478)
        Me.panInfo.Name = "panInfo"
        Me.panInfo.Size = New System.Drawing.Size(352, 234)
        Me.panInfo.TabIndex = 93
        '
        'ChkAllDispFiles
        '
        Me.ChkAllDispFiles.AutoSize = True
        Me.ChkAllDispFiles.Location = New System.Drawing.Point(70, COL_状態PREV)
        Me.ChkAllDispFiles.Name = "ChkAllDispFiles"
        Me.ChkAllDispFiles.Size = New System.Drawing.Size(204, 16)
        Me.ChkAllDispFiles.TabIndex = 108
        Me.ChkAllDispFiles.TabStop = False
        Me.ChkAllDispFiles.Text = "すべての表示データに対して更新"
        Me.ChkAllDispFiles.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.ForeColor = System.Drawing.Color.Green
        Me.Label7.Location = New System.Drawing.Point(68, 189)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(209, COL_重複件数)
        Me.Label7.TabIndex = 107
        Me.Label7.Text = "※　@空白@は、各項目を初期化します"
        '
        'rdoReadOnlyOff
        '
        Me.rdoReadOnlyOff.AutoSize = True
        Me.rdoReadOnlyOff.Location = New System.Drawing.Point(202, 206)
        Me.rdoReadOnlyOff.Name = "rdoReadOnlyOff"
        Me.rdoReadOnlyOff.Size = New System.Drawing.Size(119, 16)
        Me.rdoReadOnlyOff.TabIndex = 106
        Me.rdoReadOnlyOff.Text = "読み取り専用=Off"
        Me.rdoReadOnlyOff.UseVisualStyleBackColor = True
        '
        'rdoReadOnlyOn
        '
        Me.rdoReadOnlyOn.AutoSize = True
        Me.rdoReadOnlyOn.Location = New System.Drawing.Point(70, 206)
        Me.rdoReadOnlyOn.Name = "rdoReadOnlyOn"
        Me.rdoReadOnlyOn.Size = New System.Drawing.Size(113, 16)
        Me.rdoReadOnlyOn.TabIndex = 105
        Me.rdoReadOnlyOn.Text = "読み取り専用=On"
        Me.rdoReadOnlyOn.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.Color.Green
        Me.Label6.Location = New System.Drawing.Point(68, 171)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(245, COL_重複件数)
        Me.Label6.TabIndex = 104
        Me.Label6.Text = "※　件名=@FILE_ID@は、ファイルIDをセット"
        '
        'cmbComment
        '
        Me.cmbComment.FormattingEnabled = True
        Me.cmbComment.Location = New System.Drawing.Point(70, 142)
        Me.cmbComment.Name = "cmbComment"
        Me.cmbComment.Size = New System.Drawing.Size(268, COL_ファイル属性作成者)
        Me.cmbComment.TabIndex = 103
        Me.cmbComment.TabStop = False
        '
        'cmbDiv
        '
        Me.cmbDiv.FormattingEnabled = True
        Me.cmbDiv.Location = New System.Drawing.Point(70, 113)
        Me.cmbDiv.Name = "cmbDiv"
        Me.cmbDiv.Size = New System.Drawing.Size(268, COL_ファイル属性作成者)
        Me.cmbDiv.TabIndex = 102
        Me.cmbDiv.TabStop = False
        '
        'cmbSubject
        '
        Me.cmbSubject.FormattingEnabled = True
        Me.cmbSubject.Location = New System.Drawing.Point(70, 87)
        Me.cmbSubject.Name = "cmbSubject"
        Me.cmbSubject.Size = New System.Drawing.Size(268, COL_ファイル属性作成者)
        Me.cmbSubject.TabIndex = 101
        Me.cmbSubject.TabStop = False
        '
        'cmbTitle
        '
        Me.cmbTitle.FormattingEnabled = True
        Me.cmbTitle.Location = New System.Drawing.Point(70, 61)
        Me.cmbTitle.Name = "cmbTitle"
        Me.cmbTitle.Size = New System.Drawing.Size(268, COL_ファイル属性作成者)
        Me.cmbTitle.TabIndex = 100
        Me.cmbTitle.TabStop = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(9, 145)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(53, COL_重複件数)
        Me.Label5.TabIndex = 99
        Me.Label5.Text = "コメント"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(7, 116)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(53, COL_重複件数)
        Me.Label4.TabIndex = 98
        Me.Label4.Text = "項目分類"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(7, 90)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(COL_FILE_EDIT, COL_重複件数)
        Me.Label3.TabIndex = 97
        Me.Label3.Text = "件名"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(7, 64)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(53, COL_重複件数)
        Me.Label2.TabIndex = 96
        Me.Label2.Text = "タイトル"
        '
        'cmdCloseInfo
        '
        Me.cmdCloseInfo.BackColor = System.Drawing.Color.Silver
        Me.cmdCloseInfo.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdCloseInfo.Location = New System.Drawing.Point(289, 3)
        Me.cmdCloseInfo.Name = "cmdCloseInfo"
        Me.cmdCloseInfo.Size = New System.Drawing.Size(51, COL_FILEFULL)
        Me.cmdCloseInfo.TabIndex = 95
        Me.cmdCloseInfo.TabStop = False
        Me.cmdCloseInfo.Text = "閉じる"
        Me.cmdCloseInfo.UseVisualStyleBackColor = False
        '
        'cmdUpdateInfo
        '
        Me.cmdUpdateInfo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cmdUpdateInfo.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdUpdateInfo.Location = New System.Drawing.Point(193, 3)
        Me.cmdUpdateInfo.Name = "cmdUpdateInfo"
        Me.cmdUpdateInfo.Size = New System.Drawing.Size(90, COL_FILEFULL)
        Me.cmdUpdateInfo.TabIndex = 94
        Me.cmdUpdateInfo.TabStop = False
        Me.cmdUpdateInfo.Text = "属性更新"
        Me.cmdUpdateInfo.UseVisualStyleBackColor = False
        '
        'panComment
        '
        Me.panComment.BackColor = System.Drawing.Color.Lavender
        Me.panComment.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.panComment.Controls.Add(Me.cmdClearFileCommentInput)
        Me.panComment.Controls.Add(Me.cmdRef02)
        Me.panComment.Controls.Add(Me.cmdRef01)
        Me.panComment.Controls.Add(Me.cmdListAdd02)
        Me.panComment.Controls.Add(Me.cmdDeleteFileComment)
        Me.panComment.Controls.Add(Me.cmdAddNew)
        Me.panComment.Controls.Add(Me.TxtFileComment02)
        Me.panComment.Controls.Add(Me.txtCommentId)
        Me.panComment.Controls.Add(Me.cmbCommentStatus)
        Me.panComment.Controls.Add(Me.cmdFindComment)
        Me.panComment.Controls.Add(Me.cmdListAdd01)
        Me.panComment.Controls.Add(Me.TxtFileComment01)
        Me.panComment.Controls.Add(Me.cmdUpdateComment)
        Me.panComment.Controls.Add(Me.cmdCloseComment)
        Me.panComment.Controls.Add(Me.PanCommentList)
        Me.panComment.Controls.Add(Me.lstFileComment)
        Me.panComment.Location = New System.Drawing.Point(248, 157)
        Me.panComment.Name = "panComment"
        Me.panComment.Size = New System.Drawing.Size(814, 164)
        Me.panComment.TabIndex = 96
        '
        'cmdClearFileCommentInput
        '
        Me.cmdClearFileCommentInput.BackColor = System.Drawing.Color.Gray
        Me.cmdClearFileCommentInput.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdClearFileCommentInput.ForeColor = System.Drawing.Color.White
        Me.cmdClearFileCommentInput.Location = New System.Drawing.Point(136, 55)
        Me.cmdClearFileCommentInput.Name = "cmdClearFileCommentInput"
        Me.cmdClearFileCommentInput.Size = New System.Drawing.Size(COL_ファイル属性作成者, COL_ファイル属性作成者)
        Me.cmdClearFileCommentInput.TabIndex = 220
        Me.cmdClearFileCommentInput.TabStop = False
        Me.cmdClearFileCommentInput.UseVisualStyleBackColor = False
        '
        'cmdDeleteFileComment
        '
        Me.cmdDeleteFileComment.BackColor = System.Drawing.Color.Gray
        Me.cmdDeleteFileComment.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdDeleteFileComment.ForeColor = System.Drawing.Color.White
        Me.cmdDeleteFileComment.Location = New System.Drawing.Point(148, 3)
        Me.cmdDeleteFileComment.Name = "cmdDeleteFileComment"
        Me.cmdDeleteFileComment.Size = New System.Drawing.Size(51, COL_FILEFULL)
        Me.cmdDeleteFileComment.TabIndex = 216
        Me.cmdDeleteFileComment.TabStop = False
        Me.cmdDeleteFileComment.Text = "削除"
        Me.cmdDeleteFileComment.UseVisualStyleBackColor = False
        '
        'cmdAddNew
        '
        Me.cmdAddNew.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cmdAddNew.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdAddNew.Location = New System.Drawing.Point(65, 3)
        Me.cmdAddNew.Name = "cmdAddNew"
        Me.cmdAddNew.Size = New System.Drawing.Size(78, COL_FILEFULL)
        Me.cmdAddNew.TabIndex = 215
        Me.cmdAddNew.TabStop = False
        Me.cmdAddNew.Text = "新規追加"
        Me.cmdAddNew.UseVisualStyleBackColor = False
        '
        'cmdFindComment
        '
        Me.cmdFindComment.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdFindComment.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdFindComment.Location = New System.Drawing.Point(5, 3)
        Me.cmdFindComment.Name = "cmdFindComment"
        Me.cmdFindComment.Size = New System.Drawing.Size(51, COL_FILEFULL)
        Me.cmdFindComment.TabIndex = 100
        Me.cmdFindComment.TabStop = False
        Me.cmdFindComment.Text = "読込"
        Me.cmdFindComment.UseVisualStyleBackColor = False
        '
        'cmdUpdateComment
        '
        Me.cmdUpdateComment.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cmdUpdateComment.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdUpdateComment.Location = New System.Drawing.Point(307, 3)
        Me.cmdUpdateComment.Name = "cmdUpdateComment"
        Me.cmdUpdateComment.Size = New System.Drawing.Size(95, COL_FILEFULL)
        Me.cmdUpdateComment.TabIndex = 98
        Me.cmdUpdateComment.TabStop = False
        Me.cmdUpdateComment.Text = "コメント保存"
        Me.cmdUpdateComment.UseVisualStyleBackColor = False
        '
        'cmdCloseComment
        '
        Me.cmdCloseComment.BackColor = System.Drawing.Color.Silver
        Me.cmdCloseComment.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdCloseComment.Location = New System.Drawing.Point(408, 3)
        Me.cmdCloseComment.Name = "cmdCloseComment"
        Me.cmdCloseComment.Size = New System.Drawing.Size(51, COL_FILEFULL)
        Me.cmdCloseComment.TabIndex = 97
        Me.cmdCloseComment.TabStop = False
        Me.cmdCloseComment.Text = "閉じる"
        Me.cmdCloseComment.UseVisualStyleBackColor = False
        '
        'PanCommentList
        '
        Me.PanCommentList.BackColor = System.Drawing.SystemColors.Control
        Me.PanCommentList.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanCommentList.Controls.Add(Me.cmdDeleteCommentList)
        Me.PanCommentList.Controls.Add(Me.cmdCloseList)
        Me.PanCommentList.Controls.Add(Me.LstCommentList)
        Me.PanCommentList.Controls.Add(Me.cmdSet)
        Me.PanCommentList.Location = New System.Drawing.Point(544, 64)
        Me.PanCommentList.Name = "PanCommentList"
        Me.PanCommentList.Size = New System.Drawing.Size(352, 147)
        Me.PanCommentList.TabIndex = 99
        '
        'cmdCloseList
        '
        Me.cmdCloseList.BackColor = System.Drawing.Color.Silver
        Me.cmdCloseList.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdCloseList.Location = New System.Drawing.Point(287, 0)
        Me.cmdCloseList.Name = "cmdCloseList"
        Me.cmdCloseList.Size = New System.Drawing.Size(51, COL_FILEFULL)
        Me.cmdCloseList.TabIndex = 102
        Me.cmdCloseList.TabStop = False
        Me.cmdCloseList.Text = "閉じる"
        Me.cmdCloseList.UseVisualStyleBackColor = False
        '
        'TxtFileNmCurr
        '
        Me.TxtFileNmCurr.BackColor = System.Drawing.Color.Navy
        Me.TxtFileNmCurr.ForeColor = System.Drawing.Color.White
        Me.TxtFileNmCurr.Location = New System.Drawing.Point(125, 126)
        Me.TxtFileNmCurr.Name = "TxtFileNmCurr"
        Me.TxtFileNmCurr.ReadOnly = True
        Me.TxtFileNmCurr.Size = New System.Drawing.Size(347, COL_ファイル属性コメント)
        Me.TxtFileNmCurr.TabIndex = 210
        Me.TxtFileNmCurr.TabStop = False
        '
        'cmbName3
        '
        Me.cmbName3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbName3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbName3.FormattingEnabled = True
        Me.cmbName3.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.cmbName3.Location = New System.Drawing.Point(352, 6)
        Me.cmbName3.Name = "cmbName3"
        Me.cmbName3.Size = New System.Drawing.Size(120, COL_ファイル属性作成者)
        Me.cmbName3.TabIndex = 97
        Me.cmbName3.TabStop = False
        '
        'cmbStatus
        '
        Me.cmbStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbStatus.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmbStatus.FormattingEnabled = True
        Me.cmbStatus.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.cmbStatus.Location = New System.Drawing.Point(102, 101)
        Me.cmbStatus.Name = "cmbStatus"
        Me.cmbStatus.Size = New System.Drawing.Size(120, COL_ファイル属性作成者)
        Me.cmbStatus.TabIndex = 101
        Me.cmbStatus.TabStop = False
        '
        'lblMessageUpdate
        '
        Me.lblMessageUpdate.BackColor = System.Drawing.Color.Red
        Me.lblMessageUpdate.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMessageUpdate.ForeColor = System.Drawing.Color.Yellow
        Me.lblMessageUpdate.Location = New System.Drawing.Point(897, 51)
        Me.lblMessageUpdate.Name = "lblMessageUpdate"
        Me.lblMessageUpdate.Size = New System.Drawing.Size(159, COL_ファイル属性会社名)
        Me.lblMessageUpdate.TabIndex = 102
        Me.lblMessageUpdate.Text = "[保続]を押してください"
        Me.lblMessageUpdate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ChkStatus01
        '
        Me.ChkStatus01.AutoSize = True
        Me.ChkStatus01.Location = New System.Drawing.Point(COL_ファイル属性項目分類, 142)
        Me.ChkStatus01.Name = "ChkStatus01"
        Me.ChkStatus01.Size = New System.Drawing.Size(114, 16)
        Me.ChkStatus01.TabIndex = 107
        Me.ChkStatus01.TabStop = False
        Me.ChkStatus01.Text = "012345678901234"
        Me.ChkStatus01.UseVisualStyleBackColor = True
        '
        'ChkStatus02
        '
        Me.ChkStatus02.AutoSize = True
        Me.ChkStatus02.Location = New System.Drawing.Point(135, 142)
        Me.ChkStatus02.Name = "ChkStatus02"
        Me.ChkStatus02.Size = New System.Drawing.Size(114, 16)
        Me.ChkStatus02.TabIndex = 108
        Me.ChkStatus02.TabStop = False
        Me.ChkStatus02.Text = "012345678901234"
        Me.ChkStatus02.UseVisualStyleBackColor = True
        '
        'ChkStatus03
        '
        Me.ChkStatus03.AutoSize = True
        Me.ChkStatus03.Location = New System.Drawing.Point(253, 142)
        Me.ChkStatus03.Name = "ChkStatus03"
        Me.ChkStatus03.Size = New System.Drawing.Size(114, 16)
        Me.ChkStatus03.TabIndex = 109
        Me.ChkStatus03.TabStop = False
        Me.ChkStatus03.Text = "012345678901234"
        Me.ChkStatus03.UseVisualStyleBackColor = True
        '
        'ChkStatus04
        '
        Me.ChkStatus04.AutoSize = True
        Me.ChkStatus04.Location = New System.Drawing.Point(371, 142)
        Me.ChkStatus04.Name = "ChkStatus04"
        Me.ChkStatus04.Size = New System.Drawing.Size(114, 16)
        Me.ChkStatus04.TabIndex = 110
        Me.ChkStatus04.TabStop = False
        Me.ChkStatus04.Text = "012345678901234"
        Me.ChkStatus04.UseVisualStyleBackColor = True
        '
        'ChkStatus05
        '
        Me.ChkStatus05.AutoSize = True
        Me.ChkStatus05.Location = New System.Drawing.Point(COL_ファイル属性項目分類, 161)
        Me.ChkStatus05.Name = "ChkStatus05"
        Me.ChkStatus05.Size = New System.Drawing.Size(114, 16)
        Me.ChkStatus05.TabIndex = 111
        Me.ChkStatus05.TabStop = False
        Me.ChkStatus05.Text = "012345678901234"
        Me.ChkStatus05.UseVisualStyleBackColor = True
        '
        'ChkStatus06
        '
        Me.ChkStatus06.AutoSize = True
        Me.ChkStatus06.Location = New System.Drawing.Point(135, 161)
        Me.ChkStatus06.Name = "ChkStatus06"
        Me.ChkStatus06.Size = New System.Drawing.Size(114, 16)
        Me.ChkStatus06.TabIndex = 112
        Me.ChkStatus06.TabStop = False
        Me.ChkStatus06.Text = "012345678901234"
        Me.ChkStatus06.UseVisualStyleBackColor = True
        '
        'ChkStatus07
        '
        Me.ChkStatus07.AutoSize = True
        Me.ChkStatus07.Location = New System.Drawing.Point(253, 161)
        Me.ChkStatus07.Name = "ChkStatus07"
        Me.ChkStatus07.Size = New System.Drawing.Size(114, 16)
        Me.ChkStatus07.TabIndex = 113
        Me.ChkStatus07.TabStop = False
        Me.ChkStatus07.Text = "012345678901234"
        Me.ChkStatus07.UseVisualStyleBackColor = True
        '
        'ChkCheck00
        '
        Me.ChkCheck00.AutoSize = True
        Me.ChkCheck00.Location = New System.Drawing.Point(371, 161)
        Me.ChkCheck00.Name = "ChkCheck00"
        Me.ChkCheck00.Size = New System.Drawing.Size(132, 16)
        Me.ChkCheck00.TabIndex = 117
        Me.ChkCheck00.TabStop = False
        Me.ChkCheck00.Text = "未処理(未チェック)"
        Me.ChkCheck00.UseVisualStyleBackColor = True
        '
        'cmdStop
        '
        Me.cmdStop.BackColor = System.Drawing.Color.Red
        Me.cmdStop.ForeColor = System.Drawing.Color.White
        Me.cmdStop.Location = New System.Drawing.Point(254, 7)
        Me.cmdStop.Name = "cmdStop"
        Me.cmdStop.Size = New System.Drawing.Size(51, COL_確認状態番号)
        Me.cmdStop.TabIndex = 118
        Me.cmdStop.Text = "中止"
        Me.cmdStop.UseVisualStyleBackColor = False
        '
        'txtFolderSashi
        '
        Me.txtFolderSashi.BackColor = System.Drawing.Color.Red
        Me.txtFolderSashi.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtFolderSashi.ForeColor = System.Drawing.Color.White
        Me.txtFolderSashi.Location = New System.Drawing.Point(125, 253)
        Me.txtFolderSashi.Multiline = True
        Me.txtFolderSashi.Name = "txtFolderSashi"
        Me.txtFolderSashi.ReadOnly = True
        Me.txtFolderSashi.Size = New System.Drawing.Size(108, COL_ファイル属性作成者)
        Me.txtFolderSashi.TabIndex = 119
        Me.txtFolderSashi.Text = "差換え"
        '
        'txtSerchYMDLast
        '
        Me.txtSerchYMDLast.BackColor = System.Drawing.Color.Red
        Me.txtSerchYMDLast.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtSerchYMDLast.ForeColor = System.Drawing.Color.White
        Me.txtSerchYMDLast.Location = New System.Drawing.Point(125, 279)
        Me.txtSerchYMDLast.Multiline = True
        Me.txtSerchYMDLast.Name = "txtSerchYMDLast"
        Me.txtSerchYMDLast.ReadOnly = True
        Me.txtSerchYMDLast.Size = New System.Drawing.Size(108, COL_ファイル属性作成者)
        Me.txtSerchYMDLast.TabIndex = 122
        Me.txtSerchYMDLast.Text = "調査・最終日"
        '
        'panWhere
        '
        Me.panWhere.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panWhere.Controls.Add(Me.cmbWhereBookMark)
        Me.panWhere.Controls.Add(Me.cmdOpenBookMark)
        Me.panWhere.Controls.Add(Me.cmdFileRefOpen)
        Me.panWhere.Controls.Add(Me.cmdFolderView)
        Me.panWhere.Controls.Add(Me.cmdStop)
        Me.panWhere.Controls.Add(Me.cmdOpenFileType)
        Me.panWhere.Controls.Add(Me.cmdRefrashTree)
        Me.panWhere.Controls.Add(Me.cmdGridMulti)
        Me.panWhere.Controls.Add(Me.cmdGridWidth)
        Me.panWhere.Controls.Add(Me.cmdDivStatus)
        Me.panWhere.Controls.Add(Me.cmdFileRef)
        Me.panWhere.Controls.Add(Me.cmdComment)
        Me.panWhere.Controls.Add(Me.cmdWhereExtend)
        Me.panWhere.Controls.Add(Me.ChkTodayUpdate)
        Me.panWhere.Controls.Add(Me.cmbWhereComment2)
        Me.panWhere.Controls.Add(Me.cmbWhereComment1)
        Me.panWhere.Controls.Add(Me.lblComment)
        Me.panWhere.Controls.Add(Me.cmbFolderWhere)
        Me.panWhere.Controls.Add(Me.TxtFileIDWhere)
        Me.panWhere.Controls.Add(Me.cmbExtend)
        Me.panWhere.Controls.Add(Me.cmdWhereClearName)
        Me.panWhere.Controls.Add(Me.TxtFileNmCurr)
        Me.panWhere.Controls.Add(Me.TxtFileIDCurr)
        Me.panWhere.Controls.Add(Me.cmbFontSize)
        Me.panWhere.Controls.Add(Me.ChkFileSashi)
        Me.panWhere.Controls.Add(Me.ChkFileDelete)
        Me.panWhere.Controls.Add(Me.lblFile)
        Me.panWhere.Controls.Add(Me.cmdSerachFile)
        Me.panWhere.Controls.Add(Me.cmbName)
        Me.panWhere.Controls.Add(Me.cmbFolder)
        Me.panWhere.Controls.Add(Me.lblFolder)
        Me.panWhere.Controls.Add(Me.cmbName2)
        Me.panWhere.Controls.Add(Me.cmbName3)
        Me.panWhere.Controls.Add(Me.txtFileNm)
        Me.panWhere.Controls.Add(Me.TxtNum)
        Me.panWhere.Controls.Add(Me.ChkNewFile)
        Me.panWhere.Controls.Add(Me.lblStat)
        Me.panWhere.Controls.Add(Me.cmbStatus)
        Me.panWhere.Controls.Add(Me.Chk3Day)
        Me.panWhere.Controls.Add(Me.ChkToday)
        Me.panWhere.Controls.Add(Me.cmdWhereClearAll)
        Me.panWhere.Controls.Add(Me.cmdSerchGrid)
        Me.panWhere.Controls.Add(Me.ChkTree)
        Me.panWhere.Location = New System.Drawing.Point(1, 1)
        Me.panWhere.Name = "panWhere"
        Me.panWhere.Size = New System.Drawing.Size(724, 153)
        Me.panWhere.TabIndex = 124
        '
        'cmbWhereBookMark
        '
        Me.cmbWhereBookMark.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbWhereBookMark.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbWhereBookMark.FormattingEnabled = True
        Me.cmbWhereBookMark.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.cmbWhereBookMark.Location = New System.Drawing.Point(475, COL_FILE_DELETE)
        Me.cmbWhereBookMark.Name = "cmbWhereBookMark"
        Me.cmbWhereBookMark.Size = New System.Drawing.Size(104, COL_ファイル属性作成者)
        Me.cmbWhereBookMark.TabIndex = 221
        Me.cmbWhereBookMark.TabStop = False
        '
        'cmbWhereComment2
        '
        Me.cmbWhereComment2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbWhereComment2.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmbWhereComment2.FormattingEnabled = True
        Me.cmbWhereComment2.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.cmbWhereComment2.Location = New System.Drawing.Point(290, 53)
        Me.cmbWhereComment2.Name = "cmbWhereComment2"
        Me.cmbWhereComment2.Size = New System.Drawing.Size(182, COL_ファイル属性作成者)
        Me.cmbWhereComment2.TabIndex = 136
        Me.cmbWhereComment2.TabStop = False
        '
        'cmbWhereComment1
        '
        Me.cmbWhereComment1.FormattingEnabled = True
        Me.cmbWhereComment1.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.cmbWhereComment1.Location = New System.Drawing.Point(87, 53)
        Me.cmbWhereComment1.Name = "cmbWhereComment1"
        Me.cmbWhereComment1.Size = New System.Drawing.Size(197, COL_ファイル属性作成者)
        Me.cmbWhereComment1.TabIndex = 135
        Me.cmbWhereComment1.TabStop = False
        '
        'cmbExtend
        '
        Me.cmbExtend.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbExtend.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmbExtend.FormattingEnabled = True
        Me.cmbExtend.Location = New System.Drawing.Point(411, COL_FILE_DELETE)
        Me.cmbExtend.Name = "cmbExtend"
        Me.cmbExtend.Size = New System.Drawing.Size(61, COL_ファイル属性作成者)
        Me.cmbExtend.TabIndex = 129
        Me.cmbExtend.TabStop = False
        '
        'ChkTree
        '
        Me.ChkTree.AutoSize = True
        Me.ChkTree.Location = New System.Drawing.Point(6, 103)
        Me.ChkTree.Name = "ChkTree"
        Me.ChkTree.Size = New System.Drawing.Size(60, 16)
        Me.ChkTree.TabIndex = 127
        Me.ChkTree.TabStop = False
        Me.ChkTree.Text = "ツリー"
        Me.ChkTree.UseVisualStyleBackColor = True
        '
        'lblReadOnly
        '
        Me.lblReadOnly.BackColor = System.Drawing.Color.Black
        Me.lblReadOnly.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblReadOnly.ForeColor = System.Drawing.Color.Yellow
        Me.lblReadOnly.Location = New System.Drawing.Point(731, 135)
        Me.lblReadOnly.Name = "lblReadOnly"
        Me.lblReadOnly.Size = New System.Drawing.Size(119, COL_ファイル属性項目分類)
        Me.lblReadOnly.TabIndex = 214
        Me.lblReadOnly.Text = "MODE : Read Only"
        Me.lblReadOnly.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TxtFolderRootClick
        '
        Me.TxtFolderRootClick.BackColor = System.Drawing.Color.Navy
        Me.TxtFolderRootClick.ForeColor = System.Drawing.Color.White
        Me.TxtFolderRootClick.Location = New System.Drawing.Point(1, 155)
        Me.TxtFolderRootClick.Name = "TxtFolderRootClick"
        Me.TxtFolderRootClick.ReadOnly = True
        Me.TxtFolderRootClick.Size = New System.Drawing.Size(232, COL_ファイル属性コメント)
        Me.TxtFolderRootClick.TabIndex = 128
        Me.TxtFolderRootClick.TabStop = False
        '
        'panCheckPoint
        '
        Me.panCheckPoint.BackColor = System.Drawing.Color.Lavender
        Me.panCheckPoint.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.panCheckPoint.Controls.Add(Me.cmdClearCheckPoint)
        Me.panCheckPoint.Controls.Add(Me.cmdUpdateCheckPoint)
        Me.panCheckPoint.Controls.Add(Me.txtCheckPoint)
        Me.panCheckPoint.Controls.Add(Me.cmdCheckPointClose)
        Me.panCheckPoint.Location = New System.Drawing.Point(1095, 250)
        Me.panCheckPoint.Name = "panCheckPoint"
        Me.panCheckPoint.Size = New System.Drawing.Size(352, 222)
        Me.panCheckPoint.TabIndex = 129
        '
        'cmdUpdateCheckPoint
        '
        Me.cmdUpdateCheckPoint.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cmdUpdateCheckPoint.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdUpdateCheckPoint.Location = New System.Drawing.Point(168, 2)
        Me.cmdUpdateCheckPoint.Name = "cmdUpdateCheckPoint"
        Me.cmdUpdateCheckPoint.Size = New System.Drawing.Size(113, COL_FILEFULL)
        Me.cmdUpdateCheckPoint.TabIndex = 104
        Me.cmdUpdateCheckPoint.TabStop = False
        Me.cmdUpdateCheckPoint.Text = "確認状態の保存"
        Me.cmdUpdateCheckPoint.UseVisualStyleBackColor = False
        '
        'txtCheckPoint
        '
        Me.txtCheckPoint.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtCheckPoint.Location = New System.Drawing.Point(COL_重複件数, COL_FILE_COMP)
        Me.txtCheckPoint.MaxLength = 50
        Me.txtCheckPoint.Multiline = True
        Me.txtCheckPoint.Name = "txtCheckPoint"
        Me.txtCheckPoint.Size = New System.Drawing.Size(326, 180)
        Me.txtCheckPoint.TabIndex = 103
        Me.txtCheckPoint.TabStop = False
        '
        'cmdCheckPointClose
        '
        Me.cmdCheckPointClose.BackColor = System.Drawing.Color.Silver
        Me.cmdCheckPointClose.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdCheckPointClose.Location = New System.Drawing.Point(287, 2)
        Me.cmdCheckPointClose.Name = "cmdCheckPointClose"
        Me.cmdCheckPointClose.Size = New System.Drawing.Size(51, COL_FILEFULL)
        Me.cmdCheckPointClose.TabIndex = 102
        Me.cmdCheckPointClose.TabStop = False
        Me.cmdCheckPointClose.Text = "閉じる"
        Me.cmdCheckPointClose.UseVisualStyleBackColor = False
        '
        'panFileSetting
        '
        Me.panFileSetting.BackColor = System.Drawing.Color.Lavender
        Me.panFileSetting.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.panFileSetting.Controls.Add(Me.chkDelColumn)
        Me.panFileSetting.Controls.Add(Me.chkFileNameYMD)
        Me.panFileSetting.Controls.Add(Me.Label9)
        Me.panFileSetting.Controls.Add(Me.cmdSaveFileSetting)
        Me.panFileSetting.Controls.Add(Me.txtFileSettingPut)
        Me.panFileSetting.Controls.Add(Me.cmdCloseFileSetting)
        Me.panFileSetting.Location = New System.Drawing.Point(526, 629)
        Me.panFileSetting.Name = "panFileSetting"
        Me.panFileSetting.Size = New System.Drawing.Size(352, 132)
        Me.panFileSetting.TabIndex = 135
        '
        'chkDelColumn
        '
        Me.chkDelColumn.AutoSize = True
        Me.chkDelColumn.Location = New System.Drawing.Point(92, 87)
        Me.chkDelColumn.Name = "chkDelColumn"
        Me.chkDelColumn.Size = New System.Drawing.Size(174, 16)
        Me.chkDelColumn.TabIndex = 137
        Me.chkDelColumn.TabStop = False
        Me.chkDelColumn.Text = "確認(H)列以降は出力しない"
        Me.chkDelColumn.UseVisualStyleBackColor = True
        '
        'chkFileNameYMD
        '
        Me.chkFileNameYMD.AutoSize = True
        Me.chkFileNameYMD.Location = New System.Drawing.Point(92, 65)
        Me.chkFileNameYMD.Name = "chkFileNameYMD"
        Me.chkFileNameYMD.Size = New System.Drawing.Size(168, 16)
        Me.chkFileNameYMD.TabIndex = 136
        Me.chkFileNameYMD.TabStop = False
        Me.chkFileNameYMD.Text = "ファイル名に年月日を付与"
        Me.chkFileNameYMD.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(2, COL_しおり)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(89, COL_重複件数)
        Me.Label9.TabIndex = 135
        Me.Label9.Text = "ファイル出力名"
        '
        'cmdSaveFileSetting
        '
        Me.cmdSaveFileSetting.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cmdSaveFileSetting.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdSaveFileSetting.Location = New System.Drawing.Point(233, 3)
        Me.cmdSaveFileSetting.Name = "cmdSaveFileSetting"
        Me.cmdSaveFileSetting.Size = New System.Drawing.Size(50, COL_FILEFULL)
        Me.cmdSaveFileSetting.TabIndex = 134
        Me.cmdSaveFileSetting.TabStop = False
        Me.cmdSaveFileSetting.Text = "保存"
        Me.cmdSaveFileSetting.UseVisualStyleBackColor = False
        '
        'cmdCloseFileSetting
        '
        Me.cmdCloseFileSetting.BackColor = System.Drawing.Color.Silver
        Me.cmdCloseFileSetting.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdCloseFileSetting.Location = New System.Drawing.Point(289, 3)
        Me.cmdCloseFileSetting.Name = "cmdCloseFileSetting"
        Me.cmdCloseFileSetting.Size = New System.Drawing.Size(51, COL_FILEFULL)
        Me.cmdCloseFileSetting.TabIndex = 96
        Me.cmdCloseFileSetting.TabStop = False
        Me.cmdCloseFileSetting.Text = "閉じる"
        Me.cmdCloseFileSetting.UseVisualStyleBackColor = False
        '
        'panHidden
        '
        Me.panHidden.BackColor = System.Drawing.Color.Lavender
        Me.panHidden.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.panHidden.Controls.Add(Me.lstHidden)
        Me.panHidden.Controls.Add(Me.cmdSelectAllHidden)
        Me.panHidden.Controls.Add(Me.cmdSaveHidden)
        Me.panHidden.Controls.Add(Me.cmdCloseHidden)
        Me.panHidden.Location = New System.Drawing.Point(893, 578)
        Me.panHidden.Name = "panHidden"
        Me.panHidden.Size = New System.Drawing.Size(184, 363)
        Me.panHidden.TabIndex = 138
        Me.panHidden.Visible = False
        '
        'lstHidden
        '
        Me.lstHidden.CheckOnClick = True
        Me.lstHidden.FormattingEnabled = True
        Me.lstHidden.Location = New System.Drawing.Point(5, COL_SINGLE_FLG)
        Me.lstHidden.Name = "lstHidden"
        Me.lstHidden.Size = New System.Drawing.Size(169, 312)
        Me.lstHidden.TabIndex = 106
        '
        'cmdCloseHidden
        '
        Me.cmdCloseHidden.BackColor = System.Drawing.Color.Silver
        Me.cmdCloseHidden.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdCloseHidden.Location = New System.Drawing.Point(123, 2)
        Me.cmdCloseHidden.Name = "cmdCloseHidden"
        Me.cmdCloseHidden.Size = New System.Drawing.Size(51, COL_FILEFULL)
        Me.cmdCloseHidden.TabIndex = 102
        Me.cmdCloseHidden.TabStop = False
        Me.cmdCloseHidden.Text = "閉じる"
        Me.cmdCloseHidden.UseVisualStyleBackColor = False
        '
        'panWhereExt
        '
        Me.panWhereExt.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.panWhereExt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panWhereExt.Controls.Add(Me.cmdCloseWhereExtend)
        Me.panWhereExt.Controls.Add(Me.chkExtend)
        Me.panWhereExt.Controls.Add(Me.chkCompany)
        Me.panWhereExt.Controls.Add(Me.lstExtension)
        Me.panWhereExt.Controls.Add(Me.lstCompany)
        Me.panWhereExt.Controls.Add(Me.Label10)
        Me.panWhereExt.Controls.Add(Me.ChkStatus01)
        Me.panWhereExt.Controls.Add(Me.ChkStatus05)
        Me.panWhereExt.Controls.Add(Me.ChkStatus06)
        Me.panWhereExt.Controls.Add(Me.ChkStatus02)
        Me.panWhereExt.Controls.Add(Me.ChkStatus07)
        Me.panWhereExt.Controls.Add(Me.ChkStatus03)
        Me.panWhereExt.Controls.Add(Me.ChkStatus04)
        Me.panWhereExt.Controls.Add(Me.ChkCheck00)
        Me.panWhereExt.Controls.Add(Me.cmdStatusClear)
        Me.panWhereExt.Location = New System.Drawing.Point(1095, 57)
        Me.panWhereExt.Name = "panWhereExt"
        Me.panWhereExt.Size = New System.Drawing.Size(526, 187)
        Me.panWhereExt.TabIndex = 139
        '
        'cmdCloseWhereExtend
        '
        Me.cmdCloseWhereExtend.BackColor = System.Drawing.Color.Silver
        Me.cmdCloseWhereExtend.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdCloseWhereExtend.Location = New System.Drawing.Point(470, 4)
        Me.cmdCloseWhereExtend.Name = "cmdCloseWhereExtend"
        Me.cmdCloseWhereExtend.Size = New System.Drawing.Size(51, COL_FILEFULL)
        Me.cmdCloseWhereExtend.TabIndex = 146
        Me.cmdCloseWhereExtend.TabStop = False
        Me.cmdCloseWhereExtend.Text = "閉じる"
        Me.cmdCloseWhereExtend.UseVisualStyleBackColor = False
        '
        'chkExtend
        '
        Me.chkExtend.AutoSize = True
        Me.chkExtend.Location = New System.Drawing.Point(202, COL_FOLDER_SHORT)
        Me.chkExtend.Name = "chkExtend"
        Me.chkExtend.Size = New System.Drawing.Size(60, 16)
        Me.chkExtend.TabIndex = 145
        Me.chkExtend.Text = "拡張子"
        Me.chkExtend.UseVisualStyleBackColor = True
        '
        'chkCompany
        '
        Me.chkCompany.AutoSize = True
        Me.chkCompany.Location = New System.Drawing.Point(COL_FOLDER_SHORT, COL_FOLDER_SHORT)
        Me.chkCompany.Name = "chkCompany"
        Me.chkCompany.Size = New System.Drawing.Size(60, 16)
        Me.chkCompany.TabIndex = 144
        Me.chkCompany.Text = "会社名"
        Me.chkCompany.UseVisualStyleBackColor = True
        '
        'lstExtension
        '
        Me.lstExtension.CheckOnClick = True
        Me.lstExtension.ColumnWidth = 60
        Me.lstExtension.FormattingEnabled = True
        Me.lstExtension.Location = New System.Drawing.Point(218, COL_文字色)
        Me.lstExtension.Name = "lstExtension"
        Me.lstExtension.Size = New System.Drawing.Size(93, 88)
        Me.lstExtension.TabIndex = 143
        '
        'lstCompany
        '
        Me.lstCompany.CheckOnClick = True
        Me.lstCompany.FormattingEnabled = True
        Me.lstCompany.Location = New System.Drawing.Point(COL_状態PREV, COL_文字色)
        Me.lstCompany.Name = "lstCompany"
        Me.lstCompany.Size = New System.Drawing.Size(135, 88)
        Me.lstCompany.TabIndex = 141
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(7, 6)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(77, COL_重複件数)
        Me.Label10.TabIndex = 140
        Me.Label10.Text = "拡張検索条件"
        '
        'panFileRef
        '
        Me.panFileRef.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.panFileRef.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.panFileRef.Controls.Add(Me.cmdRefresh)
        Me.panFileRef.Controls.Add(Me.txtSheetNm)
        Me.panFileRef.Controls.Add(Me.cmdSettingFolder)
        Me.panFileRef.Controls.Add(Me.txtFileRefFolderTemplate)
        Me.panFileRef.Controls.Add(Me.cmdRefFileOpen)
        Me.panFileRef.Controls.Add(Me.cmdFileRefAdd)
        Me.panFileRef.Controls.Add(Me.lstRefFilesTemplate)
        Me.panFileRef.Controls.Add(Me.txtFileRefFolder)
        Me.panFileRef.Controls.Add(Me.cmdCloseFileRef)
        Me.panFileRef.Controls.Add(Me.txtFileTemplate)
        Me.panFileRef.Controls.Add(Me.lstRefFiles)
        Me.panFileRef.Controls.Add(Me.cmdRefTemplateFolderOpen)
        Me.panFileRef.Controls.Add(Me.cmdFileTemplateRefresh)
        Me.panFileRef.Controls.Add(Me.cmdRefFolderOpen)
        Me.panFileRef.Location = New System.Drawing.Point(248, 325)
        Me.panFileRef.Name = "panFileRef"
        Me.panFileRef.Size = New System.Drawing.Size(814, 128)
        Me.panFileRef.TabIndex = 164
        '
        'cmdFileRefAdd
        '
        Me.cmdFileRefAdd.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFileRefAdd.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdFileRefAdd.Location = New System.Drawing.Point(360, 47)
        Me.cmdFileRefAdd.Name = "cmdFileRefAdd"
        Me.cmdFileRefAdd.Size = New System.Drawing.Size(99, COL_FILE_EDIT)
        Me.cmdFileRefAdd.TabIndex = 215
        Me.cmdFileRefAdd.TabStop = False
        Me.cmdFileRefAdd.Text = "<= [作成]　"
        Me.cmdFileRefAdd.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdFileRefAdd.UseVisualStyleBackColor = False
        '
        'cmdCloseFileRef
        '
        Me.cmdCloseFileRef.BackColor = System.Drawing.Color.Silver
        Me.cmdCloseFileRef.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdCloseFileRef.Location = New System.Drawing.Point(408, 1)
        Me.cmdCloseFileRef.Name = "cmdCloseFileRef"
        Me.cmdCloseFileRef.Size = New System.Drawing.Size(51, COL_FILEFULL)
        Me.cmdCloseFileRef.TabIndex = 98
        Me.cmdCloseFileRef.TabStop = False
        Me.cmdCloseFileRef.Text = "閉じる"
        Me.cmdCloseFileRef.UseVisualStyleBackColor = False
        '
        'txtCell00data
        '
        Me.txtCell00data.BackColor = System.Drawing.Color.Red
        Me.txtCell00data.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtCell00data.ForeColor = System.Drawing.Color.White
        Me.txtCell00data.Location = New System.Drawing.Point(143, 621)
        Me.txtCell00data.MaxLength = 50
        Me.txtCell00data.Name = "txtCell00data"
        Me.txtCell00data.Size = New System.Drawing.Size(167, COL_ファイル属性コメント)
        Me.txtCell00data.TabIndex = 212
        Me.txtCell00data.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(58, 625)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(COL_FILE_EDIT, COL_重複件数)
        Me.Label1.TabIndex = 210
        Me.Label1.Text = "説明"
        Me.Label1.Visible = False
        '
        'txtCell02data
        '
        Me.txtCell02data.BackColor = System.Drawing.Color.Red
        Me.txtCell02data.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtCell02data.ForeColor = System.Drawing.Color.White
        Me.txtCell02data.Location = New System.Drawing.Point(143, 669)
        Me.txtCell02data.MaxLength = 50
        Me.txtCell02data.Name = "txtCell02data"
        Me.txtCell02data.Size = New System.Drawing.Size(167, COL_ファイル属性コメント)
        Me.txtCell02data.TabIndex = 216
        Me.txtCell02data.Visible = False
        '
        'txtCell01data
        '
        Me.txtCell01data.BackColor = System.Drawing.Color.Red
        Me.txtCell01data.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtCell01data.ForeColor = System.Drawing.Color.White
        Me.txtCell01data.Location = New System.Drawing.Point(143, 646)
        Me.txtCell01data.MaxLength = 50
        Me.txtCell01data.Name = "txtCell01data"
        Me.txtCell01data.Size = New System.Drawing.Size(167, COL_ファイル属性コメント)
        Me.txtCell01data.TabIndex = 214
        Me.txtCell01data.Visible = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label8.Location = New System.Drawing.Point(COL_確認状態背景, 672)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(COL_しおり, COL_重複件数)
        Me.Label8.TabIndex = 209
        Me.Label8.Text = "作成者"
        Me.Label8.Visible = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label11.Location = New System.Drawing.Point(COL_FOLDER, 648)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(65, COL_重複件数)
        Me.Label11.TabIndex = 208
        Me.Label11.Text = "作成会社名"
        Me.Label11.Visible = False
        '
        'lblTextEditor
        '
        Me.lblTextEditor.BackColor = System.Drawing.Color.Blue
        Me.lblTextEditor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTextEditor.ForeColor = System.Drawing.Color.White
        Me.lblTextEditor.Location = New System.Drawing.Point(856, 135)
        Me.lblTextEditor.Name = "lblTextEditor"
        Me.lblTextEditor.Size = New System.Drawing.Size(119, COL_ファイル属性項目分類)
        Me.lblTextEditor.TabIndex = 217
        Me.lblTextEditor.Text = "MODE : TEXT Editor "
        Me.lblTextEditor.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'panFileType
        '
        Me.panFileType.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.panFileType.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panFileType.Controls.Add(Me.objGridF)
        Me.panFileType.Controls.Add(Me.cmdCloseFileType)
        Me.panFileType.Controls.Add(Me.Label12)
        Me.panFileType.Location = New System.Drawing.Point(1454, 250)
        Me.panFileType.Name = "panFileType"
        Me.panFileType.Size = New System.Drawing.Size(200, 387)
        Me.panFileType.TabIndex = 218
        '
        'objGridF
        '
        Me.objGridF.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.objGridF.ContextMenuStrip = Me.objMenuEdit
        Me.objGridF.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.objGridF.Location = New System.Drawing.Point(3, COL_BOOKMARK)
        Me.objGridF.Name = "objGridF"
        Me.objGridF.RowTemplate.Height = COL_ファイル属性会社名
        Me.objGridF.Size = New System.Drawing.Size(192, 342)
        Me.objGridF.TabIndex = 148
        Me.objGridF.TabStop = False
        '
        'cmdCloseFileType
        '
        Me.cmdCloseFileType.BackColor = System.Drawing.Color.Silver
        Me.cmdCloseFileType.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdCloseFileType.Location = New System.Drawing.Point(144, 3)
        Me.cmdCloseFileType.Name = "cmdCloseFileType"
        Me.cmdCloseFileType.Size = New System.Drawing.Size(51, COL_FILEFULL)
        Me.cmdCloseFileType.TabIndex = 147
        Me.cmdCloseFileType.TabStop = False
        Me.cmdCloseFileType.Text = "閉じる"
        Me.cmdCloseFileType.UseVisualStyleBackColor = False
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(9, COL_重複件数)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(137, COL_重複件数)
        Me.Label12.TabIndex = 149
        Me.Label12.Text = "ダブルクリックでセット"
        '
        'txtRefFileFull
        '
        Me.txtRefFileFull.BackColor = System.Drawing.Color.Red
        Me.txtRefFileFull.ForeColor = System.Drawing.Color.White
        Me.txtRefFileFull.Location = New System.Drawing.Point(90, 597)
        Me.txtRefFileFull.Name = "txtRefFileFull"
        Me.txtRefFileFull.ReadOnly = True
        Me.txtRefFileFull.Size = New System.Drawing.Size(220, COL_ファイル属性コメント)
        Me.txtRefFileFull.TabIndex = 219
        Me.txtRefFileFull.TabStop = False
        '
        'txtRefFolderRoot
        '
        Me.txtRefFolderRoot.BackColor = System.Drawing.Color.Red
        Me.txtRefFolderRoot.ForeColor = System.Drawing.Color.White
        Me.txtRefFolderRoot.Location = New System.Drawing.Point(90, 578)
        Me.txtRefFolderRoot.Name = "txtRefFolderRoot"
        Me.txtRefFolderRoot.ReadOnly = True
        Me.txtRefFolderRoot.Size = New System.Drawing.Size(220, COL_ファイル属性コメント)
        Me.txtRefFolderRoot.TabIndex = 220
        Me.txtRefFolderRoot.TabStop = False
        '
        'chkBatOpenSakura
        '
        Me.chkBatOpenSakura.AutoSize = True
        Me.chkBatOpenSakura.Location = New System.Drawing.Point(COL_BOOKMARK, 717)
        Me.chkBatOpenSakura.Name = "chkBatOpenSakura"
        Me.chkBatOpenSakura.Size = New System.Drawing.Size(294, 16)
        Me.chkBatOpenSakura.TabIndex = 222
        Me.chkBatOpenSakura.TabStop = False
        Me.chkBatOpenSakura.Text = "*.batファイルを開くとき、Sakura.exeを利用する"
        Me.chkBatOpenSakura.UseVisualStyleBackColor = True
        Me.chkBatOpenSakura.Visible = False
        '
        'txtSakura
        '
        Me.txtSakura.BackColor = System.Drawing.Color.Red
        Me.txtSakura.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtSakura.ForeColor = System.Drawing.Color.White
        Me.txtSakura.Location = New System.Drawing.Point(COL_SINGLE_FLG, 693)
        Me.txtSakura.Name = "txtSakura"
        Me.txtSakura.Size = New System.Drawing.Size(303, COL_ファイル属性コメント)
        Me.txtSakura.TabIndex = 221
        Me.txtSakura.TabStop = False
        Me.txtSakura.Visible = False
        '
        'cmbBookMark
        '
        Me.cmbBookMark.FormattingEnabled = True
        Me.cmbBookMark.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.cmbBookMark.Location = New System.Drawing.Point(9, COL_FILEOPEN)
        Me.cmbBookMark.Name = "cmbBookMark"
        Me.cmbBookMark.Size = New System.Drawing.Size(208, COL_ファイル属性作成者)
        Me.cmbBookMark.TabIndex = 223
        Me.cmbBookMark.TabStop = False
        '
        'panBookMark
        '
        Me.panBookMark.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.panBookMark.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.panBookMark.Controls.Add(Me.cmd00)
        Me.panBookMark.Controls.Add(Me.cmd09)
        Me.panBookMark.Controls.Add(Me.cmd08)
        Me.panBookMark.Controls.Add(Me.cmd07)
        Me.panBookMark.Controls.Add(Me.cmd06)
        Me.panBookMark.Controls.Add(Me.cmd05)
        Me.panBookMark.Controls.Add(Me.cmd04)
        Me.panBookMark.Controls.Add(Me.cmd03)
        Me.panBookMark.Controls.Add(Me.cmd02)
        Me.panBookMark.Controls.Add(Me.cmd01)
        Me.panBookMark.Controls.Add(Me.txtShiori)
        Me.panBookMark.Controls.Add(Me.cmdBookMarkCheck)
        Me.panBookMark.Controls.Add(Me.cmdCloseBookMark)
        Me.panBookMark.Controls.Add(Me.cmdClearBookMark)
        Me.panBookMark.Controls.Add(Me.cmbBookMark)
        Me.panBookMark.Controls.Add(Me.cmdClearShiori)
        Me.panBookMark.Controls.Add(Me.cmdSaveShiori)
        Me.panBookMark.Location = New System.Drawing.Point(248, 459)
        Me.panBookMark.Name = "panBookMark"
        Me.panBookMark.Size = New System.Drawing.Size(814, 76)
        Me.panBookMark.TabIndex = 224
        '
        'cmdCloseBookMark
        '
        Me.cmdCloseBookMark.BackColor = System.Drawing.Color.Silver
        Me.cmdCloseBookMark.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdCloseBookMark.Location = New System.Drawing.Point(510, COL_FILEOPEN)
        Me.cmdCloseBookMark.Name = "cmdCloseBookMark"
        Me.cmdCloseBookMark.Size = New System.Drawing.Size(51, COL_FILEFULL)
        Me.cmdCloseBookMark.TabIndex = 225
        Me.cmdCloseBookMark.TabStop = False
        Me.cmdCloseBookMark.Text = "閉じる"
        Me.cmdCloseBookMark.UseVisualStyleBackColor = False
        '
        'cmd01
        '
        Me.cmd01.BackColor = System.Drawing.SystemColors.Control
        Me.cmd01.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmd01.Location = New System.Drawing.Point(309, COL_CHECKPOINT)
        Me.cmd01.Name = "cmd01"
        Me.cmd01.Size = New System.Drawing.Size(COL_FILE_VERSION, COL_FOLDER)
        Me.cmd01.TabIndex = 228
        Me.cmd01.TabStop = False
        Me.cmd01.Text = "1"
        Me.objToolTip.SetToolTip(Me.cmd01, "しおりをクリア")
        Me.cmd01.UseVisualStyleBackColor = False
        '
        'cmd02
        '
        Me.cmd02.BackColor = System.Drawing.SystemColors.Control
        Me.cmd02.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmd02.Location = New System.Drawing.Point(341, COL_CHECKPOINT)
        Me.cmd02.Name = "cmd02"
        Me.cmd02.Size = New System.Drawing.Size(COL_FILE_VERSION, COL_FOLDER)
        Me.cmd02.TabIndex = 229
        Me.cmd02.TabStop = False
        Me.cmd02.Text = "2"
        Me.objToolTip.SetToolTip(Me.cmd02, "しおりをクリア")
        Me.cmd02.UseVisualStyleBackColor = False
        '
        'cmd04
        '
        Me.cmd04.BackColor = System.Drawing.SystemColors.Control
        Me.cmd04.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmd04.Location = New System.Drawing.Point(405, COL_CHECKPOINT)
        Me.cmd04.Name = "cmd04"
        Me.cmd04.Size = New System.Drawing.Size(COL_FILE_VERSION, COL_FOLDER)
        Me.cmd04.TabIndex = 231
        Me.cmd04.TabStop = False
        Me.cmd04.Text = "4"
        Me.objToolTip.SetToolTip(Me.cmd04, "しおりをクリア")
        Me.cmd04.UseVisualStyleBackColor = False
        '
        'cmd03
        '
        Me.cmd03.BackColor = System.Drawing.SystemColors.Control
        Me.cmd03.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmd03.Location = New System.Drawing.Point(373, COL_CHECKPOINT)
        Me.cmd03.Name = "cmd03"
        Me.cmd03.Size = New System.Drawing.Size(COL_FILE_VERSION, COL_FOLDER)
        Me.cmd03.TabIndex = 230
        Me.cmd03.TabStop = False
        Me.cmd03.Text = "3"
        Me.objToolTip.SetToolTip(Me.cmd03, "しおりをクリア")
        Me.cmd03.UseVisualStyleBackColor = False
        '
        'cmd08
        '
        Me.cmd08.BackColor = System.Drawing.SystemColors.Control
        Me.cmd08.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmd08.Location = New System.Drawing.Point(382, COL_SINGLE_FLG)
        Me.cmd08.Name = "cmd08"
        Me.cmd08.Size = New System.Drawing.Size(COL_FILE_VERSION, COL_FOLDER)
        Me.cmd08.TabIndex = 235
        Me.cmd08.TabStop = False
        Me.cmd08.Text = "8"
        Me.objToolTip.SetToolTip(Me.cmd08, "しおりをクリア")
        Me.cmd08.UseVisualStyleBackColor = False
        '
        'cmd07
        '
        Me.cmd07.BackColor = System.Drawing.SystemColors.Control
        Me.cmd07.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmd07.Location = New System.Drawing.Point(350, COL_SINGLE_FLG)
        Me.cmd07.Name = "cmd07"
        Me.cmd07.Size = New System.Drawing.Size(COL_FILE_VERSION, COL_FOLDER)
        Me.cmd07.TabIndex = 234
        Me.cmd07.TabStop = False
        Me.cmd07.Text = "7"
        Me.objToolTip.SetToolTip(Me.cmd07, "しおりをクリア")
        Me.cmd07.UseVisualStyleBackColor = False
        '
        'cmd06
        '
        Me.cmd06.BackColor = System.Drawing.SystemColors.Control
        Me.cmd06.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmd06.Location = New System.Drawing.Point(318, COL_SINGLE_FLG)
        Me.cmd06.Name = "cmd06"
        Me.cmd06.Size = New System.Drawing.Size(COL_FILE_VERSION, COL_FOLDER)
        Me.cmd06.TabIndex = 233
        Me.cmd06.TabStop = False
        Me.cmd06.Text = "6"
        Me.objToolTip.SetToolTip(Me.cmd06, "しおりをクリア")
        Me.cmd06.UseVisualStyleBackColor = False
        '
        'cmd05
        '
        Me.cmd05.BackColor = System.Drawing.SystemColors.Control
        Me.cmd05.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmd05.Location = New System.Drawing.Point(436, COL_CHECKPOINT)
        Me.cmd05.Name = "cmd05"
        Me.cmd05.Size = New System.Drawing.Size(COL_FILE_VERSION, COL_FOLDER)
        Me.cmd05.TabIndex = 232
        Me.cmd05.TabStop = False
        Me.cmd05.Text = "5"
        Me.objToolTip.SetToolTip(Me.cmd05, "しおりをクリア")
        Me.cmd05.UseVisualStyleBackColor = False
        '
        'cmd00
        '
        Me.cmd00.BackColor = System.Drawing.SystemColors.Control
        Me.cmd00.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmd00.Location = New System.Drawing.Point(447, COL_SINGLE_FLG)
        Me.cmd00.Name = "cmd00"
        Me.cmd00.Size = New System.Drawing.Size(COL_FILE_VERSION, COL_FOLDER)
        Me.cmd00.TabIndex = 237
        Me.cmd00.TabStop = False
        Me.cmd00.Text = "0"
        Me.objToolTip.SetToolTip(Me.cmd00, "しおりをクリア")
        Me.cmd00.UseVisualStyleBackColor = False
        '
        'cmd09
        '
        Me.cmd09.BackColor = System.Drawing.SystemColors.Control
        Me.cmd09.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmd09.Location = New System.Drawing.Point(415, COL_SINGLE_FLG)
        Me.cmd09.Name = "cmd09"
        Me.cmd09.Size = New System.Drawing.Size(COL_FILE_VERSION, COL_FOLDER)
        Me.cmd09.TabIndex = 236
        Me.cmd09.TabStop = False
        Me.cmd09.Text = "9"
        Me.objToolTip.SetToolTip(Me.cmd09, "しおりをクリア")
        Me.cmd09.UseVisualStyleBackColor = False
        '
        'frmFileList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1671, 768)
        Me.Controls.Add(Me.txtShioriCurr)
        Me.Controls.Add(Me.txtBookMarkCurr)
        Me.Controls.Add(Me.panBookMark)
        Me.Controls.Add(Me.chkBatOpenSakura)
        Me.Controls.Add(Me.txtSakura)
        Me.Controls.Add(Me.txtRefFolderRoot)
        Me.Controls.Add(Me.txtRefFileFull)
        Me.Controls.Add(Me.panFileType)
        Me.Controls.Add(Me.lblTextEditor)
        Me.Controls.Add(Me.txtCell00data)
        Me.Controls.Add(Me.lblReadOnly)
        Me.Controls.Add(Me.txtCell00)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtCell02data)
        Me.Controls.Add(Me.txtCell01data)
        Me.Controls.Add(Me.txtCell02)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.txtCell01)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.panFileRef)
        Me.Controls.Add(Me.cmdMin)
        Me.Controls.Add(Me.panWhereExt)
        Me.Controls.Add(Me.panHidden)
        Me.Controls.Add(Me.cmdListHidden)
        Me.Controls.Add(Me.cmdExcelHidden)
        Me.Controls.Add(Me.panInfo)
        Me.Controls.Add(Me.panFileSetting)
        Me.Controls.Add(Me.lstFolder)
        Me.Controls.Add(Me.cmdFileSetting)
        Me.Controls.Add(Me.panCheckPoint)
        Me.Controls.Add(Me.TxtFolderRootClick)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.panWhere)
        Me.Controls.Add(Me.cmdExcel)
        Me.Controls.Add(Me.cmdInfo)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.lblMessageUpdate)
        Me.Controls.Add(Me.cmdOpenFolder)
        Me.Controls.Add(Me.lblMessage)
        Me.Controls.Add(Me.cmdFolderMemo)
        Me.Controls.Add(Me.txtSerchYMDLast)
        Me.Controls.Add(Me.txtFolderSashi)
        Me.Controls.Add(Me.panComment)
        Me.Controls.Add(Me.TxtFolderRoot)
        Me.Controls.Add(Me.txtFolderChange)
        Me.Controls.Add(Me.txtFolderID)
        Me.Controls.Add(Me.objStatus)
        Me.Controls.Add(Me.LstCommentCurr)
        Me.Controls.Add(Me.objTreeA)
        Me.Controls.Add(Me.objGrid)
        Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.Name = "frmFileList"
        Me.Text = "ファイルリスト"
        Me.objStatus.ResumeLayout(False)
        Me.objStatus.PerformLayout()
        CType(Me.objGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.objMenuEdit.ResumeLayout(False)
        Me.panInfo.ResumeLayout(False)
        Me.panInfo.PerformLayout()
        Me.panComment.ResumeLayout(False)
        Me.panComment.PerformLayout()
        Me.PanCommentList.ResumeLayout(False)
        Me.panWhere.ResumeLayout(False)
        Me.panWhere.PerformLayout()
        Me.panCheckPoint.ResumeLayout(False)
        Me.panCheckPoint.PerformLayout()
        Me.panFileSetting.ResumeLayout(False)
        Me.panFileSetting.PerformLayout()
        Me.panHidden.ResumeLayout(False)
        Me.panWhereExt.ResumeLayout(False)
        Me.panWhereExt.PerformLayout()
        Me.panFileRef.ResumeLayout(False)
        Me.panFileRef.PerformLayout()
        Me.panFileType.ResumeLayout(False)
        Me.panFileType.PerformLayout()
        CType(Me.objGridF, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panBookMark.ResumeLayout(False)
        Me.panBookMark.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
