<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSettingSystem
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSettingSystem))
        Me.CmdClose = New System.Windows.Forms.Button()
        Me.CmdSave = New System.Windows.Forms.Button()
        Me.txtFolderSashi = New System.Windows.Forms.TextBox()
        Me.txtFolderChange = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lblMessage = New System.Windows.Forms.Label()
        Me.CmdDefault = New System.Windows.Forms.Button()
        Me.CmdUnLock = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.lblUser = New System.Windows.Forms.Label()
        Me.lblComputer = New System.Windows.Forms.Label()
        Me.lblYmd = New System.Windows.Forms.Label()
        Me.chkSQLServer = New System.Windows.Forms.CheckBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TxtDataBase = New System.Windows.Forms.TextBox()
        Me.TxtUser = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.TxtPassword = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.TxtIP = New System.Windows.Forms.TextBox()
        Me.objToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdAccess = New System.Windows.Forms.Button()
        Me.cmdEditFileType = New System.Windows.Forms.Button()
        Me.cmdOpenTextEditor = New System.Windows.Forms.Button()
        Me.picLine01 = New System.Windows.Forms.PictureBox()
        Me.panSQLServer = New System.Windows.Forms.Panel()
        Me.lblConnectSQLServer = New System.Windows.Forms.Label()
        Me.cmdSQLServerConnect = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtSakura = New System.Windows.Forms.TextBox()
        Me.chkBatOpenSakura = New System.Windows.Forms.CheckBox()
        Me.chkSQLServerRead = New System.Windows.Forms.CheckBox()
        CType(Me.picLine01, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panSQLServer.SuspendLayout()
        Me.SuspendLayout()
        '
        'CmdClose
        '
        Me.CmdClose.BackColor = System.Drawing.Color.Silver
        Me.CmdClose.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CmdClose.Location = New System.Drawing.Point(430, 4)
        Me.CmdClose.Name = "CmdClose"
        Me.CmdClose.Size = New System.Drawing.Size(51, 32)
        Me.CmdClose.TabIndex = 10
        Me.CmdClose.TabStop = False
        Me.CmdClose.Text = "閉じる"
        Me.CmdClose.UseVisualStyleBackColor = False
        '
        'CmdSave
        '
        Me.CmdSave.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CmdSave.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CmdSave.Location = New System.Drawing.Point(373, 4)
        Me.CmdSave.Name = "CmdSave"
        Me.CmdSave.Size = New System.Drawing.Size(51, 32)
        Me.CmdSave.TabIndex = 11
        Me.CmdSave.TabStop = False
        Me.CmdSave.Text = "保存"
        Me.CmdSave.UseVisualStyleBackColor = False
        '
        'txtFolderSashi
        '
        Me.txtFolderSashi.BackColor = System.Drawing.Color.White
        Me.txtFolderSashi.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtFolderSashi.ForeColor = System.Drawing.Color.Black
        Me.txtFolderSashi.Location = New System.Drawing.Point(122, 81)
        Me.txtFolderSashi.Name = "txtFolderSashi"
        Me.txtFolderSashi.Size = New System.Drawing.Size(303, 19)
        Me.txtFolderSashi.TabIndex = 101
        Me.txtFolderSashi.TabStop = False
        '
        'txtFolderChange
        '
        Me.txtFolderChange.BackColor = System.Drawing.Color.White
        Me.txtFolderChange.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtFolderChange.ForeColor = System.Drawing.Color.Black
        Me.txtFolderChange.Location = New System.Drawing.Point(122, 56)
        Me.txtFolderChange.Name = "txtFolderChange"
        Me.txtFolderChange.Size = New System.Drawing.Size(303, 19)
        Me.txtFolderChange.TabIndex = 100
        Me.txtFolderChange.TabStop = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label9.Location = New System.Drawing.Point(31, 84)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(85, 12)
        Me.Label9.TabIndex = 31
        Me.Label9.Text = "差換えフォルダ名"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.Location = New System.Drawing.Point(17, 59)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(100, 12)
        Me.Label3.TabIndex = 30
        Me.Label3.Text = "変更保存フォルダ名"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Maroon
        Me.Label8.Location = New System.Drawing.Point(120, 103)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(161, 12)
        Me.Label8.TabIndex = 32
        Me.Label8.Text = "※　システム全体の初期値です。"
        '
        'lblMessage
        '
        Me.lblMessage.BackColor = System.Drawing.Color.Yellow
        Me.lblMessage.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMessage.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMessage.Location = New System.Drawing.Point(111, 27)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.Size = New System.Drawing.Size(245, 26)
        Me.lblMessage.TabIndex = 33
        Me.lblMessage.Text = "Message"
        Me.lblMessage.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CmdDefault
        '
        Me.CmdDefault.BackColor = System.Drawing.SystemColors.Control
        Me.CmdDefault.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CmdDefault.Location = New System.Drawing.Point(430, 56)
        Me.CmdDefault.Name = "CmdDefault"
        Me.CmdDefault.Size = New System.Drawing.Size(51, 44)
        Me.CmdDefault.TabIndex = 34
        Me.CmdDefault.TabStop = False
        Me.CmdDefault.Text = "初期値"
        Me.CmdDefault.UseVisualStyleBackColor = False
        '
        'CmdUnLock
        '
        Me.CmdUnLock.BackColor = System.Drawing.Color.Red
        Me.CmdUnLock.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CmdUnLock.ForeColor = System.Drawing.Color.White
        Me.CmdUnLock.Location = New System.Drawing.Point(4, 223)
        Me.CmdUnLock.Name = "CmdUnLock"
        Me.CmdUnLock.Size = New System.Drawing.Size(210, 31)
        Me.CmdUnLock.TabIndex = 35
        Me.CmdUnLock.TabStop = False
        Me.CmdUnLock.Text = "処理中. フラグ解除"
        Me.CmdUnLock.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(17, 265)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(57, 12)
        Me.Label1.TabIndex = 36
        Me.Label1.Text = "ユーザー名"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.Location = New System.Drawing.Point(5, 290)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(69, 12)
        Me.Label2.TabIndex = 37
        Me.Label2.Text = "コンピュータ名"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.Location = New System.Drawing.Point(31, 317)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(41, 12)
        Me.Label4.TabIndex = 38
        Me.Label4.Text = "処理日"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.Location = New System.Drawing.Point(59, 195)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(53, 12)
        Me.Label5.TabIndex = 39
        Me.Label5.Text = "処理状態"
        '
        'lblStatus
        '
        Me.lblStatus.BackColor = System.Drawing.Color.Black
        Me.lblStatus.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblStatus.ForeColor = System.Drawing.Color.White
        Me.lblStatus.Location = New System.Drawing.Point(122, 190)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(92, 23)
        Me.lblStatus.TabIndex = 40
        Me.lblStatus.Text = "処理中"
        Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblUser
        '
        Me.lblUser.BackColor = System.Drawing.Color.Navy
        Me.lblUser.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblUser.ForeColor = System.Drawing.Color.White
        Me.lblUser.Location = New System.Drawing.Point(78, 260)
        Me.lblUser.Name = "lblUser"
        Me.lblUser.Size = New System.Drawing.Size(136, 23)
        Me.lblUser.TabIndex = 41
        Me.lblUser.Text = "-"
        Me.lblUser.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblComputer
        '
        Me.lblComputer.BackColor = System.Drawing.Color.Navy
        Me.lblComputer.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblComputer.ForeColor = System.Drawing.Color.White
        Me.lblComputer.Location = New System.Drawing.Point(78, 286)
        Me.lblComputer.Name = "lblComputer"
        Me.lblComputer.Size = New System.Drawing.Size(136, 23)
        Me.lblComputer.TabIndex = 42
        Me.lblComputer.Text = "-"
        Me.lblComputer.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblYmd
        '
        Me.lblYmd.BackColor = System.Drawing.Color.Navy
        Me.lblYmd.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblYmd.ForeColor = System.Drawing.Color.White
        Me.lblYmd.Location = New System.Drawing.Point(78, 312)
        Me.lblYmd.Name = "lblYmd"
        Me.lblYmd.Size = New System.Drawing.Size(136, 23)
        Me.lblYmd.TabIndex = 43
        Me.lblYmd.Text = "-"
        Me.lblYmd.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkSQLServer
        '
        Me.chkSQLServer.AutoSize = True
        Me.chkSQLServer.BackColor = System.Drawing.SystemColors.Control
        Me.chkSQLServer.Location = New System.Drawing.Point(249, 176)
        Me.chkSQLServer.Name = "chkSQLServer"
        Me.chkSQLServer.Size = New System.Drawing.Size(190, 16)
        Me.chkSQLServer.TabIndex = 44
        Me.chkSQLServer.TabStop = False
        Me.chkSQLServer.Text = "SQL Server に接続 (Port = 1433)"
        Me.chkSQLServer.UseVisualStyleBackColor = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label7.Location = New System.Drawing.Point(3, 35)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(74, 12)
        Me.Label7.TabIndex = 47
        Me.Label7.Text = "データベース名"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TxtDataBase
        '
        Me.TxtDataBase.BackColor = System.Drawing.Color.White
        Me.TxtDataBase.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TxtDataBase.ForeColor = System.Drawing.Color.Black
        Me.TxtDataBase.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TxtDataBase.Location = New System.Drawing.Point(79, 32)
        Me.TxtDataBase.Name = "TxtDataBase"
        Me.TxtDataBase.Size = New System.Drawing.Size(139, 19)
        Me.TxtDataBase.TabIndex = 111
        '
        'TxtUser
        '
        Me.TxtUser.BackColor = System.Drawing.Color.White
        Me.TxtUser.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TxtUser.ForeColor = System.Drawing.Color.Black
        Me.TxtUser.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TxtUser.Location = New System.Drawing.Point(79, 57)
        Me.TxtUser.Name = "TxtUser"
        Me.TxtUser.Size = New System.Drawing.Size(139, 19)
        Me.TxtUser.TabIndex = 112
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label10.Location = New System.Drawing.Point(19, 60)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(57, 12)
        Me.Label10.TabIndex = 49
        Me.Label10.Text = "ユーザー名"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label11.Location = New System.Drawing.Point(24, 85)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(52, 12)
        Me.Label11.TabIndex = 51
        Me.Label11.Text = "パスワード"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TxtPassword
        '
        Me.TxtPassword.BackColor = System.Drawing.Color.White
        Me.TxtPassword.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TxtPassword.ForeColor = System.Drawing.Color.Black
        Me.TxtPassword.ImeMode = System.Windows.Forms.ImeMode.Alpha
        Me.TxtPassword.Location = New System.Drawing.Point(79, 82)
        Me.TxtPassword.Name = "TxtPassword"
        Me.TxtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.TxtPassword.Size = New System.Drawing.Size(139, 19)
        Me.TxtPassword.TabIndex = 113
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label12.Location = New System.Drawing.Point(3, 10)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(55, 12)
        Me.Label12.TabIndex = 53
        Me.Label12.Text = "サーバーIP"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TxtIP
        '
        Me.TxtIP.BackColor = System.Drawing.Color.White
        Me.TxtIP.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TxtIP.ForeColor = System.Drawing.Color.Black
        Me.TxtIP.ImeMode = System.Windows.Forms.ImeMode.Alpha
        Me.TxtIP.Location = New System.Drawing.Point(79, 7)
        Me.TxtIP.Name = "TxtIP"
        Me.TxtIP.Size = New System.Drawing.Size(139, 19)
        Me.TxtIP.TabIndex = 110
        '
        'cmdAccess
        '
        Me.cmdAccess.Image = My.Resources.Resources.MSACCESS_0
        Me.cmdAccess.Location = New System.Drawing.Point(7, 179)
        Me.cmdAccess.Name = "cmdAccess"
        Me.cmdAccess.Size = New System.Drawing.Size(50, 42)
        Me.cmdAccess.TabIndex = 114
        Me.cmdAccess.TabStop = False
        Me.objToolTip.SetToolTip(Me.cmdAccess, "DBを開く")
        Me.cmdAccess.UseVisualStyleBackColor = True
        '
        'cmdEditFileType
        '
        Me.cmdEditFileType.Location = New System.Drawing.Point(7, 5)
        Me.cmdEditFileType.Name = "cmdEditFileType"
        Me.cmdEditFileType.Size = New System.Drawing.Size(98, 32)
        Me.cmdEditFileType.TabIndex = 116
        Me.cmdEditFileType.TabStop = False
        Me.cmdEditFileType.Text = "ファイルタイプ"
        Me.objToolTip.SetToolTip(Me.cmdEditFileType, "ファイルタイプの設定")
        Me.cmdEditFileType.UseVisualStyleBackColor = True
        '
        'cmdOpenTextEditor
        '
        Me.cmdOpenTextEditor.Location = New System.Drawing.Point(122, 5)
        Me.cmdOpenTextEditor.Name = "cmdOpenTextEditor"
        Me.cmdOpenTextEditor.Size = New System.Drawing.Size(98, 32)
        Me.cmdOpenTextEditor.TabIndex = 118
        Me.cmdOpenTextEditor.TabStop = False
        Me.cmdOpenTextEditor.Text = "除外拡張子"
        Me.objToolTip.SetToolTip(Me.cmdOpenTextEditor, "テキストエディターで開かない除外拡張子")
        Me.cmdOpenTextEditor.UseVisualStyleBackColor = True
        '
        'picLine01
        '
        Me.picLine01.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picLine01.Location = New System.Drawing.Point(7, 163)
        Me.picLine01.Name = "picLine01"
        Me.picLine01.Size = New System.Drawing.Size(474, 10)
        Me.picLine01.TabIndex = 115
        Me.picLine01.TabStop = False
        '
        'panSQLServer
        '
        Me.panSQLServer.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.panSQLServer.Controls.Add(Me.lblConnectSQLServer)
        Me.panSQLServer.Controls.Add(Me.cmdSQLServerConnect)
        Me.panSQLServer.Controls.Add(Me.Label12)
        Me.panSQLServer.Controls.Add(Me.TxtDataBase)
        Me.panSQLServer.Controls.Add(Me.Label7)
        Me.panSQLServer.Controls.Add(Me.TxtUser)
        Me.panSQLServer.Controls.Add(Me.Label10)
        Me.panSQLServer.Controls.Add(Me.TxtIP)
        Me.panSQLServer.Controls.Add(Me.TxtPassword)
        Me.panSQLServer.Controls.Add(Me.Label11)
        Me.panSQLServer.Location = New System.Drawing.Point(249, 195)
        Me.panSQLServer.Name = "panSQLServer"
        Me.panSQLServer.Size = New System.Drawing.Size(233, 140)
        Me.panSQLServer.TabIndex = 117
        '
        'lblConnectSQLServer
        '
        Me.lblConnectSQLServer.BackColor = System.Drawing.Color.Green
        Me.lblConnectSQLServer.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblConnectSQLServer.ForeColor = System.Drawing.Color.White
        Me.lblConnectSQLServer.Location = New System.Drawing.Point(5, 108)
        Me.lblConnectSQLServer.Name = "lblConnectSQLServer"
        Me.lblConnectSQLServer.Size = New System.Drawing.Size(72, 23)
        Me.lblConnectSQLServer.TabIndex = 119
        Me.lblConnectSQLServer.Text = "接続OK"
        Me.lblConnectSQLServer.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdSQLServerConnect
        '
        Me.cmdSQLServerConnect.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSQLServerConnect.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdSQLServerConnect.Location = New System.Drawing.Point(79, 105)
        Me.cmdSQLServerConnect.Name = "cmdSQLServerConnect"
        Me.cmdSQLServerConnect.Size = New System.Drawing.Size(139, 28)
        Me.cmdSQLServerConnect.TabIndex = 118
        Me.cmdSQLServerConnect.TabStop = False
        Me.cmdSQLServerConnect.Text = "接続テスト"
        Me.cmdSQLServerConnect.UseVisualStyleBackColor = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label6.Location = New System.Drawing.Point(56, 121)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(60, 12)
        Me.Label6.TabIndex = 119
        Me.Label6.Text = "Sakura.exe"
        '
        'txtSakura
        '
        Me.txtSakura.BackColor = System.Drawing.Color.Navy
        Me.txtSakura.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtSakura.ForeColor = System.Drawing.Color.White
        Me.txtSakura.Location = New System.Drawing.Point(122, 118)
        Me.txtSakura.Name = "txtSakura"
        Me.txtSakura.Size = New System.Drawing.Size(303, 19)
        Me.txtSakura.TabIndex = 120
        Me.txtSakura.TabStop = False
        '
        'chkBatOpenSakura
        '
        Me.chkBatOpenSakura.AutoSize = True
        Me.chkBatOpenSakura.Location = New System.Drawing.Point(126, 142)
        Me.chkBatOpenSakura.Name = "chkBatOpenSakura"
        Me.chkBatOpenSakura.Size = New System.Drawing.Size(241, 16)
        Me.chkBatOpenSakura.TabIndex = 121
        Me.chkBatOpenSakura.TabStop = False
        Me.chkBatOpenSakura.Text = "*.batファイルを開くとき、Sakura.exeを利用する"
        Me.chkBatOpenSakura.UseVisualStyleBackColor = True
        '
        'chkSQLServerRead
        '
        Me.chkSQLServerRead.AutoSize = True
        Me.chkSQLServerRead.BackColor = System.Drawing.Color.Red
        Me.chkSQLServerRead.Location = New System.Drawing.Point(226, 5)
        Me.chkSQLServerRead.Name = "chkSQLServerRead"
        Me.chkSQLServerRead.Size = New System.Drawing.Size(82, 16)
        Me.chkSQLServerRead.TabIndex = 122
        Me.chkSQLServerRead.TabStop = False
        Me.chkSQLServerRead.Text = "SQL Server"
        Me.chkSQLServerRead.UseVisualStyleBackColor = False
        Me.chkSQLServerRead.Visible = False
        '
        'frmSettingSystem
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(488, 345)
        Me.Controls.Add(Me.chkSQLServerRead)
        Me.Controls.Add(Me.chkBatOpenSakura)
        Me.Controls.Add(Me.txtSakura)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.cmdOpenTextEditor)
        Me.Controls.Add(Me.panSQLServer)
        Me.Controls.Add(Me.cmdEditFileType)
        Me.Controls.Add(Me.picLine01)
        Me.Controls.Add(Me.cmdAccess)
        Me.Controls.Add(Me.chkSQLServer)
        Me.Controls.Add(Me.lblYmd)
        Me.Controls.Add(Me.lblComputer)
        Me.Controls.Add(Me.lblUser)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.CmdUnLock)
        Me.Controls.Add(Me.CmdDefault)
        Me.Controls.Add(Me.lblMessage)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtFolderSashi)
        Me.Controls.Add(Me.txtFolderChange)
        Me.Controls.Add(Me.CmdClose)
        Me.Controls.Add(Me.CmdSave)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSettingSystem"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "システム設定"
        CType(Me.picLine01, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panSQLServer.ResumeLayout(False)
        Me.panSQLServer.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents CmdClose As Button
    Friend WithEvents CmdSave As Button
    Friend WithEvents txtFolderSashi As TextBox
    Friend WithEvents txtFolderChange As TextBox
    Friend WithEvents Label9 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents lblMessage As Label
    Friend WithEvents CmdDefault As Button
    Friend WithEvents CmdUnLock As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents lblStatus As Label
    Friend WithEvents lblUser As Label
    Friend WithEvents lblComputer As Label
    Friend WithEvents lblYmd As Label
    Friend WithEvents chkSQLServer As CheckBox
    Friend WithEvents Label7 As Label
    Friend WithEvents TxtDataBase As TextBox
    Friend WithEvents TxtUser As TextBox
    Friend WithEvents Label10 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents TxtPassword As TextBox
    Friend WithEvents Label12 As Label
    Friend WithEvents TxtIP As TextBox
    Friend WithEvents cmdAccess As Button
    Friend WithEvents objToolTip As ToolTip
    Friend WithEvents picLine01 As PictureBox
    Friend WithEvents cmdEditFileType As Button
    Friend WithEvents panSQLServer As Panel
    Friend WithEvents cmdSQLServerConnect As Button
    Friend WithEvents lblConnectSQLServer As Label
    Friend WithEvents cmdOpenTextEditor As Button
    Friend WithEvents Label6 As Label
    Friend WithEvents txtSakura As TextBox
    Friend WithEvents chkBatOpenSakura As CheckBox
    Friend WithEvents chkSQLServerRead As CheckBox
End Class
