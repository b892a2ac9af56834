''' <summary>
''' Drives the depreciation and drawings mapping forms through their whole cycle against a seeded
''' chart of accounts. Each test starts with an empty save that warns, then fills the source and
''' destination accounts by typing or through a seek dialog. It saves a new pair, reloads it in edit
''' mode, changes the destination, and finally deletes and clears. Each test runs in two UI passes
''' with Sql checks between them, so the edit is confirmed in the table before the still-open form,
''' fetched again from Application.OpenForms, performs the delete.
''' </summary>
<Collection("UI")>
Public Class MapTests
    Public Sub New()
        FreshStart()
        Seed.Accounts()
    End Sub

    <Fact>
    Public Sub DepreciationPairAddEditDeleteAndClear()
        Ui(Sub()
               Dim f As Frm_depreciation = OpenFromMain(Of Frm_depreciation)(MainWindow().BtnDepreciation)
               ' On an empty table the first ID is 1; after one save the form offers 2.
               Assert.Equal("1", f.TxtID.Text)
               Answer()
               PressKey(f, Keys.F2)
               Assert.Equal("ไม่มีการป้อนเลขที่บัญชีโปรดตรวจสอบ !", LastMessage())
               OnDialog(Of Frm_seekassets)(Sub(s) PickInSeek(s, "1201"))
               f.BtnSeeksrcacccode.PerformClick()
               ' Leaving the box with 4101 leaves the description blank, whereas 1202 fills it in,
               ' so the lookup on leave fills only some accounts.
               f.TxtDesacccode.Text = "4101"
               LeaveControl(f.TxtDesacccode)
               Assert.Equal("", f.TxtDesaccdes.Text)
               f.TxtDesacccode.Text = "1202"
               LeaveControl(f.TxtDesacccode)
               Assert.Equal("ค่าเสื่อมราคาสะสมอุปกรณ์", f.TxtDesaccdes.Text)
               ' The reply is set before F2 because the confirmation appears during that key
               ' press.
               Answer(DialogResult.Yes)
               PressKey(f, Keys.F2)
               Assert.Equal("2", f.TxtID.Text)
               ' Searching by the equipment name finds the pair saved above; picking it loads
               ' source 1201 and turns the title to edit mode.
               OnDialog(Of Frm_seekdepreciation)(Sub(s)
                                                     s.TxtSeek.Text = "อุปกรณ์"
                                                     s.BtnSeek.PerformClick()
                                                     DoubleClickRow(s.GridControl, 0)
                                                 End Sub)
               f.BtnSeekID.PerformClick()
               Assert.Equal("1201", f.TxtSrcacccode.Text)
               Assert.Equal("E", ChkMode(f.Text))
               f.TxtDesacccode.Text = "1102"
               LeaveControl(f.TxtDesacccode)
               Answer(DialogResult.Yes)
               PressKey(f, Keys.F2)
           End Sub)
        Assert.Equal("1102", Sql("Select Desacccode From Depreciation Where ID=1"))
        Ui(Sub()
               ' Last picks the form the previous pass left open.
               Dim f As Frm_depreciation = Application.OpenForms.OfType(Of Frm_depreciation)().Last()
               OnDialog(Of Frm_seekdepreciation)(Sub(s) DoubleClickRow(s.GridControl, 0))
               f.BtnSeekID.PerformClick()
               Answer(DialogResult.Yes)
               PressKey(f, Keys.F3)
               Assert.Equal("", f.TxtSrcacccode.Text)
           End Sub)
        Assert.Equal(0L, Sql("Select Count(*) From Depreciation"))
    End Sub

    <Fact>
    Public Sub DrawingsPairFromTheCapitalAccountAddEditDeleteAndClear()
        Ui(Sub()
               Dim f As Frm_mapdrawing = OpenFromMain(Of Frm_mapdrawing)(MainWindow().BtnMapdrawing)
               Answer()
               PressKey(f, Keys.F2)
               Assert.Equal("ไม่มีการป้อนเลขที่บัญชีโปรดตรวจสอบ !", LastMessage())
               f.TxtSrcacccode.Text = "3101"
               LeaveControl(f.TxtSrcacccode)
               Assert.Equal("ทุน", f.TxtSrcaccdes.Text)
               OnDialog(Of Frm_seekowner)(Sub(s) PickInSeek(s, "3102"))
               f.BtnSeekdesacccode.PerformClick()
               Assert.Equal("ถอนใช้ส่วนตัว", f.TxtDesaccdes.Text)
               Answer(DialogResult.Yes)
               PressKey(f, Keys.F2)
               ' Typing a source that already has a pair loads it in edit mode with its saved
               ' destination, so the next save updates the pair rather than adding one.
               f.TxtSrcacccode.Text = "3101"
               LeaveControl(f.TxtSrcacccode)
               Assert.Equal("E", ChkMode(f.Text))
               Assert.Equal("3102", f.TxtDesacccode.Text)
               f.TxtDesacccode.Text = "3103"
               LeaveControl(f.TxtDesacccode)
               Answer(DialogResult.Yes)
               PressKey(f, Keys.F2)
           End Sub)
        Assert.Equal("3103", Sql("Select Desacccode From Mapdrawing Where Srcacccode='3101'"))
        Ui(Sub()
               Dim f As Frm_mapdrawing = Application.OpenForms.OfType(Of Frm_mapdrawing)().Last()
               OnDialog(Of Frm_seekmapdrawing)(Sub(s)
                                                   s.BtnSeek.PerformClick()
                                                   DoubleClickRow(s.GridControl, 0)
                                               End Sub)
               f.BtnSeekID.PerformClick()
               Assert.Equal("3101", f.TxtSrcacccode.Text)
               Answer(DialogResult.Yes)
               PressKey(f, Keys.F3)
               ' Text is put in the box so that the F4 clear has something to blank.
               f.TxtSrcaccdes.Text = "x"
               PressKey(f, Keys.F4)
               Assert.Equal("", f.TxtSrcaccdes.Text)
           End Sub)
        Assert.Equal(0L, Sql("Select Count(*) From Mapdrawing"))
    End Sub
End Class
