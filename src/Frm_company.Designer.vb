<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_company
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_company))
        Me.ToolStrip = New System.Windows.Forms.ToolStrip()
        Me.ToolStripSave = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripExit = New System.Windows.Forms.ToolStripButton()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.ImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.TabControl = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.BtnSeekequityclose = New System.Windows.Forms.Button()
        Me.TxtEquityclose = New System.Windows.Forms.TextBox()
        Me.LbEquityclose = New System.Windows.Forms.Label()
        Me.BtnSeekprofitclose = New System.Windows.Forms.Button()
        Me.TxtProfitclose = New System.Windows.Forms.TextBox()
        Me.LbProfitclose = New System.Windows.Forms.Label()
        Me.TxtLevelcalc = New DevExpress.XtraEditors.CalcEdit()
        Me.LbLevelcalc = New System.Windows.Forms.Label()
        Me.BtnSeekacccode = New System.Windows.Forms.Button()
        Me.TxtDrawingacc = New System.Windows.Forms.TextBox()
        Me.LbDrawingacc = New System.Windows.Forms.Label()
        Me.TxtCompanybranchcode = New System.Windows.Forms.TextBox()
        Me.LbCompanybranchcode = New System.Windows.Forms.Label()
        Me.TxtDatebegin = New DevExpress.XtraEditors.DateEdit()
        Me.ComboFormcolor = New System.Windows.Forms.ComboBox()
        Me.ComboSeekauto = New System.Windows.Forms.ComboBox()
        Me.ComboCleartext = New System.Windows.Forms.ComboBox()
        Me.LbSeekauto = New System.Windows.Forms.Label()
        Me.LbCleartext = New System.Windows.Forms.Label()
        Me.LbDatebegin = New System.Windows.Forms.Label()
        Me.LbFormcolor = New System.Windows.Forms.Label()
        Me.TxtCompanyreg = New System.Windows.Forms.TextBox()
        Me.TxtCompanytax = New System.Windows.Forms.TextBox()
        Me.TxtCompanyweb = New System.Windows.Forms.TextBox()
        Me.TxtCompanymail = New System.Windows.Forms.TextBox()
        Me.TxtCompanyfax = New System.Windows.Forms.TextBox()
        Me.TxtCompanytel = New System.Windows.Forms.TextBox()
        Me.TxtCompanyaddr1 = New System.Windows.Forms.TextBox()
        Me.TxtCompanyshortname = New System.Windows.Forms.TextBox()
        Me.TxtCompanyname = New System.Windows.Forms.TextBox()
        Me.TxtCompanyaddr2 = New System.Windows.Forms.TextBox()
        Me.LbCompanyshortname = New System.Windows.Forms.Label()
        Me.LbCompanymail = New System.Windows.Forms.Label()
        Me.LbCompanyweb = New System.Windows.Forms.Label()
        Me.LbOpencode = New System.Windows.Forms.Label()
        Me.LbCompanyreg = New System.Windows.Forms.Label()
        Me.LbCompanytax = New System.Windows.Forms.Label()
        Me.LbCompanyname = New System.Windows.Forms.Label()
        Me.LbCompanyfax = New System.Windows.Forms.Label()
        Me.LbCompanytel = New System.Windows.Forms.Label()
        Me.ToolStrip.SuspendLayout()
        Me.TabControl.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.TxtLevelcalc.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxtDatebegin.Properties.VistaTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxtDatebegin.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolStrip
        '
        Me.ToolStrip.BackgroundImage = CType(resources.GetObject("ToolStrip.BackgroundImage"), System.Drawing.Image)
        Me.ToolStrip.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSave, Me.ToolStripExit})
        Me.ToolStrip.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip.Name = "ToolStrip"
        Me.ToolStrip.Size = New System.Drawing.Size(874, 31)
        Me.ToolStrip.TabIndex = 0
        Me.ToolStrip.Text = "เพิ่ม"
        '
        'ToolStripSave
        '
        Me.ToolStripSave.Image = CType(resources.GetObject("ToolStripSave.Image"), System.Drawing.Image)
        Me.ToolStripSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripSave.Name = "ToolStripSave"
        Me.ToolStripSave.Size = New System.Drawing.Size(86, 28)
        Me.ToolStripSave.Text = "บันทึก (F2)"
        Me.ToolStripSave.ToolTipText = "บันทึกข้อมูล"
        '
        'ToolStripExit
        '
        Me.ToolStripExit.Image = CType(resources.GetObject("ToolStripExit.Image"), System.Drawing.Image)
        Me.ToolStripExit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripExit.Name = "ToolStripExit"
        Me.ToolStripExit.Size = New System.Drawing.Size(80, 28)
        Me.ToolStripExit.Text = "ออก (F9) "
        Me.ToolStripExit.ToolTipText = "กลับสู่โปรแกรมหลัก"
        '
        'ImageList
        '
        Me.ImageList.ImageStream = CType(resources.GetObject("ImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList.Images.SetKeyName(0, "pin_blue.png")
        '
        'TabControl
        '
        Me.TabControl.Controls.Add(Me.TabPage1)
        Me.TabControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl.ImageList = Me.ImageList
        Me.TabControl.Location = New System.Drawing.Point(0, 31)
        Me.TabControl.Name = "TabControl"
        Me.TabControl.SelectedIndex = 0
        Me.TabControl.Size = New System.Drawing.Size(874, 540)
        Me.TabControl.TabIndex = 0
        Me.TabControl.TabStop = False
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage1.Controls.Add(Me.BtnSeekequityclose)
        Me.TabPage1.Controls.Add(Me.TxtEquityclose)
        Me.TabPage1.Controls.Add(Me.LbEquityclose)
        Me.TabPage1.Controls.Add(Me.BtnSeekprofitclose)
        Me.TabPage1.Controls.Add(Me.TxtProfitclose)
        Me.TabPage1.Controls.Add(Me.LbProfitclose)
        Me.TabPage1.Controls.Add(Me.TxtLevelcalc)
        Me.TabPage1.Controls.Add(Me.LbLevelcalc)
        Me.TabPage1.Controls.Add(Me.BtnSeekacccode)
        Me.TabPage1.Controls.Add(Me.TxtDrawingacc)
        Me.TabPage1.Controls.Add(Me.LbDrawingacc)
        Me.TabPage1.Controls.Add(Me.TxtCompanybranchcode)
        Me.TabPage1.Controls.Add(Me.LbCompanybranchcode)
        Me.TabPage1.Controls.Add(Me.TxtDatebegin)
        Me.TabPage1.Controls.Add(Me.ComboFormcolor)
        Me.TabPage1.Controls.Add(Me.ComboSeekauto)
        Me.TabPage1.Controls.Add(Me.ComboCleartext)
        Me.TabPage1.Controls.Add(Me.LbSeekauto)
        Me.TabPage1.Controls.Add(Me.LbCleartext)
        Me.TabPage1.Controls.Add(Me.LbDatebegin)
        Me.TabPage1.Controls.Add(Me.LbFormcolor)
        Me.TabPage1.Controls.Add(Me.TxtCompanyreg)
        Me.TabPage1.Controls.Add(Me.TxtCompanytax)
        Me.TabPage1.Controls.Add(Me.TxtCompanyweb)
        Me.TabPage1.Controls.Add(Me.TxtCompanymail)
        Me.TabPage1.Controls.Add(Me.TxtCompanyfax)
        Me.TabPage1.Controls.Add(Me.TxtCompanytel)
        Me.TabPage1.Controls.Add(Me.TxtCompanyaddr1)
        Me.TabPage1.Controls.Add(Me.TxtCompanyshortname)
        Me.TabPage1.Controls.Add(Me.TxtCompanyname)
        Me.TabPage1.Controls.Add(Me.TxtCompanyaddr2)
        Me.TabPage1.Controls.Add(Me.LbCompanyshortname)
        Me.TabPage1.Controls.Add(Me.LbCompanymail)
        Me.TabPage1.Controls.Add(Me.LbCompanyweb)
        Me.TabPage1.Controls.Add(Me.LbOpencode)
        Me.TabPage1.Controls.Add(Me.LbCompanyreg)
        Me.TabPage1.Controls.Add(Me.LbCompanytax)
        Me.TabPage1.Controls.Add(Me.LbCompanyname)
        Me.TabPage1.Controls.Add(Me.LbCompanyfax)
        Me.TabPage1.Controls.Add(Me.LbCompanytel)
        Me.TabPage1.ImageIndex = 0
        Me.TabPage1.Location = New System.Drawing.Point(4, 23)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(866, 513)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "ตั้งค่ารายละเอียดกิจการ"
        '
        'BtnSeekequityclose
        '
        Me.BtnSeekequityclose.Image = CType(resources.GetObject("BtnSeekequityclose.Image"), System.Drawing.Image)
        Me.BtnSeekequityclose.Location = New System.Drawing.Point(403, 242)
        Me.BtnSeekequityclose.Name = "BtnSeekequityclose"
        Me.BtnSeekequityclose.Size = New System.Drawing.Size(27, 23)
        Me.BtnSeekequityclose.TabIndex = 252
        Me.BtnSeekequityclose.TabStop = False
        Me.BtnSeekequityclose.UseVisualStyleBackColor = True
        '
        'TxtEquityclose
        '
        Me.TxtEquityclose.Location = New System.Drawing.Point(205, 244)
        Me.TxtEquityclose.MaxLength = 30
        Me.TxtEquityclose.Name = "TxtEquityclose"
        Me.TxtEquityclose.Size = New System.Drawing.Size(192, 20)
        Me.TxtEquityclose.TabIndex = 251
        '
        'LbEquityclose
        '
        Me.LbEquityclose.AutoSize = True
        Me.LbEquityclose.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.LbEquityclose.Location = New System.Drawing.Point(7, 247)
        Me.LbEquityclose.Name = "LbEquityclose"
        Me.LbEquityclose.Size = New System.Drawing.Size(119, 13)
        Me.LbEquityclose.TabIndex = 250
        Me.LbEquityclose.Text = "เลขบัญชีทุนสำหรับปิดงบ"
        '
        'BtnSeekprofitclose
        '
        Me.BtnSeekprofitclose.Image = CType(resources.GetObject("BtnSeekprofitclose.Image"), System.Drawing.Image)
        Me.BtnSeekprofitclose.Location = New System.Drawing.Point(831, 217)
        Me.BtnSeekprofitclose.Name = "BtnSeekprofitclose"
        Me.BtnSeekprofitclose.Size = New System.Drawing.Size(27, 23)
        Me.BtnSeekprofitclose.TabIndex = 249
        Me.BtnSeekprofitclose.TabStop = False
        Me.BtnSeekprofitclose.UseVisualStyleBackColor = True
        '
        'TxtProfitclose
        '
        Me.TxtProfitclose.Location = New System.Drawing.Point(654, 218)
        Me.TxtProfitclose.MaxLength = 30
        Me.TxtProfitclose.Name = "TxtProfitclose"
        Me.TxtProfitclose.Size = New System.Drawing.Size(171, 20)
        Me.TxtProfitclose.TabIndex = 248
        '
        'LbProfitclose
        '
        Me.LbProfitclose.AutoSize = True
        Me.LbProfitclose.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.LbProfitclose.Location = New System.Drawing.Point(436, 220)
        Me.LbProfitclose.Name = "LbProfitclose"
        Me.LbProfitclose.Size = New System.Drawing.Size(161, 13)
        Me.LbProfitclose.TabIndex = 247
        Me.LbProfitclose.Text = "เลขบัญชีกำไรขาดทุนสำหรับปิดงบ"
        '
        'TxtLevelcalc
        '
        Me.TxtLevelcalc.Location = New System.Drawing.Point(654, 193)
        Me.TxtLevelcalc.Name = "TxtLevelcalc"
        Me.TxtLevelcalc.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.TxtLevelcalc.Properties.CloseUpKey = New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.F1 Or System.Windows.Forms.Keys.Shift)
        Me.TxtLevelcalc.Properties.DisplayFormat.FormatString = "n0"
        Me.TxtLevelcalc.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.TxtLevelcalc.Properties.EditFormat.FormatString = "n0"
        Me.TxtLevelcalc.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.TxtLevelcalc.Properties.Mask.EditMask = "n0"
        Me.TxtLevelcalc.Size = New System.Drawing.Size(204, 20)
        Me.TxtLevelcalc.TabIndex = 246
        '
        'LbLevelcalc
        '
        Me.LbLevelcalc.AutoSize = True
        Me.LbLevelcalc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.LbLevelcalc.Location = New System.Drawing.Point(436, 195)
        Me.LbLevelcalc.Name = "LbLevelcalc"
        Me.LbLevelcalc.Size = New System.Drawing.Size(173, 13)
        Me.LbLevelcalc.TabIndex = 245
        Me.LbLevelcalc.Text = "ระดับบัญชีที่ใช้สำหรับออกงบการเงิน"
        '
        'BtnSeekacccode
        '
        Me.BtnSeekacccode.Image = CType(resources.GetObject("BtnSeekacccode.Image"), System.Drawing.Image)
        Me.BtnSeekacccode.Location = New System.Drawing.Point(403, 216)
        Me.BtnSeekacccode.Name = "BtnSeekacccode"
        Me.BtnSeekacccode.Size = New System.Drawing.Size(27, 23)
        Me.BtnSeekacccode.TabIndex = 244
        Me.BtnSeekacccode.TabStop = False
        Me.BtnSeekacccode.UseVisualStyleBackColor = True
        '
        'TxtDrawingacc
        '
        Me.TxtDrawingacc.Location = New System.Drawing.Point(205, 218)
        Me.TxtDrawingacc.MaxLength = 30
        Me.TxtDrawingacc.Name = "TxtDrawingacc"
        Me.TxtDrawingacc.Size = New System.Drawing.Size(192, 20)
        Me.TxtDrawingacc.TabIndex = 243
        '
        'LbDrawingacc
        '
        Me.LbDrawingacc.AutoSize = True
        Me.LbDrawingacc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.LbDrawingacc.Location = New System.Drawing.Point(7, 221)
        Me.LbDrawingacc.Name = "LbDrawingacc"
        Me.LbDrawingacc.Size = New System.Drawing.Size(114, 13)
        Me.LbDrawingacc.TabIndex = 242
        Me.LbDrawingacc.Text = "เลขบัญชีถอนใช้ส่วนตัว"
        '
        'TxtCompanybranchcode
        '
        Me.TxtCompanybranchcode.Location = New System.Drawing.Point(619, 36)
        Me.TxtCompanybranchcode.MaxLength = 30
        Me.TxtCompanybranchcode.Name = "TxtCompanybranchcode"
        Me.TxtCompanybranchcode.Size = New System.Drawing.Size(239, 20)
        Me.TxtCompanybranchcode.TabIndex = 2
        '
        'LbCompanybranchcode
        '
        Me.LbCompanybranchcode.AutoSize = True
        Me.LbCompanybranchcode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.LbCompanybranchcode.Location = New System.Drawing.Point(549, 39)
        Me.LbCompanybranchcode.Name = "LbCompanybranchcode"
        Me.LbCompanybranchcode.Size = New System.Drawing.Size(48, 13)
        Me.LbCompanybranchcode.TabIndex = 241
        Me.LbCompanybranchcode.Text = "รหัสสาขา"
        '
        'TxtDatebegin
        '
        Me.TxtDatebegin.EditValue = Nothing
        Me.TxtDatebegin.Location = New System.Drawing.Point(205, 192)
        Me.TxtDatebegin.Name = "TxtDatebegin"
        Me.TxtDatebegin.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[False]
        Me.TxtDatebegin.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.TxtDatebegin.Properties.VistaTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.TxtDatebegin.Size = New System.Drawing.Size(225, 20)
        Me.TxtDatebegin.TabIndex = 23
        '
        'ComboFormcolor
        '
        Me.ComboFormcolor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboFormcolor.FormattingEnabled = True
        Me.ComboFormcolor.Items.AddRange(New Object() {"1 = Black", "2 = Silver", "3 = Blue"})
        Me.ComboFormcolor.Location = New System.Drawing.Point(654, 270)
        Me.ComboFormcolor.Name = "ComboFormcolor"
        Me.ComboFormcolor.Size = New System.Drawing.Size(204, 21)
        Me.ComboFormcolor.TabIndex = 18
        '
        'ComboSeekauto
        '
        Me.ComboSeekauto.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboSeekauto.FormattingEnabled = True
        Me.ComboSeekauto.Items.AddRange(New Object() {"Y", "N"})
        Me.ComboSeekauto.Location = New System.Drawing.Point(205, 270)
        Me.ComboSeekauto.Name = "ComboSeekauto"
        Me.ComboSeekauto.Size = New System.Drawing.Size(225, 21)
        Me.ComboSeekauto.TabIndex = 16
        '
        'ComboCleartext
        '
        Me.ComboCleartext.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboCleartext.FormattingEnabled = True
        Me.ComboCleartext.Items.AddRange(New Object() {"Y", "N"})
        Me.ComboCleartext.Location = New System.Drawing.Point(654, 244)
        Me.ComboCleartext.Name = "ComboCleartext"
        Me.ComboCleartext.Size = New System.Drawing.Size(204, 21)
        Me.ComboCleartext.TabIndex = 15
        '
        'LbSeekauto
        '
        Me.LbSeekauto.AutoSize = True
        Me.LbSeekauto.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.LbSeekauto.Location = New System.Drawing.Point(7, 273)
        Me.LbSeekauto.Name = "LbSeekauto"
        Me.LbSeekauto.Size = New System.Drawing.Size(99, 13)
        Me.LbSeekauto.TabIndex = 232
        Me.LbSeekauto.Text = "ค้นหาข้อมูลอัตโนมัติ"
        '
        'LbCleartext
        '
        Me.LbCleartext.AutoSize = True
        Me.LbCleartext.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.LbCleartext.Location = New System.Drawing.Point(437, 247)
        Me.LbCleartext.Name = "LbCleartext"
        Me.LbCleartext.Size = New System.Drawing.Size(153, 13)
        Me.LbCleartext.TabIndex = 231
        Me.LbCleartext.Text = "ล้างข้อความหลังบันทึกหรือแก้ไข"
        '
        'LbDatebegin
        '
        Me.LbDatebegin.AutoSize = True
        Me.LbDatebegin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.LbDatebegin.Location = New System.Drawing.Point(7, 195)
        Me.LbDatebegin.Name = "LbDatebegin"
        Me.LbDatebegin.Size = New System.Drawing.Size(88, 13)
        Me.LbDatebegin.TabIndex = 230
        Me.LbDatebegin.Text = "วันที่เริ่มรอบบัญชี"
        '
        'LbFormcolor
        '
        Me.LbFormcolor.AutoSize = True
        Me.LbFormcolor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.LbFormcolor.Location = New System.Drawing.Point(437, 273)
        Me.LbFormcolor.Name = "LbFormcolor"
        Me.LbFormcolor.Size = New System.Drawing.Size(57, 13)
        Me.LbFormcolor.TabIndex = 228
        Me.LbFormcolor.Text = "สีของฟอร์ม"
        '
        'TxtCompanyreg
        '
        Me.TxtCompanyreg.Location = New System.Drawing.Point(654, 166)
        Me.TxtCompanyreg.MaxLength = 50
        Me.TxtCompanyreg.Name = "TxtCompanyreg"
        Me.TxtCompanyreg.Size = New System.Drawing.Size(204, 20)
        Me.TxtCompanyreg.TabIndex = 10
        '
        'TxtCompanytax
        '
        Me.TxtCompanytax.Location = New System.Drawing.Point(205, 166)
        Me.TxtCompanytax.MaxLength = 50
        Me.TxtCompanytax.Name = "TxtCompanytax"
        Me.TxtCompanytax.Size = New System.Drawing.Size(225, 20)
        Me.TxtCompanytax.TabIndex = 9
        '
        'TxtCompanyweb
        '
        Me.TxtCompanyweb.Location = New System.Drawing.Point(654, 140)
        Me.TxtCompanyweb.MaxLength = 200
        Me.TxtCompanyweb.Name = "TxtCompanyweb"
        Me.TxtCompanyweb.Size = New System.Drawing.Size(204, 20)
        Me.TxtCompanyweb.TabIndex = 8
        '
        'TxtCompanymail
        '
        Me.TxtCompanymail.Location = New System.Drawing.Point(205, 140)
        Me.TxtCompanymail.MaxLength = 200
        Me.TxtCompanymail.Name = "TxtCompanymail"
        Me.TxtCompanymail.Size = New System.Drawing.Size(225, 20)
        Me.TxtCompanymail.TabIndex = 7
        '
        'TxtCompanyfax
        '
        Me.TxtCompanyfax.Location = New System.Drawing.Point(654, 114)
        Me.TxtCompanyfax.MaxLength = 200
        Me.TxtCompanyfax.Name = "TxtCompanyfax"
        Me.TxtCompanyfax.Size = New System.Drawing.Size(204, 20)
        Me.TxtCompanyfax.TabIndex = 6
        '
        'TxtCompanytel
        '
        Me.TxtCompanytel.Location = New System.Drawing.Point(205, 114)
        Me.TxtCompanytel.MaxLength = 200
        Me.TxtCompanytel.Name = "TxtCompanytel"
        Me.TxtCompanytel.Size = New System.Drawing.Size(225, 20)
        Me.TxtCompanytel.TabIndex = 5
        '
        'TxtCompanyaddr1
        '
        Me.TxtCompanyaddr1.Location = New System.Drawing.Point(205, 62)
        Me.TxtCompanyaddr1.MaxLength = 200
        Me.TxtCompanyaddr1.Name = "TxtCompanyaddr1"
        Me.TxtCompanyaddr1.Size = New System.Drawing.Size(653, 20)
        Me.TxtCompanyaddr1.TabIndex = 3
        '
        'TxtCompanyshortname
        '
        Me.TxtCompanyshortname.Location = New System.Drawing.Point(205, 36)
        Me.TxtCompanyshortname.MaxLength = 200
        Me.TxtCompanyshortname.Name = "TxtCompanyshortname"
        Me.TxtCompanyshortname.Size = New System.Drawing.Size(338, 20)
        Me.TxtCompanyshortname.TabIndex = 1
        '
        'TxtCompanyname
        '
        Me.TxtCompanyname.Location = New System.Drawing.Point(205, 10)
        Me.TxtCompanyname.MaxLength = 200
        Me.TxtCompanyname.Name = "TxtCompanyname"
        Me.TxtCompanyname.Size = New System.Drawing.Size(653, 20)
        Me.TxtCompanyname.TabIndex = 0
        '
        'TxtCompanyaddr2
        '
        Me.TxtCompanyaddr2.Location = New System.Drawing.Point(205, 88)
        Me.TxtCompanyaddr2.MaxLength = 200
        Me.TxtCompanyaddr2.Name = "TxtCompanyaddr2"
        Me.TxtCompanyaddr2.Size = New System.Drawing.Size(653, 20)
        Me.TxtCompanyaddr2.TabIndex = 4
        '
        'LbCompanyshortname
        '
        Me.LbCompanyshortname.AutoSize = True
        Me.LbCompanyshortname.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.LbCompanyshortname.Location = New System.Drawing.Point(7, 39)
        Me.LbCompanyshortname.Name = "LbCompanyshortname"
        Me.LbCompanyshortname.Size = New System.Drawing.Size(64, 13)
        Me.LbCompanyshortname.TabIndex = 192
        Me.LbCompanyshortname.Text = "ชื่อย่อกิจการ"
        '
        'LbCompanymail
        '
        Me.LbCompanymail.AutoSize = True
        Me.LbCompanymail.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.LbCompanymail.Location = New System.Drawing.Point(7, 143)
        Me.LbCompanymail.Name = "LbCompanymail"
        Me.LbCompanymail.Size = New System.Drawing.Size(36, 13)
        Me.LbCompanymail.TabIndex = 191
        Me.LbCompanymail.Text = "E-Mail"
        '
        'LbCompanyweb
        '
        Me.LbCompanyweb.AutoSize = True
        Me.LbCompanyweb.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.LbCompanyweb.Location = New System.Drawing.Point(436, 142)
        Me.LbCompanyweb.Name = "LbCompanyweb"
        Me.LbCompanyweb.Size = New System.Drawing.Size(46, 13)
        Me.LbCompanyweb.TabIndex = 190
        Me.LbCompanyweb.Text = "Website"
        '
        'LbOpencode
        '
        Me.LbOpencode.AutoSize = True
        Me.LbOpencode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.LbOpencode.Location = New System.Drawing.Point(7, 66)
        Me.LbOpencode.Name = "LbOpencode"
        Me.LbOpencode.Size = New System.Drawing.Size(27, 13)
        Me.LbOpencode.TabIndex = 189
        Me.LbOpencode.Text = "ที่อยู่"
        '
        'LbCompanyreg
        '
        Me.LbCompanyreg.AutoSize = True
        Me.LbCompanyreg.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.LbCompanyreg.Location = New System.Drawing.Point(437, 168)
        Me.LbCompanyreg.Name = "LbCompanyreg"
        Me.LbCompanyreg.Size = New System.Drawing.Size(108, 13)
        Me.LbCompanyreg.TabIndex = 182
        Me.LbCompanyreg.Text = "เลขประจำตัวนิติบุคคล"
        '
        'LbCompanytax
        '
        Me.LbCompanytax.AutoSize = True
        Me.LbCompanytax.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.LbCompanytax.Location = New System.Drawing.Point(7, 169)
        Me.LbCompanytax.Name = "LbCompanytax"
        Me.LbCompanytax.Size = New System.Drawing.Size(111, 13)
        Me.LbCompanytax.TabIndex = 143
        Me.LbCompanytax.Text = "เลขประจำตัวผู้เสียภาษี"
        '
        'LbCompanyname
        '
        Me.LbCompanyname.AutoSize = True
        Me.LbCompanyname.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.LbCompanyname.Location = New System.Drawing.Point(7, 14)
        Me.LbCompanyname.Name = "LbCompanyname"
        Me.LbCompanyname.Size = New System.Drawing.Size(51, 13)
        Me.LbCompanyname.TabIndex = 69
        Me.LbCompanyname.Text = "ชื่อกิจการ"
        '
        'LbCompanyfax
        '
        Me.LbCompanyfax.AutoSize = True
        Me.LbCompanyfax.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.LbCompanyfax.Location = New System.Drawing.Point(436, 116)
        Me.LbCompanyfax.Name = "LbCompanyfax"
        Me.LbCompanyfax.Size = New System.Drawing.Size(37, 13)
        Me.LbCompanyfax.TabIndex = 71
        Me.LbCompanyfax.Text = "แฟกซ์"
        '
        'LbCompanytel
        '
        Me.LbCompanytel.AutoSize = True
        Me.LbCompanytel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.LbCompanytel.Location = New System.Drawing.Point(7, 117)
        Me.LbCompanytel.Name = "LbCompanytel"
        Me.LbCompanytel.Size = New System.Drawing.Size(48, 13)
        Me.LbCompanytel.TabIndex = 80
        Me.LbCompanytel.Text = "โทรศัพท์"
        '
        'Frm_company
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(874, 571)
        Me.Controls.Add(Me.TabControl)
        Me.Controls.Add(Me.ToolStrip)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "Frm_company"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "ตั้งค่าเริ่มต้นระบบ"
        Me.ToolStrip.ResumeLayout(False)
        Me.ToolStrip.PerformLayout()
        Me.TabControl.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        CType(Me.TxtLevelcalc.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxtDatebegin.Properties.VistaTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxtDatebegin.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripExit As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents ImageList As System.Windows.Forms.ImageList
    Friend WithEvents TabControl As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TxtDrawingacc As System.Windows.Forms.TextBox
    Friend WithEvents LbDrawingacc As System.Windows.Forms.Label
    Friend WithEvents TxtCompanybranchcode As System.Windows.Forms.TextBox
    Friend WithEvents LbCompanybranchcode As System.Windows.Forms.Label
    Friend WithEvents TxtDatebegin As DevExpress.XtraEditors.DateEdit
    Friend WithEvents ComboFormcolor As System.Windows.Forms.ComboBox
    Friend WithEvents ComboSeekauto As System.Windows.Forms.ComboBox
    Friend WithEvents ComboCleartext As System.Windows.Forms.ComboBox
    Friend WithEvents LbSeekauto As System.Windows.Forms.Label
    Friend WithEvents LbCleartext As System.Windows.Forms.Label
    Friend WithEvents LbDatebegin As System.Windows.Forms.Label
    Friend WithEvents LbFormcolor As System.Windows.Forms.Label
    Friend WithEvents TxtCompanyreg As System.Windows.Forms.TextBox
    Friend WithEvents TxtCompanytax As System.Windows.Forms.TextBox
    Friend WithEvents TxtCompanyweb As System.Windows.Forms.TextBox
    Friend WithEvents TxtCompanymail As System.Windows.Forms.TextBox
    Friend WithEvents TxtCompanyfax As System.Windows.Forms.TextBox
    Friend WithEvents TxtCompanytel As System.Windows.Forms.TextBox
    Friend WithEvents TxtCompanyaddr1 As System.Windows.Forms.TextBox
    Friend WithEvents TxtCompanyshortname As System.Windows.Forms.TextBox
    Friend WithEvents TxtCompanyname As System.Windows.Forms.TextBox
    Friend WithEvents TxtCompanyaddr2 As System.Windows.Forms.TextBox
    Friend WithEvents LbCompanyshortname As System.Windows.Forms.Label
    Friend WithEvents LbCompanymail As System.Windows.Forms.Label
    Friend WithEvents LbCompanyweb As System.Windows.Forms.Label
    Friend WithEvents LbOpencode As System.Windows.Forms.Label
    Friend WithEvents LbCompanyreg As System.Windows.Forms.Label
    Friend WithEvents LbCompanytax As System.Windows.Forms.Label
    Friend WithEvents LbCompanyname As System.Windows.Forms.Label
    Friend WithEvents LbCompanyfax As System.Windows.Forms.Label
    Friend WithEvents LbCompanytel As System.Windows.Forms.Label
    Friend WithEvents BtnSeekacccode As System.Windows.Forms.Button
    Friend WithEvents LbLevelcalc As System.Windows.Forms.Label
    Friend WithEvents TxtLevelcalc As DevExpress.XtraEditors.CalcEdit
    Friend WithEvents BtnSeekprofitclose As System.Windows.Forms.Button
    Friend WithEvents TxtProfitclose As System.Windows.Forms.TextBox
    Friend WithEvents LbProfitclose As System.Windows.Forms.Label
    Friend WithEvents BtnSeekequityclose As System.Windows.Forms.Button
    Friend WithEvents TxtEquityclose As System.Windows.Forms.TextBox
    Friend WithEvents LbEquityclose As System.Windows.Forms.Label
End Class
