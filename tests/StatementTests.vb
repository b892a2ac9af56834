Imports Stimulsoft.Report

<Collection("UI")>
Public Class StatementTests
    Public Sub New()
        FreshStart()
        Seed.Accounts()
        Sql("Update Company Set Levelcalc=2, Datebegin='2026-01-01', Drawingacc='3102'")
        StartProgram()
        Seed.Postings()
    End Sub

    ''' <summary>
    ''' Drives the report form the way a user would: it picks the radio button numbered by kind,
    ''' sets the end date and presses F5. If that raises a message, the last message text is
    ''' returned. Otherwise it returns every row of the report's GL table, with fields joined by "|"
    ''' and rows by NewLine. The result is set inside the UI closure and read after Ui returns.
    ''' </summary>
    Private Shared Function Statement(ByVal kind As Integer, ByVal endDate As Date) As String
        Dim result As String = ""
        Ui(Sub()
               Dim f As Frm_repglmoney = OpenFromMain(Of Frm_repglmoney)(MainWindow().BtnRepglmoney)
               CType(f.GroupBoxConditionhead.Controls("RadioButton" & kind), RadioButton).Checked = True
               f.TxtEndday.DateTime = endDate
               CloseReports()
               Answer()
               PressKey(f, Keys.F5)
               ' A message takes precedence over any report data, so a run that raises a message
               ' returns only its text.
               If Messages.Count > 0 Then
                   result = LastMessage()
               Else
                   Dim t As DataTable = LastReport().Data.Tables("GL")
                   Dim rows As New List(Of String)
                   For Each r As DataRow In t.Rows
                       ' Convert.ToString turns DBNull into an empty string, which gives the empty
                       ' fields such as "||||" in the expected rows.
                       rows.Add(String.Join("|", r.ItemArray.Select(Function(x) Convert.ToString(x))))
                   Next
                   result = String.Join(Environment.NewLine, rows)
               End If
               f.Close()
           End Sub)
        Return result
    End Function

    ''' <summary>
    ''' Adds one balanced voucher under ID 9 on 2026-03-09: 9000 debit to 5101 and 9000 credit to
    ''' 1101. The extra expense turns the 2500 profit into 2500 - 9000 = -6500, a loss of 6500.
    ''' </summary>
    Private Shared Sub MoreExpense()
        Sql("Insert Into GL (ID,Item,Days,Acccode,Accgroup,Acctype,Booksrc,Beginacc,Dabit,Credit) Values " &
            "(9,1001,'2026-03-09','5101','5','D','GJ','T',9000,0),(9,2001,'2026-03-09','1101','1','C','GJ','T',0,9000)")
    End Sub

    <Fact>
    Public Sub IncomeStatementsShowNetProfitOrNetLossAndNothingBeforeThePeriod()
        ' Rows are joined with NewLine but split on vbLf, so each line keeps a trailing carriage
        ' return, which Trim removes.
        Dim lines As String() = Statement(1, New Date(2026, 3, 31)).Split(CChar(vbLf))
        Assert.Equal("5101|เงินเดือน|5|2000.00|4101|รายได้ค่าบริการ|4|5000.00", lines(0).Trim())
        Assert.Equal("9999|กำไรสุทธิ|6|2500.00||||0", lines(2).Trim())
        Assert.EndsWith("9999|กำไรสุทธิ|9|0|2500.00", Statement(2, New Date(2026, 3, 31)))
        ' 2025-12-31 falls before the Datebegin set in the constructor, so this run yields a
        ' message rather than rows.
        Assert.Equal("ไม่พบข้อมูล โปรดตรวจสอบ !", Statement(1, New Date(2025, 12, 31)))
        MoreExpense()
        Assert.EndsWith("9999|ขาดทุนสุทธิ|6|6500.00", Statement(1, New Date(2026, 3, 31)))
        Assert.EndsWith("9999|ขาดทุนสุทธิ|9|0|6500.00", Statement(2, New Date(2026, 3, 31)))
    End Sub

    <Fact>
    Public Sub BalanceSheetsNetDepreciationAndDrawingsAndCarryTheResult()
        Assert.Equal("0|1101|เงินสด|1|0|9000.00|0|3101|ทุน|3|10000.00|0|1", Statement(3, New Date(2026, 3, 31)).Split(CChar(vbLf))(0).Trim())
        ' Pairs account 1201 with 1202. Afterwards 1202 appears on the balance sheet with 500 and
        ' 2500 on its row.
        Sql("Insert Into Depreciation Values (1,'1201','อุปกรณ์','1','1202','ค่าเสื่อมราคาสะสมอุปกรณ์','1')")
        MoreExpense()
        Dim account As String() = Statement(3, New Date(2026, 3, 31)).Split(CChar(vbLf))
        Assert.Equal("1|1202|ค่าเสื่อมราคาสะสมอุปกรณ์|1|500.00|2500.00|3|9999|ขาดทุนสุทธิ|3|6500.00|0|3", account(1).Trim())
        ' 3102 is the Drawingacc set in the constructor.
        Assert.Equal("3||||0|0|0|3102|ถอนใช้ส่วนตัว|3|1000.00|2500.00|3", account(3).Trim())
        Dim report As String() = Statement(4, New Date(2026, 3, 31)).Split(CChar(vbLf))
        Assert.Equal("1|1202|ค่าเสื่อมราคาสะสมอุปกรณ์|1|500.00|2500.00|3", report(1).Trim())
        Assert.Equal("4|3102|ถอนใช้ส่วนตัว|3|1000.00|2500.00|3", report(5).Trim())
    End Sub
End Class
