Partial Public Class Frm_gjedit
    Inherits Form

    Private Sub GridView_KeyDown(sender As Object, e As KeyEventArgs) Handles GridView.KeyDown
        If e.KeyCode = Keys.F2 Then SaveData()
        If e.KeyCode = Keys.F4 Then ClearText() '清空
        If e.KeyCode = Keys.F9 Then Me.Close() '退出
        If e.Control And e.KeyCode = Keys.L Then '切换语言
            If myVersion = "SS" Then Exit Sub '标准版不能换语言
            ' Hold the shared parameter, set it to this form's name while the language dialog is
            ' open, then restore it so Timer_Tick still passes the earlier value to ShowGJ.
            Dim oldParameterStrA As String = myFormParameterStrA
            myFormParameterStrA = Me.Name
            Dim Frm As New Frm_language
            Frm.Location = New Point(129, 101)
            Frm.ShowDialog()
            ' Disposed right after ShowDialog returns, since a modal form is not disposed when
            ' closed.
            Frm.Dispose()
            myFormParameterStrA = oldParameterStrA
        End If
    End Sub
    Private Sub Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer.Tick
        ' Each tick calls ShowGJ again with the shared parameter.
        ShowGJ(myFormParameterStrA)
    End Sub

End Class
