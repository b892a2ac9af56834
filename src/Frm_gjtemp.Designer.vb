Partial Class Frm_gjtemp
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_gjtemp))
        Me.ToolStrip = New System.Windows.Forms.ToolStrip
        Me.ToolStripSave = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripClear = New System.Windows.Forms.ToolStripButton
        Me.ToolStripPrint = New System.Windows.Forms.ToolStripButton
        Me.ToolStripDesign = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripExit = New System.Windows.Forms.ToolStripButton
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.BtnFindData = New System.Windows.Forms.Button
        Me.LbPost = New System.Windows.Forms.Label
        Me.TabControl = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.BtnDeleteItem = New System.Windows.Forms.Button
        Me.ProgressBar = New System.Windows.Forms.ProgressBar
        Me.GridControl = New DevExpress.XtraGrid.GridControl
        Me.GridView = New DevExpress.XtraGrid.Views.Grid.GridView
        Me.HID = New DevExpress.XtraGrid.Columns.GridColumn
        Me.Days = New DevExpress.XtraGrid.Columns.GridColumn
        Me.RepositoryItemDateEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemDateEdit
        Me.Times = New DevExpress.XtraGrid.Columns.GridColumn
        Me.RepositoryItemButtonEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
        Me.Mapcode = New DevExpress.XtraGrid.Columns.GridColumn
        Me.Description1 = New DevExpress.XtraGrid.Columns.GridColumn
        Me.Description2 = New DevExpress.XtraGrid.Columns.GridColumn
        Me.Sourcedoc = New DevExpress.XtraGrid.Columns.GridColumn
        Me.Refdoc = New DevExpress.XtraGrid.Columns.GridColumn
        Me.Beginacc = New DevExpress.XtraGrid.Columns.GridColumn
        Me.Totaldabit = New DevExpress.XtraGrid.Columns.GridColumn
        Me.RepositoryItemCalcEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemCalcEdit
        Me.Totalcredit = New DevExpress.XtraGrid.Columns.GridColumn
        Me.RepositoryItemCalcEdit2 = New DevExpress.XtraEditors.Repository.RepositoryItemCalcEdit
        Me.Usercode = New DevExpress.XtraGrid.Columns.GridColumn
        Me.Postdata = New DevExpress.XtraGrid.Columns.GridColumn
        Me.RpChkPost = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
        Me.Status = New DevExpress.XtraGrid.Columns.GridColumn
        Me.ChkAllTrans = New System.Windows.Forms.CheckBox
        Me.TxtEndday = New DevExpress.XtraEditors.DateEdit
        Me.LbEndday = New System.Windows.Forms.Label
        Me.TxtBeginday = New DevExpress.XtraEditors.DateEdit
        Me.LbBeginday = New System.Windows.Forms.Label
        Me.GridControlD = New DevExpress.XtraGrid.GridControl
        Me.GridViewD = New DevExpress.XtraGrid.Views.Grid.GridView
        Me.ID = New DevExpress.XtraGrid.Columns.GridColumn
        Me.Item = New DevExpress.XtraGrid.Columns.GridColumn
        Me.Acccode = New DevExpress.XtraGrid.Columns.GridColumn
        Me.RpAcccode = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
        Me.Accdes = New DevExpress.XtraGrid.Columns.GridColumn
        Me.Accgroup = New DevExpress.XtraGrid.Columns.GridColumn
        Me.Accmaincode = New DevExpress.XtraGrid.Columns.GridColumn
        Me.Accmaindes = New DevExpress.XtraGrid.Columns.GridColumn
        Me.Acctype = New DevExpress.XtraGrid.Columns.GridColumn
        Me.Comments = New DevExpress.XtraGrid.Columns.GridColumn
        Me.Dabit = New DevExpress.XtraGrid.Columns.GridColumn
        Me.RpDabit = New DevExpress.XtraEditors.Repository.RepositoryItemCalcEdit
        Me.Credit = New DevExpress.XtraGrid.Columns.GridColumn
        Me.RpCredit = New DevExpress.XtraEditors.Repository.RepositoryItemCalcEdit
        Me.BtnAdj = New System.Windows.Forms.Button
        Me.ComboPostdata = New System.Windows.Forms.ComboBox
        Me.ImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.Timer = New System.Windows.Forms.Timer(Me.components)
        Me.ToolStrip.SuspendLayout()
        Me.TabControl.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.GridControl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemDateEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemDateEdit1.VistaTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemButtonEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemCalcEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemCalcEdit2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RpChkPost, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxtEndday.Properties.VistaTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxtEndday.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxtBeginday.Properties.VistaTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxtBeginday.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridControlD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridViewD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RpAcccode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RpDabit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RpCredit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolStrip
        '
        Me.ToolStrip.BackgroundImage = CType(resources.GetObject("ToolStrip.BackgroundImage"), System.Drawing.Image)
        Me.ToolStrip.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSave, Me.ToolStripSeparator1, Me.ToolStripClear, Me.ToolStripPrint, Me.ToolStripDesign, Me.ToolStripSeparator2, Me.ToolStripExit})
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
        Me.ToolStripSave.Size = New System.Drawing.Size(102, 28)
        Me.ToolStripSave.Text = "โอนข้อมูล (F2)"
        Me.ToolStripSave.ToolTipText = "โอนข้อมูล"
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
        Me.ToolStripDesign.Size = New System.Drawing.Size(97, 28)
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
        'BtnFindData
        '
        Me.BtnFindData.Image = CType(resources.GetObject("BtnFindData.Image"), System.Drawing.Image)
        Me.BtnFindData.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BtnFindData.Location = New System.Drawing.Point(680, 6)
        Me.BtnFindData.Name = "BtnFindData"
        Me.BtnFindData.Size = New System.Drawing.Size(86, 48)
        Me.BtnFindData.TabIndex = 3
        Me.BtnFindData.TabStop = False
        Me.BtnFindData.UseVisualStyleBackColor = True
        '
        'LbPost
        '
        Me.LbPost.AutoSize = True
        Me.LbPost.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.LbPost.Location = New System.Drawing.Point(14, 9)
        Me.LbPost.Name = "LbPost"
        Me.LbPost.Size = New System.Drawing.Size(38, 13)
        Me.LbPost.TabIndex = 72
        Me.LbPost.Text = "สถานะ"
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
        Me.TabPage1.Controls.Add(Me.BtnDeleteItem)
        Me.TabPage1.Controls.Add(Me.ProgressBar)
        Me.TabPage1.Controls.Add(Me.GridControl)
        Me.TabPage1.Controls.Add(Me.ChkAllTrans)
        Me.TabPage1.Controls.Add(Me.TxtEndday)
        Me.TabPage1.Controls.Add(Me.LbEndday)
        Me.TabPage1.Controls.Add(Me.TxtBeginday)
        Me.TabPage1.Controls.Add(Me.LbBeginday)
        Me.TabPage1.Controls.Add(Me.GridControlD)
        Me.TabPage1.Controls.Add(Me.BtnAdj)
        Me.TabPage1.Controls.Add(Me.ComboPostdata)
        Me.TabPage1.Controls.Add(Me.BtnFindData)
        Me.TabPage1.Controls.Add(Me.LbPost)
        Me.TabPage1.ImageIndex = 0
        Me.TabPage1.Location = New System.Drawing.Point(4, 23)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(866, 513)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "ข้อมูลการโอน"
        '
        'BtnDeleteItem
        '
        Me.BtnDeleteItem.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.BtnDeleteItem.ForeColor = System.Drawing.Color.Red
        Me.BtnDeleteItem.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BtnDeleteItem.Location = New System.Drawing.Point(6, 331)
        Me.BtnDeleteItem.Name = "BtnDeleteItem"
        Me.BtnDeleteItem.Size = New System.Drawing.Size(46, 23)
        Me.BtnDeleteItem.TabIndex = 81
        Me.BtnDeleteItem.TabStop = False
        Me.BtnDeleteItem.Text = "-"
        Me.BtnDeleteItem.UseVisualStyleBackColor = True
        '
        'ProgressBar
        '
        Me.ProgressBar.Location = New System.Drawing.Point(6, 496)
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.Size = New System.Drawing.Size(854, 14)
        Me.ProgressBar.TabIndex = 80
        '
        'GridControl
        '
        Me.GridControl.Location = New System.Drawing.Point(6, 60)
        Me.GridControl.LookAndFeel.Style = DevExpress.LookAndFeel.LookAndFeelStyle.Office2003
        Me.GridControl.MainView = Me.GridView
        Me.GridControl.Name = "GridControl"
        Me.GridControl.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemButtonEdit1, Me.RepositoryItemCalcEdit1, Me.RepositoryItemCalcEdit2, Me.RepositoryItemDateEdit1, Me.RpChkPost})
        Me.GridControl.Size = New System.Drawing.Size(854, 265)
        Me.GridControl.TabIndex = 79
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
        Me.GridView.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.HID, Me.Days, Me.Times, Me.Mapcode, Me.Description1, Me.Description2, Me.Sourcedoc, Me.Refdoc, Me.Beginacc, Me.Totaldabit, Me.Totalcredit, Me.Usercode, Me.Postdata, Me.Status})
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
        'HID
        '
        Me.HID.Caption = "ID"
        Me.HID.FieldName = "ID"
        Me.HID.Name = "HID"
        '
        'Days
        '
        Me.Days.Caption = "วันที่"
        Me.Days.ColumnEdit = Me.RepositoryItemDateEdit1
        Me.Days.DisplayFormat.FormatString = "d"
        Me.Days.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.Days.FieldName = "Days"
        Me.Days.Name = "Days"
        Me.Days.OptionsColumn.AllowEdit = False
        Me.Days.OptionsColumn.AllowFocus = False
        Me.Days.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.Days.OptionsFilter.AllowAutoFilter = False
        Me.Days.OptionsFilter.AllowFilter = False
        Me.Days.Visible = True
        Me.Days.VisibleIndex = 0
        Me.Days.Width = 97
        '
        'RepositoryItemDateEdit1
        '
        Me.RepositoryItemDateEdit1.AutoHeight = False
        Me.RepositoryItemDateEdit1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemDateEdit1.Name = "RepositoryItemDateEdit1"
        Me.RepositoryItemDateEdit1.VistaTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        '
        'Times
        '
        Me.Times.Caption = "เวลา"
        Me.Times.ColumnEdit = Me.RepositoryItemButtonEdit1
        Me.Times.FieldName = "Times"
        Me.Times.Name = "Times"
        Me.Times.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[True]
        Me.Times.OptionsFilter.AllowAutoFilter = False
        Me.Times.OptionsFilter.AllowFilter = False
        Me.Times.Width = 65
        '
        'RepositoryItemButtonEdit1
        '
        Me.RepositoryItemButtonEdit1.AutoHeight = False
        Me.RepositoryItemButtonEdit1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.RepositoryItemButtonEdit1.Name = "RepositoryItemButtonEdit1"
        '
        'Mapcode
        '
        Me.Mapcode.Caption = "รหัสผังบัญชี"
        Me.Mapcode.FieldName = "Mapcode"
        Me.Mapcode.Name = "Mapcode"
        Me.Mapcode.OptionsColumn.AllowEdit = False
        Me.Mapcode.OptionsColumn.AllowFocus = False
        Me.Mapcode.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.Mapcode.OptionsColumn.ReadOnly = True
        Me.Mapcode.OptionsFilter.AllowAutoFilter = False
        Me.Mapcode.OptionsFilter.AllowFilter = False
        Me.Mapcode.Width = 83
        '
        'Description1
        '
        Me.Description1.Caption = "คำอธิบาย"
        Me.Description1.FieldName = "Description1"
        Me.Description1.Name = "Description1"
        Me.Description1.OptionsColumn.AllowEdit = False
        Me.Description1.OptionsColumn.AllowFocus = False
        Me.Description1.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.Description1.OptionsFilter.AllowAutoFilter = False
        Me.Description1.OptionsFilter.AllowFilter = False
        Me.Description1.Visible = True
        Me.Description1.VisibleIndex = 3
        Me.Description1.Width = 250
        '
        'Description2
        '
        Me.Description2.Caption = " "
        Me.Description2.FieldName = "Description2"
        Me.Description2.Name = "Description2"
        Me.Description2.OptionsColumn.AllowEdit = False
        Me.Description2.OptionsColumn.AllowFocus = False
        Me.Description2.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.Description2.OptionsFilter.AllowAutoFilter = False
        Me.Description2.OptionsFilter.AllowFilter = False
        Me.Description2.Width = 115
        '
        'Sourcedoc
        '
        Me.Sourcedoc.Caption = "แหล่งที่มา"
        Me.Sourcedoc.FieldName = "Sourcedoc"
        Me.Sourcedoc.Name = "Sourcedoc"
        Me.Sourcedoc.OptionsColumn.AllowEdit = False
        Me.Sourcedoc.OptionsColumn.AllowFocus = False
        Me.Sourcedoc.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.Sourcedoc.OptionsFilter.AllowAutoFilter = False
        Me.Sourcedoc.OptionsFilter.AllowFilter = False
        Me.Sourcedoc.Visible = True
        Me.Sourcedoc.VisibleIndex = 1
        Me.Sourcedoc.Width = 145
        '
        'Refdoc
        '
        Me.Refdoc.Caption = "อ้างถึงเลขที่"
        Me.Refdoc.FieldName = "Refdoc"
        Me.Refdoc.Name = "Refdoc"
        Me.Refdoc.OptionsColumn.AllowEdit = False
        Me.Refdoc.OptionsColumn.AllowFocus = False
        Me.Refdoc.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.Refdoc.OptionsFilter.AllowAutoFilter = False
        Me.Refdoc.OptionsFilter.AllowFilter = False
        Me.Refdoc.Visible = True
        Me.Refdoc.VisibleIndex = 2
        Me.Refdoc.Width = 93
        '
        'Beginacc
        '
        Me.Beginacc.Caption = "รายการ"
        Me.Beginacc.FieldName = "Beginacc"
        Me.Beginacc.Name = "Beginacc"
        Me.Beginacc.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.Beginacc.OptionsFilter.AllowAutoFilter = False
        Me.Beginacc.OptionsFilter.AllowFilter = False
        Me.Beginacc.Width = 53
        '
        'Totaldabit
        '
        Me.Totaldabit.Caption = "เดบิต"
        Me.Totaldabit.ColumnEdit = Me.RepositoryItemCalcEdit1
        Me.Totaldabit.DisplayFormat.FormatString = "n2"
        Me.Totaldabit.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.Totaldabit.FieldName = "Totaldabit"
        Me.Totaldabit.Name = "Totaldabit"
        Me.Totaldabit.OptionsColumn.AllowEdit = False
        Me.Totaldabit.OptionsColumn.AllowFocus = False
        Me.Totaldabit.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.Totaldabit.OptionsFilter.AllowAutoFilter = False
        Me.Totaldabit.OptionsFilter.AllowFilter = False
        Me.Totaldabit.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(DevExpress.Data.SummaryItemType.Sum)})
        Me.Totaldabit.Visible = True
        Me.Totaldabit.VisibleIndex = 4
        Me.Totaldabit.Width = 83
        '
        'RepositoryItemCalcEdit1
        '
        Me.RepositoryItemCalcEdit1.AutoHeight = False
        Me.RepositoryItemCalcEdit1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemCalcEdit1.DisplayFormat.FormatString = "n2"
        Me.RepositoryItemCalcEdit1.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.RepositoryItemCalcEdit1.EditFormat.FormatString = "n2"
        Me.RepositoryItemCalcEdit1.EditFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.RepositoryItemCalcEdit1.Name = "RepositoryItemCalcEdit1"
        '
        'Totalcredit
        '
        Me.Totalcredit.Caption = "เครดิต"
        Me.Totalcredit.ColumnEdit = Me.RepositoryItemCalcEdit2
        Me.Totalcredit.DisplayFormat.FormatString = "n2"
        Me.Totalcredit.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.Totalcredit.FieldName = "Totalcredit"
        Me.Totalcredit.Name = "Totalcredit"
        Me.Totalcredit.OptionsColumn.AllowEdit = False
        Me.Totalcredit.OptionsColumn.AllowFocus = False
        Me.Totalcredit.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.Totalcredit.OptionsFilter.AllowAutoFilter = False
        Me.Totalcredit.OptionsFilter.AllowFilter = False
        Me.Totalcredit.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(DevExpress.Data.SummaryItemType.Sum)})
        Me.Totalcredit.Visible = True
        Me.Totalcredit.VisibleIndex = 5
        Me.Totalcredit.Width = 80
        '
        'RepositoryItemCalcEdit2
        '
        Me.RepositoryItemCalcEdit2.AutoHeight = False
        Me.RepositoryItemCalcEdit2.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemCalcEdit2.DisplayFormat.FormatString = "n2"
        Me.RepositoryItemCalcEdit2.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.RepositoryItemCalcEdit2.EditFormat.FormatString = "n2"
        Me.RepositoryItemCalcEdit2.EditFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.RepositoryItemCalcEdit2.Name = "RepositoryItemCalcEdit2"
        '
        'Usercode
        '
        Me.Usercode.Caption = "รหัสพนักงาน"
        Me.Usercode.FieldName = "Usercode"
        Me.Usercode.Name = "Usercode"
        Me.Usercode.Width = 59
        '
        'Postdata
        '
        Me.Postdata.Caption = "โอน"
        Me.Postdata.ColumnEdit = Me.RpChkPost
        Me.Postdata.FieldName = "Postdata"
        Me.Postdata.Name = "Postdata"
        Me.Postdata.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.Postdata.OptionsFilter.AllowAutoFilter = False
        Me.Postdata.OptionsFilter.AllowFilter = False
        Me.Postdata.Visible = True
        Me.Postdata.VisibleIndex = 6
        Me.Postdata.Width = 41
        '
        'RpChkPost
        '
        Me.RpChkPost.AutoHeight = False
        Me.RpChkPost.Name = "RpChkPost"
        Me.RpChkPost.ValueChecked = CType("Y", Object)
        Me.RpChkPost.ValueUnchecked = CType("N", Object)
        '
        'Status
        '
        Me.Status.Caption = "ST"
        Me.Status.FieldName = "Status"
        Me.Status.Name = "Status"
        Me.Status.OptionsColumn.AllowEdit = False
        Me.Status.OptionsColumn.AllowFocus = False
        Me.Status.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.Status.OptionsFilter.AllowAutoFilter = False
        Me.Status.OptionsFilter.AllowFilter = False
        Me.Status.Visible = True
        Me.Status.VisibleIndex = 7
        Me.Status.Width = 59
        '
        'ChkAllTrans
        '
        Me.ChkAllTrans.AutoSize = True
        Me.ChkAllTrans.Location = New System.Drawing.Point(555, 36)
        Me.ChkAllTrans.Name = "ChkAllTrans"
        Me.ChkAllTrans.Size = New System.Drawing.Size(119, 17)
        Me.ChkAllTrans.TabIndex = 78
        Me.ChkAllTrans.Text = "เลือกรายการทั้งหมด"
        Me.ChkAllTrans.UseVisualStyleBackColor = True
        '
        'TxtEndday
        '
        Me.TxtEndday.EditValue = Nothing
        Me.TxtEndday.Location = New System.Drawing.Point(246, 34)
        Me.TxtEndday.Name = "TxtEndday"
        Me.TxtEndday.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.TxtEndday.Properties.CloseUpKey = New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.F1 Or System.Windows.Forms.Keys.Shift)
        Me.TxtEndday.Properties.VistaTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.TxtEndday.Size = New System.Drawing.Size(119, 20)
        Me.TxtEndday.TabIndex = 2
        '
        'LbEndday
        '
        Me.LbEndday.AutoSize = True
        Me.LbEndday.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.LbEndday.Location = New System.Drawing.Point(200, 37)
        Me.LbEndday.Name = "LbEndday"
        Me.LbEndday.Size = New System.Drawing.Size(40, 13)
        Me.LbEndday.TabIndex = 77
        Me.LbEndday.Text = "ถึงวันที่"
        '
        'TxtBeginday
        '
        Me.TxtBeginday.EditValue = Nothing
        Me.TxtBeginday.Location = New System.Drawing.Point(75, 33)
        Me.TxtBeginday.Name = "TxtBeginday"
        Me.TxtBeginday.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.TxtBeginday.Properties.CloseUpKey = New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.F1 Or System.Windows.Forms.Keys.Shift)
        Me.TxtBeginday.Properties.VistaTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.TxtBeginday.Size = New System.Drawing.Size(119, 20)
        Me.TxtBeginday.TabIndex = 1
        '
        'LbBeginday
        '
        Me.LbBeginday.AutoSize = True
        Me.LbBeginday.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.LbBeginday.Location = New System.Drawing.Point(14, 37)
        Me.LbBeginday.Name = "LbBeginday"
        Me.LbBeginday.Size = New System.Drawing.Size(55, 13)
        Me.LbBeginday.TabIndex = 75
        Me.LbBeginday.Text = "ตั้งแต่วันที่"
        '
        'GridControlD
        '
        Me.GridControlD.Location = New System.Drawing.Point(6, 360)
        Me.GridControlD.LookAndFeel.Style = DevExpress.LookAndFeel.LookAndFeelStyle.Office2003
        Me.GridControlD.MainView = Me.GridViewD
        Me.GridControlD.Name = "GridControlD"
        Me.GridControlD.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RpAcccode, Me.RpDabit, Me.RpCredit})
        Me.GridControlD.Size = New System.Drawing.Size(854, 130)
        Me.GridControlD.TabIndex = 73
        Me.GridControlD.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridViewD})
        '
        'GridViewD
        '
        Me.GridViewD.Appearance.ColumnFilterButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.GridViewD.Appearance.ColumnFilterButton.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(132, Byte), Integer), CType(CType(171, Byte), Integer), CType(CType(228, Byte), Integer))
        Me.GridViewD.Appearance.ColumnFilterButton.BorderColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.GridViewD.Appearance.ColumnFilterButton.ForeColor = System.Drawing.Color.Black
        Me.GridViewD.Appearance.ColumnFilterButton.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.GridViewD.Appearance.ColumnFilterButton.Options.UseBackColor = True
        Me.GridViewD.Appearance.ColumnFilterButton.Options.UseBorderColor = True
        Me.GridViewD.Appearance.ColumnFilterButton.Options.UseForeColor = True
        Me.GridViewD.Appearance.ColumnFilterButtonActive.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(251, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.GridViewD.Appearance.ColumnFilterButtonActive.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(154, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(243, Byte), Integer))
        Me.GridViewD.Appearance.ColumnFilterButtonActive.BorderColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(251, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.GridViewD.Appearance.ColumnFilterButtonActive.ForeColor = System.Drawing.Color.Black
        Me.GridViewD.Appearance.ColumnFilterButtonActive.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.GridViewD.Appearance.ColumnFilterButtonActive.Options.UseBackColor = True
        Me.GridViewD.Appearance.ColumnFilterButtonActive.Options.UseBorderColor = True
        Me.GridViewD.Appearance.ColumnFilterButtonActive.Options.UseForeColor = True
        Me.GridViewD.Appearance.Empty.BackColor = System.Drawing.Color.Azure
        Me.GridViewD.Appearance.Empty.Options.UseBackColor = True
        Me.GridViewD.Appearance.EvenRow.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(215, Byte), Integer))
        Me.GridViewD.Appearance.EvenRow.ForeColor = System.Drawing.Color.Black
        Me.GridViewD.Appearance.EvenRow.Options.UseBackColor = True
        Me.GridViewD.Appearance.EvenRow.Options.UseForeColor = True
        Me.GridViewD.Appearance.FilterCloseButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.GridViewD.Appearance.FilterCloseButton.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(132, Byte), Integer), CType(CType(171, Byte), Integer), CType(CType(228, Byte), Integer))
        Me.GridViewD.Appearance.FilterCloseButton.BorderColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.GridViewD.Appearance.FilterCloseButton.ForeColor = System.Drawing.Color.Black
        Me.GridViewD.Appearance.FilterCloseButton.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.GridViewD.Appearance.FilterCloseButton.Options.UseBackColor = True
        Me.GridViewD.Appearance.FilterCloseButton.Options.UseBorderColor = True
        Me.GridViewD.Appearance.FilterCloseButton.Options.UseForeColor = True
        Me.GridViewD.Appearance.FilterPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(62, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.GridViewD.Appearance.FilterPanel.ForeColor = System.Drawing.Color.White
        Me.GridViewD.Appearance.FilterPanel.Options.UseBackColor = True
        Me.GridViewD.Appearance.FilterPanel.Options.UseForeColor = True
        Me.GridViewD.Appearance.FixedLine.BackColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.GridViewD.Appearance.FixedLine.Options.UseBackColor = True
        Me.GridViewD.Appearance.FocusedCell.BackColor = System.Drawing.Color.White
        Me.GridViewD.Appearance.FocusedCell.ForeColor = System.Drawing.Color.Black
        Me.GridViewD.Appearance.FocusedCell.Options.UseBackColor = True
        Me.GridViewD.Appearance.FocusedCell.Options.UseForeColor = True
        Me.GridViewD.Appearance.FocusedRow.BackColor = System.Drawing.Color.FromArgb(CType(CType(49, Byte), Integer), CType(CType(106, Byte), Integer), CType(CType(197, Byte), Integer))
        Me.GridViewD.Appearance.FocusedRow.ForeColor = System.Drawing.Color.White
        Me.GridViewD.Appearance.FocusedRow.Options.UseBackColor = True
        Me.GridViewD.Appearance.FocusedRow.Options.UseForeColor = True
        Me.GridViewD.Appearance.FooterPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.GridViewD.Appearance.FooterPanel.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(132, Byte), Integer), CType(CType(171, Byte), Integer), CType(CType(228, Byte), Integer))
        Me.GridViewD.Appearance.FooterPanel.BorderColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.GridViewD.Appearance.FooterPanel.ForeColor = System.Drawing.Color.Black
        Me.GridViewD.Appearance.FooterPanel.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.GridViewD.Appearance.FooterPanel.Options.UseBackColor = True
        Me.GridViewD.Appearance.FooterPanel.Options.UseBorderColor = True
        Me.GridViewD.Appearance.FooterPanel.Options.UseForeColor = True
        Me.GridViewD.Appearance.GroupButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(193, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.GridViewD.Appearance.GroupButton.BorderColor = System.Drawing.Color.FromArgb(CType(CType(193, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.GridViewD.Appearance.GroupButton.ForeColor = System.Drawing.Color.Black
        Me.GridViewD.Appearance.GroupButton.Options.UseBackColor = True
        Me.GridViewD.Appearance.GroupButton.Options.UseBorderColor = True
        Me.GridViewD.Appearance.GroupButton.Options.UseForeColor = True
        Me.GridViewD.Appearance.GroupFooter.BackColor = System.Drawing.Color.FromArgb(CType(CType(193, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.GridViewD.Appearance.GroupFooter.BorderColor = System.Drawing.Color.FromArgb(CType(CType(193, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.GridViewD.Appearance.GroupFooter.ForeColor = System.Drawing.Color.Black
        Me.GridViewD.Appearance.GroupFooter.Options.UseBackColor = True
        Me.GridViewD.Appearance.GroupFooter.Options.UseBorderColor = True
        Me.GridViewD.Appearance.GroupFooter.Options.UseForeColor = True
        Me.GridViewD.Appearance.GroupPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(62, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.GridViewD.Appearance.GroupPanel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.GridViewD.Appearance.GroupPanel.Options.UseBackColor = True
        Me.GridViewD.Appearance.GroupPanel.Options.UseForeColor = True
        Me.GridViewD.Appearance.GroupRow.BackColor = System.Drawing.Color.FromArgb(CType(CType(193, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.GridViewD.Appearance.GroupRow.BorderColor = System.Drawing.Color.FromArgb(CType(CType(193, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.GridViewD.Appearance.GroupRow.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.GridViewD.Appearance.GroupRow.ForeColor = System.Drawing.Color.Black
        Me.GridViewD.Appearance.GroupRow.Options.UseBackColor = True
        Me.GridViewD.Appearance.GroupRow.Options.UseBorderColor = True
        Me.GridViewD.Appearance.GroupRow.Options.UseFont = True
        Me.GridViewD.Appearance.GroupRow.Options.UseForeColor = True
        Me.GridViewD.Appearance.HeaderPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.GridViewD.Appearance.HeaderPanel.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(132, Byte), Integer), CType(CType(171, Byte), Integer), CType(CType(228, Byte), Integer))
        Me.GridViewD.Appearance.HeaderPanel.BorderColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.GridViewD.Appearance.HeaderPanel.ForeColor = System.Drawing.Color.Black
        Me.GridViewD.Appearance.HeaderPanel.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.GridViewD.Appearance.HeaderPanel.Options.UseBackColor = True
        Me.GridViewD.Appearance.HeaderPanel.Options.UseBorderColor = True
        Me.GridViewD.Appearance.HeaderPanel.Options.UseForeColor = True
        Me.GridViewD.Appearance.HideSelectionRow.BackColor = System.Drawing.Color.FromArgb(CType(CType(106, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(228, Byte), Integer))
        Me.GridViewD.Appearance.HideSelectionRow.ForeColor = System.Drawing.Color.White
        Me.GridViewD.Appearance.HideSelectionRow.Options.UseBackColor = True
        Me.GridViewD.Appearance.HideSelectionRow.Options.UseForeColor = True
        Me.GridViewD.Appearance.HorzLine.BackColor = System.Drawing.Color.FromArgb(CType(CType(99, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.GridViewD.Appearance.HorzLine.Options.UseBackColor = True
        Me.GridViewD.Appearance.OddRow.BackColor = System.Drawing.Color.White
        Me.GridViewD.Appearance.OddRow.ForeColor = System.Drawing.Color.Black
        Me.GridViewD.Appearance.OddRow.Options.UseBackColor = True
        Me.GridViewD.Appearance.OddRow.Options.UseForeColor = True
        Me.GridViewD.Appearance.Preview.BackColor = System.Drawing.Color.FromArgb(CType(CType(249, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.GridViewD.Appearance.Preview.ForeColor = System.Drawing.Color.FromArgb(CType(CType(88, Byte), Integer), CType(CType(129, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.GridViewD.Appearance.Preview.Options.UseBackColor = True
        Me.GridViewD.Appearance.Preview.Options.UseForeColor = True
        Me.GridViewD.Appearance.Row.BackColor = System.Drawing.Color.White
        Me.GridViewD.Appearance.Row.ForeColor = System.Drawing.Color.Black
        Me.GridViewD.Appearance.Row.Options.UseBackColor = True
        Me.GridViewD.Appearance.Row.Options.UseForeColor = True
        Me.GridViewD.Appearance.RowSeparator.BackColor = System.Drawing.Color.White
        Me.GridViewD.Appearance.RowSeparator.Options.UseBackColor = True
        Me.GridViewD.Appearance.SelectedRow.BackColor = System.Drawing.Color.FromArgb(CType(CType(69, Byte), Integer), CType(CType(126, Byte), Integer), CType(CType(217, Byte), Integer))
        Me.GridViewD.Appearance.SelectedRow.ForeColor = System.Drawing.Color.White
        Me.GridViewD.Appearance.SelectedRow.Options.UseBackColor = True
        Me.GridViewD.Appearance.SelectedRow.Options.UseForeColor = True
        Me.GridViewD.Appearance.VertLine.BackColor = System.Drawing.Color.FromArgb(CType(CType(99, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.GridViewD.Appearance.VertLine.Options.UseBackColor = True
        Me.GridViewD.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.ID, Me.Item, Me.Acccode, Me.Accdes, Me.Accgroup, Me.Accmaincode, Me.Accmaindes, Me.Acctype, Me.Comments, Me.Dabit, Me.Credit})
        Me.GridViewD.GridControl = Me.GridControlD
        Me.GridViewD.Name = "GridViewD"
        Me.GridViewD.OptionsBehavior.AutoPopulateColumns = False
        Me.GridViewD.OptionsCustomization.AllowColumnMoving = False
        Me.GridViewD.OptionsCustomization.AllowGroup = False
        Me.GridViewD.OptionsNavigation.AutoFocusNewRow = True
        Me.GridViewD.OptionsView.EnableAppearanceEvenRow = True
        Me.GridViewD.OptionsView.EnableAppearanceOddRow = True
        Me.GridViewD.OptionsView.ShowGroupPanel = False
        Me.GridViewD.OptionsView.ShowIndicator = False
        Me.GridViewD.PaintStyleName = "Office2003"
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
        Me.Acccode.OptionsColumn.AllowEdit = False
        Me.Acccode.OptionsColumn.AllowFocus = False
        Me.Acccode.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.Acccode.OptionsFilter.AllowAutoFilter = False
        Me.Acccode.OptionsFilter.AllowFilter = False
        Me.Acccode.Visible = True
        Me.Acccode.VisibleIndex = 0
        Me.Acccode.Width = 118
        '
        'RpAcccode
        '
        Me.RpAcccode.AutoHeight = False
        Me.RpAcccode.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.RpAcccode.Name = "RpAcccode"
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
        Me.Accdes.Width = 303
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
        Me.Comments.OptionsColumn.AllowEdit = False
        Me.Comments.OptionsColumn.AllowFocus = False
        Me.Comments.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.Comments.OptionsFilter.AllowAutoFilter = False
        Me.Comments.OptionsFilter.AllowFilter = False
        Me.Comments.Visible = True
        Me.Comments.VisibleIndex = 2
        Me.Comments.Width = 178
        '
        'Dabit
        '
        Me.Dabit.Caption = "เดบิต"
        Me.Dabit.ColumnEdit = Me.RpDabit
        Me.Dabit.DisplayFormat.FormatString = "n2"
        Me.Dabit.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.Dabit.FieldName = "Dabit"
        Me.Dabit.Name = "Dabit"
        Me.Dabit.OptionsColumn.AllowEdit = False
        Me.Dabit.OptionsColumn.AllowFocus = False
        Me.Dabit.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.Dabit.OptionsFilter.AllowAutoFilter = False
        Me.Dabit.OptionsFilter.AllowFilter = False
        Me.Dabit.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(DevExpress.Data.SummaryItemType.Sum)})
        Me.Dabit.Visible = True
        Me.Dabit.VisibleIndex = 3
        Me.Dabit.Width = 128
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
        'Credit
        '
        Me.Credit.Caption = "เครดิต"
        Me.Credit.ColumnEdit = Me.RpCredit
        Me.Credit.DisplayFormat.FormatString = "n2"
        Me.Credit.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.Credit.FieldName = "Credit"
        Me.Credit.Name = "Credit"
        Me.Credit.OptionsColumn.AllowEdit = False
        Me.Credit.OptionsColumn.AllowFocus = False
        Me.Credit.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.Credit.OptionsFilter.AllowAutoFilter = False
        Me.Credit.OptionsFilter.AllowFilter = False
        Me.Credit.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(DevExpress.Data.SummaryItemType.Sum)})
        Me.Credit.Visible = True
        Me.Credit.VisibleIndex = 4
        Me.Credit.Width = 130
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
        'BtnAdj
        '
        Me.BtnAdj.Image = CType(resources.GetObject("BtnAdj.Image"), System.Drawing.Image)
        Me.BtnAdj.Location = New System.Drawing.Point(772, 6)
        Me.BtnAdj.Name = "BtnAdj"
        Me.BtnAdj.Size = New System.Drawing.Size(86, 48)
        Me.BtnAdj.TabIndex = 4
        Me.BtnAdj.TabStop = False
        Me.BtnAdj.UseVisualStyleBackColor = True
        '
        'ComboPostdata
        '
        Me.ComboPostdata.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboPostdata.FormattingEnabled = True
        Me.ComboPostdata.Items.AddRange(New Object() {"N = รายการที่ยังไม่ได้โอน", "Y = รายการที่โอนแล้ว", "A = รายการที่ยังไม่ได้โอนทั้งหมด"})
        Me.ComboPostdata.Location = New System.Drawing.Point(75, 6)
        Me.ComboPostdata.Name = "ComboPostdata"
        Me.ComboPostdata.Size = New System.Drawing.Size(290, 21)
        Me.ComboPostdata.TabIndex = 0
        '
        'ImageList
        '
        Me.ImageList.ImageStream = CType(resources.GetObject("ImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList.Images.SetKeyName(0, "pin_blue.png")
        '
        'Frm_gjtemp
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(874, 571)
        Me.Controls.Add(Me.TabControl)
        Me.Controls.Add(Me.ToolStrip)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "Frm_gjtemp"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "ตรวจสอบรายการโอนข้อมูล"
        Me.ToolStrip.ResumeLayout(False)
        Me.ToolStrip.PerformLayout()
        Me.TabControl.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        CType(Me.GridControl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemDateEdit1.VistaTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemDateEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemButtonEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemCalcEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemCalcEdit2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RpChkPost, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxtEndday.Properties.VistaTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxtEndday.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxtBeginday.Properties.VistaTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxtBeginday.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridControlD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridViewD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RpAcccode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RpDabit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RpCredit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
