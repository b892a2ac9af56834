''' <summary>
''' The main window: the ribbon (recoloured by Frm_company's save) with one entry for each
''' top-level form.
''' </summary>
Public Class Frm_main
    Inherits System.Windows.Forms.Form

    Friend WithEvents MainRibbonControl As New DevComponents.DotNetBar.RibbonControl
    Friend WithEvents BtnCompany As New Button
    Friend WithEvents BtnUsercode As New Button
    Friend WithEvents BtnAcccode As New Button
    Friend WithEvents BtnDepreciation As New Button
    Friend WithEvents BtnMapdrawing As New Button
    Friend WithEvents BtnMapcode As New Button
    Friend WithEvents BtnGj As New Button
    Friend WithEvents BtnGjtemp As New Button
    Friend WithEvents BtnCloseacc As New Button
    Friend WithEvents BtnRepglmoney As New Button

    Public Sub New()
        Me.Name = "Frm_main"
        ' The title is built once in the constructor, so a later change to myCompanyName does not
        ' show until a new Frm_main is created.
        Me.Text = "BeldeLia - " & myCompanyName
        Me.ClientSize = New Size(760, 160)
        Me.StartPosition = FormStartPosition.CenterScreen
        MainRibbonControl.Dock = DockStyle.Fill
        MainRibbonControl.Padding = New Padding(6)
        ' mButtons and mTexts are paired by index: the button at position i gets the text at
        ' position i. Both arrays must keep the same length and order, or the loop below mislabels
        ' buttons or goes out of range.
        Dim mButtons() As Button = {BtnCompany, BtnUsercode, BtnAcccode, BtnDepreciation, BtnMapdrawing, BtnMapcode, BtnGj, BtnGjtemp, BtnCloseacc, BtnRepglmoney}
        Dim mTexts() As String = {"ตั้งค่าเริ่มต้นระบบ", "ผู้ใช้งานโปรแกรม", "เลขที่บัญชี", "ผังบัญชีค่าเสื่อมราคา", "ผังบัญชีถอนใช้ส่วนตัว",
                                  "รหัสผังบัญชี", "สมุดรายวันทั่วไป", "ตรวจสอบรายการโอนข้อมูล", "ปิดงวดบัญชี", "รายงานงบการเงิน"}
        For i As Integer = 0 To mButtons.Length - 1
            mButtons(i).Text = mTexts(i)
            ' Every button gets the same fixed size of 140 by 60 and is added straight into the
            ' ribbon control.
            mButtons(i).Size = New Size(140, 60)
            MainRibbonControl.Controls.Add(mButtons(i))
        Next
        Controls.Add(MainRibbonControl)
        ' myFormcolor "1", "2" and "3" pick the Black, Silver and Blue schemes. Any other value
        ' leaves the ribbon's default colour table.
        If myFormcolor = "1" Then MainRibbonControl.Office2007ColorTable = DevComponents.DotNetBar.Rendering.eOffice2007ColorScheme.Black
        If myFormcolor = "2" Then MainRibbonControl.Office2007ColorTable = DevComponents.DotNetBar.Rendering.eOffice2007ColorScheme.Silver
        If myFormcolor = "3" Then MainRibbonControl.Office2007ColorTable = DevComponents.DotNetBar.Rendering.eOffice2007ColorScheme.Blue
    End Sub

    ''' <summary>
    ''' Forms open modeless through Show. Activate also brings an already visible form to the front,
    ''' which matters for the reused Frm_gjtemp instance.
    ''' </summary>
    Private Sub OpenForm(ByVal f As Form)
        f.Show()
        f.Activate()
    End Sub

    Private Sub BtnCompany_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnCompany.Click
        ' Each click creates a new instance, so repeated clicks can leave several copies of the
        ' same form open at once.
        OpenForm(New Frm_company)
    End Sub

    Private Sub BtnUsercode_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnUsercode.Click
        OpenForm(New Frm_usercode)
    End Sub

    Private Sub BtnAcccode_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnAcccode.Click
        OpenForm(New Frm_acccode)
    End Sub

    Private Sub BtnDepreciation_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnDepreciation.Click
        OpenForm(New Frm_depreciation)
    End Sub

    Private Sub BtnMapdrawing_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnMapdrawing.Click
        OpenForm(New Frm_mapdrawing)
    End Sub

    Private Sub BtnMapcode_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnMapcode.Click
        OpenForm(New Frm_mapcode)
    End Sub

    Private Sub BtnGj_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnGj.Click
        OpenForm(New Frm_gj)
    End Sub

    ' Frm_gjedit restarts Frm_gjtemp.Timer on the default instance, so that is the one shown.
    Private Sub BtnGjtemp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnGjtemp.Click
        ' Repeated clicks show and activate this one instance again instead of opening another
        ' copy.
        OpenForm(Frm_gjtemp)
    End Sub

    Private Sub BtnCloseacc_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnCloseacc.Click
        OpenForm(New Frm_closeacc)
    End Sub

    Private Sub BtnRepglmoney_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnRepglmoney.Click
        OpenForm(New Frm_repglmoney)
    End Sub
End Class
