Imports Stimulsoft.Report

<Collection("UI")>
Public Class ReportTests
    Public Sub New()
        FreshStart()
    End Sub

    ''' <summary>Prints (F5) and designs (F6) the form's list; returns the rows the report got.</summary>
    Private Shared Function PrintAndDesign(ByVal f As Form, ByVal template As String, ByVal table As String) As Integer
        ' Earlier report windows are closed so that LastReport and the designer lookup below see
        ' only what this call opens.
        CloseReports()
        Answer()
        PressKey(f, Keys.F5)
        Dim r As StiReport = LastReport()
        Assert.EndsWith(template, r.ReportFile)
        Assert.Equal(myCompanyName, r("Companyname"))
        ' Counted from the data the printed report received, before F6 opens the designer.
        Dim rows As Integer = r.Data.Tables(table).Rows.Count
        PressKey(f, Keys.F6)
        ' The designer is found as the last open form whose Tag holds a report.
        Assert.StartsWith("Designer", Application.OpenForms.Cast(Of Form).Last(Function(x) TypeOf x.Tag Is StiReport).Text)
        Assert.Empty(Messages)
        Return rows
    End Function

    <Fact>
    Public Sub ListsPrintAndDesignWithTheirRowsAndAnEmptyListIsNotFound()
        Ui(Sub()
               Dim f As Frm_acccode = OpenFromMain(Of Frm_acccode)(MainWindow().BtnAcccode)
               Answer()
               ' With no accounts, F5 warns that nothing was found, yet F6 still opens a report
               ' whose Acccode table is empty.
               PressKey(f, Keys.F5)
               Assert.Equal("ไม่พบช้อมูล โปรดตรวจสอบ !", LastMessage())
               PressKey(f, Keys.F6)
               Assert.Equal(0, LastReport().Data.Tables("Acccode").Rows.Count)
           End Sub)
        Seed.Accounts()
        Sql("Insert Into Depreciation Values (1,'1201','อุปกรณ์','1','1202','ค่าเสื่อมราคาสะสมอุปกรณ์','1')")
        Sql("Insert Into Mapdrawing Values (1,'3101','ทุน','3','3102','ถอนใช้ส่วนตัว','3')")
        Sql("Insert Into Mapcodehead Values ('RENT','จ่ายค่าเช่า','','Y')")
        Sql("Insert Into Mapcodedetail Values ('RENT','5102','ค่าเช่า','5','5000','ค่าใช้จ่าย','D'),('RENT','1101','เงินสด','1','1000','สินทรัพย์','C')")
        ' One temporary journal with a debit and a credit line, so the temp journal list reports
        ' two rows.
        Sql("Insert Into GJtemphead (ID,Days,Totaldabit,Totalcredit,Postdata) Values (1,CurDate(),100,100,'N')")
        Sql("Insert Into GJtempdetail (ID,Item,Acccode,Acctype,Dabit,Credit) Values (1,1001,'5102','D',100,0),(1,2001,'1101','C',0,100)")
        Sql("Insert Into Usercode (Usercode,Username) Values ('U01','สมชาย'),('U02','สมหญิง')")
        Dim counts As New List(Of Integer)
        Ui(Sub()
               Dim main As Frm_main = MainWindow()
               counts.Add(PrintAndDesign(OpenFromMain(Of Frm_acccode)(main.BtnAcccode), "Rep_Acccode.mrt", "Acccode"))
               counts.Add(PrintAndDesign(OpenFromMain(Of Frm_depreciation)(main.BtnDepreciation), "Rep_Depreciation.mrt", "Srcacccode"))
               counts.Add(PrintAndDesign(OpenFromMain(Of Frm_mapdrawing)(main.BtnMapdrawing), "Rep_mapdrawing.mrt", "Mapdrawing"))
               Dim m As Frm_mapcode = OpenFromMain(Of Frm_mapcode)(main.BtnMapcode)
               m.TxtMapcode.Text = "RENT"
               LeaveControl(m.TxtMapcode)
               ' The template form prints the lines of the code loaded by leaving the box, here
               ' the two RENT lines.
               counts.Add(PrintAndDesign(m, "Rep_Mapcode.mrt", "View_mapcode"))
               counts.Add(PrintAndDesign(OpenFromMain(Of Frm_gjtemp)(main.BtnGjtemp), "Rep_gjtemp.mrt", "View_gjtemp"))
               counts.Add(PrintAndDesign(OpenFromMain(Of Frm_usercode)(main.BtnUsercode), "Rep_usercode.mrt", "Usercode"))
           End Sub)
        ' Expected rows: 12 seeded accounts, one depreciation pair, one drawings pair, two RENT
        ' lines, two temp journal lines and three users.
        Assert.Equal({12, 1, 1, 2, 2, 3}, counts.ToArray())
        Assert.Equal(5L, Sql("Select Count(*) From Logdata Where Action='P'"))
    End Sub

    <Fact>
    Public Sub VoucherPrintsAsJournalReceiptOrPaymentWithTheAmountInWords()
        Seed.Accounts()
        Dim results As New List(Of String)
        Ui(Sub()
               Dim f As Frm_gj = OpenFromMain(Of Frm_gj)(MainWindow().BtnGj)
               TypeInCell(f.GridControl, 0, "Acccode", "1101")
               TypeInCell(f.GridControl, 0, "Dabit", "1250.50")
               TypeInCell(f.GridControl, 1, "Acccode", "4101")
               TypeInCell(f.GridControl, 1, "Credit", "1250.50")
               Answer(DialogResult.Yes)
               PressKey(f, Keys.F2)
               OnDialog(Of Frm_seekgj)(Sub(s) PickInSeek(s, "1"))
               f.BtnSeek.PerformClick()
               ' Print types 0, 1 and 2 select the journal, receipt and payment templates; the
               ' expected results show each voucher carries one line, 4101 on the receipt and 1101
               ' on the payment, while the journal carries both.
               For i As Integer = 0 To 2
                   f.ComboPrinttype.SelectedIndex = i
                   PressKey(f, Keys.F5)
                   Dim r As StiReport = LastReport()
                   Dim lines As DataTable = r.Data.Tables("GJdetail")
                   results.Add(IO.Path.GetFileName(r.ReportFile) & ":" & lines.Rows.Count & ":" & lines.Rows(0)("Acccode") & ":" & r("Thaibaht"))
               Next
               ' Switching the global language makes the same print fill the English amount in
               ' words; it is set back to TH for the prints that follow.
               myLanguage = "EN"
               PressKey(f, Keys.F5)
               results.Add(LastReport()("Engbaht"))
               myLanguage = "TH"
           End Sub)
        Assert.Equal({"Rep_gj.mrt:2:1101:หนึ่งพันสองร้อยห้าสิบบาทห้าสิบสตางค์",
                      "Rep_receiptvoucher.mrt:1:4101:หนึ่งพันสองร้อยห้าสิบบาทห้าสิบสตางค์",
                      "Rep_paymentvoucher.mrt:1:1101:หนึ่งพันสองร้อยห้าสิบบาทห้าสิบสตางค์",
                      "One Thousand Two Hundred Fifty Baht and Fifty Satang"}, results.ToArray())
    End Sub
End Class
