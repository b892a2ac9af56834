<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_moneygj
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_moneygj))
        Me.RpPaytype = New DevExpress.XtraEditors.Repository.RepositoryItemComboBox()
        Me.RpAccdays = New DevExpress.XtraEditors.Repository.RepositoryItemDateEdit()
        Me.RpCashmoney = New DevExpress.XtraEditors.Repository.RepositoryItemCalcEdit()
        Me.BtnOk = New System.Windows.Forms.Button()
        Me.BtnExit = New System.Windows.Forms.Button()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.TabControl = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TxtMoney = New DevExpress.XtraEditors.CalcEdit()
        Me.LbMoney = New System.Windows.Forms.Label()
        Me.ImageList = New System.Windows.Forms.ImageList(Me.components)
        CType(Me.RpPaytype, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RpAccdays, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RpAccdays.VistaTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RpCashmoney, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.TxtMoney.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.RpCashmoney.AllowNullInput = DevExpress.Utils.DefaultBoolean.[False]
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
        Me.BtnOk.Location = New System.Drawing.Point(8, 95)
        Me.BtnOk.Name = "BtnOk"
        Me.BtnOk.Size = New System.Drawing.Size(193, 56)
        Me.BtnOk.TabIndex = 1
        Me.BtnOk.Text = "ตกลง"
        Me.BtnOk.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnOk.UseVisualStyleBackColor = True
        '
        'BtnExit
        '
        Me.BtnExit.ForeColor = System.Drawing.Color.Black
        Me.BtnExit.Image = CType(resources.GetObject("BtnExit.Image"), System.Drawing.Image)
        Me.BtnExit.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BtnExit.Location = New System.Drawing.Point(207, 95)
        Me.BtnExit.Name = "BtnExit"
        Me.BtnExit.Size = New System.Drawing.Size(191, 56)
        Me.BtnExit.TabIndex = 2
        Me.BtnExit.Text = "ยกเลิก"
        Me.BtnExit.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnExit.UseVisualStyleBackColor = True
        '
        'TabControl
        '
        Me.TabControl.Controls.Add(Me.TabPage1)
        Me.TabControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl.ImageList = Me.ImageList
        Me.TabControl.Location = New System.Drawing.Point(0, 0)
        Me.TabControl.Name = "TabControl"
        Me.TabControl.SelectedIndex = 0
        Me.TabControl.Size = New System.Drawing.Size(414, 185)
        Me.TabControl.TabIndex = 0
        Me.TabControl.TabStop = False
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage1.Controls.Add(Me.TxtMoney)
        Me.TabPage1.Controls.Add(Me.LbMoney)
        Me.TabPage1.Controls.Add(Me.BtnExit)
        Me.TabPage1.Controls.Add(Me.BtnOk)
        Me.TabPage1.ImageIndex = 0
        Me.TabPage1.Location = New System.Drawing.Point(4, 23)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(406, 158)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = " ข้อมูลจำนวนเงิน"
        '
        'TxtMoney
        '
        Me.TxtMoney.Location = New System.Drawing.Point(8, 25)
        Me.TxtMoney.Name = "TxtMoney"
        Me.TxtMoney.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 35.0!)
        Me.TxtMoney.Properties.Appearance.Options.UseFont = True
        Me.TxtMoney.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.TxtMoney.Properties.CloseUpKey = New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.F1)
        Me.TxtMoney.Properties.DisplayFormat.FormatString = "n2"
        Me.TxtMoney.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.TxtMoney.Properties.EditFormat.FormatString = "n2"
        Me.TxtMoney.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.TxtMoney.Size = New System.Drawing.Size(390, 64)
        Me.TxtMoney.TabIndex = 0
        '
        'LbMoney
        '
        Me.LbMoney.AutoSize = True
        Me.LbMoney.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.LbMoney.Location = New System.Drawing.Point(8, 9)
        Me.LbMoney.Name = "LbMoney"
        Me.LbMoney.Size = New System.Drawing.Size(58, 13)
        Me.LbMoney.TabIndex = 304
        Me.LbMoney.Text = "จำนวนเงิน"
        Me.LbMoney.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ImageList
        '
        Me.ImageList.ImageStream = CType(resources.GetObject("ImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList.Images.SetKeyName(0, "pin_blue.png")
        '
        'Frm_moneygj
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(414, 185)
        Me.ControlBox = False
        Me.Controls.Add(Me.TabControl)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_moneygj"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "บันทึกจำนวนเงิน"
        CType(Me.RpPaytype, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RpAccdays.VistaTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RpAccdays, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RpCashmoney, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        CType(Me.TxtMoney.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents BtnOk As System.Windows.Forms.Button
    Friend WithEvents BtnExit As System.Windows.Forms.Button
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents TabControl As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents LbMoney As System.Windows.Forms.Label
    Friend WithEvents RpPaytype As DevExpress.XtraEditors.Repository.RepositoryItemComboBox
    Friend WithEvents RpAccdays As DevExpress.XtraEditors.Repository.RepositoryItemDateEdit
    Friend WithEvents RpCashmoney As DevExpress.XtraEditors.Repository.RepositoryItemCalcEdit
    Friend WithEvents ImageList As System.Windows.Forms.ImageList
    Friend WithEvents TxtMoney As DevExpress.XtraEditors.CalcEdit
End Class
