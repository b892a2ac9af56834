<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_equityclose
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_equityclose))
        Me.RpPaytype = New DevExpress.XtraEditors.Repository.RepositoryItemComboBox()
        Me.RpAccdays = New DevExpress.XtraEditors.Repository.RepositoryItemDateEdit()
        Me.RpCashmoney = New DevExpress.XtraEditors.Repository.RepositoryItemCalcEdit()
        Me.BtnOk = New System.Windows.Forms.Button()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.TabControl = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TxtTotalcredit = New DevExpress.XtraEditors.CalcEdit()
        Me.LbTotalcredit = New System.Windows.Forms.Label()
        Me.TxtTotaldabit = New DevExpress.XtraEditors.CalcEdit()
        Me.LbTotaldabit = New System.Windows.Forms.Label()
        Me.GridControl = New DevExpress.XtraGrid.GridControl()
        Me.GridView = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.ID = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.Item = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.Acccode = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RpAcccode = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit()
        Me.Accdes = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.Accgroup = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.Accmaincode = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.Accmaindes = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.Acctype = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.Comments = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.Dabit = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RpDabit = New DevExpress.XtraEditors.Repository.RepositoryItemCalcEdit()
        Me.Credit = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RpCredit = New DevExpress.XtraEditors.Repository.RepositoryItemCalcEdit()
        Me.ImageList = New System.Windows.Forms.ImageList(Me.components)
        CType(Me.RpPaytype, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RpAccdays.VistaTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RpAccdays, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RpCashmoney, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.TxtTotalcredit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxtTotaldabit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridControl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RpAcccode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RpDabit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RpCredit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RpPaytype
        '
        Me.RpPaytype.AutoHeight = False
        Me.RpPaytype.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RpPaytype.Items.AddRange(New Object() {"1 = เงินสด", "2 = บัตรเครดิต", "3 = เช็ค", "4 = เงินโอน", "5 = อื่นๆ"})
        Me.RpPaytype.Name = "RpPaytype"
        Me.RpPaytype.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        '
        'RpAccdays
        '
        Me.RpAccdays.AutoHeight = False
        Me.RpAccdays.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RpAccdays.Name = "RpAccdays"
        Me.RpAccdays.VistaTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        '
        'RpCashmoney
        '
        Me.RpCashmoney.AllowNullInput = DevExpress.Utils.DefaultBoolean.True
        Me.RpCashmoney.AutoHeight = False
        Me.RpCashmoney.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RpCashmoney.DisplayFormat.FormatString = "n2"
        Me.RpCashmoney.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.RpCashmoney.EditFormat.FormatString = "n2"
        Me.RpCashmoney.EditFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.RpCashmoney.Name = "RpCashmoney"
        '
        'BtnOk
        '
        Me.BtnOk.ForeColor = System.Drawing.Color.Black
        Me.BtnOk.Image = CType(resources.GetObject("BtnOk.Image"), System.Drawing.Image)
        Me.BtnOk.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BtnOk.Location = New System.Drawing.Point(8, 368)
        Me.BtnOk.Name = "BtnOk"
        Me.BtnOk.Size = New System.Drawing.Size(838, 56)
        Me.BtnOk.TabIndex = 1
        Me.BtnOk.Text = "ตกลง"
        Me.BtnOk.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnOk.UseVisualStyleBackColor = True
        '
        'TabControl
        '
        Me.TabControl.Controls.Add(Me.TabPage1)
        Me.TabControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl.ImageList = Me.ImageList
        Me.TabControl.Location = New System.Drawing.Point(0, 0)
        Me.TabControl.Name = "TabControl"
        Me.TabControl.SelectedIndex = 0
        Me.TabControl.Size = New System.Drawing.Size(862, 457)
        Me.TabControl.TabIndex = 0
        Me.TabControl.TabStop = False
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage1.Controls.Add(Me.TxtTotalcredit)
        Me.TabPage1.Controls.Add(Me.LbTotalcredit)
        Me.TabPage1.Controls.Add(Me.TxtTotaldabit)
        Me.TabPage1.Controls.Add(Me.LbTotaldabit)
        Me.TabPage1.Controls.Add(Me.GridControl)
        Me.TabPage1.Controls.Add(Me.BtnOk)
        Me.TabPage1.ImageIndex = 0
        Me.TabPage1.Location = New System.Drawing.Point(4, 23)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(854, 430)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = " ข้อมูลกำไรขาดทุน"
        '
        'TxtTotalcredit
        '
        Me.TxtTotalcredit.Enabled = False
        Me.TxtTotalcredit.Location = New System.Drawing.Point(741, 337)
        Me.TxtTotalcredit.Name = "TxtTotalcredit"
        Me.TxtTotalcredit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.TxtTotalcredit.Properties.CloseUpKey = New DevExpress.Utils.KeyShortcut(CType((System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.F1), System.Windows.Forms.Keys))
        Me.TxtTotalcredit.Properties.DisplayFormat.FormatString = "n2"
        Me.TxtTotalcredit.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.TxtTotalcredit.Properties.EditFormat.FormatString = "n2"
        Me.TxtTotalcredit.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.TxtTotalcredit.Size = New System.Drawing.Size(105, 20)
        Me.TxtTotalcredit.TabIndex = 87
        '
        'LbTotalcredit
        '
        Me.LbTotalcredit.AutoSize = True
        Me.LbTotalcredit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.LbTotalcredit.Location = New System.Drawing.Point(677, 340)
        Me.LbTotalcredit.Name = "LbTotalcredit"
        Me.LbTotalcredit.Size = New System.Drawing.Size(58, 13)
        Me.LbTotalcredit.TabIndex = 89
        Me.LbTotalcredit.Text = "รวมเครดิต"
        '
        'TxtTotaldabit
        '
        Me.TxtTotaldabit.Enabled = False
        Me.TxtTotaldabit.Location = New System.Drawing.Point(534, 337)
        Me.TxtTotaldabit.Name = "TxtTotaldabit"
        Me.TxtTotaldabit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.TxtTotaldabit.Properties.CloseUpKey = New DevExpress.Utils.KeyShortcut(CType((System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.F1), System.Windows.Forms.Keys))
        Me.TxtTotaldabit.Properties.DisplayFormat.FormatString = "n2"
        Me.TxtTotaldabit.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.TxtTotaldabit.Properties.EditFormat.FormatString = "n2"
        Me.TxtTotaldabit.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.TxtTotaldabit.Size = New System.Drawing.Size(105, 20)
        Me.TxtTotaldabit.TabIndex = 86
        '
        'LbTotaldabit
        '
        Me.LbTotaldabit.AutoSize = True
        Me.LbTotaldabit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.LbTotaldabit.Location = New System.Drawing.Point(476, 340)
        Me.LbTotaldabit.Name = "LbTotaldabit"
        Me.LbTotaldabit.Size = New System.Drawing.Size(52, 13)
        Me.LbTotaldabit.TabIndex = 88
        Me.LbTotaldabit.Text = "รวมเดบิต"
        '
        'GridControl
        '
        Me.GridControl.Location = New System.Drawing.Point(8, 6)
        Me.GridControl.LookAndFeel.Style = DevExpress.LookAndFeel.LookAndFeelStyle.Office2003
        Me.GridControl.MainView = Me.GridView
        Me.GridControl.Name = "GridControl"
        Me.GridControl.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RpAcccode, Me.RpDabit, Me.RpCredit})
        Me.GridControl.Size = New System.Drawing.Size(838, 325)
        Me.GridControl.TabIndex = 12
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
        Me.Acccode.OptionsColumn.AllowEdit = False
        Me.Acccode.OptionsColumn.AllowFocus = False
        Me.Acccode.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.True
        Me.Acccode.OptionsFilter.AllowAutoFilter = False
        Me.Acccode.OptionsFilter.AllowFilter = False
        Me.Acccode.Visible = True
        Me.Acccode.VisibleIndex = 0
        Me.Acccode.Width = 104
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
        Me.Accdes.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.True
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
        Me.Comments.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.True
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
        Me.Dabit.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.True
        Me.Dabit.OptionsFilter.AllowAutoFilter = False
        Me.Dabit.OptionsFilter.AllowFilter = False
        Me.Dabit.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(DevExpress.Data.SummaryItemType.Sum, "", "{0:n2}")})
        Me.Dabit.Visible = True
        Me.Dabit.VisibleIndex = 3
        Me.Dabit.Width = 147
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
        Me.Credit.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.True
        Me.Credit.OptionsFilter.AllowAutoFilter = False
        Me.Credit.OptionsFilter.AllowFilter = False
        Me.Credit.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(DevExpress.Data.SummaryItemType.Sum, "", "{0:n2}")})
        Me.Credit.Visible = True
        Me.Credit.VisibleIndex = 4
        Me.Credit.Width = 143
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
        'ImageList
        '
        Me.ImageList.ImageStream = CType(resources.GetObject("ImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList.Images.SetKeyName(0, "pin_blue.png")
        '
        'Frm_equityclose
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(862, 457)
        Me.ControlBox = False
        Me.Controls.Add(Me.TabControl)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_equityclose"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ปรับปรุงส่วนแบ่งกำไรขาดทุน"
        CType(Me.RpPaytype, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RpAccdays.VistaTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RpAccdays, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RpCashmoney, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        CType(Me.TxtTotalcredit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxtTotaldabit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridControl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RpAcccode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RpDabit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RpCredit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents BtnOk As System.Windows.Forms.Button
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents TabControl As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents RpPaytype As DevExpress.XtraEditors.Repository.RepositoryItemComboBox
    Friend WithEvents RpAccdays As DevExpress.XtraEditors.Repository.RepositoryItemDateEdit
    Friend WithEvents RpCashmoney As DevExpress.XtraEditors.Repository.RepositoryItemCalcEdit
    Friend WithEvents ImageList As System.Windows.Forms.ImageList
    Friend WithEvents GridControl As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents ID As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents Item As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents Acccode As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RpAcccode As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents Accdes As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents Accgroup As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents Accmaincode As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents Accmaindes As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents Acctype As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents Comments As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents Dabit As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RpDabit As DevExpress.XtraEditors.Repository.RepositoryItemCalcEdit
    Friend WithEvents Credit As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RpCredit As DevExpress.XtraEditors.Repository.RepositoryItemCalcEdit
    Friend WithEvents TxtTotalcredit As DevExpress.XtraEditors.CalcEdit
    Friend WithEvents LbTotalcredit As System.Windows.Forms.Label
    Friend WithEvents TxtTotaldabit As DevExpress.XtraEditors.CalcEdit
    Friend WithEvents LbTotaldabit As System.Windows.Forms.Label
End Class
