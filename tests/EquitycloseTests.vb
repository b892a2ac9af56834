''' <summary>
''' Feeds the equity-closing form a hand-built GJdetail table through myDsEquityclose. It checks
''' that each line keeps to one side and that OK is refused while debits and credits differ. Once
''' the totals agree, the typed credits are written back into that same table as the form closes.
''' </summary>
<Collection("UI")>
Public Class EquitycloseTests
    Public Sub New()
        FreshStart()
    End Sub

    <Fact>
    Public Sub ProfitShareKeepsOneSidePerLineAndAcceptsOnlyEqualTotals()
        Dim ds As New DataSet
        ' Fill brings GJdetail's columns, and the rows below are added by position in that column
        ' order.
        Using a As New MySql.Data.MySqlClient.MySqlDataAdapter("Select * From GJdetail Where ID=-2", myStrConn)
            a.Fill(ds, "GJdetail")
        End Using
        Dim t As DataTable = ds.Tables("GJdetail")
        ' One debit line of 1000 stands against credits of 1000 and 0, so both totals start at
        ' 1000.
        t.Rows.Add(1, 1001, "3103", "กำไรขาดทุน", "3", "3000", "", "D", "", 1000D, 0D)
        t.Rows.Add(1, 2001, "3101", "ทุน ก", "3", "3000", "", "C", "", 0D, 1000D)
        t.Rows.Add(1, 2002, "3104", "ทุน ข", "3", "3000", "", "C", "", 0D, 0D)
        myDsEquityclose = ds
        Ui(Sub()
               Dim f As New Frm_equityclose With {.mRowsedit = 0}
               f.Show()
               Assert.Equal(1000D, f.TxtTotaldabit.Value)
               Dim g As DataGridView = Cells(f.GridControl)
               g.CurrentCell = g.Rows(0).Cells(g.Columns.Cast(Of DataGridViewColumn).First(Function(c) c.DataPropertyName = "Dabit").Index)
               Assert.False(g.BeginEdit(True))
               TypeInCell(f.GridControl, 1, "Dabit", "50")
               Assert.Equal(0D, CDec(f.GridView.GetRowCellValue(1, f.GridView.Columns("Dabit"))))
               TypeInCell(f.GridControl, 1, "Credit", "600")
               Answer()
               f.BtnOk.PerformClick()
               Assert.Equal("จำนวนเงินด้านเดบิตและด้านเครดิตไม่เท่ากัน โปรดตรวจสอบ !", LastMessage())
               Assert.Equal(1000D, CDec(myDsEquityclose.Tables("GJdetail").Rows(1)("Credit")))
               ' With leave:=False the 400 is still pending, so F2 must take it itself: credits of
               ' 600 and 400 then match the 1000 debit and the form closes.
               TypeInCell(f.GridControl, 2, "Credit", "400", leave:=False)
               PressKey(f, Keys.F2)
               Assert.False(f.Visible)
           End Sub)
        Assert.Equal(600D, CDec(myDsEquityclose.Tables("GJdetail").Rows(1)("Credit")))
        Assert.Equal(400D, CDec(myDsEquityclose.Tables("GJdetail").Rows(2)("Credit")))
    End Sub
End Class
