<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSettingFolder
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSettingFolder))
        Me.CmdFolderOpenTemplate = New System.Windows.Forms.Button()
        Me.txtFileRefFolderTemplate = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.CmdRefFolder = New System.Windows.Forms.Button()
        Me.CmdFolderOpen = New System.Windows.Forms.Button()
        Me.txtFileRefFolder = New System.Windows.Forms.TextBox()
        Me.CmdClose = New System.Windows.Forms.Button()
        Me.CmdSave = New System.Windows.Forms.Button()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.lstFilesTemplate = New System.Windows.Forms.ListBox()
        Me.lblMessage = New System.Windows.Forms.Label()
        Me.TxtFolderRoot = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtFolderID = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtFileTemplateDefault = New System.Windows.Forms.TextBox()
        Me.cmdSetTamplateFile = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.picLine = New System.Windows.Forms.PictureBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtCell01 = New System.Windows.Forms.TextBox()
        Me.txtCell02 = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtCell01data = New System.Windows.Forms.TextBox()
        Me.txtCell02data = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtCell00 = New System.Windows.Forms.TextBox()
        Me.txtCell00data = New System.Windows.Forms.TextBox()
        Me.objToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtSheetNm = New System.Windows.Forms.TextBox()
        Me.CmdFileTemplateDefault = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cmdAddFileNm = New System.Windows.Forms.Button()
        Me.Label8 = New System.Windows.Forms.Label()
        CType(Me.picLine, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CmdFolderOpenTemplate
        '
        Me.CmdFolderOpenTemplate.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CmdFolderOpenTemplate.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CmdFolderOpenTemplate.Location = New System.Drawing.Point(379, 94)
        Me.CmdFolderOpenTemplate.Name = "CmdFolderOpenTemplate"
        Me.CmdFolderOpenTemplate.Size = New System.Drawing.Size(51, 23)
        Me.CmdFolderOpenTemplate.TabIndex = 134
        Me.CmdFolderOpenTemplate.TabStop = False
        Me.CmdFolderOpenTemplate.Text = "開く"
        Me.objToolTip.SetToolTip(Me.CmdFolderOpenTemplate, "テンプレトーフォルダ保管を開く")
        Me.CmdFolderOpenTemplate.UseVisualStyleBackColor = False
        '
        'txtFileRefFolderTemplate
        '
        Me.txtFileRefFolderTemplate.BackColor = System.Drawing.Color.Green
        Me.txtFileRefFolderTemplate.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtFileRefFolderTemplate.ForeColor = System.Drawing.Color.White
        Me.txtFileRefFolderTemplate.Location = New System.Drawing.Point(153, 96)
        Me.txtFileRefFolderTemplate.MaxLength = 50
        Me.txtFileRefFolderTemplate.Name = "txtFileRefFolderTemplate"
        Me.txtFileRefFolderTemplate.ReadOnly = True
        Me.txtFileRefFolderTemplate.Size = New System.Drawing.Size(220, 19)
        Me.txtFileRefFolderTemplate.TabIndex = 132
        Me.txtFileRefFolderTemplate.TabStop = False
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label13.Location = New System.Drawing.Point(10, 29)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(124, 12)
        Me.Label13.TabIndex = 130
        Me.Label13.Text = "関連ファイル.保管フォルダ"
        '
        'CmdRefFolder
        '
        Me.CmdRefFolder.BackColor = System.Drawing.SystemColors.Control
        Me.CmdRefFolder.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CmdRefFolder.Location = New System.Drawing.Point(379, 67)
        Me.CmdRefFolder.Name = "CmdRefFolder"
        Me.CmdRefFolder.Size = New System.Drawing.Size(51, 23)
        Me.CmdRefFolder.TabIndex = 129
        Me.CmdRefFolder.TabStop = False
        Me.CmdRefFolder.Text = "参照"
        Me.CmdRefFolder.UseVisualStyleBackColor = False
        '
        'CmdFolderOpen
        '
        Me.CmdFolderOpen.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CmdFolderOpen.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CmdFolderOpen.Location = New System.Drawing.Point(379, 44)
        Me.CmdFolderOpen.Name = "CmdFolderOpen"
        Me.CmdFolderOpen.Size = New System.Drawing.Size(51, 23)
        Me.CmdFolderOpen.TabIndex = 128
        Me.CmdFolderOpen.TabStop = False
        Me.CmdFolderOpen.Text = "開く"
        Me.CmdFolderOpen.UseVisualStyleBackColor = False
        '
        'txtFileRefFolder
        '
        Me.txtFileRefFolder.BackColor = System.Drawing.Color.Green
        Me.txtFileRefFolder.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtFileRefFolder.ForeColor = System.Drawing.Color.White
        Me.txtFileRefFolder.Location = New System.Drawing.Point(12, 44)
        Me.txtFileRefFolder.MaxLength = 250
        Me.txtFileRefFolder.Multiline = True
        Me.txtFileRefFolder.Name = "txtFileRefFolder"
        Me.txtFileRefFolder.ReadOnly = True
        Me.txtFileRefFolder.Size = New System.Drawing.Size(361, 46)
        Me.txtFileRefFolder.TabIndex = 127
        Me.txtFileRefFolder.TabStop = False
        '
        'CmdClose
        '
        Me.CmdClose.BackColor = System.Drawing.Color.Silver
        Me.CmdClose.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CmdClose.Location = New System.Drawing.Point(379, 6)
        Me.CmdClose.Name = "CmdClose"
        Me.CmdClose.Size = New System.Drawing.Size(51, 32)
        Me.CmdClose.TabIndex = 125
        Me.CmdClose.TabStop = False
        Me.CmdClose.Text = "閉じる"
        Me.CmdClose.UseVisualStyleBackColor = False
        '
        'CmdSave
        '
        Me.CmdSave.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CmdSave.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CmdSave.Location = New System.Drawing.Point(322, 6)
        Me.CmdSave.Name = "CmdSave"
        Me.CmdSave.Size = New System.Drawing.Size(51, 32)
        Me.CmdSave.TabIndex = 126
        Me.CmdSave.TabStop = False
        Me.CmdSave.Text = "保存"
        Me.CmdSave.UseVisualStyleBackColor = False
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label14.Location = New System.Drawing.Point(17, 99)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(156, 36)
        Me.Label14.TabIndex = 131
        Me.Label14.Text = "テンプレート保管フォルダ名" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(参照文書.保管フォルダの配下)"
        '
        'lstFilesTemplate
        '
        Me.lstFilesTemplate.FormattingEnabled = True
        Me.lstFilesTemplate.ItemHeight = 12
        Me.lstFilesTemplate.Location = New System.Drawing.Point(57, 282)
        Me.lstFilesTemplate.Name = "lstFilesTemplate"
        Me.lstFilesTemplate.Size = New System.Drawing.Size(376, 88)
        Me.lstFilesTemplate.TabIndex = 135
        Me.lstFilesTemplate.TabStop = False
        '
        'lblMessage
        '
        Me.lblMessage.BackColor = System.Drawing.Color.Yellow
        Me.lblMessage.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMessage.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMessage.Location = New System.Drawing.Point(88, 286)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.Size = New System.Drawing.Size(245, 26)
        Me.lblMessage.TabIndex = 136
        Me.lblMessage.Text = "Message"
        Me.lblMessage.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TxtFolderRoot
        '
        Me.TxtFolderRoot.BackColor = System.Drawing.Color.Navy
        Me.TxtFolderRoot.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TxtFolderRoot.ForeColor = System.Drawing.Color.White
        Me.TxtFolderRoot.Location = New System.Drawing.Point(103, 7)
        Me.TxtFolderRoot.Name = "TxtFolderRoot"
        Me.TxtFolderRoot.ReadOnly = True
        Me.TxtFolderRoot.Size = New System.Drawing.Size(207, 19)
        Me.TxtFolderRoot.TabIndex = 139
        Me.TxtFolderRoot.TabStop = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.Location = New System.Drawing.Point(5, 10)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(16, 12)
        Me.Label5.TabIndex = 138
        Me.Label5.Text = "ID"
        '
        'txtFolderID
        '
        Me.txtFolderID.BackColor = System.Drawing.Color.Navy
        Me.txtFolderID.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtFolderID.ForeColor = System.Drawing.Color.White
        Me.txtFolderID.Location = New System.Drawing.Point(27, 7)
        Me.txtFolderID.Name = "txtFolderID"
        Me.txtFolderID.ReadOnly = True
        Me.txtFolderID.Size = New System.Drawing.Size(70, 19)
        Me.txtFolderID.TabIndex = 137
        Me.txtFolderID.TabStop = False
        Me.txtFolderID.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(294, 264)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(136, 12)
        Me.Label1.TabIndex = 140
        Me.Label1.Text = "拡張子(xlsx,pptx,docx,txt)"
        '
        'txtFileTemplateDefault
        '
        Me.txtFileTemplateDefault.BackColor = System.Drawing.Color.Green
        Me.txtFileTemplateDefault.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtFileTemplateDefault.ForeColor = System.Drawing.Color.White
        Me.txtFileTemplateDefault.Location = New System.Drawing.Point(153, 146)
        Me.txtFileTemplateDefault.MaxLength = 50
        Me.txtFileTemplateDefault.Name = "txtFileTemplateDefault"
        Me.txtFileTemplateDefault.ReadOnly = True
        Me.txtFileTemplateDefault.Size = New System.Drawing.Size(220, 19)
        Me.txtFileTemplateDefault.TabIndex = 141
        Me.txtFileTemplateDefault.TabStop = False
        '
        'cmdSetTamplateFile
        '
        Me.cmdSetTamplateFile.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSetTamplateFile.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdSetTamplateFile.Location = New System.Drawing.Point(7, 259)
        Me.cmdSetTamplateFile.Name = "cmdSetTamplateFile"
        Me.cmdSetTamplateFile.Size = New System.Drawing.Size(115, 23)
        Me.cmdSetTamplateFile.TabIndex = 142
        Me.cmdSetTamplateFile.TabStop = False
        Me.cmdSetTamplateFile.Text = "デフォルト・テンプレ"
        Me.objToolTip.SetToolTip(Me.cmdSetTamplateFile, "選択をデフォルト・テンプレートとして設定する.")
        Me.cmdSetTamplateFile.UseVisualStyleBackColor = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.Location = New System.Drawing.Point(9, 150)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(143, 12)
        Me.Label2.TabIndex = 143
        Me.Label2.Text = "デフォルト・テンプレートファイル"
        '
        'picLine
        '
        Me.picLine.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picLine.Location = New System.Drawing.Point(7, 139)
        Me.picLine.Name = "picLine"
        Me.picLine.Size = New System.Drawing.Size(425, 5)
        Me.picLine.TabIndex = 144
        Me.picLine.TabStop = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.Location = New System.Drawing.Point(106, 219)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(65, 12)
        Me.Label3.TabIndex = 145
        Me.Label3.Text = "作成会社名"
        '
        'txtCell01
        '
        Me.txtCell01.BackColor = System.Drawing.Color.White
        Me.txtCell01.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtCell01.ForeColor = System.Drawing.Color.Black
        Me.txtCell01.Location = New System.Drawing.Point(173, 216)
        Me.txtCell01.MaxLength = 3
        Me.txtCell01.Name = "txtCell01"
        Me.txtCell01.Size = New System.Drawing.Size(47, 19)
        Me.txtCell01.TabIndex = 202
        Me.txtCell01.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.objToolTip.SetToolTip(Me.txtCell01, "Excel.セル名 (A1とか絶対値)")
        '
        'txtCell02
        '
        Me.txtCell02.BackColor = System.Drawing.Color.White
        Me.txtCell02.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtCell02.ForeColor = System.Drawing.Color.Black
        Me.txtCell02.Location = New System.Drawing.Point(173, 240)
        Me.txtCell02.MaxLength = 3
        Me.txtCell02.Name = "txtCell02"
        Me.txtCell02.Size = New System.Drawing.Size(47, 19)
        Me.txtCell02.TabIndex = 204
        Me.txtCell02.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.objToolTip.SetToolTip(Me.txtCell02, "Excel.セル名 (A1とか絶対値)")
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.Location = New System.Drawing.Point(129, 243)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(41, 12)
        Me.Label4.TabIndex = 147
        Me.Label4.Text = "作成者"
        '
        'txtCell01data
        '
        Me.txtCell01data.BackColor = System.Drawing.Color.White
        Me.txtCell01data.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtCell01data.ForeColor = System.Drawing.Color.Black
        Me.txtCell01data.Location = New System.Drawing.Point(226, 217)
        Me.txtCell01data.MaxLength = 50
        Me.txtCell01data.Name = "txtCell01data"
        Me.txtCell01data.Size = New System.Drawing.Size(167, 19)
        Me.txtCell01data.TabIndex = 203
        '
        'txtCell02data
        '
        Me.txtCell02data.BackColor = System.Drawing.Color.White
        Me.txtCell02data.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtCell02data.ForeColor = System.Drawing.Color.Black
        Me.txtCell02data.Location = New System.Drawing.Point(226, 240)
        Me.txtCell02data.MaxLength = 50
        Me.txtCell02data.Name = "txtCell02data"
        Me.txtCell02data.Size = New System.Drawing.Size(167, 19)
        Me.txtCell02data.TabIndex = 205
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label6.Location = New System.Drawing.Point(141, 196)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(29, 12)
        Me.Label6.TabIndex = 151
        Me.Label6.Text = "説明"
        '
        'txtCell00
        '
        Me.txtCell00.BackColor = System.Drawing.Color.White
        Me.txtCell00.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtCell00.ForeColor = System.Drawing.Color.Black
        Me.txtCell00.Location = New System.Drawing.Point(173, 193)
        Me.txtCell00.MaxLength = 3
        Me.txtCell00.Name = "txtCell00"
        Me.txtCell00.Size = New System.Drawing.Size(47, 19)
        Me.txtCell00.TabIndex = 200
        Me.txtCell00.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.objToolTip.SetToolTip(Me.txtCell00, "Excel.セル名 (A1とか絶対値)")
        '
        'txtCell00data
        '
        Me.txtCell00data.BackColor = System.Drawing.Color.White
        Me.txtCell00data.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtCell00data.ForeColor = System.Drawing.Color.Black
        Me.txtCell00data.Location = New System.Drawing.Point(226, 192)
        Me.txtCell00data.MaxLength = 50
        Me.txtCell00data.Name = "txtCell00data"
        Me.txtCell00data.Size = New System.Drawing.Size(167, 19)
        Me.txtCell00data.TabIndex = 201
        '
        'txtSheetNm
        '
        Me.txtSheetNm.BackColor = System.Drawing.Color.White
        Me.txtSheetNm.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtSheetNm.ForeColor = System.Drawing.Color.Black
        Me.txtSheetNm.Location = New System.Drawing.Point(173, 170)
        Me.txtSheetNm.MaxLength = 20
        Me.txtSheetNm.Name = "txtSheetNm"
        Me.txtSheetNm.Size = New System.Drawing.Size(113, 19)
        Me.txtSheetNm.TabIndex = 199
        Me.objToolTip.SetToolTip(Me.txtSheetNm, "Excel.シート名")
        '
        'CmdFileTemplateDefault
        '
        Me.CmdFileTemplateDefault.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CmdFileTemplateDefault.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CmdFileTemplateDefault.Location = New System.Drawing.Point(379, 145)
        Me.CmdFileTemplateDefault.Name = "CmdFileTemplateDefault"
        Me.CmdFileTemplateDefault.Size = New System.Drawing.Size(51, 23)
        Me.CmdFileTemplateDefault.TabIndex = 209
        Me.CmdFileTemplateDefault.TabStop = False
        Me.CmdFileTemplateDefault.Text = "開く"
        Me.objToolTip.SetToolTip(Me.CmdFileTemplateDefault, "テンプレートファイルを開く")
        Me.CmdFileTemplateDefault.UseVisualStyleBackColor = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label7.Location = New System.Drawing.Point(126, 173)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(45, 12)
        Me.Label7.TabIndex = 206
        Me.Label7.Text = "シート名"
        '
        'cmdAddFileNm
        '
        Me.cmdAddFileNm.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAddFileNm.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdAddFileNm.Location = New System.Drawing.Point(399, 190)
        Me.cmdAddFileNm.Name = "cmdAddFileNm"
        Me.cmdAddFileNm.Size = New System.Drawing.Size(32, 23)
        Me.cmdAddFileNm.TabIndex = 207
        Me.cmdAddFileNm.TabStop = False
        Me.cmdAddFileNm.Text = "file"
        Me.cmdAddFileNm.UseVisualStyleBackColor = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label8.Location = New System.Drawing.Point(12, 173)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(88, 12)
        Me.Label8.TabIndex = 208
        Me.Label8.Text = "Excelのとき(セル)"
        '
        'frmSettingFolder
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(436, 372)
        Me.Controls.Add(Me.CmdFileTemplateDefault)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.cmdAddFileNm)
        Me.Controls.Add(Me.txtSheetNm)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txtCell00data)
        Me.Controls.Add(Me.txtCell00)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtCell02data)
        Me.Controls.Add(Me.txtCell01data)
        Me.Controls.Add(Me.txtCell02)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtCell01)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.picLine)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cmdSetTamplateFile)
        Me.Controls.Add(Me.txtFileTemplateDefault)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblMessage)
        Me.Controls.Add(Me.lstFilesTemplate)
        Me.Controls.Add(Me.CmdFolderOpenTemplate)
        Me.Controls.Add(Me.txtFileRefFolderTemplate)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.CmdRefFolder)
        Me.Controls.Add(Me.CmdFolderOpen)
        Me.Controls.Add(Me.txtFileRefFolder)
        Me.Controls.Add(Me.CmdClose)
        Me.Controls.Add(Me.CmdSave)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.TxtFolderRoot)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtFolderID)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSettingFolder"
        Me.Text = "フォルダ毎の設定 : テンプレートの管理 (ファイル毎の報告資料)"
        CType(Me.picLine, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CmdFolderOpenTemplate As System.Windows.Forms.Button
    Friend WithEvents txtFileRefFolderTemplate As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents CmdRefFolder As System.Windows.Forms.Button
    Friend WithEvents CmdFolderOpen As System.Windows.Forms.Button
    Friend WithEvents txtFileRefFolder As System.Windows.Forms.TextBox
    Friend WithEvents CmdClose As System.Windows.Forms.Button
    Friend WithEvents CmdSave As System.Windows.Forms.Button
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents lstFilesTemplate As System.Windows.Forms.ListBox
    Friend WithEvents lblMessage As System.Windows.Forms.Label
    Friend WithEvents TxtFolderRoot As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtFolderID As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtFileTemplateDefault As System.Windows.Forms.TextBox
    Friend WithEvents cmdSetTamplateFile As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents picLine As System.Windows.Forms.PictureBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtCell01 As System.Windows.Forms.TextBox
    Friend WithEvents txtCell02 As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtCell01data As System.Windows.Forms.TextBox
    Friend WithEvents txtCell02data As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtCell00 As System.Windows.Forms.TextBox
    Friend WithEvents txtCell00data As System.Windows.Forms.TextBox
    Friend WithEvents objToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents txtSheetNm As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cmdAddFileNm As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents CmdFileTemplateDefault As System.Windows.Forms.Button
End Class
