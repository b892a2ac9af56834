' Puts the form's controls into one display state whenever a report option changes, and closes the
' form from the toolbar exit button. The four radio-button handlers do the same thing: show the
' end-day label and hide the progress bar.
Partial Public Class Frm_repglmoney
    Inherits System.Windows.Forms.Form

    Private Sub ToolStripExit_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' CheckedChanged fires when a button is checked and when it is unchecked, so one switch
    ''' between options runs two of these handlers, both with the same result.
    ''' </summary>
    Private Sub RadioButton1_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles RadioButton1.CheckedChanged
        LbEndday.Visible = True
        LbEndday.Visible = True
        ' Hides the progress bar so no old progress stays on screen after a different option is
        ' picked.
        ProgressBar.Visible = False
    End Sub

    Private Sub RadioButton2_CheckedChanged_1(sender As System.Object, e As System.EventArgs) Handles RadioButton2.CheckedChanged


        LbEndday.Visible = True


        LbEndday.Visible = True
        ProgressBar.Visible = False
    End Sub

    Private Sub RadioButton3_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles RadioButton3.CheckedChanged
        LbEndday.Visible = True
        LbEndday.Visible = True
        ProgressBar.Visible = False
    End Sub

    ''' <summary>
    ''' Matches the other three handlers. An edit to one must be copied to all four, or the display
    ''' will depend on which option was picked.
    ''' </summary>
    Private Sub RadioButton4_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles RadioButton4.CheckedChanged
        LbEndday.Visible = True
        LbEndday.Visible = True
        ProgressBar.Visible = False

    End Sub

End Class
