Imports DevComponents.DotNetBar.Rendering

<Collection("UI")>
Public Class StartTests
    Public Sub New()
        FreshStart()
    End Sub

    <Fact>
    Public Sub StartLoadsCompanyAndEveryFormOpensFromTheMainWindow()
        ' The company name is already loaded by FreshStart before any form opens.
        Assert.Equal("บริษัท ตัวอย่าง จำกัด", myCompanyName)
        Ui(Sub()
               Dim main As Frm_main = MainWindow()
               Answer()
               ' The second round opens each form with the language file the first round wrote.
               For Each entry As Button In {main.BtnCompany, main.BtnUsercode, main.BtnAcccode, main.BtnDepreciation, main.BtnMapdrawing,
                                            main.BtnMapcode, main.BtnGj, main.BtnGjtemp, main.BtnCloseacc, main.BtnRepglmoney,
                                            main.BtnCompany, main.BtnUsercode, main.BtnAcccode, main.BtnDepreciation, main.BtnMapdrawing,
                                            main.BtnMapcode, main.BtnGj, main.BtnGjtemp, main.BtnCloseacc, main.BtnRepglmoney}
                   ' The new form is taken as the last in OpenForms; the count must grow and the
                   ' form must be visible, and the button text names any failure.
                   Dim before As Integer = Application.OpenForms.Count
                   entry.PerformClick()
                   Dim opened As Form = Application.OpenForms(Application.OpenForms.Count - 1)
                   Assert.True(Application.OpenForms.Count > before, entry.Text)
                   Assert.True(opened.Visible, entry.Text)
                   opened.Close()
               Next
               ' None of the twenty opens may raise a message box.
               Assert.Empty(Messages)
           End Sub)
    End Sub

    <Fact>
    Public Sub CompanySaveWritesTheRowUpdatesTheGlobalsAndRecoloursTheMainWindow()
        Ui(Sub()
               Dim main As Frm_main = MainWindow()
               Dim f As Frm_company = OpenFromMain(Of Frm_company)(main.BtnCompany)
               Assert.Equal("บริษัท ตัวอย่าง จำกัด", f.TxtCompanyname.Text)
               f.TxtCompanyname.Text = "ห้างหุ้นส่วน ทดสอบ"
               ' Index 0 is saved as Formcolor 1 and repaints the main ribbon in the black scheme.
               f.ComboFormcolor.SelectedIndex = 0
               Answer(DialogResult.Yes)
               f.ToolStripSave.PerformClick()
               Assert.Equal(eOffice2007ColorScheme.Black, main.MainRibbonControl.Office2007ColorTable)
           End Sub)
        ' The new name reaches both the Company table and the shared myCompanyName global.
        Assert.Equal("ห้างหุ้นส่วน ทดสอบ", Sql("Select Companyname From Company"))
        Assert.Equal("1", Sql("Select Formcolor From Company"))
        Assert.Equal("ห้างหุ้นส่วน ทดสอบ", myCompanyName)
    End Sub
End Class
