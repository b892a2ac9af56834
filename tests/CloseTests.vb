Imports System.IO

<Collection("UI")>
Public Class CloseTests
    ''' <summary>
    ''' Next-period database, typed into TxtDBName and later expected in DatabaseOption.txt.
    ''' </summary>
    Private Const NextDatabase As String = "beldelia_test_next"

    Public Sub New()
        FreshStart()
        ' Dropped first so the close always starts without a next-period database.
        Sql("Drop Database If Exists " & NextDatabase)
        Seed.Accounts()
        ' A second capital and drawing pair, 3104 and 3105, is added and mapped in Mapdrawing, so
        ' the equity close has two capital rows to fill.
        Sql("Insert Into Acccode (Acccode,Accdes,Accgroup,Acclevel,Accworktype,Accmaincode,Accmaindes) Values ('3104','ทุน ข','3',2,'S','3000',''),('3105','ถอนใช้ส่วนตัว ข','3',2,'S','3000','')")
        Sql("Insert Into Mapdrawing Values (1,'3101','ทุน','3','3102','ถอนใช้ส่วนตัว','3'),(2,'3104','ทุน ข','3','3105','ถอนใช้ส่วนตัว ข','3')")
        ' The period begins 2026-01-01; profit, equity and drawing close to 3103, 3101 and 3102.
        Sql("Update Company Set Levelcalc=2, Datebegin='2026-01-01', Profitclose='3103', Equityclose='3101', Drawingacc='3102'")
        Seed.Postings()
        StartProgram()
    End Sub

    ''' <summary>
    ''' Month index 2 is March and 2569 is the Buddhist-era year for 2026, so the close ends on 31
    ''' March 2026 and the restart expects a new period from 1 April 2026.
    ''' </summary>
    Private Shared Function OpenClose() As Frm_closeacc
        Dim f As Frm_closeacc = OpenFromMain(Of Frm_closeacc)(MainWindow().BtnCloseacc)
        f.ComboMonth.SelectedIndex = 2
        f.TxtYear.Text = "2569"
        Return f
    End Function

    <Fact>
    Public Sub CloseSharesTheProfitCarriesTheBalancesAndTheNextStartOpensTheNewPeriod()
        Dim shares As New List(Of String)
        Ui(Sub()
               Dim f As Frm_closeacc = OpenClose()
               ' F5 before any processing and F2 without a database name must both stop with a
               ' warning.
               Answer()
               PressKey(f, Keys.F5)
               Assert.Equal("ไม่มีการประมวลผล โปรดตรวจสอบ !", LastMessage())
               PressKey(f, Keys.F2)
               Assert.Equal("ไม่มีการป้อนชื่อฐานข้อมูลโปรดตรวจสอบ !", LastMessage())
               f.TxtDBName.Text = NextDatabase
               Answer(DialogResult.Yes, DialogResult.OK, DialogResult.OK)
               ' Crediting only 1500 to the first capital row leaves the split unbalanced and the
               ' dialog warns; adding 1000 on the second row lets OK succeed.
               OnDialog(Of Frm_equityclose)(Sub(q)
                                                TypeInCell(q.GridControl, 1, "Credit", "1500")
                                                q.BtnOk.PerformClick()
                                                shares.Add(LastMessage())
                                                TypeInCell(q.GridControl, 2, "Credit", "1000")
                                                q.BtnOk.PerformClick()
                                            End Sub)
               f.ToolStripCalc.PerformClick()
               shares.Add(LastMessage())
               PressKey(f, Keys.F5)
               Dim tb As DataTable = LastReport().Data.Tables("GL")
               ' After the close, the report's GL table holds no category above 3, and 3101
               ' carries 10500 in total credit.
               Assert.DoesNotContain(tb.Rows.Cast(Of DataRow), Function(r) r("Accgroup") > "3")
               Assert.Equal(10500D, CDec(tb.Select("Acccode='3101'")(0)("TotalCredit")))
               PressKey(f, Keys.F6)
               Assert.StartsWith("Designer", Application.OpenForms.Cast(Of Form).Last(Function(x) TypeOf x.Tag Is Stimulsoft.Report.StiReport).Text)
           End Sub)
        Assert.Equal({"จำนวนเงินด้านเดบิตและด้านเครดิตไม่เท่ากัน โปรดตรวจสอบ !", "ประมวลผลสำเร็จ"}, shares.ToArray())
        ' Outside the closing rows with ID -1, the revenue, expense, drawing and profit accounts
        ' net to zero.
        Assert.Equal(0D, CDec(Sql("Select Sum(Dabit)-Sum(Credit) From GL Where Acccode In ('4101','5101','5102','3102','3103') And ID<>-1")))
        ' The 1000 typed for the second capital row lands as a closing credit on 3104.
        Assert.Equal(1000D, CDec(Sql("Select Credit From GL Where ID=-1 And Acccode='3104'")))
        ' The fourth line of DatabaseOption.txt now names the new database.
        Assert.Equal(NextDatabase, File.ReadAllLines(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "DatabaseOption.txt"))(3))

        StartProgram()
        Assert.Equal(New Date(2026, 4, 1), myDatebegin)
        ' The restarted program is in the new period, and its first journal header is marked B.
        Assert.Equal("B", Sql("Select Beginacc From GJhead Where ID=1"))
        Ui(Sub()
               Dim r As Frm_repglmoney = OpenFromMain(Of Frm_repglmoney)(MainWindow().BtnRepglmoney)
               r.RadioButton3.Checked = True
               r.TxtEndday.DateTime = New Date(2026, 4, 30)
               PressKey(r, Keys.F5)
               Dim bs As DataTable = LastReport().Data.Tables("GL")
               ' From index 1 and from index 7, each row holds code, name, category, zero and
               ' amount; cash shows 9000 and the capitals 10500 and 1000.
               Assert.Equal("1101|เงินสด|1|0|9000.00", String.Join("|", bs.Rows(0).ItemArray.Skip(1).Take(5)))
               ' Capital brought forward stands in the opening column.
               Assert.Equal("3101|ทุน|3|0|10500.00", String.Join("|", bs.Rows(0).ItemArray.Skip(7).Take(5)))
               Assert.Equal("3104|ทุน ข|3|0|1000.00", String.Join("|", bs.Rows(1).ItemArray.Skip(7).Take(5)))
           End Sub)
    End Sub

    <Fact>
    Public Sub ChecksComeBeforeAnythingIsWrittenAndClearResetsThePeriod()
        Sql("Update Company Set Profitclose=''")
        StartProgram()
        Ui(Sub()
               Dim f As Frm_closeacc = OpenClose()
               f.TxtDBName.Text = NextDatabase
               Answer()
               PressKey(f, Keys.F2)
               ' An empty Profitclose must stop F2 before anything is written.
               Assert.Equal("ไม่มีการป้อนเลขที่บัญชีกำไรขาดทุน โปรดตรวจสอบ !", LastMessage())
               ' A GL row with ID -1 on the closing date makes F2 report the period as already
               ' processed; myProfitclose is set directly so the profit check passes and this
               ' second check is reached.
               Sql("Insert Into GL (ID,Days,Acccode) Values (-1,'2026-03-31','1101')")
               myProfitclose = "3103"
               PressKey(f, Keys.F2)
               Assert.Equal("มีการประมวผลเรียบร้อยแล้ว โปรดตรวจสอบ !", LastMessage())
               Assert.False(f.TxtDBPath.Visible)
               ' Database type is 0 only while F4 runs and is then restored to 2; the clear
               ' empties the name and shows a visible path ending in Data.
               myDatabasetype = 0
               PressKey(f, Keys.F4)
               myDatabasetype = 2
               Assert.Equal("", f.TxtDBName.Text)
               Assert.EndsWith("Data", f.TxtDBPath.Text)
               Assert.True(f.TxtDBPath.Visible)
               ' Closing the file dialog without a choice leaves the path unchanged.
               OnDialogNamed("DialogForm", Sub(d) d.Close())
               f.BtnOpenfile.PerformClick()
               Assert.EndsWith("Data", f.TxtDBPath.Text)
           End Sub)
        ' None of the stopped attempts wrote a journal header marked C.
        Assert.Equal(0L, Sql("Select Count(*) From GJhead Where Beginacc='C'"))
    End Sub
End Class
