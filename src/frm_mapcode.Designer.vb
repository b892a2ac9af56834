Partial Class Frm_mapcode
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_mapcode))
        Me.ToolStrip = New System.Windows.Forms.ToolStrip()
        Me.ToolStripSave = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripDel = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripClear = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripPrint = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripDesign = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripExit = New System.Windows.Forms.ToolStripButton()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.ImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.GridControl = New DevExpress.XtraGrid.GridControl()
        Me.GridView = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.Acccode = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RpAccsubcode = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit()
        Me.Accdes = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.Accgroup = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.Accmaincode = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.Accmaindes = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.Acctype = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RpAcctype = New DevExpress.XtraEditors.Repository.RepositoryItemComboBox()
        Me.RpRoomcode = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit()
        Me.RpReduceitemmoney = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit()
        Me.RpPaxadult = New DevExpress.XtraEditors.Repository.RepositoryItemCalcEdit()
        Me.RpPaxchild = New DevExpress.XtraEditors.Repository.RepositoryItemCalcEdit()
        Me.RpPrice = New DevExpress.XtraEditors.Repository.RepositoryItemCalcEdit()
        Me.RpReducemoney = New DevExpress.XtraEditors.Repository.RepositoryItemCalcEdit()
        Me.RpExtrabedprice = New DevExpress.XtraEditors.Repository.RepositoryItemCalcEdit()
        Me.RpBotton = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit()
        Me.RpRoomtypecode = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit()
        Me.RpSalestatus = New DevExpress.XtraEditors.Repository.RepositoryItemComboBox()
        Me.Rp = New DevExpress.XtraEditors.Repository.RepositoryItemCalcEdit()
        Me.RpAmount = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit()
        Me.RepositoryItemButtonEdit2 = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit()
        Me.RepositoryItemButtonEdit3 = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit()
        Me.GridView2 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.LbDescription = New System.Windows.Forms.Label()
        Me.TxtMapcode = New System.Windows.Forms.TextBox()
        Me.BtnRemoveItem = New System.Windows.Forms.Button()
        Me.LbMapcode = New System.Windows.Forms.Label()
        Me.BtnAddItem = New System.Windows.Forms.Button()
        Me.BtnSeekMapcode = New System.Windows.Forms.Button()
        Me.TxtDescription2 = New System.Windows.Forms.TextBox()
        Me.TxtDescription1 = New System.Windows.Forms.TextBox()
        Me.TabControl = New System.Windows.Forms.TabControl()
        Me.ToolStrip.SuspendLayout()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage1.SuspendLayout()
        CType(Me.GridControl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RpAccsubcode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RpAcctype, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RpRoomcode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RpReduceitemmoney, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RpPaxadult, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RpPaxchild, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RpPrice, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RpReducemoney, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RpExtrabedprice, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RpBotton, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RpRoomtypecode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RpSalestatus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Rp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RpAmount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemButtonEdit2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemButtonEdit3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip
        '
        Me.ToolStrip.BackgroundImage = CType(resources.GetObject("ToolStrip.BackgroundImage"), System.Drawing.Image)
        Me.ToolStrip.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSave, Me.ToolStripDel, Me.ToolStripSeparator1, Me.ToolStripClear, Me.ToolStripPrint, Me.ToolStripDesign, Me.ToolStripSeparator2, Me.ToolStripExit})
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
        'ToolStripDel
        '
        Me.ToolStripDel.Image = CType(resources.GetObject("ToolStripDel.Image"), System.Drawing.Image)
        Me.ToolStripDel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripDel.Name = "ToolStripDel"
        Me.ToolStripDel.Size = New System.Drawing.Size(77, 28)
        Me.ToolStripDel.Text = "ลบ (F3)  "
        Me.ToolStripDel.ToolTipText = "ลบข้อมูล"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 31)
        '
        'ToolStripClear
        '
        Me.ToolStripClear.Image = CType(resources.GetObject("ToolStripClear.Image"), System.Drawing.Image)
        Me.ToolStripClear.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripClear.Name = "ToolStripClear"
        Me.ToolStripClear.Size = New System.Drawing.Size(80, 28)
        Me.ToolStripClear.Text = "ล้าง (F4)  "
        Me.ToolStripClear.ToolTipText = "ล้างข้อความ"
        '
        'ToolStripPrint
        '
        Me.ToolStripPrint.Image = CType(resources.GetObject("ToolStripPrint.Image"), System.Drawing.Image)
        Me.ToolStripPrint.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripPrint.Name = "ToolStripPrint"
        Me.ToolStripPrint.Size = New System.Drawing.Size(84, 28)
        Me.ToolStripPrint.Text = "พิมพ์ (F5) "
        Me.ToolStripPrint.ToolTipText = "พิมพ์ข้อมูล"
        '
        'ToolStripDesign
        '
        Me.ToolStripDesign.Image = CType(resources.GetObject("ToolStripDesign.Image"), System.Drawing.Image)
        Me.ToolStripDesign.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripDesign.Name = "ToolStripDesign"
        Me.ToolStripDesign.Size = New System.Drawing.Size(99, 28)
        Me.ToolStripDesign.Text = "ออกแบบ (F6)"
        Me.ToolStripDesign.ToolTipText = "ออกแบบรายงาน"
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
        'ImageList
        '
        Me.ImageList.ImageStream = CType(resources.GetObject("ImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList.Images.SetKeyName(0, "pin_blue.png")
        '
        'GridView1
        '
        Me.GridView1.Name = "GridView1"
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage1.Controls.Add(Me.GridControl)
        Me.TabPage1.Controls.Add(Me.LbDescription)
        Me.TabPage1.Controls.Add(Me.TxtMapcode)
        Me.TabPage1.Controls.Add(Me.BtnRemoveItem)
        Me.TabPage1.Controls.Add(Me.LbMapcode)
        Me.TabPage1.Controls.Add(Me.BtnAddItem)
        Me.TabPage1.Controls.Add(Me.BtnSeekMapcode)
        Me.TabPage1.Controls.Add(Me.TxtDescription2)
        Me.TabPage1.Controls.Add(Me.TxtDescription1)
        Me.TabPage1.ImageIndex = 0
        Me.TabPage1.Location = New System.Drawing.Point(4, 23)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(866, 513)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "ข้อมูลรหัสผังบัญชี"
        '
        'GridControl
        '
        Me.GridControl.Location = New System.Drawing.Point(10, 64)
        Me.GridControl.LookAndFeel.Style = DevExpress.LookAndFeel.LookAndFeelStyle.Office2003
        Me.GridControl.MainView = Me.GridView
        Me.GridControl.Name = "GridControl"
        Me.GridControl.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RpRoomcode, Me.RpReduceitemmoney, Me.RpPaxadult, Me.RpPaxchild, Me.RpPrice, Me.RpReducemoney, Me.RpExtrabedprice, Me.RpBotton, Me.RpRoomtypecode, Me.RpSalestatus, Me.Rp, Me.RpAccsubcode, Me.RpAmount, Me.RepositoryItemButtonEdit2, Me.RepositoryItemButtonEdit3, Me.RpAcctype})
        Me.GridControl.Size = New System.Drawing.Size(848, 412)
        Me.GridControl.TabIndex = 27
        Me.GridControl.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView, Me.GridView2})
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
        Me.GridView.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.Acccode, Me.Accdes, Me.Accgroup, Me.Accmaincode, Me.Accmaindes, Me.Acctype})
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
        'Acccode
        '
        Me.Acccode.Caption = "เลขที่บัญชี"
        Me.Acccode.ColumnEdit = Me.RpAccsubcode
        Me.Acccode.FieldName = "Acccode"
        Me.Acccode.Name = "Acccode"
        Me.Acccode.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.Acccode.OptionsColumn.ReadOnly = True
        Me.Acccode.OptionsFilter.AllowAutoFilter = False
        Me.Acccode.OptionsFilter.AllowFilter = False
        Me.Acccode.Visible = True
        Me.Acccode.VisibleIndex = 0
        Me.Acccode.Width = 130
        '
        'RpAccsubcode
        '
        Me.RpAccsubcode.AutoHeight = False
        Me.RpAccsubcode.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.RpAccsubcode.Name = "RpAccsubcode"
        '
        'Accdes
        '
        Me.Accdes.Caption = "ชื่อบัญชี"
        Me.Accdes.FieldName = "Accdes"
        Me.Accdes.Name = "Accdes"
        Me.Accdes.OptionsColumn.AllowEdit = False
        Me.Accdes.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.Accdes.OptionsFilter.AllowAutoFilter = False
        Me.Accdes.OptionsFilter.AllowFilter = False
        Me.Accdes.Visible = True
        Me.Accdes.VisibleIndex = 1
        Me.Accdes.Width = 228
        '
        'Accgroup
        '
        Me.Accgroup.Caption = "หมวดบัญชี"
        Me.Accgroup.FieldName = "Accgroup"
        Me.Accgroup.Name = "Accgroup"
        Me.Accgroup.OptionsColumn.AllowEdit = False
        Me.Accgroup.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.Accgroup.OptionsFilter.AllowAutoFilter = False
        Me.Accgroup.OptionsFilter.AllowFilter = False
        Me.Accgroup.Visible = True
        Me.Accgroup.VisibleIndex = 2
        Me.Accgroup.Width = 172
        '
        'Accmaincode
        '
        Me.Accmaincode.Caption = "เลขบัญชีคุม"
        Me.Accmaincode.FieldName = "Accmaincode"
        Me.Accmaincode.Name = "Accmaincode"
        '
        'Accmaindes
        '
        Me.Accmaindes.Caption = "ชื่อบัญชีคุม"
        Me.Accmaindes.FieldName = "Accmaindes"
        Me.Accmaindes.Name = "Accmaindes"
        '
        'Acctype
        '
        Me.Acctype.Caption = "ประเภทบัญชี"
        Me.Acctype.ColumnEdit = Me.RpAcctype
        Me.Acctype.FieldName = "Acctype"
        Me.Acctype.Name = "Acctype"
        Me.Acctype.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.Acctype.OptionsFilter.AllowAutoFilter = False
        Me.Acctype.OptionsFilter.AllowFilter = False
        Me.Acctype.Visible = True
        Me.Acctype.VisibleIndex = 3
        '
        'RpAcctype
        '
        Me.RpAcctype.AutoHeight = False
        Me.RpAcctype.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RpAcctype.Name = "RpAcctype"
        Me.RpAcctype.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        '
        'RpRoomcode
        '
        Me.RpRoomcode.AutoHeight = False
        Me.RpRoomcode.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.RpRoomcode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.RpRoomcode.Name = "RpRoomcode"
        Me.RpRoomcode.ReadOnly = True
        '
        'RpReduceitemmoney
        '
        Me.RpReduceitemmoney.AllowNullInput = DevExpress.Utils.DefaultBoolean.[False]
        Me.RpReduceitemmoney.AutoHeight = False
        Me.RpReduceitemmoney.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.RpReduceitemmoney.DisplayFormat.FormatString = "n2"
        Me.RpReduceitemmoney.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.RpReduceitemmoney.EditFormat.FormatString = "n2"
        Me.RpReduceitemmoney.EditFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.RpReduceitemmoney.Mask.EditMask = "n2"
        Me.RpReduceitemmoney.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
        Me.RpReduceitemmoney.Name = "RpReduceitemmoney"
        '
        'RpPaxadult
        '
        Me.RpPaxadult.AutoHeight = False
        Me.RpPaxadult.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RpPaxadult.DisplayFormat.FormatString = "n2"
        Me.RpPaxadult.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.RpPaxadult.EditFormat.FormatString = "n2"
        Me.RpPaxadult.EditFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.RpPaxadult.Mask.EditMask = "n2"
        Me.RpPaxadult.Name = "RpPaxadult"
        '
        'RpPaxchild
        '
        Me.RpPaxchild.AutoHeight = False
        Me.RpPaxchild.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RpPaxchild.DisplayFormat.FormatString = "n2"
        Me.RpPaxchild.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.RpPaxchild.EditFormat.FormatString = "n2"
        Me.RpPaxchild.EditFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.RpPaxchild.Mask.EditMask = "n2"
        Me.RpPaxchild.Name = "RpPaxchild"
        '
        'RpPrice
        '
        Me.RpPrice.AutoHeight = False
        Me.RpPrice.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RpPrice.DisplayFormat.FormatString = "n2"
        Me.RpPrice.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.RpPrice.EditFormat.FormatString = "n2"
        Me.RpPrice.EditFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.RpPrice.Mask.EditMask = "n2"
        Me.RpPrice.Name = "RpPrice"
        '
        'RpReducemoney
        '
        Me.RpReducemoney.AutoHeight = False
        Me.RpReducemoney.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RpReducemoney.DisplayFormat.FormatString = "n2"
        Me.RpReducemoney.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.RpReducemoney.EditFormat.FormatString = "n2"
        Me.RpReducemoney.EditFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.RpReducemoney.Mask.EditMask = "n2"
        Me.RpReducemoney.Name = "RpReducemoney"
        '
        'RpExtrabedprice
        '
        Me.RpExtrabedprice.AutoHeight = False
        Me.RpExtrabedprice.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RpExtrabedprice.DisplayFormat.FormatString = "n2"
        Me.RpExtrabedprice.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.RpExtrabedprice.EditFormat.FormatString = "n2"
        Me.RpExtrabedprice.EditFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.RpExtrabedprice.Mask.EditMask = "n2"
        Me.RpExtrabedprice.Name = "RpExtrabedprice"
        '
        'RpBotton
        '
        Me.RpBotton.AutoHeight = False
        Me.RpBotton.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.RpBotton.DisplayFormat.FormatString = "n2"
        Me.RpBotton.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.RpBotton.EditFormat.FormatString = "n2"
        Me.RpBotton.EditFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.RpBotton.Mask.EditMask = "n2"
        Me.RpBotton.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
        Me.RpBotton.Name = "RpBotton"
        Me.RpBotton.ReadOnly = True
        '
        'RpRoomtypecode
        '
        Me.RpRoomtypecode.AutoHeight = False
        Me.RpRoomtypecode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.RpRoomtypecode.Name = "RpRoomtypecode"
        '
        'RpSalestatus
        '
        Me.RpSalestatus.AutoHeight = False
        Me.RpSalestatus.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RpSalestatus.Items.AddRange(New Object() {"SA = ขาย/คิดเงินทั้งหมด", "HR = ใช้เอง/คิดเงินสินค้า", "HA = ใช้เอง/ฟรีทั้งหมด", "CR = ฟรี/คิดเงินอาหารและสินค้า", "CF = ฟรี/คิดเงินสินค้า", "CA = ฟรีทั้งหมด"})
        Me.RpSalestatus.Name = "RpSalestatus"
        Me.RpSalestatus.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        '
        'Rp
        '
        Me.Rp.AutoHeight = False
        Me.Rp.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.Rp.Name = "Rp"
        '
        'RpAmount
        '
        Me.RpAmount.AutoHeight = False
        Me.RpAmount.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.RpAmount.Name = "RpAmount"
        '
        'RepositoryItemButtonEdit2
        '
        Me.RepositoryItemButtonEdit2.AutoHeight = False
        Me.RepositoryItemButtonEdit2.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.RepositoryItemButtonEdit2.Name = "RepositoryItemButtonEdit2"
        '
        'RepositoryItemButtonEdit3
        '
        Me.RepositoryItemButtonEdit3.AutoHeight = False
        Me.RepositoryItemButtonEdit3.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.RepositoryItemButtonEdit3.Name = "RepositoryItemButtonEdit3"
        '
        'GridView2
        '
        Me.GridView2.GridControl = Me.GridControl
        Me.GridView2.Name = "GridView2"
        '
        'LbDescription
        '
        Me.LbDescription.AutoSize = True
        Me.LbDescription.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.LbDescription.Location = New System.Drawing.Point(7, 41)
        Me.LbDescription.Name = "LbDescription"
        Me.LbDescription.Size = New System.Drawing.Size(43, 13)
        Me.LbDescription.TabIndex = 164
        Me.LbDescription.Text = "รายการ"
        '
        'TxtMapcode
        '
        Me.TxtMapcode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TxtMapcode.Location = New System.Drawing.Point(103, 11)
        Me.TxtMapcode.MaxLength = 30
        Me.TxtMapcode.Name = "TxtMapcode"
        Me.TxtMapcode.Size = New System.Drawing.Size(169, 20)
        Me.TxtMapcode.TabIndex = 0
        '
        'BtnRemoveItem
        '
        Me.BtnRemoveItem.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.BtnRemoveItem.ForeColor = System.Drawing.Color.Red
        Me.BtnRemoveItem.Location = New System.Drawing.Point(39, 482)
        Me.BtnRemoveItem.Name = "BtnRemoveItem"
        Me.BtnRemoveItem.Size = New System.Drawing.Size(27, 23)
        Me.BtnRemoveItem.TabIndex = 5
        Me.BtnRemoveItem.TabStop = False
        Me.BtnRemoveItem.Text = "-"
        Me.BtnRemoveItem.UseVisualStyleBackColor = True
        '
        'LbMapcode
        '
        Me.LbMapcode.AutoSize = True
        Me.LbMapcode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.LbMapcode.Location = New System.Drawing.Point(7, 15)
        Me.LbMapcode.Name = "LbMapcode"
        Me.LbMapcode.Size = New System.Drawing.Size(61, 13)
        Me.LbMapcode.TabIndex = 69
        Me.LbMapcode.Text = "รหัสผังบัญชี"
        '
        'BtnAddItem
        '
        Me.BtnAddItem.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.BtnAddItem.ForeColor = System.Drawing.Color.Blue
        Me.BtnAddItem.Location = New System.Drawing.Point(6, 482)
        Me.BtnAddItem.Name = "BtnAddItem"
        Me.BtnAddItem.Size = New System.Drawing.Size(27, 23)
        Me.BtnAddItem.TabIndex = 4
        Me.BtnAddItem.TabStop = False
        Me.BtnAddItem.Text = "+"
        Me.BtnAddItem.UseVisualStyleBackColor = True
        '
        'BtnSeekMapcode
        '
        Me.BtnSeekMapcode.Image = CType(resources.GetObject("BtnSeekMapcode.Image"), System.Drawing.Image)
        Me.BtnSeekMapcode.Location = New System.Drawing.Point(278, 9)
        Me.BtnSeekMapcode.Name = "BtnSeekMapcode"
        Me.BtnSeekMapcode.Size = New System.Drawing.Size(27, 23)
        Me.BtnSeekMapcode.TabIndex = 1
        Me.BtnSeekMapcode.TabStop = False
        Me.BtnSeekMapcode.UseVisualStyleBackColor = True
        '
        'TxtDescription2
        '
        Me.TxtDescription2.Location = New System.Drawing.Point(449, 38)
        Me.TxtDescription2.MaxLength = 200
        Me.TxtDescription2.Name = "TxtDescription2"
        Me.TxtDescription2.Size = New System.Drawing.Size(406, 20)
        Me.TxtDescription2.TabIndex = 2
        '
        'TxtDescription1
        '
        Me.TxtDescription1.Location = New System.Drawing.Point(103, 38)
        Me.TxtDescription1.MaxLength = 200
        Me.TxtDescription1.Name = "TxtDescription1"
        Me.TxtDescription1.Size = New System.Drawing.Size(340, 20)
        Me.TxtDescription1.TabIndex = 1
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
        'Frm_mapcode
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(874, 571)
        Me.Controls.Add(Me.TabControl)
        Me.Controls.Add(Me.ToolStrip)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "Frm_mapcode"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "บันทึกรหัสผังบัญชี"
        Me.ToolStrip.ResumeLayout(False)
        Me.ToolStrip.PerformLayout()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        CType(Me.GridControl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RpAccsubcode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RpAcctype, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RpRoomcode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RpReduceitemmoney, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RpPaxadult, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RpPaxchild, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RpPrice, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RpReducemoney, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RpExtrabedprice, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RpBotton, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RpRoomtypecode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RpSalestatus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Rp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RpAmount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemButtonEdit2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemButtonEdit3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
