Imports System.IO

<Collection("UI")>
Public Class LanguageTests
    Public Sub New()
        FreshStart()
    End Sub

    ''' <summary>
    ''' Builds the path of a form's language file: a Language folder under the run's base directory,
    ''' named after the form with a .ns extension, so Frm_gj gives Language\Frm_gj.ns.
    ''' </summary>
    Private Shared Function LanguageFile(ByVal form As String) As String
        Return Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Language", form & ".ns")
    End Function

    <Fact>
    Public Sub OpeningAFormWritesItsFileOnceAndTheFormKeepsItsTextsAndLists()
        ' Captured inside the UI callback so the first file contents can be compared after the
        ' form has been reopened.
        Dim first As String = ""
        Ui(Sub()
               Dim f As Frm_gj = OpenFromMain(Of Frm_gj)(MainWindow().BtnGj)
               first = File.ReadAllText(LanguageFile("Frm_gj"))
               f.Close()
               ' Reopening loads the file the first open wrote; the combo, caption and title
               ' checks confirm the form still gets its texts and lists from it.
               f = OpenFromMain(Of Frm_gj)(MainWindow().BtnGj)
               Assert.Equal(4, f.ComboBeginacc.Items.Count)
               Assert.Equal("T", Mid(f.ComboBeginacc.Text, 1, 1))
               Assert.Equal("เลขบัญชี", f.GridView.Columns("Acccode").Caption)
               Assert.StartsWith("สมุดรายวันทั่วไป", f.Text)
           End Sub)
        Assert.Contains("CMB,ComboBeginacc,1,B", first)
        Assert.Contains("GRDGL,", first)
        Assert.Contains("TST,ToolStripSave,", first)
        ' Equality with the first read shows the second open left the file as it was.
        Assert.Equal(first, File.ReadAllText(LanguageFile("Frm_gj")))
    End Sub

    <Fact>
    Public Sub TheEditorChangesALabelAndAMessageForTheNextLoad()
        Ui(Sub()
               Dim f As Frm_gj = OpenFromMain(Of Frm_gj)(MainWindow().BtnGj)
               ' The handler is registered before Ctrl+L opens the editor; it replaces the LbID
               ' line in place, appends a new MSG line and saves.
               OnDialog(Of Frm_language)(Sub(l)
                                             Dim lines As List(Of String) = l.TxtLanguage.Lines.ToList()
                                             Dim i As Integer = lines.FindIndex(Function(x) x.StartsWith("LAB,LbID,"))
                                             lines(i) = "LAB,LbID,Voucher no."
                                             lines.Add("MSG,WAN2,No lines, please check!")
                                             l.TxtLanguage.Lines = lines.ToArray()
                                             l.ToolStripSave.PerformClick()
                                         End Sub)
               PressKey(f, Keys.Control Or Keys.L)
               f.Close()
               f = OpenFromMain(Of Frm_gj)(MainWindow().BtnGj)
               Assert.Equal("Voucher no.", f.LbID.Text)
               ' The reply is set before F2 because the warning appears during that press; its
               ' text is the message just added in the editor.
               Answer()
               PressKey(f, Keys.F2)
               Assert.Equal("No lines, please check!", LastMessage())
           End Sub)
    End Sub
End Class
