<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_depreciation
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_depreciation))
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
        Me.TabControl = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TxtID = New System.Windows.Forms.TextBox()
        Me.BtnSeekID = New System.Windows.Forms.Button()
        Me.LbID = New System.Windows.Forms.Label()
        Me.ComboDesaccgroup = New System.Windows.Forms.ComboBox()
        Me.LbDesaccgroup = New System.Windows.Forms.Label()
        Me.BtnSeekdesacccode = New System.Windows.Forms.Button()
        Me.TxtDesaccdes = New System.Windows.Forms.TextBox()
        Me.TxtDesacccode = New System.Windows.Forms.TextBox()
        Me.ComboSrcaccgroup = New System.Windows.Forms.ComboBox()
        Me.TxtSrcacccode = New System.Windows.Forms.TextBox()
        Me.LbDesaccdes = New System.Windows.Forms.Label()
        Me.LbSrcacccode = New System.Windows.Forms.Label()
        Me.BtnSeeksrcacccode = New System.Windows.Forms.Button()
        Me.LbDesacccode = New System.Windows.Forms.Label()
        Me.LbSrcaccdes = New System.Windows.Forms.Label()
        Me.TxtSrcaccdes = New System.Windows.Forms.TextBox()
        Me.LbSrcaccgroup = New System.Windows.Forms.Label()
        Me.ImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolStrip.SuspendLayout()
        Me.TabControl.SuspendLayout()
        Me.TabPage1.SuspendLayout()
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
        Me.TabPage1.Controls.Add(Me.TxtID)
        Me.TabPage1.Controls.Add(Me.BtnSeekID)
        Me.TabPage1.Controls.Add(Me.LbID)
        Me.TabPage1.Controls.Add(Me.ComboDesaccgroup)
        Me.TabPage1.Controls.Add(Me.LbDesaccgroup)
        Me.TabPage1.Controls.Add(Me.BtnSeekdesacccode)
        Me.TabPage1.Controls.Add(Me.TxtDesaccdes)
        Me.TabPage1.Controls.Add(Me.TxtDesacccode)
        Me.TabPage1.Controls.Add(Me.ComboSrcaccgroup)
        Me.TabPage1.Controls.Add(Me.TxtSrcacccode)
        Me.TabPage1.Controls.Add(Me.LbDesaccdes)
        Me.TabPage1.Controls.Add(Me.LbSrcacccode)
        Me.TabPage1.Controls.Add(Me.BtnSeeksrcacccode)
        Me.TabPage1.Controls.Add(Me.LbDesacccode)
        Me.TabPage1.Controls.Add(Me.LbSrcaccdes)
        Me.TabPage1.Controls.Add(Me.TxtSrcaccdes)
        Me.TabPage1.Controls.Add(Me.LbSrcaccgroup)
        Me.TabPage1.ImageIndex = 0
        Me.TabPage1.Location = New System.Drawing.Point(4, 23)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(866, 513)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "ข้อมูลผังบัญชีค่าเสื่อมราคา"
        '
        'TxtID
        '
        Me.TxtID.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TxtID.Enabled = False
        Me.TxtID.Location = New System.Drawing.Point(188, 17)
        Me.TxtID.MaxLength = 30
        Me.TxtID.Name = "TxtID"
        Me.TxtID.Size = New System.Drawing.Size(190, 20)
        Me.TxtID.TabIndex = 88
        '
        'BtnSeekID
        '
        Me.BtnSeekID.Image = CType(resources.GetObject("BtnSeekID.Image"), System.Drawing.Image)
        Me.BtnSeekID.Location = New System.Drawing.Point(384, 15)
        Me.BtnSeekID.Name = "BtnSeekID"
        Me.BtnSeekID.Size = New System.Drawing.Size(27, 23)
        Me.BtnSeekID.TabIndex = 86
        Me.BtnSeekID.TabStop = False
        Me.BtnSeekID.UseVisualStyleBackColor = True
        '
        'LbID
        '
        Me.LbID.AutoSize = True
        Me.LbID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.LbID.Location = New System.Drawing.Point(11, 20)
        Me.LbID.Name = "LbID"
        Me.LbID.Size = New System.Drawing.Size(58, 13)
        Me.LbID.TabIndex = 85
        Me.LbID.Text = "เลขที่อ้างอิง"
        '
        'ComboDesaccgroup
        '
        Me.ComboDesaccgroup.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboDesaccgroup.FormattingEnabled = True
        Me.ComboDesaccgroup.Items.AddRange(New Object() {"1 = สินทรัพย์", "2 = หนี้สิน", "3 = ส่วนของเจ้าของ", "4 = รายได้", "5 = ค่าใช้จ่าย"})
        Me.ComboDesaccgroup.Location = New System.Drawing.Point(188, 173)
        Me.ComboDesaccgroup.Name = "ComboDesaccgroup"
        Me.ComboDesaccgroup.Size = New System.Drawing.Size(190, 21)
        Me.ComboDesaccgroup.TabIndex = 83
        '
        'LbDesaccgroup
        '
        Me.LbDesaccgroup.AutoSize = True
        Me.LbDesaccgroup.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.LbDesaccgroup.Location = New System.Drawing.Point(11, 175)
        Me.LbDesaccgroup.Name = "LbDesaccgroup"
        Me.LbDesaccgroup.Size = New System.Drawing.Size(57, 13)
        Me.LbDesaccgroup.TabIndex = 84
        Me.LbDesaccgroup.Text = "หมวดบัญชี"
        '
        'BtnSeekdesacccode
        '
        Me.BtnSeekdesacccode.Image = CType(resources.GetObject("BtnSeekdesacccode.Image"), System.Drawing.Image)
        Me.BtnSeekdesacccode.Location = New System.Drawing.Point(384, 118)
        Me.BtnSeekdesacccode.Name = "BtnSeekdesacccode"
        Me.BtnSeekdesacccode.Size = New System.Drawing.Size(27, 23)
        Me.BtnSeekdesacccode.TabIndex = 0
        Me.BtnSeekdesacccode.TabStop = False
        Me.BtnSeekdesacccode.UseVisualStyleBackColor = True
        '
        'TxtDesaccdes
        '
        Me.TxtDesaccdes.Location = New System.Drawing.Point(188, 147)
        Me.TxtDesaccdes.MaxLength = 150
        Me.TxtDesaccdes.Name = "TxtDesaccdes"
        Me.TxtDesaccdes.Size = New System.Drawing.Size(559, 20)
        Me.TxtDesaccdes.TabIndex = 6
        '
        'TxtDesacccode
        '
        Me.TxtDesacccode.Location = New System.Drawing.Point(188, 121)
        Me.TxtDesacccode.MaxLength = 30
        Me.TxtDesacccode.Name = "TxtDesacccode"
        Me.TxtDesacccode.Size = New System.Drawing.Size(190, 20)
        Me.TxtDesacccode.TabIndex = 5
        '
        'ComboSrcaccgroup
        '
        Me.ComboSrcaccgroup.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboSrcaccgroup.FormattingEnabled = True
        Me.ComboSrcaccgroup.Items.AddRange(New Object() {"1 = สินทรัพย์", "2 = หนี้สิน", "3 = ส่วนของเจ้าของ", "4 = รายได้", "5 = ค่าใช้จ่าย"})
        Me.ComboSrcaccgroup.Location = New System.Drawing.Point(188, 94)
        Me.ComboSrcaccgroup.Name = "ComboSrcaccgroup"
        Me.ComboSrcaccgroup.Size = New System.Drawing.Size(190, 21)
        Me.ComboSrcaccgroup.TabIndex = 2
        '
        'TxtSrcacccode
        '
        Me.TxtSrcacccode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TxtSrcacccode.Location = New System.Drawing.Point(188, 43)
        Me.TxtSrcacccode.MaxLength = 30
        Me.TxtSrcacccode.Name = "TxtSrcacccode"
        Me.TxtSrcacccode.Size = New System.Drawing.Size(190, 20)
        Me.TxtSrcacccode.TabIndex = 0
        '
        'LbDesaccdes
        '
        Me.LbDesaccdes.AutoSize = True
        Me.LbDesaccdes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.LbDesaccdes.Location = New System.Drawing.Point(11, 149)
        Me.LbDesaccdes.Name = "LbDesaccdes"
        Me.LbDesaccdes.Size = New System.Drawing.Size(43, 13)
        Me.LbDesaccdes.TabIndex = 82
        Me.LbDesaccdes.Text = "ชื่อบัญชี"
        '
        'LbSrcacccode
        '
        Me.LbSrcacccode.AutoSize = True
        Me.LbSrcacccode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.LbSrcacccode.Location = New System.Drawing.Point(11, 45)
        Me.LbSrcacccode.Name = "LbSrcacccode"
        Me.LbSrcacccode.Size = New System.Drawing.Size(96, 13)
        Me.LbSrcacccode.TabIndex = 66
        Me.LbSrcacccode.Text = "เลขที่บัญชีสินทรัพย์"
        '
        'BtnSeeksrcacccode
        '
        Me.BtnSeeksrcacccode.Image = CType(resources.GetObject("BtnSeeksrcacccode.Image"), System.Drawing.Image)
        Me.BtnSeeksrcacccode.Location = New System.Drawing.Point(384, 40)
        Me.BtnSeeksrcacccode.Name = "BtnSeeksrcacccode"
        Me.BtnSeeksrcacccode.Size = New System.Drawing.Size(27, 23)
        Me.BtnSeeksrcacccode.TabIndex = 10
        Me.BtnSeeksrcacccode.TabStop = False
        Me.BtnSeeksrcacccode.UseVisualStyleBackColor = True
        '
        'LbDesacccode
        '
        Me.LbDesacccode.AutoSize = True
        Me.LbDesacccode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.LbDesacccode.Location = New System.Drawing.Point(11, 123)
        Me.LbDesacccode.Name = "LbDesacccode"
        Me.LbDesacccode.Size = New System.Drawing.Size(137, 13)
        Me.LbDesacccode.TabIndex = 77
        Me.LbDesacccode.Text = "เลขที่บัญชีค่าเสื่อมราคาสะสม"
        '
        'LbSrcaccdes
        '
        Me.LbSrcaccdes.AutoSize = True
        Me.LbSrcaccdes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.LbSrcaccdes.Location = New System.Drawing.Point(11, 71)
        Me.LbSrcaccdes.Name = "LbSrcaccdes"
        Me.LbSrcaccdes.Size = New System.Drawing.Size(43, 13)
        Me.LbSrcaccdes.TabIndex = 68
        Me.LbSrcaccdes.Text = "ชื่อบัญชี"
        '
        'TxtSrcaccdes
        '
        Me.TxtSrcaccdes.Location = New System.Drawing.Point(188, 69)
        Me.TxtSrcaccdes.MaxLength = 200
        Me.TxtSrcaccdes.Name = "TxtSrcaccdes"
        Me.TxtSrcaccdes.Size = New System.Drawing.Size(559, 20)
        Me.TxtSrcaccdes.TabIndex = 1
        '
        'LbSrcaccgroup
        '
        Me.LbSrcaccgroup.AutoSize = True
        Me.LbSrcaccgroup.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.LbSrcaccgroup.Location = New System.Drawing.Point(11, 97)
        Me.LbSrcaccgroup.Name = "LbSrcaccgroup"
        Me.LbSrcaccgroup.Size = New System.Drawing.Size(57, 13)
        Me.LbSrcaccgroup.TabIndex = 72
        Me.LbSrcaccgroup.Text = "หมวดบัญชี"
        '
        'ImageList
        '
        Me.ImageList.ImageStream = CType(resources.GetObject("ImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList.Images.SetKeyName(0, "pin_blue.png")
        '
        'Frm_depreciation
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(874, 571)
        Me.Controls.Add(Me.TabControl)
        Me.Controls.Add(Me.ToolStrip)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "Frm_depreciation"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "บันทึกผังบัญชีค่าเสื่อมราคา"
        Me.ToolStrip.ResumeLayout(False)
        Me.ToolStrip.PerformLayout()
        Me.TabControl.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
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
    Friend WithEvents TabControl As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents ComboDesaccgroup As System.Windows.Forms.ComboBox
    Friend WithEvents LbDesaccgroup As System.Windows.Forms.Label
    Friend WithEvents BtnSeekdesacccode As System.Windows.Forms.Button
    Friend WithEvents TxtDesaccdes As System.Windows.Forms.TextBox
    Friend WithEvents TxtDesacccode As System.Windows.Forms.TextBox
    Friend WithEvents ComboSrcaccgroup As System.Windows.Forms.ComboBox
    Friend WithEvents TxtSrcacccode As System.Windows.Forms.TextBox
    Friend WithEvents LbDesaccdes As System.Windows.Forms.Label
    Friend WithEvents LbSrcacccode As System.Windows.Forms.Label
    Friend WithEvents BtnSeeksrcacccode As System.Windows.Forms.Button
    Friend WithEvents LbDesacccode As System.Windows.Forms.Label
    Friend WithEvents LbSrcaccdes As System.Windows.Forms.Label
    Friend WithEvents TxtSrcaccdes As System.Windows.Forms.TextBox
    Friend WithEvents LbSrcaccgroup As System.Windows.Forms.Label
    Friend WithEvents BtnSeekID As System.Windows.Forms.Button
    Friend WithEvents LbID As System.Windows.Forms.Label
    Friend WithEvents TxtID As System.Windows.Forms.TextBox
    Friend WithEvents ImageList As System.Windows.Forms.ImageList
End Class
