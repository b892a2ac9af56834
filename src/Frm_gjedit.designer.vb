Partial Class Frm_gjedit
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_gjedit))
        Me.RpAcccode = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit()
        Me.RpDabit = New DevExpress.XtraEditors.Repository.RepositoryItemCalcEdit()
        Me.RpCredit = New DevExpress.XtraEditors.Repository.RepositoryItemCalcEdit()
        Me.RpDabitGL = New DevExpress.XtraEditors.Repository.RepositoryItemCalcEdit()
        Me.RpCreditGL = New DevExpress.XtraEditors.Repository.RepositoryItemCalcEdit()
        Me.ToolStrip = New System.Windows.Forms.ToolStrip()
        Me.ToolStripSave = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripExit = New System.Windows.Forms.ToolStripButton()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.TxtID = New System.Windows.Forms.TextBox()
        Me.LbID = New System.Windows.Forms.Label()
        Me.LbDays = New System.Windows.Forms.Label()
        Me.LbMapcode = New System.Windows.Forms.Label()
        Me.TxtMapcode = New System.Windows.Forms.TextBox()
        Me.LbDescription = New System.Windows.Forms.Label()
        Me.TxtDescription1 = New System.Windows.Forms.TextBox()
        Me.TxtDescription2 = New System.Windows.Forms.TextBox()
        Me.TxtSourcedoc = New System.Windows.Forms.TextBox()
        Me.LbSourcedoc = New System.Windows.Forms.Label()
        Me.LbRefdoc = New System.Windows.Forms.Label()
        Me.TxtRefdoc = New System.Windows.Forms.TextBox()
        Me.GridControl = New DevExpress.XtraGrid.GridControl()
        Me.GridView = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.ID = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.Item = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.Acccode = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.Accdes = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.Accgroup = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.Accmaincode = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.Accmaindes = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.Acctype = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.Comments = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.Dabit = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.Credit = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.LbTotaldabit = New System.Windows.Forms.Label()
        Me.TxtTotaldabit = New DevExpress.XtraEditors.CalcEdit()
        Me.LbTotalcredit = New System.Windows.Forms.Label()
        Me.TxtTotalcredit = New DevExpress.XtraEditors.CalcEdit()
        Me.BtnRemoveItem = New System.Windows.Forms.Button()
        Me.BtnAddItem = New System.Windows.Forms.Button()
        Me.TabControl = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.BtnSeekrefdoc = New System.Windows.Forms.Button()
        Me.ComboBeginacc = New System.Windows.Forms.ComboBox()
        Me.LbBeginacc = New System.Windows.Forms.Label()
        Me.BtnSeekmapcode = New System.Windows.Forms.Button()
        Me.TxtTimes = New DevExpress.XtraEditors.TimeEdit()
        Me.TxtDays = New DevExpress.XtraEditors.DateEdit()
        Me.ImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.Timer = New System.Windows.Forms.Timer(Me.components)
        CType(Me.RpAcccode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RpDabit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RpCredit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RpDabitGL, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RpCreditGL, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip.SuspendLayout()
        CType(Me.GridControl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxtTotaldabit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxtTotalcredit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.TxtTimes.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxtDays.Properties.VistaTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxtDays.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RpAcccode
        '
        Me.RpAcccode.AutoHeight = False
        Me.RpAcccode.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.RpAcccode.Name = "RpAcccode"
        '
        'RpDabit
        '
        Me.RpDabit.AutoHeight = False
        Me.RpDabit.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RpDabit.DisplayFormat.FormatString = "n2"
        Me.RpDabit.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.RpDabit.EditFormat.FormatString = "n2"
        Me.RpDabit.EditFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.RpDabit.Name = "RpDabit"
        '
        'RpCredit
        '
        Me.RpCredit.AutoHeight = False
        Me.RpCredit.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RpCredit.DisplayFormat.FormatString = "n2"
        Me.RpCredit.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.RpCredit.EditFormat.FormatString = "n2"
        Me.RpCredit.EditFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.RpCredit.Name = "RpCredit"
        '
        'RpDabitGL
        '
        Me.RpDabitGL.AutoHeight = False
        Me.RpDabitGL.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RpDabitGL.DisplayFormat.FormatString = "n2"
        Me.RpDabitGL.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.RpDabitGL.EditFormat.FormatString = "n2"
        Me.RpDabitGL.EditFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.RpDabitGL.LookAndFeel.UseWindowsXPTheme = True
        Me.RpDabitGL.Name = "RpDabitGL"
        '
        'RpCreditGL
        '
        Me.RpCreditGL.AutoHeight = False
        Me.RpCreditGL.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RpCreditGL.DisplayFormat.FormatString = "n2"
        Me.RpCreditGL.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.RpCreditGL.EditFormat.FormatString = "n2"
        Me.RpCreditGL.EditFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.RpCreditGL.Name = "RpCreditGL"
        '
        'ToolStrip
        '
        Me.ToolStrip.BackgroundImage = CType(resources.GetObject("ToolStrip.BackgroundImage"), System.Drawing.Image)
        Me.ToolStrip.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSave, Me.ToolStripSeparator2, Me.ToolStripExit})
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
        Me.ToolStripSave.Size = New System.Drawing.Size(87, 28)
        Me.ToolStripSave.Text = "บันทึก (F2)"
        Me.ToolStripSave.ToolTipText = "บันทึกข้อมูล"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 31)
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
        'TxtID
        '
        Me.TxtID.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TxtID.Enabled = False
        Me.TxtID.Location = New System.Drawing.Point(133, 6)
        Me.TxtID.MaxLength = 30
        Me.TxtID.Name = "TxtID"
        Me.TxtID.ReadOnly = True
        Me.TxtID.Size = New System.Drawing.Size(157, 20)
        Me.TxtID.TabIndex = 0
        '
        'LbID
        '
        Me.LbID.AutoSize = True
        Me.LbID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.LbID.Location = New System.Drawing.Point(13, 9)
        Me.LbID.Name = "LbID"
        Me.LbID.Size = New System.Drawing.Size(58, 13)
        Me.LbID.TabIndex = 69
        Me.LbID.Text = "เลขที่อ้างอิง"
        '
        'LbDays
        '
        Me.LbDays.AutoSize = True
        Me.LbDays.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.LbDays.Location = New System.Drawing.Point(374, 8)
        Me.LbDays.Name = "LbDays"
        Me.LbDays.Size = New System.Drawing.Size(28, 13)
        Me.LbDays.TabIndex = 71
        Me.LbDays.Text = "วันที่"
        '
        'LbMapcode
        '
        Me.LbMapcode.AutoSize = True
        Me.LbMapcode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.LbMapcode.Location = New System.Drawing.Point(13, 35)
        Me.LbMapcode.Name = "LbMapcode"
        Me.LbMapcode.Size = New System.Drawing.Size(61, 13)
        Me.LbMapcode.TabIndex = 73
        Me.LbMapcode.Text = "รหัสผังบัญชี"
        '
        'TxtMapcode
        '
        Me.TxtMapcode.Location = New System.Drawing.Point(133, 32)
        Me.TxtMapcode.MaxLength = 30
        Me.TxtMapcode.Name = "TxtMapcode"
        Me.TxtMapcode.Size = New System.Drawing.Size(157, 20)
        Me.TxtMapcode.TabIndex = 4
        '
        'LbDescription
        '
        Me.LbDescription.AutoSize = True
        Me.LbDescription.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.LbDescription.Location = New System.Drawing.Point(13, 87)
        Me.LbDescription.Name = "LbDescription"
        Me.LbDescription.Size = New System.Drawing.Size(50, 13)
        Me.LbDescription.TabIndex = 75
        Me.LbDescription.Text = "คำอธิบาย"
        '
        'TxtDescription1
        '
        Me.TxtDescription1.Location = New System.Drawing.Point(133, 84)
        Me.TxtDescription1.MaxLength = 200
        Me.TxtDescription1.Name = "TxtDescription1"
        Me.TxtDescription1.Size = New System.Drawing.Size(328, 20)
        Me.TxtDescription1.TabIndex = 9
        '
        'TxtDescription2
        '
        Me.TxtDescription2.Location = New System.Drawing.Point(467, 84)
        Me.TxtDescription2.MaxLength = 200
        Me.TxtDescription2.Name = "TxtDescription2"
        Me.TxtDescription2.Size = New System.Drawing.Size(384, 20)
        Me.TxtDescription2.TabIndex = 10
        '
        'TxtSourcedoc
        '
        Me.TxtSourcedoc.Location = New System.Drawing.Point(467, 58)
        Me.TxtSourcedoc.MaxLength = 100
        Me.TxtSourcedoc.Name = "TxtSourcedoc"
        Me.TxtSourcedoc.Size = New System.Drawing.Size(384, 20)
        Me.TxtSourcedoc.TabIndex = 8
        '
        'LbSourcedoc
        '
        Me.LbSourcedoc.AutoSize = True
        Me.LbSourcedoc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.LbSourcedoc.Location = New System.Drawing.Point(374, 61)
        Me.LbSourcedoc.Name = "LbSourcedoc"
        Me.LbSourcedoc.Size = New System.Drawing.Size(52, 13)
        Me.LbSourcedoc.TabIndex = 79
        Me.LbSourcedoc.Text = "แหล่งที่มา"
        '
        'LbRefdoc
        '
        Me.LbRefdoc.AutoSize = True
        Me.LbRefdoc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.LbRefdoc.Location = New System.Drawing.Point(13, 62)
        Me.LbRefdoc.Name = "LbRefdoc"
        Me.LbRefdoc.Size = New System.Drawing.Size(70, 13)
        Me.LbRefdoc.TabIndex = 80
        Me.LbRefdoc.Text = "อ้างถึงเอกสาร"
        '
        'TxtRefdoc
        '
        Me.TxtRefdoc.Location = New System.Drawing.Point(133, 59)
        Me.TxtRefdoc.MaxLength = 30
        Me.TxtRefdoc.Name = "TxtRefdoc"
        Me.TxtRefdoc.Size = New System.Drawing.Size(157, 20)
        Me.TxtRefdoc.TabIndex = 7
        '
        'GridControl
        '
        Me.GridControl.Location = New System.Drawing.Point(12, 110)
        Me.GridControl.LookAndFeel.Style = DevExpress.LookAndFeel.LookAndFeelStyle.Office2003
        Me.GridControl.MainView = Me.GridView
        Me.GridControl.Name = "GridControl"
        Me.GridControl.Size = New System.Drawing.Size(838, 367)
        Me.GridControl.TabIndex = 11
        Me.GridControl.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView})
        '
        'GridView
        '
        Me.GridView.Appearance.ColumnFilterButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.GridView.Appearance.ColumnFilterButton.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(132, Byte), Integer), CType(CType(171, Byte), Integer), CType(CType(228, Byte), Integer))
        Me.GridView.Appearance.ColumnFilterButton.BorderColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.GridView.Appearance.ColumnFilterButton.ForeColor = System.Drawing.Color.Black
        Me.GridView.Appearance.ColumnFilterButton.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.GridView.Appearance.ColumnFilterButton.Options.UseBackColor = True
        Me.GridView.Appearance.ColumnFilterButton.Options.UseBorderColor = True
        Me.GridView.Appearance.ColumnFilterButton.Options.UseForeColor = True
        Me.GridView.Appearance.ColumnFilterButtonActive.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(251, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.GridView.Appearance.ColumnFilterButtonActive.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(154, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(243, Byte), Integer))
        Me.GridView.Appearance.ColumnFilterButtonActive.BorderColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(251, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.GridView.Appearance.ColumnFilterButtonActive.ForeColor = System.Drawing.Color.Black
        Me.GridView.Appearance.ColumnFilterButtonActive.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.GridView.Appearance.ColumnFilterButtonActive.Options.UseBackColor = True
        Me.GridView.Appearance.ColumnFilterButtonActive.Options.UseBorderColor = True
        Me.GridView.Appearance.ColumnFilterButtonActive.Options.UseForeColor = True
        Me.GridView.Appearance.Empty.BackColor = System.Drawing.Color.Azure
        Me.GridView.Appearance.Empty.Options.UseBackColor = True
        Me.GridView.Appearance.EvenRow.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(215, Byte), Integer))
        Me.GridView.Appearance.EvenRow.ForeColor = System.Drawing.Color.Black
        Me.GridView.Appearance.EvenRow.Options.UseBackColor = True
        Me.GridView.Appearance.EvenRow.Options.UseForeColor = True
        Me.GridView.Appearance.FilterCloseButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.GridView.Appearance.FilterCloseButton.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(132, Byte), Integer), CType(CType(171, Byte), Integer), CType(CType(228, Byte), Integer))
        Me.GridView.Appearance.FilterCloseButton.BorderColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.GridView.Appearance.FilterCloseButton.ForeColor = System.Drawing.Color.Black
        Me.GridView.Appearance.FilterCloseButton.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.GridView.Appearance.FilterCloseButton.Options.UseBackColor = True
        Me.GridView.Appearance.FilterCloseButton.Options.UseBorderColor = True
        Me.GridView.Appearance.FilterCloseButton.Options.UseForeColor = True
        Me.GridView.Appearance.FilterPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(62, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.GridView.Appearance.FilterPanel.ForeColor = System.Drawing.Color.White
        Me.GridView.Appearance.FilterPanel.Options.UseBackColor = True
        Me.GridView.Appearance.FilterPanel.Options.UseForeColor = True
        Me.GridView.Appearance.FixedLine.BackColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.GridView.Appearance.FixedLine.Options.UseBackColor = True
        Me.GridView.Appearance.FocusedCell.BackColor = System.Drawing.Color.White
        Me.GridView.Appearance.FocusedCell.ForeColor = System.Drawing.Color.Black
        Me.GridView.Appearance.FocusedCell.Options.UseBackColor = True
        Me.GridView.Appearance.FocusedCell.Options.UseForeColor = True
        Me.GridView.Appearance.FocusedRow.BackColor = System.Drawing.Color.FromArgb(CType(CType(49, Byte), Integer), CType(CType(106, Byte), Integer), CType(CType(197, Byte), Integer))
        Me.GridView.Appearance.FocusedRow.ForeColor = System.Drawing.Color.White
        Me.GridView.Appearance.FocusedRow.Options.UseBackColor = True
        Me.GridView.Appearance.FocusedRow.Options.UseForeColor = True
        Me.GridView.Appearance.FooterPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.GridView.Appearance.FooterPanel.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(132, Byte), Integer), CType(CType(171, Byte), Integer), CType(CType(228, Byte), Integer))
        Me.GridView.Appearance.FooterPanel.BorderColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.GridView.Appearance.FooterPanel.ForeColor = System.Drawing.Color.Black
        Me.GridView.Appearance.FooterPanel.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.GridView.Appearance.FooterPanel.Options.UseBackColor = True
        Me.GridView.Appearance.FooterPanel.Options.UseBorderColor = True
        Me.GridView.Appearance.FooterPanel.Options.UseForeColor = True
        Me.GridView.Appearance.GroupButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(193, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.GridView.Appearance.GroupButton.BorderColor = System.Drawing.Color.FromArgb(CType(CType(193, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.GridView.Appearance.GroupButton.ForeColor = System.Drawing.Color.Black
        Me.GridView.Appearance.GroupButton.Options.UseBackColor = True
        Me.GridView.Appearance.GroupButton.Options.UseBorderColor = True
        Me.GridView.Appearance.GroupButton.Options.UseForeColor = True
        Me.GridView.Appearance.GroupFooter.BackColor = System.Drawing.Color.FromArgb(CType(CType(193, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.GridView.Appearance.GroupFooter.BorderColor = System.Drawing.Color.FromArgb(CType(CType(193, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.GridView.Appearance.GroupFooter.ForeColor = System.Drawing.Color.Black
        Me.GridView.Appearance.GroupFooter.Options.UseBackColor = True
        Me.GridView.Appearance.GroupFooter.Options.UseBorderColor = True
        Me.GridView.Appearance.GroupFooter.Options.UseForeColor = True
        Me.GridView.Appearance.GroupPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(62, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.GridView.Appearance.GroupPanel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.GridView.Appearance.GroupPanel.Options.UseBackColor = True
        Me.GridView.Appearance.GroupPanel.Options.UseForeColor = True
        Me.GridView.Appearance.GroupRow.BackColor = System.Drawing.Color.FromArgb(CType(CType(193, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.GridView.Appearance.GroupRow.BorderColor = System.Drawing.Color.FromArgb(CType(CType(193, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.GridView.Appearance.GroupRow.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.GridView.Appearance.GroupRow.ForeColor = System.Drawing.Color.Black
        Me.GridView.Appearance.GroupRow.Options.UseBackColor = True
        Me.GridView.Appearance.GroupRow.Options.UseBorderColor = True
        Me.GridView.Appearance.GroupRow.Options.UseFont = True
        Me.GridView.Appearance.GroupRow.Options.UseForeColor = True
        Me.GridView.Appearance.HeaderPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.GridView.Appearance.HeaderPanel.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(132, Byte), Integer), CType(CType(171, Byte), Integer), CType(CType(228, Byte), Integer))
        Me.GridView.Appearance.HeaderPanel.BorderColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.GridView.Appearance.HeaderPanel.ForeColor = System.Drawing.Color.Black
        Me.GridView.Appearance.HeaderPanel.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.GridView.Appearance.HeaderPanel.Options.UseBackColor = True
        Me.GridView.Appearance.HeaderPanel.Options.UseBorderColor = True
        Me.GridView.Appearance.HeaderPanel.Options.UseForeColor = True
        Me.GridView.Appearance.HideSelectionRow.BackColor = System.Drawing.Color.FromArgb(CType(CType(106, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(228, Byte), Integer))
        Me.GridView.Appearance.HideSelectionRow.ForeColor = System.Drawing.Color.White
        Me.GridView.Appearance.HideSelectionRow.Options.UseBackColor = True
        Me.GridView.Appearance.HideSelectionRow.Options.UseForeColor = True
        Me.GridView.Appearance.HorzLine.BackColor = System.Drawing.Color.FromArgb(CType(CType(99, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.GridView.Appearance.HorzLine.Options.UseBackColor = True
        Me.GridView.Appearance.OddRow.BackColor = System.Drawing.Color.White
        Me.GridView.Appearance.OddRow.ForeColor = System.Drawing.Color.Black
        Me.GridView.Appearance.OddRow.Options.UseBackColor = True
        Me.GridView.Appearance.OddRow.Options.UseForeColor = True
        Me.GridView.Appearance.Preview.BackColor = System.Drawing.Color.FromArgb(CType(CType(249, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.GridView.Appearance.Preview.ForeColor = System.Drawing.Color.FromArgb(CType(CType(88, Byte), Integer), CType(CType(129, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.GridView.Appearance.Preview.Options.UseBackColor = True
        Me.GridView.Appearance.Preview.Options.UseForeColor = True
        Me.GridView.Appearance.Row.BackColor = System.Drawing.Color.White
        Me.GridView.Appearance.Row.ForeColor = System.Drawing.Color.Black
        Me.GridView.Appearance.Row.Options.UseBackColor = True
        Me.GridView.Appearance.Row.Options.UseForeColor = True
        Me.GridView.Appearance.RowSeparator.BackColor = System.Drawing.Color.White
        Me.GridView.Appearance.RowSeparator.Options.UseBackColor = True
        Me.GridView.Appearance.SelectedRow.BackColor = System.Drawing.Color.FromArgb(CType(CType(69, Byte), Integer), CType(CType(126, Byte), Integer), CType(CType(217, Byte), Integer))
        Me.GridView.Appearance.SelectedRow.ForeColor = System.Drawing.Color.White
        Me.GridView.Appearance.SelectedRow.Options.UseBackColor = True
        Me.GridView.Appearance.SelectedRow.Options.UseForeColor = True
        Me.GridView.Appearance.VertLine.BackColor = System.Drawing.Color.FromArgb(CType(CType(99, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.GridView.Appearance.VertLine.Options.UseBackColor = True
        Me.GridView.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.ID, Me.Item, Me.Acccode, Me.Accdes, Me.Accgroup, Me.Accmaincode, Me.Accmaindes, Me.Acctype, Me.Comments, Me.Dabit, Me.Credit})
        Me.GridView.GridControl = Me.GridControl
        Me.GridView.Name = "GridView"
        Me.GridView.OptionsBehavior.AutoPopulateColumns = False
        Me.GridView.OptionsCustomization.AllowColumnMoving = False
        Me.GridView.OptionsCustomization.AllowGroup = False
        Me.GridView.OptionsNavigation.AutoFocusNewRow = True
        Me.GridView.OptionsView.EnableAppearanceEvenRow = True
        Me.GridView.OptionsView.EnableAppearanceOddRow = True
        Me.GridView.OptionsView.ShowGroupPanel = False
        Me.GridView.OptionsView.ShowIndicator = False
        Me.GridView.PaintStyleName = "Office2003"
        '
        'ID
        '
        Me.ID.Caption = "ID"
        Me.ID.FieldName = "ID"
        Me.ID.Name = "ID"
        '
        'Item
        '
        Me.Item.Caption = "ลำดับ"
        Me.Item.FieldName = "Item"
        Me.Item.Name = "Item"
        '
        'Acccode
        '
        Me.Acccode.Caption = "เลขบัญชี"
        Me.Acccode.ColumnEdit = Me.RpAcccode
        Me.Acccode.FieldName = "Acccode"
        Me.Acccode.Name = "Acccode"
        Me.Acccode.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[True]
        Me.Acccode.OptionsFilter.AllowAutoFilter = False
        Me.Acccode.OptionsFilter.AllowFilter = False
        Me.Acccode.Visible = True
        Me.Acccode.VisibleIndex = 0
        Me.Acccode.Width = 104
        '
        'Accdes
        '
        Me.Accdes.Caption = "ชื่อบัญชี"
        Me.Accdes.FieldName = "Accdes"
        Me.Accdes.Name = "Accdes"
        Me.Accdes.OptionsColumn.AllowEdit = False
        Me.Accdes.OptionsColumn.AllowFocus = False
        Me.Accdes.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.Accdes.OptionsColumn.ReadOnly = True
        Me.Accdes.OptionsFilter.AllowAutoFilter = False
        Me.Accdes.OptionsFilter.AllowFilter = False
        Me.Accdes.Visible = True
        Me.Accdes.VisibleIndex = 1
        Me.Accdes.Width = 245
        '
        'Accgroup
        '
        Me.Accgroup.Caption = "Accgroup"
        Me.Accgroup.FieldName = "Accgroup"
        Me.Accgroup.Name = "Accgroup"
        '
        'Accmaincode
        '
        Me.Accmaincode.Caption = "Accmaincode"
        Me.Accmaincode.FieldName = "Accmaincode"
        Me.Accmaincode.Name = "Accmaincode"
        '
        'Accmaindes
        '
        Me.Accmaindes.Caption = "Accmaindes"
        Me.Accmaindes.FieldName = "Accmaindes"
        Me.Accmaindes.Name = "Accmaindes"
        '
        'Acctype
        '
        Me.Acctype.Caption = "ประเภทบัญชี"
        Me.Acctype.FieldName = "Acctype"
        Me.Acctype.Name = "Acctype"
        '
        'Comments
        '
        Me.Comments.Caption = "หมายเหตุ"
        Me.Comments.FieldName = "Comments"
        Me.Comments.Name = "Comments"
        Me.Comments.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.Comments.OptionsFilter.AllowAutoFilter = False
        Me.Comments.OptionsFilter.AllowFilter = False
        Me.Comments.Visible = True
        Me.Comments.VisibleIndex = 2
        Me.Comments.Width = 197
        '
        'Dabit
        '
        Me.Dabit.Caption = "เดบิต"
        Me.Dabit.ColumnEdit = Me.RpDabit
        Me.Dabit.DisplayFormat.FormatString = "n2"
        Me.Dabit.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.Dabit.FieldName = "Dabit"
        Me.Dabit.Name = "Dabit"
        Me.Dabit.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.Dabit.OptionsFilter.AllowAutoFilter = False
        Me.Dabit.OptionsFilter.AllowFilter = False
        Me.Dabit.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(DevExpress.Data.SummaryItemType.Sum)})
        Me.Dabit.Visible = True
        Me.Dabit.VisibleIndex = 3
        Me.Dabit.Width = 147
        '
        'Credit
        '
        Me.Credit.Caption = "เครดิต"
        Me.Credit.ColumnEdit = Me.RpCredit
        Me.Credit.DisplayFormat.FormatString = "n2"
        Me.Credit.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.Credit.FieldName = "Credit"
        Me.Credit.Name = "Credit"
        Me.Credit.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.Credit.OptionsFilter.AllowAutoFilter = False
        Me.Credit.OptionsFilter.AllowFilter = False
        Me.Credit.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(DevExpress.Data.SummaryItemType.Sum)})
        Me.Credit.Visible = True
        Me.Credit.VisibleIndex = 4
        Me.Credit.Width = 143
        '
        'LbTotaldabit
        '
        Me.LbTotaldabit.AutoSize = True
        Me.LbTotaldabit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.LbTotaldabit.Location = New System.Drawing.Point(512, 488)
        Me.LbTotaldabit.Name = "LbTotaldabit"
        Me.LbTotaldabit.Size = New System.Drawing.Size(52, 13)
        Me.LbTotaldabit.TabIndex = 83
        Me.LbTotaldabit.Text = "รวมเดบิต"
        '
        'TxtTotaldabit
        '
        Me.TxtTotaldabit.Location = New System.Drawing.Point(570, 485)
        Me.TxtTotaldabit.Name = "TxtTotaldabit"
        Me.TxtTotaldabit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.TxtTotaldabit.Properties.CloseUpKey = New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.F1)
        Me.TxtTotaldabit.Properties.DisplayFormat.FormatString = "n2"
        Me.TxtTotaldabit.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.TxtTotaldabit.Properties.EditFormat.FormatString = "n2"
        Me.TxtTotaldabit.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.TxtTotaldabit.Size = New System.Drawing.Size(105, 20)
        Me.TxtTotaldabit.TabIndex = 14
        '
        'LbTotalcredit
        '
        Me.LbTotalcredit.AutoSize = True
        Me.LbTotalcredit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.LbTotalcredit.Location = New System.Drawing.Point(681, 488)
        Me.LbTotalcredit.Name = "LbTotalcredit"
        Me.LbTotalcredit.Size = New System.Drawing.Size(58, 13)
        Me.LbTotalcredit.TabIndex = 85
        Me.LbTotalcredit.Text = "รวมเครดิต"
        '
        'TxtTotalcredit
        '
        Me.TxtTotalcredit.Location = New System.Drawing.Point(745, 485)
        Me.TxtTotalcredit.Name = "TxtTotalcredit"
        Me.TxtTotalcredit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.TxtTotalcredit.Properties.CloseUpKey = New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.F1)
        Me.TxtTotalcredit.Properties.DisplayFormat.FormatString = "n2"
        Me.TxtTotalcredit.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.TxtTotalcredit.Properties.EditFormat.FormatString = "n2"
        Me.TxtTotalcredit.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.TxtTotalcredit.Size = New System.Drawing.Size(105, 20)
        Me.TxtTotalcredit.TabIndex = 15
        '
        'BtnRemoveItem
        '
        Me.BtnRemoveItem.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.BtnRemoveItem.ForeColor = System.Drawing.Color.Red
        Me.BtnRemoveItem.Location = New System.Drawing.Point(42, 483)
        Me.BtnRemoveItem.Name = "BtnRemoveItem"
        Me.BtnRemoveItem.Size = New System.Drawing.Size(27, 23)
        Me.BtnRemoveItem.TabIndex = 13
        Me.BtnRemoveItem.TabStop = False
        Me.BtnRemoveItem.Text = "-"
        Me.BtnRemoveItem.UseVisualStyleBackColor = True
        '
        'BtnAddItem
        '
        Me.BtnAddItem.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.BtnAddItem.ForeColor = System.Drawing.Color.Blue
        Me.BtnAddItem.Location = New System.Drawing.Point(9, 483)
        Me.BtnAddItem.Name = "BtnAddItem"
        Me.BtnAddItem.Size = New System.Drawing.Size(27, 23)
        Me.BtnAddItem.TabIndex = 12
        Me.BtnAddItem.TabStop = False
        Me.BtnAddItem.Text = "+"
        Me.BtnAddItem.UseVisualStyleBackColor = True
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
        Me.TabControl.TabIndex = 1
        Me.TabControl.TabStop = False
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage1.Controls.Add(Me.BtnSeekrefdoc)
        Me.TabPage1.Controls.Add(Me.ComboBeginacc)
        Me.TabPage1.Controls.Add(Me.LbBeginacc)
        Me.TabPage1.Controls.Add(Me.BtnSeekmapcode)
        Me.TabPage1.Controls.Add(Me.TxtTimes)
        Me.TabPage1.Controls.Add(Me.TxtDays)
        Me.TabPage1.Controls.Add(Me.TxtID)
        Me.TabPage1.Controls.Add(Me.BtnRemoveItem)
        Me.TabPage1.Controls.Add(Me.LbID)
        Me.TabPage1.Controls.Add(Me.BtnAddItem)
        Me.TabPage1.Controls.Add(Me.TxtTotalcredit)
        Me.TabPage1.Controls.Add(Me.LbTotalcredit)
        Me.TabPage1.Controls.Add(Me.LbDays)
        Me.TabPage1.Controls.Add(Me.TxtTotaldabit)
        Me.TabPage1.Controls.Add(Me.LbTotaldabit)
        Me.TabPage1.Controls.Add(Me.LbMapcode)
        Me.TabPage1.Controls.Add(Me.TxtMapcode)
        Me.TabPage1.Controls.Add(Me.LbDescription)
        Me.TabPage1.Controls.Add(Me.GridControl)
        Me.TabPage1.Controls.Add(Me.TxtDescription1)
        Me.TabPage1.Controls.Add(Me.TxtRefdoc)
        Me.TabPage1.Controls.Add(Me.TxtDescription2)
        Me.TabPage1.Controls.Add(Me.LbRefdoc)
        Me.TabPage1.Controls.Add(Me.TxtSourcedoc)
        Me.TabPage1.Controls.Add(Me.LbSourcedoc)
        Me.TabPage1.ImageIndex = 0
        Me.TabPage1.Location = New System.Drawing.Point(4, 23)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(866, 513)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "สมุดรายวันทั่วไป"
        '
        'BtnSeekrefdoc
        '
        Me.BtnSeekrefdoc.Image = CType(resources.GetObject("BtnSeekrefdoc.Image"), System.Drawing.Image)
        Me.BtnSeekrefdoc.Location = New System.Drawing.Point(296, 58)
        Me.BtnSeekrefdoc.Name = "BtnSeekrefdoc"
        Me.BtnSeekrefdoc.Size = New System.Drawing.Size(27, 23)
        Me.BtnSeekrefdoc.TabIndex = 94
        Me.BtnSeekrefdoc.TabStop = False
        Me.BtnSeekrefdoc.UseVisualStyleBackColor = True
        Me.BtnSeekrefdoc.Visible = False
        '
        'ComboBeginacc
        '
        Me.ComboBeginacc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBeginacc.Enabled = False
        Me.ComboBeginacc.FormattingEnabled = True
        Me.ComboBeginacc.Items.AddRange(New Object() {"T=รายการระหว่างเดือน", "B=เปิดบัญชี", "A=ยอดปรับปรุง", "C=ปิดบัญชี"})
        Me.ComboBeginacc.Location = New System.Drawing.Point(467, 31)
        Me.ComboBeginacc.Name = "ComboBeginacc"
        Me.ComboBeginacc.Size = New System.Drawing.Size(146, 21)
        Me.ComboBeginacc.TabIndex = 6
        '
        'LbBeginacc
        '
        Me.LbBeginacc.AutoSize = True
        Me.LbBeginacc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.LbBeginacc.Location = New System.Drawing.Point(374, 34)
        Me.LbBeginacc.Name = "LbBeginacc"
        Me.LbBeginacc.Size = New System.Drawing.Size(80, 13)
        Me.LbBeginacc.TabIndex = 92
        Me.LbBeginacc.Text = "ประเภทรายการ"
        '
        'BtnSeekmapcode
        '
        Me.BtnSeekmapcode.Image = CType(resources.GetObject("BtnSeekmapcode.Image"), System.Drawing.Image)
        Me.BtnSeekmapcode.Location = New System.Drawing.Point(296, 30)
        Me.BtnSeekmapcode.Name = "BtnSeekmapcode"
        Me.BtnSeekmapcode.Size = New System.Drawing.Size(27, 23)
        Me.BtnSeekmapcode.TabIndex = 5
        Me.BtnSeekmapcode.TabStop = False
        Me.BtnSeekmapcode.UseVisualStyleBackColor = True
        '
        'TxtTimes
        '
        Me.TxtTimes.EditValue = New Date(2012, 11, 27, 0, 0, 0, 0)
        Me.TxtTimes.Location = New System.Drawing.Point(619, 5)
        Me.TxtTimes.Name = "TxtTimes"
        Me.TxtTimes.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.TxtTimes.Size = New System.Drawing.Size(67, 20)
        Me.TxtTimes.TabIndex = 3
        '
        'TxtDays
        '
        Me.TxtDays.EditValue = Nothing
        Me.TxtDays.Location = New System.Drawing.Point(467, 5)
        Me.TxtDays.Name = "TxtDays"
        Me.TxtDays.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.TxtDays.Properties.CloseUpKey = New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.F1)
        Me.TxtDays.Properties.VistaTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.TxtDays.Size = New System.Drawing.Size(146, 20)
        Me.TxtDays.TabIndex = 2
        '
        'ImageList
        '
        Me.ImageList.ImageStream = CType(resources.GetObject("ImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList.Images.SetKeyName(0, "pin_blue.png")
        Me.ImageList.Images.SetKeyName(1, "add.png")
        '
        'Frm_gjedit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(874, 571)
        Me.Controls.Add(Me.TabControl)
        Me.Controls.Add(Me.ToolStrip)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "Frm_gjedit"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "สมุดรายวันทั่วไป"
        CType(Me.RpAcccode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RpDabit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RpCredit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RpDabitGL, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RpCreditGL, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip.ResumeLayout(False)
        Me.ToolStrip.PerformLayout()
        CType(Me.GridControl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxtTotaldabit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxtTotalcredit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        CType(Me.TxtTimes.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxtDays.Properties.VistaTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxtDays.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
