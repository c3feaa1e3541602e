<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmStatusDiv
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmStatusDiv))
        Me.CmdSave = New System.Windows.Forms.Button()
        Me.CmdClose = New System.Windows.Forms.Button()
        Me.lbl07 = New System.Windows.Forms.Label()
        Me.lbl06 = New System.Windows.Forms.Label()
        Me.lbl05 = New System.Windows.Forms.Label()
        Me.lbl04 = New System.Windows.Forms.Label()
        Me.lbl03 = New System.Windows.Forms.Label()
        Me.lbl02 = New System.Windows.Forms.Label()
        Me.lbl01 = New System.Windows.Forms.Label()
        Me.txtDiv07 = New System.Windows.Forms.TextBox()
        Me.txtDiv06 = New System.Windows.Forms.TextBox()
        Me.txtDiv05 = New System.Windows.Forms.TextBox()
        Me.txtDiv04 = New System.Windows.Forms.TextBox()
        Me.txtDiv03 = New System.Windows.Forms.TextBox()
        Me.txtDiv02 = New System.Windows.Forms.TextBox()
        Me.txtDiv01 = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtDiv07flgPrev = New System.Windows.Forms.TextBox()
        Me.txtDiv06flgPrev = New System.Windows.Forms.TextBox()
        Me.txtDiv05flgPrev = New System.Windows.Forms.TextBox()
        Me.txtDiv04flgPrev = New System.Windows.Forms.TextBox()
        Me.txtDiv03flgPrev = New System.Windows.Forms.TextBox()
        Me.txtDiv02flgPrev = New System.Windows.Forms.TextBox()
        Me.txtDiv01flgPrev = New System.Windows.Forms.TextBox()
        Me.txtDiv07Prev = New System.Windows.Forms.TextBox()
        Me.txtDiv06Prev = New System.Windows.Forms.TextBox()
        Me.txtDiv05Prev = New System.Windows.Forms.TextBox()
        Me.txtDiv04Prev = New System.Windows.Forms.TextBox()
        Me.txtDiv03Prev = New System.Windows.Forms.TextBox()
        Me.txtDiv02Prev = New System.Windows.Forms.TextBox()
        Me.txtDiv01Prev = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtFolderID = New System.Windows.Forms.TextBox()
        Me.lblMessage = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblSpace01 = New System.Windows.Forms.Label()
        Me.lblSpace02 = New System.Windows.Forms.Label()
        Me.lblSpace03 = New System.Windows.Forms.Label()
        Me.lblSpace04 = New System.Windows.Forms.Label()
        Me.lblSpace05 = New System.Windows.Forms.Label()
        Me.lblSpace06 = New System.Windows.Forms.Label()
        Me.lblSpace07 = New System.Windows.Forms.Label()
        Me.objToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdDefault = New System.Windows.Forms.Button()
        Me.cmbDiv01flg = New System.Windows.Forms.ComboBox()
        Me.cmbDiv02flg = New System.Windows.Forms.ComboBox()
        Me.cmbDiv03flg = New System.Windows.Forms.ComboBox()
        Me.cmbDiv04flg = New System.Windows.Forms.ComboBox()
        Me.cmbDiv05flg = New System.Windows.Forms.ComboBox()
        Me.cmbDiv06flg = New System.Windows.Forms.ComboBox()
        Me.cmbDiv07flg = New System.Windows.Forms.ComboBox()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblUnMatch = New System.Windows.Forms.Label()
        Me.lblFileDel = New System.Windows.Forms.Label()
        Me.lblToday = New System.Windows.Forms.Label()
        Me.CmdSaveHosei = New System.Windows.Forms.Button()
        Me.objStatus = New System.Windows.Forms.StatusStrip()
        Me.objProgressBar = New System.Windows.Forms.ToolStripProgressBar()
        Me.lblMessageStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.objStatus.SuspendLayout()
        Me.SuspendLayout()
        '
        'CmdSave
        '
        Me.CmdSave.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CmdSave.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CmdSave.Location = New System.Drawing.Point(432, 4)
        Me.CmdSave.Name = "CmdSave"
        Me.CmdSave.Size = New System.Drawing.Size(51, 28)
        Me.CmdSave.TabIndex = 81
        Me.CmdSave.TabStop = False
        Me.CmdSave.Text = "保存"
        Me.CmdSave.UseVisualStyleBackColor = False
        '
        'CmdClose
        '
        Me.CmdClose.BackColor = System.Drawing.Color.Silver
        Me.CmdClose.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CmdClose.Location = New System.Drawing.Point(489, 4)
        Me.CmdClose.Name = "CmdClose"
        Me.CmdClose.Size = New System.Drawing.Size(51, 28)
        Me.CmdClose.TabIndex = 80
        Me.CmdClose.TabStop = False
        Me.CmdClose.Text = "閉じる"
        Me.CmdClose.UseVisualStyleBackColor = False
        '
        'lbl07
        '
        Me.lbl07.BackColor = System.Drawing.Color.White
        Me.lbl07.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl07.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl07.Location = New System.Drawing.Point(6, 222)
        Me.lbl07.Name = "lbl07"
        Me.lbl07.Size = New System.Drawing.Size(24, 26)
        Me.lbl07.TabIndex = 213
        Me.lbl07.Text = "07"
        Me.lbl07.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl06
        '
        Me.lbl06.BackColor = System.Drawing.Color.White
        Me.lbl06.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl06.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl06.Location = New System.Drawing.Point(6, 196)
        Me.lbl06.Name = "lbl06"
        Me.lbl06.Size = New System.Drawing.Size(24, 26)
        Me.lbl06.TabIndex = 212
        Me.lbl06.Text = "06"
        Me.lbl06.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl05
        '
        Me.lbl05.BackColor = System.Drawing.Color.White
        Me.lbl05.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl05.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl05.Location = New System.Drawing.Point(6, 170)
        Me.lbl05.Name = "lbl05"
        Me.lbl05.Size = New System.Drawing.Size(24, 26)
        Me.lbl05.TabIndex = 211
        Me.lbl05.Text = "05"
        Me.lbl05.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl04
        '
        Me.lbl04.BackColor = System.Drawing.Color.White
        Me.lbl04.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl04.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl04.Location = New System.Drawing.Point(6, 144)
        Me.lbl04.Name = "lbl04"
        Me.lbl04.Size = New System.Drawing.Size(24, 26)
        Me.lbl04.TabIndex = 210
        Me.lbl04.Text = "04"
        Me.lbl04.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl03
        '
        Me.lbl03.BackColor = System.Drawing.Color.White
        Me.lbl03.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl03.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl03.Location = New System.Drawing.Point(6, 118)
        Me.lbl03.Name = "lbl03"
        Me.lbl03.Size = New System.Drawing.Size(24, 26)
        Me.lbl03.TabIndex = 209
        Me.lbl03.Text = "03"
        Me.lbl03.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl02
        '
        Me.lbl02.BackColor = System.Drawing.Color.White
        Me.lbl02.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl02.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl02.Location = New System.Drawing.Point(6, 92)
        Me.lbl02.Name = "lbl02"
        Me.lbl02.Size = New System.Drawing.Size(24, 26)
        Me.lbl02.TabIndex = 208
        Me.lbl02.Text = "02"
        Me.lbl02.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl01
        '
        Me.lbl01.BackColor = System.Drawing.Color.White
        Me.lbl01.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl01.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl01.Location = New System.Drawing.Point(6, 66)
        Me.lbl01.Name = "lbl01"
        Me.lbl01.Size = New System.Drawing.Size(24, 26)
        Me.lbl01.TabIndex = 207
        Me.lbl01.Text = "01"
        Me.lbl01.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtDiv07
        '
        Me.txtDiv07.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtDiv07.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtDiv07.Location = New System.Drawing.Point(32, 224)
        Me.txtDiv07.MaxLength = 40
        Me.txtDiv07.Name = "txtDiv07"
        Me.txtDiv07.Size = New System.Drawing.Size(178, 20)
        Me.txtDiv07.TabIndex = 312
        '
        'txtDiv06
        '
        Me.txtDiv06.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtDiv06.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtDiv06.Location = New System.Drawing.Point(32, 198)
        Me.txtDiv06.MaxLength = 40
        Me.txtDiv06.Name = "txtDiv06"
        Me.txtDiv06.Size = New System.Drawing.Size(178, 20)
        Me.txtDiv06.TabIndex = 310
        '
        'txtDiv05
        '
        Me.txtDiv05.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtDiv05.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtDiv05.Location = New System.Drawing.Point(32, 172)
        Me.txtDiv05.MaxLength = 40
        Me.txtDiv05.Name = "txtDiv05"
        Me.txtDiv05.Size = New System.Drawing.Size(178, 20)
        Me.txtDiv05.TabIndex = 308
        '
        'txtDiv04
        '
        Me.txtDiv04.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtDiv04.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtDiv04.Location = New System.Drawing.Point(32, 146)
        Me.txtDiv04.MaxLength = 40
        Me.txtDiv04.Name = "txtDiv04"
        Me.txtDiv04.Size = New System.Drawing.Size(178, 20)
        Me.txtDiv04.TabIndex = 306
        '
        'txtDiv03
        '
        Me.txtDiv03.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtDiv03.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtDiv03.Location = New System.Drawing.Point(32, 120)
        Me.txtDiv03.MaxLength = 40
        Me.txtDiv03.Name = "txtDiv03"
        Me.txtDiv03.Size = New System.Drawing.Size(178, 20)
        Me.txtDiv03.TabIndex = 304
        '
        'txtDiv02
        '
        Me.txtDiv02.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtDiv02.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtDiv02.Location = New System.Drawing.Point(32, 94)
        Me.txtDiv02.MaxLength = 40
        Me.txtDiv02.Name = "txtDiv02"
        Me.txtDiv02.Size = New System.Drawing.Size(178, 20)
        Me.txtDiv02.TabIndex = 302
        '
        'txtDiv01
        '
        Me.txtDiv01.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtDiv01.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtDiv01.Location = New System.Drawing.Point(32, 68)
        Me.txtDiv01.MaxLength = 40
        Me.txtDiv01.Name = "txtDiv01"
        Me.txtDiv01.Size = New System.Drawing.Size(178, 20)
        Me.txtDiv01.TabIndex = 300
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(37, 49)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(41, 12)
        Me.Label1.TabIndex = 221
        Me.Label1.Text = "状態名"
        '
        'txtDiv07flgPrev
        '
        Me.txtDiv07flgPrev.BackColor = System.Drawing.Color.Navy
        Me.txtDiv07flgPrev.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtDiv07flgPrev.ForeColor = System.Drawing.Color.White
        Me.txtDiv07flgPrev.Location = New System.Drawing.Point(509, 224)
        Me.txtDiv07flgPrev.MaxLength = 40
        Me.txtDiv07flgPrev.Name = "txtDiv07flgPrev"
        Me.txtDiv07flgPrev.ReadOnly = True
        Me.txtDiv07flgPrev.Size = New System.Drawing.Size(31, 19)
        Me.txtDiv07flgPrev.TabIndex = 229
        Me.txtDiv07flgPrev.TabStop = False
        Me.txtDiv07flgPrev.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtDiv06flgPrev
        '
        Me.txtDiv06flgPrev.BackColor = System.Drawing.Color.Navy
        Me.txtDiv06flgPrev.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtDiv06flgPrev.ForeColor = System.Drawing.Color.White
        Me.txtDiv06flgPrev.Location = New System.Drawing.Point(509, 198)
        Me.txtDiv06flgPrev.MaxLength = 40
        Me.txtDiv06flgPrev.Name = "txtDiv06flgPrev"
        Me.txtDiv06flgPrev.ReadOnly = True
        Me.txtDiv06flgPrev.Size = New System.Drawing.Size(31, 19)
        Me.txtDiv06flgPrev.TabIndex = 228
        Me.txtDiv06flgPrev.TabStop = False
        Me.txtDiv06flgPrev.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtDiv05flgPrev
        '
        Me.txtDiv05flgPrev.BackColor = System.Drawing.Color.Navy
        Me.txtDiv05flgPrev.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtDiv05flgPrev.ForeColor = System.Drawing.Color.White
        Me.txtDiv05flgPrev.Location = New System.Drawing.Point(509, 172)
        Me.txtDiv05flgPrev.MaxLength = 40
        Me.txtDiv05flgPrev.Name = "txtDiv05flgPrev"
        Me.txtDiv05flgPrev.ReadOnly = True
        Me.txtDiv05flgPrev.Size = New System.Drawing.Size(31, 19)
        Me.txtDiv05flgPrev.TabIndex = 227
        Me.txtDiv05flgPrev.TabStop = False
        Me.txtDiv05flgPrev.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtDiv04flgPrev
        '
        Me.txtDiv04flgPrev.BackColor = System.Drawing.Color.Navy
        Me.txtDiv04flgPrev.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtDiv04flgPrev.ForeColor = System.Drawing.Color.White
        Me.txtDiv04flgPrev.Location = New System.Drawing.Point(509, 146)
        Me.txtDiv04flgPrev.MaxLength = 40
        Me.txtDiv04flgPrev.Name = "txtDiv04flgPrev"
        Me.txtDiv04flgPrev.ReadOnly = True
        Me.txtDiv04flgPrev.Size = New System.Drawing.Size(31, 19)
        Me.txtDiv04flgPrev.TabIndex = 226
        Me.txtDiv04flgPrev.TabStop = False
        Me.txtDiv04flgPrev.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtDiv03flgPrev
        '
        Me.txtDiv03flgPrev.BackColor = System.Drawing.Color.Navy
        Me.txtDiv03flgPrev.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtDiv03flgPrev.ForeColor = System.Drawing.Color.White
        Me.txtDiv03flgPrev.Location = New System.Drawing.Point(509, 120)
        Me.txtDiv03flgPrev.MaxLength = 40
        Me.txtDiv03flgPrev.Name = "txtDiv03flgPrev"
        Me.txtDiv03flgPrev.ReadOnly = True
        Me.txtDiv03flgPrev.Size = New System.Drawing.Size(31, 19)
        Me.txtDiv03flgPrev.TabIndex = 225
        Me.txtDiv03flgPrev.TabStop = False
        Me.txtDiv03flgPrev.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtDiv02flgPrev
        '
        Me.txtDiv02flgPrev.BackColor = System.Drawing.Color.Navy
        Me.txtDiv02flgPrev.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtDiv02flgPrev.ForeColor = System.Drawing.Color.White
        Me.txtDiv02flgPrev.Location = New System.Drawing.Point(509, 94)
        Me.txtDiv02flgPrev.MaxLength = 40
        Me.txtDiv02flgPrev.Name = "txtDiv02flgPrev"
        Me.txtDiv02flgPrev.ReadOnly = True
        Me.txtDiv02flgPrev.Size = New System.Drawing.Size(31, 19)
        Me.txtDiv02flgPrev.TabIndex = 224
        Me.txtDiv02flgPrev.TabStop = False
        Me.txtDiv02flgPrev.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtDiv01flgPrev
        '
        Me.txtDiv01flgPrev.BackColor = System.Drawing.Color.Navy
        Me.txtDiv01flgPrev.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtDiv01flgPrev.ForeColor = System.Drawing.Color.White
        Me.txtDiv01flgPrev.Location = New System.Drawing.Point(509, 68)
        Me.txtDiv01flgPrev.MaxLength = 40
        Me.txtDiv01flgPrev.Name = "txtDiv01flgPrev"
        Me.txtDiv01flgPrev.ReadOnly = True
        Me.txtDiv01flgPrev.Size = New System.Drawing.Size(31, 19)
        Me.txtDiv01flgPrev.TabIndex = 223
        Me.txtDiv01flgPrev.TabStop = False
        Me.txtDiv01flgPrev.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtDiv07Prev
        '
        Me.txtDiv07Prev.BackColor = System.Drawing.Color.Navy
        Me.txtDiv07Prev.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtDiv07Prev.ForeColor = System.Drawing.Color.White
        Me.txtDiv07Prev.Location = New System.Drawing.Point(346, 224)
        Me.txtDiv07Prev.MaxLength = 40
        Me.txtDiv07Prev.Name = "txtDiv07Prev"
        Me.txtDiv07Prev.ReadOnly = True
        Me.txtDiv07Prev.Size = New System.Drawing.Size(155, 19)
        Me.txtDiv07Prev.TabIndex = 243
        Me.txtDiv07Prev.TabStop = False
        '
        'txtDiv06Prev
        '
        Me.txtDiv06Prev.BackColor = System.Drawing.Color.Navy
        Me.txtDiv06Prev.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtDiv06Prev.ForeColor = System.Drawing.Color.White
        Me.txtDiv06Prev.Location = New System.Drawing.Point(346, 198)
        Me.txtDiv06Prev.MaxLength = 40
        Me.txtDiv06Prev.Name = "txtDiv06Prev"
        Me.txtDiv06Prev.ReadOnly = True
        Me.txtDiv06Prev.Size = New System.Drawing.Size(155, 19)
        Me.txtDiv06Prev.TabIndex = 242
        Me.txtDiv06Prev.TabStop = False
        '
        'txtDiv05Prev
        '
        Me.txtDiv05Prev.BackColor = System.Drawing.Color.Navy
        Me.txtDiv05Prev.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtDiv05Prev.ForeColor = System.Drawing.Color.White
        Me.txtDiv05Prev.Location = New System.Drawing.Point(346, 172)
        Me.txtDiv05Prev.MaxLength = 40
        Me.txtDiv05Prev.Name = "txtDiv05Prev"
        Me.txtDiv05Prev.ReadOnly = True
        Me.txtDiv05Prev.Size = New System.Drawing.Size(155, 19)
        Me.txtDiv05Prev.TabIndex = 241
        Me.txtDiv05Prev.TabStop = False
        '
        'txtDiv04Prev
        '
        Me.txtDiv04Prev.BackColor = System.Drawing.Color.Navy
        Me.txtDiv04Prev.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtDiv04Prev.ForeColor = System.Drawing.Color.White
        Me.txtDiv04Prev.Location = New System.Drawing.Point(346, 146)
        Me.txtDiv04Prev.MaxLength = 40
        Me.txtDiv04Prev.Name = "txtDiv04Prev"
        Me.txtDiv04Prev.ReadOnly = True
        Me.txtDiv04Prev.Size = New System.Drawing.Size(155, 19)
        Me.txtDiv04Prev.TabIndex = 240
        Me.txtDiv04Prev.TabStop = False
        '
        'txtDiv03Prev
        '
        Me.txtDiv03Prev.BackColor = System.Drawing.Color.Navy
        Me.txtDiv03Prev.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtDiv03Prev.ForeColor = System.Drawing.Color.White
        Me.txtDiv03Prev.Location = New System.Drawing.Point(346, 120)
        Me.txtDiv03Prev.MaxLength = 40
        Me.txtDiv03Prev.Name = "txtDiv03Prev"
        Me.txtDiv03Prev.ReadOnly = True
        Me.txtDiv03Prev.Size = New System.Drawing.Size(155, 19)
        Me.txtDiv03Prev.TabIndex = 239
        Me.txtDiv03Prev.TabStop = False
        '
        'txtDiv02Prev
        '
        Me.txtDiv02Prev.BackColor = System.Drawing.Color.Navy
        Me.txtDiv02Prev.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtDiv02Prev.ForeColor = System.Drawing.Color.White
        Me.txtDiv02Prev.Location = New System.Drawing.Point(346, 94)
        Me.txtDiv02Prev.MaxLength = 40
        Me.txtDiv02Prev.Name = "txtDiv02Prev"
        Me.txtDiv02Prev.ReadOnly = True
        Me.txtDiv02Prev.Size = New System.Drawing.Size(155, 19)
        Me.txtDiv02Prev.TabIndex = 238
        Me.txtDiv02Prev.TabStop = False
        '
        'txtDiv01Prev
        '
        Me.txtDiv01Prev.BackColor = System.Drawing.Color.Navy
        Me.txtDiv01Prev.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtDiv01Prev.ForeColor = System.Drawing.Color.White
        Me.txtDiv01Prev.Location = New System.Drawing.Point(346, 68)
        Me.txtDiv01Prev.MaxLength = 40
        Me.txtDiv01Prev.Name = "txtDiv01Prev"
        Me.txtDiv01Prev.ReadOnly = True
        Me.txtDiv01Prev.Size = New System.Drawing.Size(155, 19)
        Me.txtDiv01Prev.TabIndex = 237
        Me.txtDiv01Prev.TabStop = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label10.Location = New System.Drawing.Point(349, 49)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(179, 12)
        Me.Label10.TabIndex = 244
        Me.Label10.Text = "変更前(読込値)・状態名 / 区分"
        '
        'txtFolderID
        '
        Me.txtFolderID.BackColor = System.Drawing.Color.Navy
        Me.txtFolderID.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtFolderID.ForeColor = System.Drawing.Color.White
        Me.txtFolderID.Location = New System.Drawing.Point(6, 9)
        Me.txtFolderID.Name = "txtFolderID"
        Me.txtFolderID.ReadOnly = True
        Me.txtFolderID.Size = New System.Drawing.Size(108, 19)
        Me.txtFolderID.TabIndex = 245
        Me.txtFolderID.TabStop = False
        Me.txtFolderID.Text = "フォルダID"
        Me.txtFolderID.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblMessage
        '
        Me.lblMessage.BackColor = System.Drawing.Color.Yellow
        Me.lblMessage.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMessage.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMessage.Location = New System.Drawing.Point(387, 124)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.Size = New System.Drawing.Size(216, 20)
        Me.lblMessage.TabIndex = 246
        Me.lblMessage.Text = "Message"
        Me.lblMessage.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Maroon
        Me.Label3.Location = New System.Drawing.Point(4, 261)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(329, 12)
        Me.Label3.TabIndex = 247
        Me.Label3.Text = "※　状態名に@空白@で、状態名は空白(未使用)になります。"
        '
        'lblSpace01
        '
        Me.lblSpace01.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblSpace01.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSpace01.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSpace01.Location = New System.Drawing.Point(212, 66)
        Me.lblSpace01.Name = "lblSpace01"
        Me.lblSpace01.Size = New System.Drawing.Size(24, 26)
        Me.lblSpace01.TabIndex = 248
        Me.lblSpace01.Text = "空"
        Me.lblSpace01.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.objToolTip.SetToolTip(Me.lblSpace01, "ダブルクリックで、@空白@をセット")
        '
        'lblSpace02
        '
        Me.lblSpace02.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblSpace02.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSpace02.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSpace02.Location = New System.Drawing.Point(212, 92)
        Me.lblSpace02.Name = "lblSpace02"
        Me.lblSpace02.Size = New System.Drawing.Size(24, 26)
        Me.lblSpace02.TabIndex = 249
        Me.lblSpace02.Text = "空"
        Me.lblSpace02.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.objToolTip.SetToolTip(Me.lblSpace02, "ダブルクリックで、@空白@をセット")
        '
        'lblSpace03
        '
        Me.lblSpace03.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblSpace03.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSpace03.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSpace03.Location = New System.Drawing.Point(212, 118)
        Me.lblSpace03.Name = "lblSpace03"
        Me.lblSpace03.Size = New System.Drawing.Size(24, 26)
        Me.lblSpace03.TabIndex = 250
        Me.lblSpace03.Text = "空"
        Me.lblSpace03.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.objToolTip.SetToolTip(Me.lblSpace03, "ダブルクリックで、@空白@をセット")
        '
        'lblSpace04
        '
        Me.lblSpace04.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblSpace04.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSpace04.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSpace04.Location = New System.Drawing.Point(212, 144)
        Me.lblSpace04.Name = "lblSpace04"
        Me.lblSpace04.Size = New System.Drawing.Size(24, 26)
        Me.lblSpace04.TabIndex = 251
        Me.lblSpace04.Text = "空"
        Me.lblSpace04.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.objToolTip.SetToolTip(Me.lblSpace04, "ダブルクリックで、@空白@をセット")
        '
        'lblSpace05
        '
        Me.lblSpace05.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblSpace05.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSpace05.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSpace05.Location = New System.Drawing.Point(212, 170)
        Me.lblSpace05.Name = "lblSpace05"
        Me.lblSpace05.Size = New System.Drawing.Size(24, 26)
        Me.lblSpace05.TabIndex = 252
        Me.lblSpace05.Text = "空"
        Me.lblSpace05.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.objToolTip.SetToolTip(Me.lblSpace05, "ダブルクリックで、@空白@をセット")
        '
        'lblSpace06
        '
        Me.lblSpace06.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblSpace06.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSpace06.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSpace06.Location = New System.Drawing.Point(212, 196)
        Me.lblSpace06.Name = "lblSpace06"
        Me.lblSpace06.Size = New System.Drawing.Size(24, 26)
        Me.lblSpace06.TabIndex = 253
        Me.lblSpace06.Text = "空"
        Me.lblSpace06.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.objToolTip.SetToolTip(Me.lblSpace06, "ダブルクリックで、@空白@をセット")
        '
        'lblSpace07
        '
        Me.lblSpace07.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblSpace07.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSpace07.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSpace07.Location = New System.Drawing.Point(212, 224)
        Me.lblSpace07.Name = "lblSpace07"
        Me.lblSpace07.Size = New System.Drawing.Size(24, 26)
        Me.lblSpace07.TabIndex = 254
        Me.lblSpace07.Text = "空"
        Me.lblSpace07.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.objToolTip.SetToolTip(Me.lblSpace07, "ダブルクリックで、@空白@をセット")
        '
        'cmdDefault
        '
        Me.cmdDefault.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDefault.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdDefault.Location = New System.Drawing.Point(484, 253)
        Me.cmdDefault.Name = "cmdDefault"
        Me.cmdDefault.Size = New System.Drawing.Size(56, 28)
        Me.cmdDefault.TabIndex = 263
        Me.cmdDefault.TabStop = False
        Me.cmdDefault.Text = "初期値"
        Me.cmdDefault.UseVisualStyleBackColor = False
        '
        'cmbDiv01flg
        '
        Me.cmbDiv01flg.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDiv01flg.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbDiv01flg.FormattingEnabled = True
        Me.cmbDiv01flg.Location = New System.Drawing.Point(243, 68)
        Me.cmbDiv01flg.Name = "cmbDiv01flg"
        Me.cmbDiv01flg.Size = New System.Drawing.Size(97, 21)
        Me.cmbDiv01flg.TabIndex = 301
        Me.cmbDiv01flg.TabStop = False
        '
        'cmbDiv02flg
        '
        Me.cmbDiv02flg.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDiv02flg.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbDiv02flg.FormattingEnabled = True
        Me.cmbDiv02flg.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.cmbDiv02flg.Location = New System.Drawing.Point(243, 94)
        Me.cmbDiv02flg.Name = "cmbDiv02flg"
        Me.cmbDiv02flg.Size = New System.Drawing.Size(97, 21)
        Me.cmbDiv02flg.TabIndex = 303
        Me.cmbDiv02flg.TabStop = False
        '
        'cmbDiv03flg
        '
        Me.cmbDiv03flg.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDiv03flg.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbDiv03flg.FormattingEnabled = True
        Me.cmbDiv03flg.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.cmbDiv03flg.Location = New System.Drawing.Point(242, 120)
        Me.cmbDiv03flg.Name = "cmbDiv03flg"
        Me.cmbDiv03flg.Size = New System.Drawing.Size(97, 21)
        Me.cmbDiv03flg.TabIndex = 305
        Me.cmbDiv03flg.TabStop = False
        '
        'cmbDiv04flg
        '
        Me.cmbDiv04flg.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDiv04flg.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbDiv04flg.FormattingEnabled = True
        Me.cmbDiv04flg.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.cmbDiv04flg.Location = New System.Drawing.Point(242, 146)
        Me.cmbDiv04flg.Name = "cmbDiv04flg"
        Me.cmbDiv04flg.Size = New System.Drawing.Size(97, 21)
        Me.cmbDiv04flg.TabIndex = 307
        Me.cmbDiv04flg.TabStop = False
        '
        'cmbDiv05flg
        '
        Me.cmbDiv05flg.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDiv05flg.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbDiv05flg.FormattingEnabled = True
        Me.cmbDiv05flg.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.cmbDiv05flg.Location = New System.Drawing.Point(242, 172)
        Me.cmbDiv05flg.Name = "cmbDiv05flg"
        Me.cmbDiv05flg.Size = New System.Drawing.Size(97, 21)
        Me.cmbDiv05flg.TabIndex = 309
        Me.cmbDiv05flg.TabStop = False
        '
        'cmbDiv06flg
        '
        Me.cmbDiv06flg.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDiv06flg.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbDiv06flg.FormattingEnabled = True
        Me.cmbDiv06flg.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.cmbDiv06flg.Location = New System.Drawing.Point(242, 198)
        Me.cmbDiv06flg.Name = "cmbDiv06flg"
        Me.cmbDiv06flg.Size = New System.Drawing.Size(97, 21)
        Me.cmbDiv06flg.TabIndex = 311
        Me.cmbDiv06flg.TabStop = False
        '
        'cmbDiv07flg
        '
        Me.cmbDiv07flg.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDiv07flg.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbDiv07flg.FormattingEnabled = True
        Me.cmbDiv07flg.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.cmbDiv07flg.Location = New System.Drawing.Point(242, 224)
        Me.cmbDiv07flg.Name = "cmbDiv07flg"
        Me.cmbDiv07flg.Size = New System.Drawing.Size(97, 21)
        Me.cmbDiv07flg.TabIndex = 313
        Me.cmbDiv07flg.TabStop = False
        '
        'TextBox1
        '
        Me.TextBox1.BackColor = System.Drawing.Color.Navy
        Me.TextBox1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox1.ForeColor = System.Drawing.Color.White
        Me.TextBox1.Location = New System.Drawing.Point(120, 9)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ReadOnly = True
        Me.TextBox1.Size = New System.Drawing.Size(296, 19)
        Me.TextBox1.TabIndex = 272
        Me.TextBox1.TabStop = False
        Me.TextBox1.Text = "フォルダID"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.Location = New System.Drawing.Point(250, 49)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(29, 12)
        Me.Label2.TabIndex = 314
        Me.Label2.Text = "区分"
        '
        'lblUnMatch
        '
        Me.lblUnMatch.BackColor = System.Drawing.Color.White
        Me.lblUnMatch.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblUnMatch.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblUnMatch.Location = New System.Drawing.Point(6, 289)
        Me.lblUnMatch.Name = "lblUnMatch"
        Me.lblUnMatch.Size = New System.Drawing.Size(123, 26)
        Me.lblUnMatch.TabIndex = 315
        Me.lblUnMatch.Text = "フォルダアンマッチ"
        Me.lblUnMatch.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblFileDel
        '
        Me.lblFileDel.BackColor = System.Drawing.Color.White
        Me.lblFileDel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFileDel.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblFileDel.Location = New System.Drawing.Point(135, 289)
        Me.lblFileDel.Name = "lblFileDel"
        Me.lblFileDel.Size = New System.Drawing.Size(123, 26)
        Me.lblFileDel.TabIndex = 316
        Me.lblFileDel.Text = "ファイル削除"
        Me.lblFileDel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblToday
        '
        Me.lblToday.BackColor = System.Drawing.Color.White
        Me.lblToday.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblToday.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblToday.Location = New System.Drawing.Point(264, 289)
        Me.lblToday.Name = "lblToday"
        Me.lblToday.Size = New System.Drawing.Size(123, 26)
        Me.lblToday.TabIndex = 317
        Me.lblToday.Text = "当日追加"
        Me.lblToday.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CmdSaveHosei
        '
        Me.CmdSaveHosei.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.CmdSaveHosei.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CmdSaveHosei.Location = New System.Drawing.Point(432, 287)
        Me.CmdSaveHosei.Name = "CmdSaveHosei"
        Me.CmdSaveHosei.Size = New System.Drawing.Size(108, 28)
        Me.CmdSaveHosei.TabIndex = 318
        Me.CmdSaveHosei.TabStop = False
        Me.CmdSaveHosei.Text = "データ補正"
        Me.CmdSaveHosei.UseVisualStyleBackColor = False
        '
        'objStatus
        '
        Me.objStatus.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.objProgressBar, Me.lblMessageStatus})
        Me.objStatus.Location = New System.Drawing.Point(0, 321)
        Me.objStatus.Name = "objStatus"
        Me.objStatus.Size = New System.Drawing.Size(549, 22)
        Me.objStatus.TabIndex = 319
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
        'frmStatusDiv
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(549, 343)
        Me.Controls.Add(Me.objStatus)
        Me.Controls.Add(Me.CmdSaveHosei)
        Me.Controls.Add(Me.lblToday)
        Me.Controls.Add(Me.lblFileDel)
        Me.Controls.Add(Me.lblUnMatch)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.cmbDiv07flg)
        Me.Controls.Add(Me.cmbDiv06flg)
        Me.Controls.Add(Me.cmbDiv05flg)
        Me.Controls.Add(Me.cmbDiv04flg)
        Me.Controls.Add(Me.cmbDiv03flg)
        Me.Controls.Add(Me.cmbDiv02flg)
        Me.Controls.Add(Me.cmbDiv01flg)
        Me.Controls.Add(Me.cmdDefault)
        Me.Controls.Add(Me.lblSpace07)
        Me.Controls.Add(Me.lblSpace06)
        Me.Controls.Add(Me.lblSpace05)
        Me.Controls.Add(Me.lblSpace04)
        Me.Controls.Add(Me.lblSpace03)
        Me.Controls.Add(Me.lblSpace02)
        Me.Controls.Add(Me.lblSpace01)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lblMessage)
        Me.Controls.Add(Me.txtFolderID)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.txtDiv07Prev)
        Me.Controls.Add(Me.txtDiv06Prev)
        Me.Controls.Add(Me.txtDiv05Prev)
        Me.Controls.Add(Me.txtDiv04Prev)
        Me.Controls.Add(Me.txtDiv03Prev)
        Me.Controls.Add(Me.txtDiv02Prev)
        Me.Controls.Add(Me.txtDiv01Prev)
        Me.Controls.Add(Me.txtDiv07flgPrev)
        Me.Controls.Add(Me.txtDiv06flgPrev)
        Me.Controls.Add(Me.txtDiv05flgPrev)
        Me.Controls.Add(Me.txtDiv04flgPrev)
        Me.Controls.Add(Me.txtDiv03flgPrev)
        Me.Controls.Add(Me.txtDiv02flgPrev)
        Me.Controls.Add(Me.txtDiv01flgPrev)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lbl07)
        Me.Controls.Add(Me.lbl06)
        Me.Controls.Add(Me.lbl05)
        Me.Controls.Add(Me.lbl04)
        Me.Controls.Add(Me.lbl03)
        Me.Controls.Add(Me.lbl02)
        Me.Controls.Add(Me.lbl01)
        Me.Controls.Add(Me.txtDiv07)
        Me.Controls.Add(Me.txtDiv06)
        Me.Controls.Add(Me.txtDiv05)
        Me.Controls.Add(Me.txtDiv04)
        Me.Controls.Add(Me.txtDiv03)
        Me.Controls.Add(Me.txtDiv02)
        Me.Controls.Add(Me.txtDiv01)
        Me.Controls.Add(Me.CmdSave)
        Me.Controls.Add(Me.CmdClose)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmStatusDiv"
        Me.Text = "フォルダ毎の「確認状態」登録"
        Me.objStatus.ResumeLayout(False)
        Me.objStatus.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CmdSave As System.Windows.Forms.Button
    Friend WithEvents CmdClose As System.Windows.Forms.Button
    Friend WithEvents lbl07 As System.Windows.Forms.Label
    Friend WithEvents lbl06 As System.Windows.Forms.Label
    Friend WithEvents lbl05 As System.Windows.Forms.Label
    Friend WithEvents lbl04 As System.Windows.Forms.Label
    Friend WithEvents lbl03 As System.Windows.Forms.Label
    Friend WithEvents lbl02 As System.Windows.Forms.Label
    Friend WithEvents lbl01 As System.Windows.Forms.Label
    Friend WithEvents txtDiv07 As System.Windows.Forms.TextBox
    Friend WithEvents txtDiv06 As System.Windows.Forms.TextBox
    Friend WithEvents txtDiv05 As System.Windows.Forms.TextBox
    Friend WithEvents txtDiv04 As System.Windows.Forms.TextBox
    Friend WithEvents txtDiv03 As System.Windows.Forms.TextBox
    Friend WithEvents txtDiv02 As System.Windows.Forms.TextBox
    Friend WithEvents txtDiv01 As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtDiv07flgPrev As System.Windows.Forms.TextBox
    Friend WithEvents txtDiv06flgPrev As System.Windows.Forms.TextBox
    Friend WithEvents txtDiv05flgPrev As System.Windows.Forms.TextBox
    Friend WithEvents txtDiv04flgPrev As System.Windows.Forms.TextBox
    Friend WithEvents txtDiv03flgPrev As System.Windows.Forms.TextBox
    Friend WithEvents txtDiv02flgPrev As System.Windows.Forms.TextBox
    Friend WithEvents txtDiv01flgPrev As System.Windows.Forms.TextBox
    Friend WithEvents txtDiv07Prev As System.Windows.Forms.TextBox
    Friend WithEvents txtDiv06Prev As System.Windows.Forms.TextBox
    Friend WithEvents txtDiv05Prev As System.Windows.Forms.TextBox
    Friend WithEvents txtDiv04Prev As System.Windows.Forms.TextBox
    Friend WithEvents txtDiv03Prev As System.Windows.Forms.TextBox
    Friend WithEvents txtDiv02Prev As System.Windows.Forms.TextBox
    Friend WithEvents txtDiv01Prev As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtFolderID As System.Windows.Forms.TextBox
    Friend WithEvents lblMessage As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblSpace01 As System.Windows.Forms.Label
    Friend WithEvents lblSpace02 As System.Windows.Forms.Label
    Friend WithEvents lblSpace03 As System.Windows.Forms.Label
    Friend WithEvents lblSpace04 As System.Windows.Forms.Label
    Friend WithEvents lblSpace05 As System.Windows.Forms.Label
    Friend WithEvents lblSpace06 As System.Windows.Forms.Label
    Friend WithEvents lblSpace07 As System.Windows.Forms.Label
    Friend WithEvents objToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents cmdDefault As System.Windows.Forms.Button
    Friend WithEvents cmbDiv01flg As System.Windows.Forms.ComboBox
    Friend WithEvents cmbDiv02flg As System.Windows.Forms.ComboBox
    Friend WithEvents cmbDiv03flg As System.Windows.Forms.ComboBox
    Friend WithEvents cmbDiv04flg As System.Windows.Forms.ComboBox
    Friend WithEvents cmbDiv05flg As System.Windows.Forms.ComboBox
    Friend WithEvents cmbDiv06flg As System.Windows.Forms.ComboBox
    Friend WithEvents cmbDiv07flg As System.Windows.Forms.ComboBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblUnMatch As System.Windows.Forms.Label
    Friend WithEvents lblFileDel As System.Windows.Forms.Label
    Friend WithEvents lblToday As System.Windows.Forms.Label
    Friend WithEvents CmdSaveHosei As System.Windows.Forms.Button
    Friend WithEvents objStatus As System.Windows.Forms.StatusStrip
    Friend WithEvents objProgressBar As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents lblMessageStatus As System.Windows.Forms.ToolStripStatusLabel
End Class
