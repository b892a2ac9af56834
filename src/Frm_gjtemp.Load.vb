' Load handler that runs language setup using the form's tab and grid controls, then the
' permission and clearing routines.
Partial Public Class Frm_gjtemp
    Inherits System.Windows.Forms.Form

    Private Sub Frm_gjtemp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CreateLanguageFileWithGrid(Me, TabControl, GridControl)
        SetLanguage()
        ' The title is read after SetLanguage, so any title change that call makes is kept.
        mFormtext = Me.Text
        CleckPermission()
        ClearText()
    End Sub
End Class
