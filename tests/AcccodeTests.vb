''' <summary>
''' Drives the account-code form from the main window and checks what it shows, what it warns and
''' what reaches the Acccode and Logdata tables. Each test builds state through AddAccount, which
''' fills code, name, category, level and an optional parent and then saves. Warnings are read back
''' with LastMessage. The constructor calls FreshStart before every test.
''' </summary>
<Collection("UI")>
Public Class AcccodeTests
    Public Sub New()
        FreshStart()
    End Sub

    Private Function Open() As Frm_acccode
        Return OpenFromMain(Of Frm_acccode)(MainWindow().BtnAcccode)
    End Function

    ''' <summary>
    ''' Category numbers are one-based while the combo index is zero-based, so group 4 selects index
    ''' 3, whose text the lookup test expects to start with 4.
    ''' </summary>
    Private Sub AddAccount(ByVal f As Frm_acccode, ByVal code As String, ByVal name As String, ByVal group As Integer,
                           ByVal level As Integer, ByVal parent As String)
        f.TxtAcccode.Text = code
        f.TxtAccdes.Text = name
        f.ComboAccgroup.SelectedIndex = group - 1
        f.TxtAcclevel.Value = level
        LeaveControl(f.TxtAcclevel)
        ' An empty parent skips both typing and leaving the parent field, so a level-1 account
        ' never reaches the parent check.
        If parent.Length > 0 Then
            f.TxtAccmaincode.Text = parent
            LeaveControl(f.TxtAccmaincode)
        End If
        Answer(DialogResult.Yes)
        f.ToolStripSave.PerformClick()
    End Sub

    <Fact>
    Public Sub AddSavesTheAccountWithItsParentAndWarnsOnEmptyOrDuplicateCode()
        Ui(Sub()
               Dim f As Frm_acccode = Open()
               ' F2 with no code typed is expected to raise the empty-code warning instead of
               ' saving.
               Answer()
               PressKey(f, Keys.F2)
               Assert.Equal("ไม่มีการป้อนเลขที่บัญชีโปรดตรวจสอบ !", LastMessage())
               AddAccount(f, "1000", "สินทรัพย์", 1, 1, "")
               AddAccount(f, "1100", "เงินสด", 1, 2, "1000")
               ' A successful save clears the code field for the next entry.
               Assert.Equal("", f.TxtAcccode.Text)
               ' Reusing 1000 must raise the duplicate warning rather than write a second row.
               AddAccount(f, "1000", "ซ้ำ", 1, 1, "")
               Assert.Equal("ช้อมูลซ้ำ โปรดตรวจสอบ !", LastMessage())
               ' Passing through the level field of a loaded account keeps its parent; a new level drops it.
               f.TxtAcccode.Text = "1100"
               LeaveControl(f.TxtAcccode)
               EnterControl(f.TxtAcclevel)
               LeaveControl(f.TxtAcclevel)
               ' Saving the loaded 1100 after passing through its level is the single edit that
               ' the one E log row below expects.
               Answer(DialogResult.Yes)
               PressKey(f, Keys.F2)
               f.TxtAcccode.Text = "1100"
               LeaveControl(f.TxtAcccode)
               EnterControl(f.TxtAcclevel)
               ' This change to level 3 is never saved, so 1100 keeps level 2 in the database, as
               ' checked after the UI block.
               f.TxtAcclevel.Value = 3
               LeaveControl(f.TxtAcclevel)
               Assert.Equal("", f.TxtAccmaindes.Text)
           End Sub)
        ' 1100 keeps 1000 as its parent and stores that parent's name as its parent description.
        Assert.Equal("1000", Sql("Select Accmaincode From Acccode Where Acccode='1100'"))
        Assert.Equal("สินทรัพย์", Sql("Select Accmaindes From Acccode Where Acccode='1100'"))
        Assert.Equal(2, CInt(Sql("Select Acclevel From Acccode Where Acccode='1100'")))
        Assert.Equal("สินทรัพย์", Sql("Select Accdes From Acccode Where Acccode='1000'"))
        ' Two adds, 1000 and 1100, and one edit; the duplicate attempt adds no log row.
        Assert.Equal(2L, Sql("Select Count(*) From Logdata Where Formname='Frm_acccode' And Action='A'"))
        Assert.Equal(1L, Sql("Select Count(*) From Logdata Where Formname='Frm_acccode' And Action='E'"))
    End Sub

    <Fact>
    Public Sub ParentMustBeOneLevelUpInTheSameCategory()
        Ui(Sub()
               Dim f As Frm_acccode = Open()
               AddAccount(f, "1000", "สินทรัพย์", 1, 1, "")
               Answer()
               ' A level-1 account needs no parent, so the parent lookup only warns.
               f.BtnSeekaccmaincode.PerformClick()
               Assert.Equal("เลขบัญชีนี้อยู่ระดับ 1 แล้ว ไม่ต้องใส่เลขบัญชีคุม", LastMessage())
               ' Index 1 is category 2 while parent 1000 is in category 1, so leaving the parent
               ' field warns of the mismatch and leaves the parent description empty.
               f.ComboAccgroup.SelectedIndex = 1
               f.TxtAcclevel.Value = 2
               f.TxtAccmaincode.Text = "1000"
               LeaveControl(f.TxtAccmaincode)
               Assert.Equal("เลือกหมวดบัญชีไม่ตรงกัน โปรดตรวจสอบ !", LastMessage())
               Assert.Equal("", f.TxtAccmaindes.Text)
               ' At level 3 in category 1, account 1000 is two levels up, so even with matching
               ' categories no parent description is filled.
               f.TxtAcclevel.Value = 3
               f.ComboAccgroup.SelectedIndex = 0
               LeaveControl(f.TxtAccmaincode)
               Assert.Equal("", f.TxtAccmaindes.Text)
           End Sub)
    End Sub

    <Fact>
    Public Sub LookUpEditDeleteAndClear()
        Ui(Sub()
               Dim f As Frm_acccode = Open()
               AddAccount(f, "4000", "รายได้", 4, 1, "")
               ' Leaving the code field of an existing account loads its fields and puts the form
               ' in edit mode, which ChkMode reads from the title.
               f.TxtAcccode.Text = "4000"
               LeaveControl(f.TxtAcccode)
               Assert.Equal("รายได้", f.TxtAccdes.Text)
               Assert.Equal("4", Mid(f.ComboAccgroup.Text, 1, 1))
               Assert.Equal("E", ChkMode(f.Text))
               f.TxtAccdes.Text = "รายได้จากการขาย"
               Answer(DialogResult.Yes)
               ' Saving the edit returns the form to add mode.
               PressKey(f, Keys.F2)
               Assert.Equal("A", ChkMode(f.Text))
           End Sub)
        Assert.Equal("รายได้จากการขาย", Sql("Select Accdes From Acccode Where Acccode='4000'"))
        Ui(Sub()
               ' The form opened in the first block is still open and is picked up again.
               Dim f As Frm_acccode = Application.OpenForms.OfType(Of Frm_acccode)().Last()
               f.TxtAcccode.Text = "4000"
               LeaveControl(f.TxtAcccode)
               Answer(DialogResult.Yes)
               ' With Yes answered, F3 deletes the loaded account and clears the code field.
               PressKey(f, Keys.F3)
               Assert.Equal("", f.TxtAcccode.Text)
               f.TxtAccdes.Text = "x"
               ' F4 clears the fields and sets the level back to 1.
               PressKey(f, Keys.F4)
               Assert.Equal("", f.TxtAccdes.Text)
               Assert.Equal(1D, f.TxtAcclevel.Value)
           End Sub)
        ' Only 4000 was added in this test, and it has been deleted.
        Assert.Equal(0L, Sql("Select Count(*) From Acccode"))
    End Sub
End Class
