<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Frm_closeacc
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each permission flag is a "Y" string rather than a Boolean. All start as "Y", so every
    ''' toolbar action is allowed until something sets a flag otherwise.
    ''' </summary>
    Dim mCanopen As String = "Y"
    ''' <summary>
    ''' The other five permission flags follow the same "Y" convention as mCanopen and start fully
    ''' permissive.
    ''' </summary>
    Dim mCanadd As String = "Y"
    Dim mCanedit As String = "Y"
    Dim mCandelete As String = "Y"
    Dim mCanprint As String = "Y"
    Dim mCandesign As String = "Y"
    Dim mFormtext As String = ""

    ''' <summary>
    ''' Each prompt and warning text is an instance field, so every open copy of the form has its
    ''' own copy, and rewording a message is one edit here.
    ''' </summary>
    Dim mAddMsg As String = "ต้องการบันทึกข้อมูลนี้หรือไม่ ? "
    Dim mEditMsg As String = "ต้องการแก้ไขข้อมูลนี้หรือไม่ ? "
    Dim mDeleteMsg As String = "ต้องการลบข้อมูลนี้หรือไม่ ? "
    Dim mWarningMsg As String = "ไม่มีการป้อนชื่อฐานข้อมูลโปรดตรวจสอบ !"
    Dim mNotFoundMsg As String = "ไม่พบข้อมูล โปรดตรวจสอบ !"
    Dim mDupMsg As String = "ช้อมูลซ้ำ โปรดตรวจสอบ !"
    Dim mErrorMsg As String = "ไม่สามารถจัดการข้อมูล เนื่องจาก "
    Dim mCarry As String = "ยอดยกไป"
    Dim mBring As String = "ยอดยกมา"

    ''' <summary>
    ''' These four texts are kept separate from the confirmation prompts and carry no trailing
    ''' question or warning mark.
    ''' </summary>
    Dim mIncomeMsg As String = "โอนปิดบัญชีหมวดรายได้เข้าบัญชีกำไรขาดทุน"
    Dim mExpenseMsg As String = "โอนปิดบัญชีหมวดค่าใช้จ่ายเข้าบัญชีกำไรขาดทุน"
    Dim mProfitMsg As String = "โอนบัญชีกำไรขาดทุนเข้าบัญชีทุน"
    Dim mDrawaccMsg As String = "โอนบัญชีถอนใช้ส่วนตัวเข้าบัญชีทุน"

    ''' <summary>
    ''' These validation warnings end in " !" in the same way as mWarningMsg and mNotFoundMsg.
    ''' </summary>
    Dim mNotprofitcodeMsg As String = "ไม่มีการป้อนเลขที่บัญชีกำไรขาดทุน โปรดตรวจสอบ !"
    Dim mNotEquitycloseMsg As String = "ไม่มีการป้อนเลขที่บัญชีทุน โปรดตรวจสอบ !"
    Dim mNotlocationMsg As String = "ไม่มีการเลือกตำแหน่งที่อยู่ฐานข้อมูล โปรดตรวจสอบ !"

    Dim mOpenaccMsg As String = "ยอดคงเหลือยกมา"
    Dim mProcesssuccessMsg As String = "มีการประมวผลเรียบร้อยแล้ว โปรดตรวจสอบ !"
    Dim mNotprocesssuccessMsg As String = "ไม่มีการประมวลผล โปรดตรวจสอบ !"

    Dim mNotmapdrawingMsg As String = "ไม่มีการบันทึกผังถอนใช้ส่วนตัว โปรดตรวจสอบ !"
    Dim mSuccessMsg As String = "ประมวลผลสำเร็จ"

    ''' <summary>
    ''' InitializeComponent must run before any control is used, because every control field stays
    ''' Nothing until it runs.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes the base Dispose run even if disposing the component container throws.
        Try
            ' The components field is only assigned in InitializeComponent, so it can still be
            ' Nothing here.
            If disposing AndAlso components IsNot Nothing Then
                ' Disposing the container also disposes ToolTip and ImageList, because
                ' InitializeComponent constructs both with Me.components as their container.
                components.Dispose()
            End If
        Finally
            ' The base Form Dispose releases the child controls in Controls, which covers the
            ' controls that were not placed in the components container.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_closeacc))
        Me.ToolStrip = New System.Windows.Forms.ToolStrip()
        Me.ToolStripCalc = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripClear = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripPrint = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripDesign = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripExit = New System.Windows.Forms.ToolStripButton()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.TabControl = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.BtnOpenfile = New System.Windows.Forms.Button()
        Me.TxtDBPath = New System.Windows.Forms.TextBox()
        Me.LbLocation = New System.Windows.Forms.Label()
        Me.TxtDBName = New System.Windows.Forms.TextBox()
        Me.LbDataname = New System.Windows.Forms.Label()
        Me.TxtYear = New System.Windows.Forms.MaskedTextBox()
        Me.LbYear = New System.Windows.Forms.Label()
        Me.ComboMonth = New System.Windows.Forms.ComboBox()
        Me.LbMonth = New System.Windows.Forms.Label()
        Me.ProgressBar = New System.Windows.Forms.ProgressBar()
        Me.PictureBox = New System.Windows.Forms.PictureBox()
        Me.FolderBrowserDialog = New System.Windows.Forms.FolderBrowserDialog()
        Me.ImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolStrip.SuspendLayout()
        Me.TabControl.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.PictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolStrip
        '
        Me.ToolStrip.BackgroundImage = CType(resources.GetObject("ToolStrip.BackgroundImage"), System.Drawing.Image)
        Me.ToolStrip.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripCalc, Me.ToolStripSeparator1, Me.ToolStripClear, Me.ToolStripPrint, Me.ToolStripDesign, Me.ToolStripSeparator2, Me.ToolStripExit})
        Me.ToolStrip.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip.Name = "ToolStrip"
        Me.ToolStrip.Size = New System.Drawing.Size(874, 31)
        Me.ToolStrip.TabIndex = 0
        Me.ToolStrip.Text = "เพิ่ม"
        '
        'ToolStripCalc
        '
        Me.ToolStripCalc.Image = CType(resources.GetObject("ToolStripCalc.Image"), System.Drawing.Image)
        Me.ToolStripCalc.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripCalc.Name = "ToolStripCalc"
        Me.ToolStripCalc.Size = New System.Drawing.Size(105, 28)
        Me.ToolStripCalc.Text = "ประมวลผล (F2)"
        Me.ToolStripCalc.ToolTipText = "ประมวลผลรอบวัน"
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
        Me.TabPage1.Controls.Add(Me.GroupBox2)
        Me.TabPage1.Controls.Add(Me.TxtYear)
        Me.TabPage1.Controls.Add(Me.LbYear)
        Me.TabPage1.Controls.Add(Me.ComboMonth)
        Me.TabPage1.Controls.Add(Me.LbMonth)
        Me.TabPage1.Controls.Add(Me.ProgressBar)
        Me.TabPage1.Controls.Add(Me.PictureBox)
        Me.TabPage1.ImageIndex = 0
        Me.TabPage1.Location = New System.Drawing.Point(4, 23)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(866, 513)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "ปิดงวดบัญชี"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.BtnOpenfile)
        Me.GroupBox2.Controls.Add(Me.TxtDBPath)
        Me.GroupBox2.Controls.Add(Me.LbLocation)
        Me.GroupBox2.Controls.Add(Me.TxtDBName)
        Me.GroupBox2.Controls.Add(Me.LbDataname)
        Me.GroupBox2.Location = New System.Drawing.Point(13, 41)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(845, 123)
        Me.GroupBox2.TabIndex = 208
        Me.GroupBox2.TabStop = False
        '
        'BtnOpenfile
        '
        Me.BtnOpenfile.Image = CType(resources.GetObject("BtnOpenfile.Image"), System.Drawing.Image)
        Me.BtnOpenfile.Location = New System.Drawing.Point(812, 78)
        Me.BtnOpenfile.Name = "BtnOpenfile"
        Me.BtnOpenfile.Size = New System.Drawing.Size(27, 23)
        Me.BtnOpenfile.TabIndex = 2
        Me.BtnOpenfile.TabStop = False
        Me.BtnOpenfile.UseVisualStyleBackColor = True
        '
        'TxtDBPath
        '
        Me.TxtDBPath.Location = New System.Drawing.Point(17, 81)
        Me.TxtDBPath.Name = "TxtDBPath"
        Me.TxtDBPath.Size = New System.Drawing.Size(789, 20)
        Me.TxtDBPath.TabIndex = 1
        '
        'LbLocation
        '
        Me.LbLocation.AutoSize = True
        Me.LbLocation.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.LbLocation.Location = New System.Drawing.Point(16, 65)
        Me.LbLocation.Name = "LbLocation"
        Me.LbLocation.Size = New System.Drawing.Size(112, 13)
        Me.LbLocation.TabIndex = 147
        Me.LbLocation.Text = "Location FileName"
        '
        'TxtDBName
        '
        Me.TxtDBName.Location = New System.Drawing.Point(17, 36)
        Me.TxtDBName.Name = "TxtDBName"
        Me.TxtDBName.Size = New System.Drawing.Size(822, 20)
        Me.TxtDBName.TabIndex = 0
        '
        'LbDataname
        '
        Me.LbDataname.AutoSize = True
        Me.LbDataname.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.LbDataname.Location = New System.Drawing.Point(16, 20)
        Me.LbDataname.Name = "LbDataname"
        Me.LbDataname.Size = New System.Drawing.Size(97, 13)
        Me.LbDataname.TabIndex = 29
        Me.LbDataname.Text = "Database Name"
        '
        'TxtYear
        '
        Me.TxtYear.Location = New System.Drawing.Point(221, 15)
        Me.TxtYear.Mask = "0000"
        Me.TxtYear.Name = "TxtYear"
        Me.TxtYear.Size = New System.Drawing.Size(76, 20)
        Me.TxtYear.TabIndex = 202
        '
        'LbYear
        '
        Me.LbYear.AutoSize = True
        Me.LbYear.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.LbYear.Location = New System.Drawing.Point(169, 18)
        Me.LbYear.Name = "LbYear"
        Me.LbYear.Size = New System.Drawing.Size(14, 13)
        Me.LbYear.TabIndex = 205
        Me.LbYear.Text = "ปี"
        '
        'ComboMonth
        '
        Me.ComboMonth.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboMonth.FormattingEnabled = True
        Me.ComboMonth.Items.AddRange(New Object() {"01", "02", "03", "04", "05", "06", "07", "08", "09", "10", "11", "12"})
        Me.ComboMonth.Location = New System.Drawing.Point(93, 14)
        Me.ComboMonth.Name = "ComboMonth"
        Me.ComboMonth.Size = New System.Drawing.Size(55, 21)
        Me.ComboMonth.TabIndex = 203
        '
        'LbMonth
        '
        Me.LbMonth.AutoSize = True
        Me.LbMonth.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.LbMonth.Location = New System.Drawing.Point(10, 18)
        Me.LbMonth.Name = "LbMonth"
        Me.LbMonth.Size = New System.Drawing.Size(33, 13)
        Me.LbMonth.TabIndex = 204
        Me.LbMonth.Text = "เดือน"
        '
        'ProgressBar
        '
        Me.ProgressBar.Location = New System.Drawing.Point(13, 491)
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.Size = New System.Drawing.Size(845, 16)
        Me.ProgressBar.TabIndex = 201
        '
        'PictureBox
        '
        Me.PictureBox.Location = New System.Drawing.Point(13, 170)
        Me.PictureBox.Name = "PictureBox"
        Me.PictureBox.Size = New System.Drawing.Size(845, 315)
        Me.PictureBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox.TabIndex = 200
        Me.PictureBox.TabStop = False
        '
        'ImageList
        '
        Me.ImageList.ImageStream = CType(resources.GetObject("ImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList.Images.SetKeyName(0, "pin_blue.png")
        '
        'Frm_closeacc
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(874, 571)
        Me.Controls.Add(Me.TabControl)
        Me.Controls.Add(Me.ToolStrip)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "Frm_closeacc"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "ปิดงวดบัญชี"
        Me.ToolStrip.ResumeLayout(False)
        Me.ToolStrip.PerformLayout()
        Me.TabControl.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.PictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    ''' <summary>
    ''' WithEvents lets Handles clauses bind to the events of these controls.
    ''' </summary>
    Friend WithEvents ToolStrip As System.Windows.Forms.ToolStrip
    ''' <summary>
    ''' InitializeComponent assigns every one of these fields, so none may be touched from the
    ''' constructor before that call.
    ''' </summary>
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripClear As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripPrint As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripDesign As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripExit As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' The TabControl is added to Controls before the ToolStrip, and the last-added control docks
    ''' first, so the ToolStrip claims the top strip and Fill takes only the rest.
    ''' </summary>
    Friend WithEvents TabControl As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    ''' <summary>
    ''' Toolbar order comes from the AddRange call, which puts ToolStripCalc first, not from the
    ''' order these fields are declared.
    ''' </summary>
    Friend WithEvents ToolStripCalc As System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' The "0000" mask accepts at most four digits and can be left partly empty, so the text may
    ''' not be a full year.
    ''' </summary>
    Friend WithEvents TxtYear As System.Windows.Forms.MaskedTextBox
    Friend WithEvents LbYear As System.Windows.Forms.Label
    ''' <summary>
    ''' DropDownList with items "01" to "12" limits the month to those two-digit strings, or to no
    ''' selection at all.
    ''' </summary>
    Friend WithEvents ComboMonth As System.Windows.Forms.ComboBox
    Friend WithEvents LbMonth As System.Windows.Forms.Label
    ''' <summary>
    ''' InitializeComponent never sets Minimum or Maximum, so the bar keeps the 0 to 100 default
    ''' range and progress values must be scaled to it.
    ''' </summary>
    Friend WithEvents ProgressBar As System.Windows.Forms.ProgressBar
    ''' <summary>
    ''' With SizeMode AutoSize the box resizes itself to any image it is given, so the 845 by 315
    ''' size holds only while it is empty.
    ''' </summary>
    Friend WithEvents PictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' TabStop is False, so keyboard tabbing skips this button and it is reached by mouse.
    ''' </summary>
    Friend WithEvents BtnOpenfile As System.Windows.Forms.Button
    Friend WithEvents TxtDBPath As System.Windows.Forms.TextBox
    Friend WithEvents LbLocation As System.Windows.Forms.Label
    ''' <summary>
    ''' Inside GroupBox2 TxtDBName has TabIndex 0 and TxtDBPath has 1, so focus moves from the name
    ''' to the path.
    ''' </summary>
    Friend WithEvents TxtDBName As System.Windows.Forms.TextBox
    Friend WithEvents LbDataname As System.Windows.Forms.Label
    ''' <summary>
    ''' The dialog is created without the components container, so the Dispose override does not
    ''' release it through that container.
    ''' </summary>
    Friend WithEvents FolderBrowserDialog As System.Windows.Forms.FolderBrowserDialog
    ''' <summary>
    ''' TabPage1 shows image index 0, the only image, keyed "pin_blue.png", so removing it leaves
    ''' the tab without an icon.
    ''' </summary>
    Friend WithEvents ImageList As System.Windows.Forms.ImageList
End Class
