''' <summary>
''' Checks that each seek dialog lists only the accounts its calling form accepts and writes the
''' chosen row back into that form. Each dialog is handled by a callback registered with OnDialog
''' before the button that opens it. Inside the callback, Listed runs a name search and records the
''' first-column keys, and a double-clicked row returns the pick. The recorded lists are compared
''' after the UI pass. The constructor adds a RENT template and one user so that the journal and
''' user dialogs have something to find.
''' </summary>
<Collection("UI")>
Public Class SeekTests
    Public Sub New()
        FreshStart()
        Seed.Accounts()
        Sql("Insert Into Mapcodehead Values ('RENT','จ่ายค่าเช่า','','N')")
        Sql("Insert Into Mapcodedetail Values ('RENT','5102','ค่าเช่า','5','5000','ค่าใช้จ่าย','D'),('RENT','1101','เงินสด','1','1000','สินทรัพย์','C')")
        Sql("Insert Into Usercode (Usercode,Username) Values ('U01','สมชาย ใจดี')")
    End Sub

    ''' <summary>The keys the dialog lists for a search by name.</summary>
    Private Shared Function Listed(ByVal s As Frm_seekacccode, ByVal text As String) As String
        ' F7 runs the name search; the keys come from the first grid column joined by commas, so
        ' no match gives an empty string.
        s.RadioButton1.Checked = True
        s.TxtSeek.Text = text
        PressKey(s, System.Windows.Forms.Keys.F7)
        Dim keys As New List(Of String)
        For i As Integer = 0 To s.GridView.RowCount - 1
            keys.Add(s.GridView.GetRowCellValue(i, s.GridView.Columns(0)).ToString)
        Next
        Return String.Join(",", keys)
    End Function

    <Fact>
    Public Sub AccountDialogsListWhatTheirCallerAcceptsAndHandTheirPickBack()
        Dim lists As New List(Of String)
        Ui(Sub()
               Dim f As Frm_acccode = OpenFromMain(Of Frm_acccode)(MainWindow().BtnAcccode)
               OnDialog(Of Frm_seekacccode)(Sub(s)
                                                ' The unmatched name gives an empty list, the money
                                                ' search lists 1101, 1102 and 5101, and row 1 puts
                                                ' 1102 into the form in edit mode.
                                                lists.Add(Listed(s, "ไม่มีชื่อนี้"))
                                                lists.Add(Listed(s, "เงิน"))
                                                DoubleClickRow(s.GridControl, 1)
                                            End Sub)
               f.BtnSeekacccode.PerformClick()
               Assert.Equal("1102", f.TxtAcccode.Text)
               Assert.Equal("E", ChkMode(f.Text))
               PressKey(f, Keys.F4)
               ' With level 2 set, an empty search in the parent-code dialog lists just 1000.
               f.TxtAcclevel.Value = 2
               OnDialog(Of Frm_seekaccmaincode)(Sub(s)
                                                    lists.Add(Listed(s, ""))
                                                    DoubleClickRow(s.GridControl, 0)
                                                End Sub)
               f.BtnSeekaccmaincode.PerformClick()
               Assert.Equal("สินทรัพย์", f.TxtAccmaindes.Text)

               Dim c As Frm_company = OpenFromMain(Of Frm_company)(MainWindow().BtnCompany)
               ' With the company level at 2, the drawings search lists only 3102, and the owner
               ' dialog lists 3101 to 3103, of which row 2, 3103, is picked.
               c.TxtLevelcalc.Value = 2
               OnDialog(Of Frm_seekdrawingacc)(Sub(s)
                                                   lists.Add(Listed(s, "ถอน"))
                                                   DoubleClickRow(s.GridControl, 0)
                                               End Sub)
               c.BtnSeekacccode.PerformClick()
               OnDialog(Of Frm_seekowner)(Sub(s)
                                              lists.Add(Listed(s, ""))
                                              DoubleClickRow(s.GridControl, 2)
                                          End Sub)
               c.BtnSeekprofitclose.PerformClick()
               ' Searching by code picks 3101 for the equity closing box.
               OnDialog(Of Frm_seekdrawingacc)(Sub(s) PickInSeek(s, "3101"))
               c.BtnSeekequityclose.PerformClick()
               Assert.Equal("3102", c.TxtDrawingacc.Text)
               Assert.Equal("3103", c.TxtProfitclose.Text)
               Assert.Equal("3101", c.TxtEquityclose.Text)
           End Sub)
        Assert.Equal({"", "1101,1102,5101", "1000", "3102", "3101,3102,3103"}, lists.ToArray())
    End Sub

    <Fact>
    Public Sub JournalTemplateAndUserDialogsFillTheirCaller()
        Ui(Sub()
               Dim f As Frm_gj = OpenFromMain(Of Frm_gj)(MainWindow().BtnGj)
               ' Picking a template fills the grid with its lines, 5102 first; F4 then clears the
               ' grid before one account is chosen through the cell button.
               OnDialog(Of Frm_seekmapcode)(Sub(s) PickInSeek(s, "RENT"))
               f.BtnSeekmapcode.PerformClick()
               Assert.Equal("5102", f.GridView.GetRowCellValue(0, f.GridView.Columns("Acccode")))
               PressKey(f, Keys.F4)
               OnDialog(Of Frm_seekaccsubcode)(Sub(s) PickInSeek(s, "5101"))
               PressCellButton(f.GridControl, 0, "Acccode")
               Assert.Equal("เงินเดือน", f.GridView.GetRowCellValue(0, f.GridView.Columns("Accdes")))

               Dim u As Frm_usercode = OpenFromMain(Of Frm_usercode)(MainWindow().BtnUsercode)
               OnDialog(Of Frm_seekusercode)(Sub(s) PickInSeek(s, "U01"))
               u.BtnSeek.PerformClick()
               Assert.Equal("สมชาย ใจดี", u.TxtUsername.Text)
           End Sub)
    End Sub
End Class
