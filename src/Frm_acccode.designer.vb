<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_acccode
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_acccode))
        Me.ToolStrip = New System.Windows.Forms.ToolStrip
        Me.ToolStripSave = New System.Windows.Forms.ToolStripButton
        Me.ToolStripDel = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripClear = New System.Windows.Forms.ToolStripButton
        Me.ToolStripPrint = New System.Windows.Forms.ToolStripButton
        Me.ToolStripDesign = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripExit = New System.Windows.Forms.ToolStripButton
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.LbAccdes = New System.Windows.Forms.Label
        Me.BtnSeekacccode = New System.Windows.Forms.Button
        Me.LbAcccode = New System.Windows.Forms.Label
        Me.TxtAcccode = New System.Windows.Forms.TextBox
        Me.TxtAccdes = New System.Windows.Forms.TextBox
        Me.LbAccgroup = New System.Windows.Forms.Label
        Me.LbAcclevel = New System.Windows.Forms.Label
        Me.LbAccworktype = New System.Windows.Forms.Label
        Me.LbAccmaincode = New System.Windows.Forms.Label
        Me.LbAccmaindes = New System.Windows.Forms.Label
        Me.TabControl = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.TxtAcclevel = New DevExpress.XtraEditors.CalcEdit
        Me.BtnSeekaccmaincode = New System.Windows.Forms.Button
        Me.TxtAccmaindes = New System.Windows.Forms.TextBox
        Me.TxtAccmaincode = New System.Windows.Forms.TextBox
        Me.ComboAccworktype = New System.Windows.Forms.ComboBox
        Me.ComboAccgroup = New System.Windows.Forms.ComboBox
        Me.ImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolStrip.SuspendLayout()
        Me.TabControl.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.TxtAcclevel.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.ToolStripSave.Size = New System.Drawing.Size(86, 28)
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
        'LbAccdes
        '
        Me.LbAccdes.AutoSize = True
        Me.LbAccdes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.LbAccdes.Location = New System.Drawing.Point(11, 46)
        Me.LbAccdes.Name = "LbAccdes"
        Me.LbAccdes.Size = New System.Drawing.Size(43, 13)
        Me.LbAccdes.TabIndex = 68
        Me.LbAccdes.Text = "ชื่อบัญชี"
        '
        'BtnSeekacccode
        '
        Me.BtnSeekacccode.Image = CType(resources.GetObject("BtnSeekacccode.Image"), System.Drawing.Image)
        Me.BtnSeekacccode.Location = New System.Drawing.Point(319, 15)
        Me.BtnSeekacccode.Name = "BtnSeekacccode"
        Me.BtnSeekacccode.Size = New System.Drawing.Size(27, 23)
        Me.BtnSeekacccode.TabIndex = 10
        Me.BtnSeekacccode.TabStop = False
        Me.BtnSeekacccode.UseVisualStyleBackColor = True
        '
        'LbAcccode
        '
        Me.LbAcccode.AutoSize = True
        Me.LbAcccode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.LbAcccode.Location = New System.Drawing.Point(11, 20)
        Me.LbAcccode.Name = "LbAcccode"
        Me.LbAcccode.Size = New System.Drawing.Size(54, 13)
        Me.LbAcccode.TabIndex = 66
        Me.LbAcccode.Text = "เลขที่บัญชี"
        '
        'TxtAcccode
        '
        Me.TxtAcccode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TxtAcccode.Location = New System.Drawing.Point(156, 17)
        Me.TxtAcccode.MaxLength = 30
        Me.TxtAcccode.Name = "TxtAcccode"
        Me.TxtAcccode.Size = New System.Drawing.Size(157, 20)
        Me.TxtAcccode.TabIndex = 0
        '
        'TxtAccdes
        '
        Me.TxtAccdes.Location = New System.Drawing.Point(156, 43)
        Me.TxtAccdes.MaxLength = 200
        Me.TxtAccdes.Name = "TxtAccdes"
        Me.TxtAccdes.Size = New System.Drawing.Size(559, 20)
        Me.TxtAccdes.TabIndex = 1
        '
        'LbAccgroup
        '
        Me.LbAccgroup.AutoSize = True
        Me.LbAccgroup.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.LbAccgroup.Location = New System.Drawing.Point(11, 72)
        Me.LbAccgroup.Name = "LbAccgroup"
        Me.LbAccgroup.Size = New System.Drawing.Size(57, 13)
        Me.LbAccgroup.TabIndex = 72
        Me.LbAccgroup.Text = "หมวดบัญชี"
        '
        'LbAcclevel
        '
        Me.LbAcclevel.AutoSize = True
        Me.LbAcclevel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.LbAcclevel.Location = New System.Drawing.Point(11, 98)
        Me.LbAcclevel.Name = "LbAcclevel"
        Me.LbAcclevel.Size = New System.Drawing.Size(55, 13)
        Me.LbAcclevel.TabIndex = 71
        Me.LbAcclevel.Text = "ระดับบัญชี"
        '
        'LbAccworktype
        '
        Me.LbAccworktype.AutoSize = True
        Me.LbAccworktype.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.LbAccworktype.Location = New System.Drawing.Point(11, 124)
        Me.LbAccworktype.Name = "LbAccworktype"
        Me.LbAccworktype.Size = New System.Drawing.Size(67, 13)
        Me.LbAccworktype.TabIndex = 74
        Me.LbAccworktype.Text = "ประเภทบัญชี"
        '
        'LbAccmaincode
        '
        Me.LbAccmaincode.AutoSize = True
        Me.LbAccmaincode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.LbAccmaincode.Location = New System.Drawing.Point(11, 150)
        Me.LbAccmaincode.Name = "LbAccmaincode"
        Me.LbAccmaincode.Size = New System.Drawing.Size(61, 13)
        Me.LbAccmaincode.TabIndex = 77
        Me.LbAccmaincode.Text = "เลขบัญชีคุม"
        '
        'LbAccmaindes
        '
        Me.LbAccmaindes.AutoSize = True
        Me.LbAccmaindes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.LbAccmaindes.Location = New System.Drawing.Point(11, 176)
        Me.LbAccmaindes.Name = "LbAccmaindes"
        Me.LbAccmaindes.Size = New System.Drawing.Size(57, 13)
        Me.LbAccmaindes.TabIndex = 82
        Me.LbAccmaindes.Text = "ชื่อบัญชีคุม"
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
        Me.TabPage1.Controls.Add(Me.TxtAcclevel)
        Me.TabPage1.Controls.Add(Me.BtnSeekaccmaincode)
        Me.TabPage1.Controls.Add(Me.TxtAccmaindes)
        Me.TabPage1.Controls.Add(Me.TxtAccmaincode)
        Me.TabPage1.Controls.Add(Me.ComboAccworktype)
        Me.TabPage1.Controls.Add(Me.ComboAccgroup)
        Me.TabPage1.Controls.Add(Me.TxtAcccode)
        Me.TabPage1.Controls.Add(Me.LbAccmaindes)
        Me.TabPage1.Controls.Add(Me.LbAcccode)
        Me.TabPage1.Controls.Add(Me.BtnSeekacccode)
        Me.TabPage1.Controls.Add(Me.LbAccmaincode)
        Me.TabPage1.Controls.Add(Me.LbAccdes)
        Me.TabPage1.Controls.Add(Me.TxtAccdes)
        Me.TabPage1.Controls.Add(Me.LbAcclevel)
        Me.TabPage1.Controls.Add(Me.LbAccworktype)
        Me.TabPage1.Controls.Add(Me.LbAccgroup)
        Me.TabPage1.ImageIndex = 0
        Me.TabPage1.Location = New System.Drawing.Point(4, 23)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(866, 513)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "ข้อมูลเลขที่บัญชี"
        '
        'TxtAcclevel
        '
        Me.TxtAcclevel.Location = New System.Drawing.Point(156, 95)
        Me.TxtAcclevel.Name = "TxtAcclevel"
        Me.TxtAcclevel.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.TxtAcclevel.Properties.CloseUpKey = New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.F1 Or System.Windows.Forms.Keys.Shift)
        Me.TxtAcclevel.Properties.DisplayFormat.FormatString = "n0"
        Me.TxtAcclevel.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.TxtAcclevel.Properties.EditFormat.FormatString = "n0"
        Me.TxtAcclevel.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.TxtAcclevel.Properties.Mask.EditMask = "n0"
        Me.TxtAcclevel.Size = New System.Drawing.Size(190, 20)
        Me.TxtAcclevel.TabIndex = 3
        '
        'BtnSeekaccmaincode
        '
        Me.BtnSeekaccmaincode.Image = CType(resources.GetObject("BtnSeekaccmaincode.Image"), System.Drawing.Image)
        Me.BtnSeekaccmaincode.Location = New System.Drawing.Point(319, 145)
        Me.BtnSeekaccmaincode.Name = "BtnSeekaccmaincode"
        Me.BtnSeekaccmaincode.Size = New System.Drawing.Size(27, 23)
        Me.BtnSeekaccmaincode.TabIndex = 0
        Me.BtnSeekaccmaincode.TabStop = False
        Me.BtnSeekaccmaincode.UseVisualStyleBackColor = True
        '
        'TxtAccmaindes
        '
        Me.TxtAccmaindes.Location = New System.Drawing.Point(156, 173)
        Me.TxtAccmaindes.MaxLength = 150
        Me.TxtAccmaindes.Name = "TxtAccmaindes"
        Me.TxtAccmaindes.Size = New System.Drawing.Size(559, 20)
        Me.TxtAccmaindes.TabIndex = 6
        '
        'TxtAccmaincode
        '
        Me.TxtAccmaincode.Location = New System.Drawing.Point(156, 147)
        Me.TxtAccmaincode.MaxLength = 30
        Me.TxtAccmaincode.Name = "TxtAccmaincode"
        Me.TxtAccmaincode.Size = New System.Drawing.Size(157, 20)
        Me.TxtAccmaincode.TabIndex = 5
        '
        'ComboAccworktype
        '
        Me.ComboAccworktype.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboAccworktype.FormattingEnabled = True
        Me.ComboAccworktype.Items.AddRange(New Object() {"C = บัญชีคุม", "S = บัญชีย่อย"})
        Me.ComboAccworktype.Location = New System.Drawing.Point(156, 121)
        Me.ComboAccworktype.Name = "ComboAccworktype"
        Me.ComboAccworktype.Size = New System.Drawing.Size(190, 21)
        Me.ComboAccworktype.TabIndex = 4
        '
        'ComboAccgroup
        '
        Me.ComboAccgroup.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboAccgroup.FormattingEnabled = True
        Me.ComboAccgroup.Items.AddRange(New Object() {"1 = สินทรัพย์", "2 = หนี้สิน", "3 = ส่วนของเจ้าของ", "4 = รายได้", "5 = ค่าใช้จ่าย"})
        Me.ComboAccgroup.Location = New System.Drawing.Point(156, 68)
        Me.ComboAccgroup.Name = "ComboAccgroup"
        Me.ComboAccgroup.Size = New System.Drawing.Size(190, 21)
        Me.ComboAccgroup.TabIndex = 2
        '
        'ImageList
        '
        Me.ImageList.ImageStream = CType(resources.GetObject("ImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList.Images.SetKeyName(0, "pin_blue.png")
        '
        'Frm_acccode
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(874, 571)
        Me.Controls.Add(Me.TabControl)
        Me.Controls.Add(Me.ToolStrip)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "Frm_acccode"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "บันทึกเลขที่บัญชี"
        Me.ToolStrip.ResumeLayout(False)
        Me.ToolStrip.PerformLayout()
        Me.TabControl.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        CType(Me.TxtAcclevel.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripDel As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripClear As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripPrint As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripDesign As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripExit As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents LbAccdes As System.Windows.Forms.Label
    Friend WithEvents BtnSeekacccode As System.Windows.Forms.Button
    Friend WithEvents LbAcccode As System.Windows.Forms.Label
    Friend WithEvents TxtAcccode As System.Windows.Forms.TextBox
    Friend WithEvents TxtAccdes As System.Windows.Forms.TextBox
    Friend WithEvents LbAccgroup As System.Windows.Forms.Label
    Friend WithEvents LbAcclevel As System.Windows.Forms.Label
    Friend WithEvents LbAccworktype As System.Windows.Forms.Label
    Friend WithEvents LbAccmaincode As System.Windows.Forms.Label
    Friend WithEvents LbAccmaindes As System.Windows.Forms.Label
    Friend WithEvents TabControl As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents ComboAccgroup As System.Windows.Forms.ComboBox
    Friend WithEvents TxtAccmaincode As System.Windows.Forms.TextBox
    Friend WithEvents ComboAccworktype As System.Windows.Forms.ComboBox
    Friend WithEvents TxtAccmaindes As System.Windows.Forms.TextBox
    Friend WithEvents BtnSeekaccmaincode As System.Windows.Forms.Button
    Friend WithEvents TxtAcclevel As DevExpress.XtraEditors.CalcEdit
    Friend WithEvents ImageList As System.Windows.Forms.ImageList
End Class
