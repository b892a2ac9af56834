''' <summary>
''' Drives the general-journal form, opened from the main window, through numbering, line entry,
''' save checks, the ledger preview, templates and load, edit and delete. Line fills one grid row
''' and Ledger reduces the preview grid to a sorted string, so a test can type a voucher and compare
''' what the form derives. UI steps run inside Ui, and the database is checked afterwards with Sql.
''' Each Answer call clears the recorded messages, so LastMessage reports the box raised by the step
''' after it.
''' </summary>
<Collection("UI")>
Public Class GjTests
    Public Sub New()
        FreshStart()
        Seed.Accounts()
    End Sub

    Private Function Open() As Frm_gj
        Return OpenFromMain(Of Frm_gj)(MainWindow().BtnGj)
    End Function

    ''' <summary>
    ''' Adds a row through BtnAddItem only when row is past the last one, so rows must be filled in
    ''' order. An empty debit or credit string skips that cell, so Line(f, 0, "1101", "", "") sets
    ''' just the code.
    ''' </summary>
    Private Sub Line(ByVal f As Frm_gj, ByVal row As Integer, ByVal code As String, ByVal debit As String, ByVal credit As String)
        If row >= f.GridView.RowCount Then f.BtnAddItem.PerformClick()
        TypeInCell(f.GridControl, row, "Acccode", code)
        If debit.Length > 0 Then TypeInCell(f.GridControl, row, "Dabit", debit)
        If credit.Length > 0 Then TypeInCell(f.GridControl, row, "Credit", credit)
    End Sub

    ''' <summary>
    ''' Renders each preview row as code&gt;partner:debit/credit, e.g. 1101&gt;4101:500/0. The rows
    ''' are sorted ordinally so the result does not depend on the grid's row order.
    ''' </summary>
    Private Function Ledger(ByVal f As Frm_gj) As String
        Dim rows As New List(Of String)
        For i As Integer = 0 To f.GridViewGL.RowCount - 1
            rows.Add(f.GridViewGL.GetRowCellValue(i, f.GridViewGL.Columns("Acccode")) & ">" &
                     f.GridViewGL.GetRowCellValue(i, f.GridViewGL.Columns("Accpart")) & ":" &
                     CDec(f.GridViewGL.GetRowCellValue(i, f.GridViewGL.Columns("Dabit"))) & "/" &
                     CDec(f.GridViewGL.GetRowCellValue(i, f.GridViewGL.Columns("Credit"))))
        Next
        rows.Sort(StringComparer.Ordinal)
        Return String.Join(" ", rows)
    End Function

    <Fact>
    Public Sub NewVoucherGetsTheNextIdAndSavesHeadLinesAndLedger()
        ' With voucher 7 on file, a new voucher takes ID 8.
        Sql("Insert Into GJhead (ID,Days) Values (7,'2026-02-01')")
        Ui(Sub()
               Dim f As Frm_gj = Open()
               Assert.Equal("8", f.TxtID.Text)
               Line(f, 0, "1101", "500", "")
               Line(f, 1, "4101", "", "500")
               Assert.Equal(500D, f.TxtTotaldabit.Value)
               Assert.Equal(500D, f.TxtTotalcredit.Value)
               f.TxtDescription1.Text = "รับค่าบริการ"
               ' Yes answers the save question; the Skip(1) check then shows that no box came
               ' after it.
               Answer(DialogResult.Yes)
               f.ToolStripSave.PerformClick()
               Assert.Empty(Messages.Skip(1))
           End Sub)
        Assert.Equal("รับค่าบริการ", Sql("Select Description1 From GJhead Where ID=8"))
        Assert.Equal(500D, CDec(Sql("Select Totaldabit From GJhead Where ID=8")))
        ' The debit line is stored as item 1001 and the credit line as 2001.
        Assert.Equal("1101", Sql("Select Acccode From GJdetail Where ID=8 And Item=1001"))
        Assert.Equal("4101", Sql("Select Acccode From GJdetail Where ID=8 And Item=2001"))
        ' The GL row names the opposite line's account as Accpart, here 4101 for 1101.
        Assert.Equal("4101", Sql("Select Accpart From GL Where ID=8 And Acccode='1101' And Booksrc='GJ'"))
        Assert.Equal(500D, CDec(Sql("Select Credit From GL Where ID=8 And Acccode='4101'")))
    End Sub

    <Fact>
    Public Sub LinesTakeOneSideOnlySubAccountsOnlyAndNoDuplicateAccount()
        Ui(Sub()
               Dim f As Frm_gj = Open()
               Line(f, 0, "1101", "300", "")
               ' Credit typed on a debit line stays 0, and the line keeps Acctype D.
               TypeInCell(f.GridControl, 0, "Credit", "300")
               Assert.Equal(0D, CDec(f.GridView.GetRowCellValue(0, f.GridView.Columns("Credit"))))
               Assert.Equal("D", f.GridView.GetRowCellValue(0, f.GridView.Columns("Acctype")))
               Answer()
               ' Reusing 1101 raises the duplicate warning and empties the code cell.
               TypeInCell(f.GridControl, 1, "Acccode", "1101")
               Assert.Equal("เลขบัญชีซ้ำ โปรดตรวจสอบ !", LastMessage())
               Assert.Equal("", f.GridView.GetRowCellValue(1, f.GridView.Columns("Acccode")).ToString)
               ' Code 1000 fills no description, while 4101 does.
               TypeInCell(f.GridControl, 1, "Acccode", "1000")
               Assert.Equal("", f.GridView.GetRowCellValue(1, f.GridView.Columns("Accdes")).ToString)
               TypeInCell(f.GridControl, 1, "Acccode", "4101")
               Assert.Equal("รายได้ค่าบริการ", f.GridView.GetRowCellValue(1, f.GridView.Columns("Accdes")))
               f.BtnAddItem.PerformClick()
               Assert.Equal(3, f.GridView.RowCount)
               f.BtnRemoveItem.PerformClick()
               Assert.Equal(2, f.GridView.RowCount)
           End Sub)
    End Sub

    <Fact>
    Public Sub SaveWarnsOnNoLinesUnequalTotalsNothingPostedAndAnAccountWithoutAmount()
        Ui(Sub()
               Dim f As Frm_gj = Open()
               Answer()
               PressKey(f, Keys.F2)
               Assert.Equal("ไม่มีการป้อนรายการบัญชี โปรดตรวจสอบ !", LastMessage())
               ' Two accounts with no amounts pass the no-lines check but not the posting one.
               Line(f, 0, "1101", "", "")
               Line(f, 1, "4101", "", "")
               Answer()
               PressKey(f, Keys.F2)
               Assert.Equal("ไม่มีการผ่านรายการไปยังบัญชีแยกประเภท โปรดตรวจสอบ !", LastMessage())
               ' Debits of 100 against credits of 50 raise the unequal-totals warning.
               TypeInCell(f.GridControl, 0, "Dabit", "100")
               TypeInCell(f.GridControl, 1, "Credit", "50")
               Answer()
               PressKey(f, Keys.F2)
               Assert.Equal("จำนวนเงินด้านเดบิตและด้านเครดิตไม่เท่ากัน โปรดตรวจสอบ !", LastMessage())
               TypeInCell(f.GridControl, 1, "Credit", "100")
               ' The totals are now 100 on each side, but the third line, 5101, has no amount on
               ' either side.
               Line(f, 2, "5101", "", "")
               Answer()
               PressKey(f, Keys.F2)
               Assert.Equal("มีบัญชีที่ไม่มีจำนวนเงินทั้งด้านเดบิตและเครดิต โปรดตรวจสอบ !", LastMessage())
           End Sub)
        ' None of the refused saves wrote a head.
        Assert.Equal(0L, Sql("Select Count(*) From GJhead"))
    End Sub

    <Fact>
    Public Sub LedgerPreviewPairsEachLineWithTheOtherSide()
        Ui(Sub()
               Dim f As Frm_gj = Open()
               Line(f, 0, "1101", "500", "")
               Line(f, 1, "4101", "", "500")
               Assert.Equal("1101>4101:500/0 4101>1101:0/500", Ledger(f))
               ' With two debits and one credit, the credit splits per debit line: once its credit
               ' becomes 700, 4101 pairs with 1101 for 500 and with 1102 for 200.
               Line(f, 2, "1102", "200", "")
               TypeInCell(f.GridControl, 1, "Credit", "700")
               Assert.Equal("1101>4101:500/0 1102>4101:200/0 4101>1101:0/500 4101>1102:0/200", Ledger(f))
               ' At index 1 each line is its own partner, with its full amount.
               f.ComboBeginacc.SelectedIndex = 1
               Assert.Equal("1101>1101:500/0 1102>1102:200/0 4101>4101:0/700", Ledger(f))
               f.ComboBeginacc.SelectedIndex = 0
               ' With two lines on each side (500 and 300 against 700 and 100), the preview pairs
               ' each line with itself even at index 0.
               Line(f, 3, "2101", "", "100")
               TypeInCell(f.GridControl, 2, "Dabit", "300")
               Assert.Equal("1101>1101:500/0 1102>1102:300/0 2101>2101:0/100 4101>4101:0/700", Ledger(f))
           End Sub)
    End Sub

    <Fact>
    Public Sub TemplateFillsTheVoucherAndASingleAmountTemplateAsksTheAmount()
        ' The RENT template gives a 5102 debit line and a 1101 credit line, with no amounts.
        Sql("Insert Into Mapcodehead Values ('RENT','จ่ายค่าเช่า','','Y')")
        Sql("Insert Into Mapcodedetail Values ('RENT','5102','ค่าเช่า','5','5000','ค่าใช้จ่าย','D'),('RENT','1101','เงินสด','1','1000','สินทรัพย์','C')")
        Ui(Sub()
               Dim f As Frm_gj = Open()
               Answer()
               ' Registered before the lookup; the harness timer runs it once Frm_moneygj shows,
               ' and the 1200 entered becomes both totals.
               OnDialog(Of Frm_moneygj)(Sub(m)
                                            m.TxtMoney.Value = 1200
                                            m.BtnOk.PerformClick()
                                        End Sub)
               f.TxtMapcode.Text = "RENT"
               LeaveControl(f.TxtMapcode)
               Assert.Equal(2, f.GridView.RowCount)
               Assert.Equal(1200D, f.TxtTotaldabit.Value)
               Assert.Equal(1200D, f.TxtTotalcredit.Value)
               Assert.Equal("จ่ายค่าเช่า", f.TxtDescription1.Text)
               ' After F4, cancelling the amount dialog leaves the debit total at 0.
               PressKey(f, Keys.F4)
               OnDialog(Of Frm_moneygj)(Sub(m) m.BtnExit.PerformClick())
               f.TxtMapcode.Text = "RENT"
               LeaveControl(f.TxtMapcode)
               Assert.Equal(0D, f.TxtTotaldabit.Value)
           End Sub)
    End Sub

    <Fact>
    Public Sub LoadEditAndDeleteAVoucher()
        Ui(Sub()
               Dim f As Frm_gj = Open()
               Line(f, 0, "1101", "500", "")
               Line(f, 1, "4101", "", "500")
               ' On the empty database this first save takes ID 1, which the seek dialog below
               ' picks back; the title then reads as mode E.
               Answer(DialogResult.Yes)
               PressKey(f, Keys.F2)
               OnDialog(Of Frm_seekgj)(Sub(s) PickInSeek(s, "1"))
               f.BtnSeek.PerformClick()
               Assert.Equal("1", f.TxtID.Text)
               Assert.Equal("E", ChkMode(f.Text))
               Assert.Equal(2, f.GridView.RowCount)
               ' Saving the edit rewrites the head and the ledger with 800 on each side.
               TypeInCell(f.GridControl, 0, "Dabit", "800")
               TypeInCell(f.GridControl, 1, "Credit", "800")
               Answer(DialogResult.Yes)
               PressKey(f, Keys.F2)
           End Sub)
        Assert.Equal(800D, CDec(Sql("Select Totalcredit From GJhead Where ID=1")))
        Assert.Equal(800D, CDec(Sql("Select Sum(Dabit) From GL Where ID=1")))
        Ui(Sub()
               ' The form is still open from the block above and is found as the newest Frm_gj.
               Dim f As Frm_gj = Application.OpenForms.OfType(Of Frm_gj)().Last()
               OnDialog(Of Frm_seekgj)(Sub(s) PickInSeek(s, "1"))
               f.BtnSeek.PerformClick()
               Answer(DialogResult.Yes)
               ' F3 with Yes deletes the voucher, its lines and its ledger rows, and puts the form
               ' back in mode A.
               PressKey(f, Keys.F3)
               Assert.Equal("A", ChkMode(f.Text))
           End Sub)
        Assert.Equal(0L, Sql("Select Count(*) From GL"))
        Assert.Equal(0L, Sql("Select Count(*) From GJdetail"))
    End Sub
End Class
