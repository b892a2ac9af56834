''' <summary>
''' Checks login, the user maintenance form, per-form permission rows and the recording of the
''' current user on vouchers. Each test starts from a fresh database with accounts seeded. Form
''' actions run inside Ui, and Answer is called before each keypress that shows a message box.
''' Database checks with Sql follow the UI block. The xUnit "UI" collection keeps these tests from
''' running in parallel with other tests in that collection.
''' </summary>
<Collection("UI")>
Public Class UserTests
    Public Sub New()
        FreshStart()
        Seed.Accounts()
    End Sub

    <Fact>
    Public Sub LoginAdmitsAMatchingUserWithRightsOnly()
        ' U02 has a matching password but Prguser 'N', and the login at 83 still returns False.
        Sql("Insert Into Usercode (Usercode,Username,Prguser,Passwords) Values ('U02','ไม่มีสิทธิ์','N','pw')")
        Ui(Sub()
               Answer()
               Assert.False(LogIn("ADMIN", "wrong"))
               Assert.Equal("รหัสผู้ใช้งานหรือรหัสผ่านไม่ถูกต้อง โปรดตรวจสอบ !", LastMessage())
               Assert.False(LogIn("U02", "pw"))
               ' The password comparison is case-sensitive: "ADMIN" is refused and "admin" is
               ' admitted.
               Assert.False(LogIn("ADMIN", "ADMIN"))
               Assert.True(LogIn("ADMIN", "admin"))
           End Sub)
        ' After a successful login, the globals hold the admin's code and display name.
        Assert.Equal("ADMIN", myUserCode)
        Assert.Equal("ผู้ดูแลระบบ", myUserName)
    End Sub

    <Fact>
    Public Sub UsersAddWithPictureLookUpEditDeleteAndClear()
        ' An 8x8 bitmap written to the temp folder gives BtnAddPicture a real image file to load.
        Dim picture As String = IO.Path.Combine(IO.Path.GetTempPath(), "beldelia-user.bmp")
        Using b As New Bitmap(8, 8)
            b.Save(picture, Imaging.ImageFormat.Bmp)
        End Using
        Ui(Sub()
               Dim f As Frm_usercode = OpenFromMain(Of Frm_usercode)(MainWindow().BtnUsercode)
               Answer()
               ' F2 with every field empty must produce a message and save nothing.
               PressKey(f, Keys.F2)
               Assert.Equal("ไม่มีการป้อนข้อมูลโปรดตรวจสอบ !", LastMessage())
               f.TxtUsercode.Text = "U05"
               f.TxtUsername.Text = "มานี มีนา"
               f.TxtPasswords.Text = "secret"
               ' The file name is preset and a handler clicks the accept button of the form named
               ' DialogForm, so adding the picture needs no user input.
               f.OpenFileDialog.FileName = picture
               OnDialogNamed("DialogForm", Sub(d) CType(d.AcceptButton, Button).PerformClick())
               f.BtnAddPicture.PerformClick()
               Assert.NotNull(f.Picture.Image)
               Answer(DialogResult.Yes)
               PressKey(f, Keys.F2)
               ' Typing U05 again and saving a second time must produce a different message from
               ' the empty-input one at 101.
               f.TxtUsercode.Text = "U05"
               Answer(DialogResult.Yes)
               PressKey(f, Keys.F2)
               Assert.Equal("ข้อมูลซ้ำ โปรดตรวจสอบ !", LastMessage())
               ' After F4, typing a code and leaving the field loads that user's stored name and
               ' picture.
               PressKey(f, Keys.F4)
               f.TxtUsercode.Text = "U05"
               LeaveControl(f.TxtUsercode)
               Assert.Equal("มานี มีนา", f.TxtUsername.Text)
               Assert.NotNull(f.Picture.Image)
               ' The picture is removed before this save, so Userpicture must be DBNull at 126.
               f.BtnRemovePicture.PerformClick()
               f.TxtDepart.Text = "บัญชี"
               Answer(DialogResult.Yes)
               PressKey(f, Keys.F2)
           End Sub)
        Assert.Equal("บัญชี", Sql("Select Depart From Usercode Where Usercode='U05'"))
        Assert.True(IsDBNull(Sql("Select Userpicture From Usercode Where Usercode='U05'")))
        Ui(Sub()
               ' The form from the first UI block is still open and is found again through
               ' OpenForms.
               Dim f As Frm_usercode = Application.OpenForms.OfType(Of Frm_usercode)().Last()
               f.TxtUsercode.Text = "U05"
               LeaveControl(f.TxtUsercode)
               Answer(DialogResult.Yes)
               ' F3 with Yes deletes the loaded user. It also clears the fields, so the Count at
               ' 135 is 0.
               PressKey(f, Keys.F3)
               Assert.Equal("", f.TxtUsername.Text)
           End Sub)
        Assert.Equal(0L, Sql("Select Count(*) From Usercode Where Usercode='U05'"))
    End Sub

    <Fact>
    Public Sub PermissionNDisablesThatRightOnThatFormOnly()
        ' This row gives 'Y' in the first and last right columns and 'N' in the four between. On
        ' Frm_acccode, save, delete and print are disabled while design stays enabled.
        ' Frm_mapdrawing has no row and keeps all four enabled.
        Sql("Insert Into Permission Values ('ADMIN','Frm_acccode','Y','N','N','N','N','Y')")
        Ui(Sub()
               Dim f As Frm_acccode = OpenFromMain(Of Frm_acccode)(MainWindow().BtnAcccode)
               Assert.False(f.ToolStripSave.Enabled)
               Assert.False(f.ToolStripDel.Enabled)
               Assert.False(f.ToolStripPrint.Enabled)
               Assert.True(f.ToolStripDesign.Enabled)
               Dim m As Frm_mapdrawing = OpenFromMain(Of Frm_mapdrawing)(MainWindow().BtnMapdrawing)
               Assert.True(m.ToolStripSave.Enabled And m.ToolStripDel.Enabled And m.ToolStripPrint.Enabled And m.ToolStripDesign.Enabled)
           End Sub)
    End Sub

    <Fact>
    Public Sub OpenRightNClosesTheFormAsItOpens()
        Sql("Insert Into Permission Values ('ADMIN','Frm_gj','N','Y','Y','Y','Y','Y')")
        Ui(Sub()
               MainWindow().BtnGj.PerformClick()
               ' DoEvents processes pending window messages before the check, so a close issued
               ' while opening has taken effect.
               Application.DoEvents()
               Assert.Empty(Application.OpenForms.OfType(Of Frm_gj)())
           End Sub)
    End Sub

    <Fact>
    Public Sub VouchersRecordTheUserAndReportsPrintTheUsersName()
        Ui(Sub()
               Dim f As Frm_gj = OpenFromMain(Of Frm_gj)(MainWindow().BtnGj)
               ' Two lines of 10 debit and 10 credit make a balanced voucher for F2 to save.
               TypeInCell(f.GridControl, 0, "Acccode", "1101")
               TypeInCell(f.GridControl, 0, "Dabit", "10")
               TypeInCell(f.GridControl, 1, "Acccode", "4101")
               TypeInCell(f.GridControl, 1, "Credit", "10")
               Answer(DialogResult.Yes)
               PressKey(f, Keys.F2)
               Dim a As Frm_acccode = OpenFromMain(Of Frm_acccode)(MainWindow().BtnAcccode)
               ' F5 on the account form prints a report whose Printname field carries the
               ' logged-in user's name.
               PressKey(a, Keys.F5)
               Assert.Equal("ผู้ดูแลระบบ", LastReport()("Printname"))
           End Sub)
        Assert.Equal("ADMIN", Sql("Select Usercode From GJhead"))
    End Sub
End Class
