' Routes the form's combo, text-box and grid-keyboard events to posting, map-code loading, save,
' delete, clear, print, close and mode-switch routines.
Partial Public Class Frm_gj
    Inherits System.Windows.Forms.Form

#Region "Combo events"
    Private Sub ComboBeginacc_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBeginacc.SelectedIndexChanged
        ' mChkLoop stays False only while PosttoGL runs, so code that reads it sees False during
        ' that call.
        mChkLoop = False
        PosttoGL()
        mChkLoop = True
    End Sub
    Private Sub TxtMapcode_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtMapcode.Leave
        If Trim(TxtMapcode.Text).Length > 0 Then
            ' The map code loads only when both totals are zero; blank or whitespace-only text
            ' skips it.
            If TxtTotaldabit.Value = 0 And TxtTotalcredit.Value = 0 Then
                ShowMapcode(TxtMapcode.Text)
            End If
        End If
    End Sub
#End Region

#Region "Grid Events"
    Private Sub GridView_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles GridView.KeyDown
        If e.KeyCode = Keys.Enter Then KeyPreview = False
        If e.KeyCode = Keys.F2 Then SaveData()
        If e.KeyCode = Keys.F3 Then DeleteData()
        If e.KeyCode = Keys.F4 Then ClearText()
        ' F5 and F6 both call PrintData and differ only in the code letter passed.
        If e.KeyCode = Keys.F5 Then PrintData("P")
        If e.KeyCode = Keys.F6 Then PrintData("D")
        If e.KeyCode = Keys.F9 Then Me.Close()
        If e.KeyCode = Keys.F12 Then Me.Text = SwitchMode(Me.Text)
        If e.Control = True And e.KeyCode = Keys.L Then
            If myVersion <> "SS" Then
                myFormParameterStrA = Me.Name
                ' The form name goes through the shared myFormParameterStrA before the modal
                ' dialog opens, and the dialog is disposed once it closes.
                Dim myFrmLanguage As New Frm_language
                myFrmLanguage.Location = New System.Drawing.Point(129, 101)
                myFrmLanguage.ShowDialog()
                myFrmLanguage.Dispose()
            End If
        End If
    End Sub
#End Region
End Class
