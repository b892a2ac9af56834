Partial Public Class Frm_closeacc
    Inherits System.Windows.Forms.Form

    ''' <summary>The period close: written with the period-close issue.</summary>
    Private Sub Closeacc()
    End Sub
End Class
