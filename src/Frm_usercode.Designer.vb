<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_usercode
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_usercode))
        Me.ToolStrip = New System.Windows.Forms.ToolStrip
        Me.ToolStripSave = New System.Windows.Forms.ToolStripButton
        Me.ToolStripDel = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripClear = New System.Windows.Forms.ToolStripButton
        Me.ToolStripPrint = New System.Windows.Forms.ToolStripButton
        Me.ToolStripDesign = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripExit = New System.Windows.Forms.ToolStripButton
        Me.TxtPasswords = New System.Windows.Forms.TextBox
        Me.LbPasswords = New System.Windows.Forms.Label
        Me.LbDepart = New System.Windows.Forms.Label
        Me.TxtDepart = New System.Windows.Forms.TextBox
        Me.ComboPrguser = New System.Windows.Forms.ComboBox
        Me.LbPrguser = New System.Windows.Forms.Label
        Me.Picture = New System.Windows.Forms.PictureBox
        Me.TxtUsermail = New System.Windows.Forms.TextBox
        Me.LbUsermail = New System.Windows.Forms.Label
        Me.TxtUseraddr2 = New System.Windows.Forms.TextBox
        Me.TxtPositions = New System.Windows.Forms.TextBox
        Me.LbPosition = New System.Windows.Forms.Label
        Me.TxtUseraddr1 = New System.Windows.Forms.TextBox
        Me.LbUseraddr1 = New System.Windows.Forms.Label
        Me.TxtUsernickname = New System.Windows.Forms.TextBox
        Me.LbUsernickname = New System.Windows.Forms.Label
        Me.TxtUsername = New System.Windows.Forms.TextBox
        Me.LbUsername = New System.Windows.Forms.Label
        Me.LbUsercode = New System.Windows.Forms.Label
        Me.LbUsertitle = New System.Windows.Forms.Label
        Me.TxtUsercode = New System.Windows.Forms.TextBox
        Me.TxtUsertitle = New System.Windows.Forms.TextBox
        Me.components = New System.ComponentModel.Container
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.OpenFileDialog = New System.Windows.Forms.OpenFileDialog
        Me.BtnSeek = New System.Windows.Forms.Button
        Me.LbUsertel = New System.Windows.Forms.Label
        Me.TxtUsertel = New System.Windows.Forms.TextBox
        Me.TxtUserfax = New System.Windows.Forms.TextBox
        Me.LbUserfax = New System.Windows.Forms.Label
        Me.TxtUserwebsite = New System.Windows.Forms.TextBox
        Me.LbUserwebsite = New System.Windows.Forms.Label
        Me.BtnRemovePicture = New System.Windows.Forms.Button
        Me.BtnAddPicture = New System.Windows.Forms.Button
        Me.ImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.TabControl = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.BtnWebcam = New System.Windows.Forms.Button
        Me.ToolStrip.SuspendLayout()
        CType(Me.Picture, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.ToolStrip.TabIndex = 2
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
        'TxtPasswords
        '
        Me.TxtPasswords.Location = New System.Drawing.Point(391, 225)
        Me.TxtPasswords.MaxLength = 30
        Me.TxtPasswords.Name = "TxtPasswords"
        Me.TxtPasswords.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.TxtPasswords.Size = New System.Drawing.Size(239, 20)
        Me.TxtPasswords.TabIndex = 13
        '
        'LbPasswords
        '
        Me.LbPasswords.AutoSize = True
        Me.LbPasswords.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.LbPasswords.Location = New System.Drawing.Point(332, 228)
        Me.LbPasswords.Name = "LbPasswords"
        Me.LbPasswords.Size = New System.Drawing.Size(46, 13)
        Me.LbPasswords.TabIndex = 228
        Me.LbPasswords.Text = "รหัสผ่าน"
        Me.LbPasswords.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LbDepart
        '
        Me.LbDepart.AutoSize = True
        Me.LbDepart.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.LbDepart.Location = New System.Drawing.Point(12, 98)
        Me.LbDepart.Name = "LbDepart"
        Me.LbDepart.Size = New System.Drawing.Size(37, 13)
        Me.LbDepart.TabIndex = 227
        Me.LbDepart.Text = "แผนก"
        '
        'TxtDepart
        '
        Me.TxtDepart.Location = New System.Drawing.Point(108, 95)
        Me.TxtDepart.MaxLength = 150
        Me.TxtDepart.Name = "TxtDepart"
        Me.TxtDepart.Size = New System.Drawing.Size(185, 20)
        Me.TxtDepart.TabIndex = 4
        '
        'ComboPrguser
        '
        Me.ComboPrguser.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboPrguser.FormattingEnabled = True
        Me.ComboPrguser.Items.AddRange(New Object() {"Y", "N"})
        Me.ComboPrguser.Location = New System.Drawing.Point(109, 225)
        Me.ComboPrguser.Name = "ComboPrguser"
        Me.ComboPrguser.Size = New System.Drawing.Size(184, 21)
        Me.ComboPrguser.TabIndex = 12
        '
        'LbPrguser
        '
        Me.LbPrguser.AutoSize = True
        Me.LbPrguser.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.LbPrguser.Location = New System.Drawing.Point(12, 228)
        Me.LbPrguser.Name = "LbPrguser"
        Me.LbPrguser.Size = New System.Drawing.Size(57, 13)
        Me.LbPrguser.TabIndex = 224
        Me.LbPrguser.Text = "สิทธิ์ใช้งาน"
        '
        'Picture
        '
        Me.Picture.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Picture.Location = New System.Drawing.Point(666, 15)
        Me.Picture.Name = "Picture"
        Me.Picture.Size = New System.Drawing.Size(180, 204)
        Me.Picture.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Picture.TabIndex = 223
        Me.Picture.TabStop = False
        '
        'TxtUsermail
        '
        Me.TxtUsermail.Location = New System.Drawing.Point(108, 199)
        Me.TxtUsermail.MaxLength = 200
        Me.TxtUsermail.Name = "TxtUsermail"
        Me.TxtUsermail.Size = New System.Drawing.Size(185, 20)
        Me.TxtUsermail.TabIndex = 10
        '
        'LbUsermail
        '
        Me.LbUsermail.AutoSize = True
        Me.LbUsermail.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.LbUsermail.Location = New System.Drawing.Point(12, 202)
        Me.LbUsermail.Name = "LbUsermail"
        Me.LbUsermail.Size = New System.Drawing.Size(36, 13)
        Me.LbUsermail.TabIndex = 222
        Me.LbUsermail.Text = "E-Mail"
        '
        'TxtUseraddr2
        '
        Me.TxtUseraddr2.Location = New System.Drawing.Point(108, 147)
        Me.TxtUseraddr2.MaxLength = 200
        Me.TxtUseraddr2.Name = "TxtUseraddr2"
        Me.TxtUseraddr2.Size = New System.Drawing.Size(522, 20)
        Me.TxtUseraddr2.TabIndex = 7
        '
        'TxtPositions
        '
        Me.TxtPositions.Location = New System.Drawing.Point(391, 95)
        Me.TxtPositions.MaxLength = 150
        Me.TxtPositions.Name = "TxtPositions"
        Me.TxtPositions.Size = New System.Drawing.Size(238, 20)
        Me.TxtPositions.TabIndex = 5
        '
        'LbPosition
        '
        Me.LbPosition.AutoSize = True
        Me.LbPosition.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.LbPosition.Location = New System.Drawing.Point(332, 98)
        Me.LbPosition.Name = "LbPosition"
        Me.LbPosition.Size = New System.Drawing.Size(47, 13)
        Me.LbPosition.TabIndex = 219
        Me.LbPosition.Text = "ตำแหน่ง"
        Me.LbPosition.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TxtUseraddr1
        '
        Me.TxtUseraddr1.Location = New System.Drawing.Point(108, 121)
        Me.TxtUseraddr1.MaxLength = 200
        Me.TxtUseraddr1.Name = "TxtUseraddr1"
        Me.TxtUseraddr1.Size = New System.Drawing.Size(521, 20)
        Me.TxtUseraddr1.TabIndex = 6
        '
        'LbUseraddr1
        '
        Me.LbUseraddr1.AutoSize = True
        Me.LbUseraddr1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.LbUseraddr1.Location = New System.Drawing.Point(12, 124)
        Me.LbUseraddr1.Name = "LbUseraddr1"
        Me.LbUseraddr1.Size = New System.Drawing.Size(27, 13)
        Me.LbUseraddr1.TabIndex = 218
        Me.LbUseraddr1.Text = "ที่อยู่"
        '
        'TxtUsernickname
        '
        Me.TxtUsernickname.Location = New System.Drawing.Point(108, 69)
        Me.TxtUsernickname.MaxLength = 100
        Me.TxtUsernickname.Name = "TxtUsernickname"
        Me.TxtUsernickname.Size = New System.Drawing.Size(185, 20)
        Me.TxtUsernickname.TabIndex = 3
        '
        'LbUsernickname
        '
        Me.LbUsernickname.AutoSize = True
        Me.LbUsernickname.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.LbUsernickname.Location = New System.Drawing.Point(12, 72)
        Me.LbUsernickname.Name = "LbUsernickname"
        Me.LbUsernickname.Size = New System.Drawing.Size(39, 13)
        Me.LbUsernickname.TabIndex = 217
        Me.LbUsernickname.Text = "ชื่อเล่น"
        '
        'TxtUsername
        '
        Me.TxtUsername.AcceptsReturn = True
        Me.TxtUsername.Location = New System.Drawing.Point(391, 43)
        Me.TxtUsername.MaxLength = 100
        Me.TxtUsername.Name = "TxtUsername"
        Me.TxtUsername.Size = New System.Drawing.Size(238, 20)
        Me.TxtUsername.TabIndex = 2
        '
        'LbUsername
        '
        Me.LbUsername.AutoSize = True
        Me.LbUsername.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.LbUsername.Location = New System.Drawing.Point(332, 46)
        Me.LbUsername.Name = "LbUsername"
        Me.LbUsername.Size = New System.Drawing.Size(20, 13)
        Me.LbUsername.TabIndex = 216
        Me.LbUsername.Text = "ชื่อ"
        Me.LbUsername.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LbUsercode
        '
        Me.LbUsercode.AutoSize = True
        Me.LbUsercode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.LbUsercode.Location = New System.Drawing.Point(12, 19)
        Me.LbUsercode.Name = "LbUsercode"
        Me.LbUsercode.Size = New System.Drawing.Size(64, 13)
        Me.LbUsercode.TabIndex = 214
        Me.LbUsercode.Text = "รหัสผู้ใช้งาน"
        '
        'LbUsertitle
        '
        Me.LbUsertitle.AutoSize = True
        Me.LbUsertitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.LbUsertitle.Location = New System.Drawing.Point(12, 46)
        Me.LbUsertitle.Name = "LbUsertitle"
        Me.LbUsertitle.Size = New System.Drawing.Size(65, 13)
        Me.LbUsertitle.TabIndex = 215
        Me.LbUsertitle.Text = "คำนำหน้าชื่อ"
        '
        'TxtUsercode
        '
        Me.TxtUsercode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TxtUsercode.Location = New System.Drawing.Point(108, 17)
        Me.TxtUsercode.MaxLength = 30
        Me.TxtUsercode.Name = "TxtUsercode"
        Me.TxtUsercode.Size = New System.Drawing.Size(185, 20)
        Me.TxtUsercode.TabIndex = 0
        '
        'TxtUsertitle
        '
        Me.TxtUsertitle.Location = New System.Drawing.Point(108, 43)
        Me.TxtUsertitle.MaxLength = 50
        Me.TxtUsertitle.Name = "TxtUsertitle"
        Me.TxtUsertitle.Size = New System.Drawing.Size(185, 20)
        Me.TxtUsertitle.TabIndex = 1
        '
        'OpenFileDialog
        '
        '
        'BtnSeek
        '
        Me.BtnSeek.Image = CType(resources.GetObject("BtnSeek.Image"), System.Drawing.Image)
        Me.BtnSeek.Location = New System.Drawing.Point(299, 15)
        Me.BtnSeek.Name = "BtnSeek"
        Me.BtnSeek.Size = New System.Drawing.Size(27, 23)
        Me.BtnSeek.TabIndex = 230
        Me.BtnSeek.TabStop = False
        Me.BtnSeek.UseVisualStyleBackColor = True
        '
        'LbUsertel
        '
        Me.LbUsertel.AutoSize = True
        Me.LbUsertel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.LbUsertel.Location = New System.Drawing.Point(12, 176)
        Me.LbUsertel.Name = "LbUsertel"
        Me.LbUsertel.Size = New System.Drawing.Size(48, 13)
        Me.LbUsertel.TabIndex = 231
        Me.LbUsertel.Text = "โทรศัพท์"
        '
        'TxtUsertel
        '
        Me.TxtUsertel.Location = New System.Drawing.Point(108, 173)
        Me.TxtUsertel.MaxLength = 200
        Me.TxtUsertel.Name = "TxtUsertel"
        Me.TxtUsertel.Size = New System.Drawing.Size(185, 20)
        Me.TxtUsertel.TabIndex = 8
        '
        'TxtUserfax
        '
        Me.TxtUserfax.Location = New System.Drawing.Point(391, 173)
        Me.TxtUserfax.MaxLength = 200
        Me.TxtUserfax.Name = "TxtUserfax"
        Me.TxtUserfax.Size = New System.Drawing.Size(238, 20)
        Me.TxtUserfax.TabIndex = 9
        '
        'LbUserfax
        '
        Me.LbUserfax.AutoSize = True
        Me.LbUserfax.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.LbUserfax.Location = New System.Drawing.Point(332, 176)
        Me.LbUserfax.Name = "LbUserfax"
        Me.LbUserfax.Size = New System.Drawing.Size(37, 13)
        Me.LbUserfax.TabIndex = 234
        Me.LbUserfax.Text = "แฟกซ์"
        Me.LbUserfax.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TxtUserwebsite
        '
        Me.TxtUserwebsite.Location = New System.Drawing.Point(391, 199)
        Me.TxtUserwebsite.MaxLength = 200
        Me.TxtUserwebsite.Name = "TxtUserwebsite"
        Me.TxtUserwebsite.Size = New System.Drawing.Size(238, 20)
        Me.TxtUserwebsite.TabIndex = 11
        '
        'LbUserwebsite
        '
        Me.LbUserwebsite.AutoSize = True
        Me.LbUserwebsite.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.LbUserwebsite.Location = New System.Drawing.Point(332, 202)
        Me.LbUserwebsite.Name = "LbUserwebsite"
        Me.LbUserwebsite.Size = New System.Drawing.Size(46, 13)
        Me.LbUserwebsite.TabIndex = 236
        Me.LbUserwebsite.Text = "Website"
        '
        'BtnRemovePicture
        '
        Me.BtnRemovePicture.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.BtnRemovePicture.ForeColor = System.Drawing.Color.Black
        Me.BtnRemovePicture.Image = CType(resources.GetObject("BtnRemovePicture.Image"), System.Drawing.Image)
        Me.BtnRemovePicture.Location = New System.Drawing.Point(786, 223)
        Me.BtnRemovePicture.Name = "BtnRemovePicture"
        Me.BtnRemovePicture.Size = New System.Drawing.Size(27, 23)
        Me.BtnRemovePicture.TabIndex = 238
        Me.BtnRemovePicture.TabStop = False
        Me.BtnRemovePicture.UseVisualStyleBackColor = True
        '
        'BtnAddPicture
        '
        Me.BtnAddPicture.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.BtnAddPicture.ForeColor = System.Drawing.Color.Black
        Me.BtnAddPicture.Image = CType(resources.GetObject("BtnAddPicture.Image"), System.Drawing.Image)
        Me.BtnAddPicture.Location = New System.Drawing.Point(753, 223)
        Me.BtnAddPicture.Name = "BtnAddPicture"
        Me.BtnAddPicture.Size = New System.Drawing.Size(27, 23)
        Me.BtnAddPicture.TabIndex = 237
        Me.BtnAddPicture.TabStop = False
        Me.BtnAddPicture.UseVisualStyleBackColor = True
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
        Me.TabControl.TabIndex = 239
        Me.TabControl.TabStop = False
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage1.Controls.Add(Me.BtnWebcam)
        Me.TabPage1.Controls.Add(Me.TxtUserwebsite)
        Me.TabPage1.Controls.Add(Me.BtnRemovePicture)
        Me.TabPage1.Controls.Add(Me.TxtUsertitle)
        Me.TabPage1.Controls.Add(Me.BtnAddPicture)
        Me.TabPage1.Controls.Add(Me.TxtUsercode)
        Me.TabPage1.Controls.Add(Me.LbUserwebsite)
        Me.TabPage1.Controls.Add(Me.LbUsertitle)
        Me.TabPage1.Controls.Add(Me.LbUsercode)
        Me.TabPage1.Controls.Add(Me.LbUserfax)
        Me.TabPage1.Controls.Add(Me.LbUsername)
        Me.TabPage1.Controls.Add(Me.TxtUserfax)
        Me.TabPage1.Controls.Add(Me.TxtUsername)
        Me.TabPage1.Controls.Add(Me.TxtUsertel)
        Me.TabPage1.Controls.Add(Me.LbUsernickname)
        Me.TabPage1.Controls.Add(Me.LbUsertel)
        Me.TabPage1.Controls.Add(Me.TxtUsernickname)
        Me.TabPage1.Controls.Add(Me.BtnSeek)
        Me.TabPage1.Controls.Add(Me.LbUseraddr1)
        Me.TabPage1.Controls.Add(Me.TxtPasswords)
        Me.TabPage1.Controls.Add(Me.TxtUseraddr1)
        Me.TabPage1.Controls.Add(Me.LbPasswords)
        Me.TabPage1.Controls.Add(Me.LbPosition)
        Me.TabPage1.Controls.Add(Me.LbDepart)
        Me.TabPage1.Controls.Add(Me.TxtPositions)
        Me.TabPage1.Controls.Add(Me.TxtDepart)
        Me.TabPage1.Controls.Add(Me.TxtUseraddr2)
        Me.TabPage1.Controls.Add(Me.ComboPrguser)
        Me.TabPage1.Controls.Add(Me.LbUsermail)
        Me.TabPage1.Controls.Add(Me.LbPrguser)
        Me.TabPage1.Controls.Add(Me.TxtUsermail)
        Me.TabPage1.Controls.Add(Me.Picture)
        Me.TabPage1.ImageIndex = 0
        Me.TabPage1.Location = New System.Drawing.Point(4, 23)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(866, 513)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "รายละเอียดผู้ใช้งานโปรแกรม"
        '
        'BtnWebcam
        '
        Me.BtnWebcam.Image = CType(resources.GetObject("BtnWebcam.Image"), System.Drawing.Image)
        Me.BtnWebcam.Location = New System.Drawing.Point(819, 223)
        Me.BtnWebcam.Name = "BtnWebcam"
        Me.BtnWebcam.Size = New System.Drawing.Size(27, 23)
        Me.BtnWebcam.TabIndex = 239
        Me.BtnWebcam.TabStop = False
        Me.BtnWebcam.UseVisualStyleBackColor = True
        '
        'Frm_usercode
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(874, 571)
        Me.Controls.Add(Me.TabControl)
        Me.Controls.Add(Me.ToolStrip)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "Frm_usercode"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "บันทึกรหัสผู้ใช้งานโปรแกรม"
        Me.ToolStrip.ResumeLayout(False)
        Me.ToolStrip.PerformLayout()
        CType(Me.Picture, System.ComponentModel.ISupportInitialize).EndInit()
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
    Friend WithEvents TxtPasswords As System.Windows.Forms.TextBox
    Friend WithEvents LbPasswords As System.Windows.Forms.Label
    Friend WithEvents LbDepart As System.Windows.Forms.Label
    Friend WithEvents TxtDepart As System.Windows.Forms.TextBox
    Friend WithEvents ComboPrguser As System.Windows.Forms.ComboBox
    Friend WithEvents LbPrguser As System.Windows.Forms.Label
    Friend WithEvents Picture As System.Windows.Forms.PictureBox
    Friend WithEvents TxtUsermail As System.Windows.Forms.TextBox
    Friend WithEvents LbUsermail As System.Windows.Forms.Label
    Friend WithEvents TxtUseraddr2 As System.Windows.Forms.TextBox
    Friend WithEvents TxtPositions As System.Windows.Forms.TextBox
    Friend WithEvents LbPosition As System.Windows.Forms.Label
    Friend WithEvents TxtUseraddr1 As System.Windows.Forms.TextBox
    Friend WithEvents LbUseraddr1 As System.Windows.Forms.Label
    Friend WithEvents TxtUsernickname As System.Windows.Forms.TextBox
    Friend WithEvents LbUsernickname As System.Windows.Forms.Label
    Friend WithEvents TxtUsername As System.Windows.Forms.TextBox
    Friend WithEvents LbUsername As System.Windows.Forms.Label
    Friend WithEvents LbUsercode As System.Windows.Forms.Label
    Friend WithEvents LbUsertitle As System.Windows.Forms.Label
    Friend WithEvents TxtUsercode As System.Windows.Forms.TextBox
    Friend WithEvents TxtUsertitle As System.Windows.Forms.TextBox
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents OpenFileDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents BtnSeek As System.Windows.Forms.Button
    Friend WithEvents LbUsertel As System.Windows.Forms.Label
    Friend WithEvents TxtUsertel As System.Windows.Forms.TextBox
    Friend WithEvents TxtUserfax As System.Windows.Forms.TextBox
    Friend WithEvents LbUserfax As System.Windows.Forms.Label
    Friend WithEvents TxtUserwebsite As System.Windows.Forms.TextBox
    Friend WithEvents LbUserwebsite As System.Windows.Forms.Label
    Friend WithEvents BtnRemovePicture As System.Windows.Forms.Button
    Friend WithEvents BtnAddPicture As System.Windows.Forms.Button
    Friend WithEvents ImageList As System.Windows.Forms.ImageList
    Friend WithEvents TabControl As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents BtnWebcam As System.Windows.Forms.Button
End Class
