''' <summary>
''' Tests the pending-voucher form over three vouchers that the constructor writes to GJtemphead and
''' GJtempdetail. It covers listing by transfer status, showing a voucher's lines, ticking, transfer
''' into journal and ledger, the drawn tick, and correction in Frm_gjedit. Listed reads the grid's
''' IDs in the order shown, so a status filter can be checked as a string such as "3,1". UI steps
''' run inside Ui, and the tables are checked afterwards with Sql.
''' </summary>
<Collection("UI")>
Public Class GjtempTests
    Public Sub New()
        FreshStart()
        Seed.Accounts()
        ' Another program fills the pending tables; these rows stand in for it.
        Sql("Insert Into GJtemphead (ID,Days,Times,Description1,Beginacc,Totaldabit,Totalcredit,Postdata) Values " &
            "(1,CurDate(),'09:00:00','ขายสด','T',700,700,'N'),(2,CurDate(),'10:00:00','โอนแล้ว','T',100,100,'Y'),(3,'2025-06-01','11:00:00','ค่าเช่าเก่า','T',300,300,'N')")
        Sql("Insert Into GJtempdetail (ID,Item,Acccode,Accdes,Accgroup,Accmaincode,Acctype,Dabit,Credit) Values " &
            "(1,1001,'1101','เงินสด','1','1000','D',700,0),(1,2001,'4101','รายได้ค่าบริการ','4','4000','C',0,700)," &
            "(2,1001,'1101','เงินสด','1','1000','D',100,0),(2,2001,'4101','รายได้ค่าบริการ','4','4000','C',0,100)," &
            "(3,1001,'5102','ค่าเช่า','5','5000','D',300,0),(3,2001,'1101','เงินสด','1','1000','C',0,300)")
    End Sub

    Private Shared Function Open() As Frm_gjtemp
        Return OpenFromMain(Of Frm_gjtemp)(MainWindow().BtnGjtemp)
    End Function

    Private Shared Function Listed(ByVal f As Frm_gjtemp) As String
        Dim ids As New List(Of String)
        For i As Integer = 0 To f.GridView.RowCount - 1
            ids.Add(f.GridView.GetRowCellValue(i, f.HID).ToString)
        Next
        Return String.Join(",", ids)
    End Function

    <Fact>
    Public Sub ListsByStatusShowsTheLinesAndTicksOneOrAll()
        Ui(Sub()
               Dim f As Frm_gjtemp = Open()
               ' The opened form is the program's default instance of Frm_gjtemp.
               Assert.Same(Global.BeldeLia.My.MyProject.Forms.Frm_gjtemp, f)
               ' Index 1 lists only transferred voucher 2, index 2 lists both untransferred ones
               ' as 3 then 1, and index 0 lists only voucher 1.
               f.ComboPostdata.SelectedIndex = 1
               Assert.Equal("2", Listed(f))
               f.ComboPostdata.SelectedIndex = 2
               Assert.Equal("3,1", Listed(f))
               f.ComboPostdata.SelectedIndex = 0
               Assert.Equal("1", Listed(f))
               ' Clicking a row loads its lines into GridViewD; voucher 1's second line is 4101.
               ClickCell(f.GridControl, 0, "Description1")
               Assert.Equal(2, f.GridViewD.RowCount)
               Assert.Equal("4101", f.GridViewD.GetRowCellValue(1, f.Acccode))
               ' Each tick flips the row's Postdata between Y and N.
               TickCell(f.GridControl, 0, "Postdata")
               Assert.Equal("Y", f.GridView.GetRowCellValue(0, f.Postdata))
               TickCell(f.GridControl, 0, "Postdata")
               Assert.Equal("N", f.GridView.GetRowCellValue(0, f.Postdata))
               f.ComboPostdata.SelectedIndex = 2
               ' ChkAllTrans sets every listed row to Y.
               f.ChkAllTrans.Checked = True
               Assert.Equal("Y", f.GridView.GetRowCellValue(0, f.Postdata))
               Assert.Equal("Y", f.GridView.GetRowCellValue(1, f.Postdata))
           End Sub)
    End Sub

    <Fact>
    Public Sub TransferTurnsTheTickedVouchersIntoJournalAndLedger()
        Ui(Sub()
               Dim f As Frm_gjtemp = Open()
               ' Voucher 2 is already transferred, so F2 refuses it.
               f.ComboPostdata.SelectedIndex = 1
               Answer()
               PressKey(f, Keys.F2)
               Assert.Equal("มีการโอนข้อมูลแล้วไม่สามารถโอนข้อมูลได้ โปรดตรวจสอบ !", LastMessage())
               PressKey(f, Keys.F4)
               ' No voucher falls in this range, so F2 finds nothing to transfer.
               f.TxtBeginday.DateTime = New Date(2024, 1, 1)
               f.TxtEndday.DateTime = New Date(2024, 1, 2)
               f.BtnFindData.PerformClick()
               PressKey(f, Keys.F2)
               Assert.Equal("ไม่พบข้อมูลที่ต้องการโอน กรุณาค้นหาข้อมูลก่อน !", LastMessage())
               f.ComboPostdata.SelectedIndex = 2
               ' Under index 2, row 1 is voucher 1, so only it is transferred.
               TickCell(f.GridControl, 1, "Postdata")
               Answer(DialogResult.Yes)
               PressKey(f, Keys.F2)
               Assert.Equal("การโอนข้อมูลเสร็จสมบูรณ์", LastMessage())
           End Sub)
        ' Voucher 1 is now marked Y and 3 stays N; the journal receives voucher 1's head and two
        ' lines, and its ledger rows carry Booksrc GT.
        Assert.Equal("Y", Sql("Select Postdata From GJtemphead Where ID=1"))
        Assert.Equal("N", Sql("Select Postdata From GJtemphead Where ID=3"))
        Assert.Equal("ขายสด", Sql("Select Description1 From GJhead"))
        Assert.Equal(2L, Sql("Select Count(*) From GJdetail"))
        Assert.Equal("4101", Sql("Select Accpart From GL Where Acccode='1101' And Booksrc='GT'"))
    End Sub

    <Fact>
    Public Sub QuotesInTextsTransferAndEachCreditKeepsItsOwnItem()
        ' Quotes go into the description, the source document and an account name. Voucher 3
        ' becomes a 400 debit against credits of 300 (item 2001) and 100 (item 2002).
        Sql("Update GJtemphead Set Description1='ค่าเช่า ''มี.ค.''',Sourcedoc='INV''7',Totaldabit=400,Totalcredit=400 Where ID=3")
        Sql("Update GJtempdetail Set Dabit=400 Where ID=3 And Item=1001")
        Sql("Insert Into GJtempdetail (ID,Item,Acccode,Accdes,Accgroup,Accmaincode,Acctype,Dabit,Credit) Values (3,2002,'2101','เจ้าหนี้ O''Neil','2','2000','C',0,100)")
        Ui(Sub()
               Dim f As Frm_gjtemp = Open()
               f.ComboPostdata.SelectedIndex = 2
               TickCell(f.GridControl, 0, "Postdata")
               Answer(DialogResult.Yes)
               PressKey(f, Keys.F2)
               Assert.Equal("การโอนข้อมูลเสร็จสมบูรณ์", LastMessage())
           End Sub)
        ' The doubled quote in the SQL literal is stored as one quote.
        Assert.Equal("ค่าเช่า 'มี.ค.'", Sql("Select Description1 From GJhead"))
        ' Each credit's GL row keeps its own item number, 2001 and 2002.
        Assert.Equal("2001", CStr(Sql("Select Item From GL Where Acccode='1101' And Credit>0")))
        Assert.Equal("2002", CStr(Sql("Select Item From GL Where Acccode='2101' And Credit>0")))
    End Sub

    <Fact>
    Public Sub ATickedBoxIsDrawnTickedWhenAnotherCellIsCurrent()
        Ui(Sub()
               Dim f As Frm_gjtemp = Open()
               f.ComboPostdata.SelectedIndex = 2
               TickCell(f.GridControl, 0, "Postdata")
               ' Making a cell of row 1 current means row 0 is drawn as a plain cell, not the
               ' current one.
               ClickCell(f.GridControl, 1, "Description1")
               Dim g As DataGridView = Cells(f.GridControl)
               Dim col As Integer = g.Columns("Postdata").Index
               Dim ticked As Rectangle = g.GetCellDisplayRectangle(col, 0, False), unticked As Rectangle = g.GetCellDisplayRectangle(col, 1, False)
               Using shot As New Bitmap(g.Width, g.Height)
                   g.DrawToBitmap(shot, New Rectangle(0, 0, g.Width, g.Height))
                   ' The tick is the dark strokes inside the box.
                   Dim dark = Function(r As Rectangle) Enumerable.Range(0, r.Width * r.Height).Count(Function(i) shot.GetPixel(r.X + i Mod r.Width, r.Y + i \ r.Width).GetBrightness() < 0.3)
                   ' The ticked box must show more dark pixels than the unticked one in the same
                   ' column.
                   Assert.True(dark(ticked) > dark(unticked), "the ticked box is drawn as the unticked one")
               End Using
               ' Closed while its database stands: after DrawToBitmap, the next FreshStart would meet a query of it on the dropped database.
               f.Close()
           End Sub)
    End Sub

    <Fact>
    Public Sub ClicksOnTheBoxesAreTakenAtOnceSoF2TransfersBoth()
        Ui(Sub()
               Dim f As Frm_gjtemp = Open()
               f.ComboPostdata.SelectedIndex = 2
               ' Two clicks on the same box cancel out, so each click takes effect at once,
               ' without leaving the cell.
               ClickCell(f.GridControl, 0, "Postdata")
               ClickCell(f.GridControl, 0, "Postdata")
               Assert.Equal("N", f.GridView.GetRowCellValue(0, f.Postdata))
               ' Clicking alone ticks vouchers 3 and 1, and F2 then transfers both.
               ClickCell(f.GridControl, 0, "Postdata")
               ClickCell(f.GridControl, 1, "Postdata")
               Answer(DialogResult.Yes)
               PressKey(f, Keys.F2)
               Assert.Equal("การโอนข้อมูลเสร็จสมบูรณ์", LastMessage())
           End Sub)
        ' Voucher 2 was Y from the start, so it is left out of the check.
        Assert.Equal("1,3", Sql("Select Group_Concat(ID Order By ID) From GJtemphead Where Postdata='Y' And ID<>2"))
    End Sub

    <Fact>
    Public Sub CorrectAVoucherInTheEditorThenDeleteAnother()
        Ui(Sub()
               Dim f As Frm_gjtemp = Open()
               f.ComboPostdata.SelectedIndex = 2
               Dim warnings As New List(Of String)
               ' Runs when Frm_gjedit opens on row 0, voucher 3. A 350 debit against the 300
               ' credit is refused once, and then a matching 350 credit is saved.
               OnDialog(Of Frm_gjedit)(Sub(e)
                                           WaitFor(Function() e.TxtID.Text = "3")
                                           Assert.Equal(300D, e.TxtTotaldabit.Value)
                                           TypeInCell(e.GridControl, 0, "Dabit", "350")
                                           Answer()
                                           PressKey(e, Keys.F2)
                                           warnings.Add(LastMessage())
                                           TypeInCell(e.GridControl, 1, "Credit", "350")
                                           Answer(DialogResult.Yes)
                                           PressKey(e, Keys.F2)
                                       End Sub)
               ' The double-click opens the editor, which the registered action handles.
               DoubleClickRow(f.GridControl, 0)
               Assert.Equal({"จำนวนเงินด้านเดบิตและด้านเครดิตไม่เท่ากัน โปรดตรวจสอบ !"}, warnings.ToArray())
               ' The list shows the corrected total once the editor closes.
               Assert.Equal(350D, CDec(f.GridView.GetRowCellValue(0, f.Totaldabit)))
               ' Row 1 is voucher 1; deleting it removes its lines and leaves voucher 3 as the
               ' only untransferred one.
               f.GridView.FocusedRowHandle = 1
               Answer(DialogResult.Yes)
               f.BtnDeleteItem.PerformClick()
           End Sub)
        Assert.Equal(350D, CDec(Sql("Select Sum(Credit) From GJtempdetail Where ID=3")))
        Assert.Equal(0L, Sql("Select Count(*) From GJtempdetail Where ID=1"))
        Assert.Equal("3", Sql("Select Group_Concat(ID) From GJtemphead Where Postdata='N'"))
    End Sub

    <Fact>
    Public Sub EditorRefusesTwoDebitAndTwoCreditLines()
        ' Voucher 3 gets a second debit and a second credit, four lines in all.
        Sql("Insert Into GJtempdetail (ID,Item,Acccode,Accdes,Accgroup,Acctype,Dabit,Credit) Values (3,1002,'5101','เงินเดือน','5','D',100,0),(3,2002,'2101','เจ้าหนี้','2','C',0,100)")
        Ui(Sub()
               Dim f As Frm_gjtemp = Open()
               f.ComboPostdata.SelectedIndex = 2
               Dim warning As String = ""
               OnDialog(Of Frm_gjedit)(Sub(e)
                                           WaitFor(Function() e.GridView.RowCount = 4)
                                           Answer()
                                           PressKey(e, Keys.F2)
                                           warning = LastMessage()
                                           e.Close()
                                       End Sub)
               ' BtnAdj opens the editor on the four-line voucher 3, whose save is refused with
               ' the warning captured above.
               f.BtnAdj.PerformClick()
               Assert.Equal("กรุณาทำการบันทึกบัญชีแยกรายตัว โปรดตรวจสอบ !", warning)
           End Sub)
    End Sub
End Class
