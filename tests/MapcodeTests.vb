''' <summary>
''' Exercises the posting template form, whose header holds a code and two descriptions and whose
''' grid holds account lines, each marked debit or credit. The first test walks the save checks in
''' the order they fire: missing code, missing account, repeated account, missing credit and missing
''' debit side. It then makes a valid save and finally hits a clash with a row inserted straight
''' into the table. The other tests load a template by leaving the code box, remove a line, save,
''' delete and clear, and check the debit/credit choice list after clearing twice. PickAccount fills
''' one grid line through the account seek dialog.
''' </summary>
<Collection("UI")>
Public Class MapcodeTests
    Public Sub New()
        FreshStart()
        Seed.Accounts()
    End Sub

    Private Function Open() As Frm_mapcode
        Return OpenFromMain(Of Frm_mapcode)(MainWindow().BtnMapcode)
    End Function

    ''' <summary>
    ''' The dialog handler must be registered before the cell button is pressed, since that press
    ''' opens the dialog.
    ''' </summary>
    Private Sub PickAccount(ByVal f As Frm_mapcode, ByVal row As Integer, ByVal code As String)
        OnDialog(Of Frm_seekaccsubcode)(Sub(s) PickInSeek(s, code))
        PressCellButton(f.GridControl, row, "Acccode")
    End Sub

    <Fact>
    Public Sub NewTemplateWarnsInOrderThenSavesAndRefusesADuplicateCode()
        Ui(Sub()
               Dim f As Frm_mapcode = Open()
               Answer()
               PressKey(f, Keys.F2)
               Assert.Equal("ไม่มีการป้อนรหัสผังบัญชี โปรดตรวจสอบ !", LastMessage())
               f.TxtMapcode.Text = "SALE"
               f.TxtDescription1.Text = "ขายเงินสด"
               PressKey(f, Keys.F2)
               Assert.Equal("ไม่มีการป้อนเลขที่บัญชี โปรดตรวจสอบ !", LastMessage())
               PickAccount(f, 0, "1101")
               Assert.Equal("เงินสด", f.GridView.GetRowCellValue(0, f.GridView.Columns("Accdes")))
               f.BtnAddItem.PerformClick()
               ' Picking 1101 again on the second line is rejected as a repeat, so that line is
               ' given 4101 instead.
               PickAccount(f, 1, "1101")
               Assert.Equal("เลขที่บัญชีซ้ำ โปรดตรวจสอบ !", LastMessage())
               PickAccount(f, 1, "4101")
               PressKey(f, Keys.F2)
               Assert.Equal("ไม่มีบัญชีประเภทเครดิต โปรดตรวจสอบ !", LastMessage())
               ' Index 1 makes both lines credit, which turns the missing-credit warning into the
               ' missing-debit one.
               PickInCell(f.GridControl, 0, "Acctype", 1)
               PickInCell(f.GridControl, 1, "Acctype", 1)
               PressKey(f, Keys.F2)
               Assert.Equal("ไม่มีบัญชีประเภทเดบิต โปรดตรวจสอบ!", LastMessage())
               f.BtnAddItem.PerformClick()
               PickInCell(f.GridControl, 2, "Acctype", 0)
               PressKey(f, Keys.F2)
               Assert.Equal("ไม่มีบัญชีประเภทเดบิต โปรดตรวจสอบ!", LastMessage())
               ClickCell(f.GridControl, 2, "Acccode")
               f.BtnRemoveItem.PerformClick()
               PickInCell(f.GridControl, 0, "Acctype", 0)
               Answer(DialogResult.Yes)
               PressKey(f, Keys.F2)
               ' A successful save clears the form; the checks after the pass show Singleacc
               ' stored as Y and each account kept with its D or C side.
               Assert.Equal("", f.TxtMapcode.Text)
               ' Leaving the box loads an existing code, so the duplicate is one saved meanwhile.
               f.TxtMapcode.Text = "CASH"
               LeaveControl(f.TxtMapcode)
               PickAccount(f, 0, "5101")
               f.BtnAddItem.PerformClick()
               PickAccount(f, 1, "1102")
               PickInCell(f.GridControl, 1, "Acctype", 1)
               ' Inserted after CASH was found absent on leaving the box, so the save meets a
               ' duplicate code that it never loaded.
               Sql("Insert Into Mapcodehead (Mapcode) Values ('CASH')")
               Answer(DialogResult.Yes)
               PressKey(f, Keys.F2)
               Assert.Equal("ข้อมูลซ้ำโปรดตรวจสอบ !", LastMessage())
           End Sub)
        Assert.Equal("Y", Sql("Select Singleacc From Mapcodehead Where Mapcode='SALE'"))
        Assert.Equal("D", Sql("Select Acctype From Mapcodedetail Where Mapcode='SALE' And Acccode='1101'"))
        Assert.Equal("C", Sql("Select Acctype From Mapcodedetail Where Mapcode='SALE' And Acccode='4101'"))
    End Sub

    <Fact>
    Public Sub ClearingKeepsJustTheDebitAndCreditSides()
        Ui(Sub()
               Dim f As Frm_mapcode = Open()
               ' Clearing twice shows the list is rebuilt rather than appended to: it still holds
               ' just the two sides.
               PressKey(f, Keys.F4)
               PressKey(f, Keys.F4)
               Assert.Equal(New Object() {"D = เดบิต", "C = เครดิต"}, f.RpAcctype.Items.ToArray())
           End Sub)
    End Sub

    <Fact>
    Public Sub LoadByLeavingTheCodeBoxEditRemoveALineDeleteAndClear()
        ' A header with Singleacc N and three lines; removing the focused second line before
        ' saving leaves two detail rows.
        Sql("Insert Into Mapcodehead Values ('PAY','จ่ายเงินเดือน','','N')")
        Sql("Insert Into Mapcodedetail Values ('PAY','5101','เงินเดือน','5','5000','ค่าใช้จ่าย','D'),('PAY','5102','ค่าเช่า','5','5000','ค่าใช้จ่าย','D'),('PAY','1101','เงินสด','1','1000','สินทรัพย์','C')")
        Ui(Sub()
               Dim f As Frm_mapcode = Open()
               f.TxtMapcode.Text = "PAY"
               LeaveControl(f.TxtMapcode)
               Assert.Equal("E", ChkMode(f.Text))
               Assert.Equal("จ่ายเงินเดือน", f.TxtDescription1.Text)
               Assert.Equal(3, f.GridView.RowCount)
               f.GridView.FocusedRowHandle = 1
               f.BtnRemoveItem.PerformClick()
               f.TxtDescription2.Text = "ทุกสิ้นเดือน"
               Answer(DialogResult.Yes)
               PressKey(f, Keys.F2)
           End Sub)
        Assert.Equal("ทุกสิ้นเดือน", Sql("Select Description2 From Mapcodehead Where Mapcode='PAY'"))
        Assert.Equal(2L, Sql("Select Count(*) From Mapcodedetail Where Mapcode='PAY'"))
        Ui(Sub()
               Dim f As Frm_mapcode = Application.OpenForms.OfType(Of Frm_mapcode)().Last()
               OnDialog(Of Frm_seekmapcode)(Sub(s) PickInSeek(s, "PAY"))
               f.BtnSeekMapcode.PerformClick()
               Answer(DialogResult.Yes)
               PressKey(f, Keys.F3)
               Assert.Equal("", f.TxtMapcode.Text)
               f.TxtDescription1.Text = "x"
               PressKey(f, Keys.F4)
               Assert.Equal("", f.TxtDescription1.Text)
               ' Clearing leaves one empty grid line ready for input.
               Assert.Equal(1, f.GridView.RowCount)
           End Sub)
        Assert.Equal(0L, Sql("Select Count(*) From Mapcodedetail"))
    End Sub
End Class
