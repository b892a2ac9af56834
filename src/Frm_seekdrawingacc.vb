''' <summary>Lists the accounts of the statements' level, given in LbLevelcal.</summary>
Public Class Frm_seekdrawingacc
    Inherits Frm_seekacccode

    Public Sub New()
        Me.Name = "Frm_seekdrawingacc"
        Me.Text = "ค้นหาเลขที่บัญชี"
        ' A hidden label made in code; Condition reads its Text as the account level.
        LbLevelcal = New Label With {.Name = "LbLevelcal", .Visible = False}
        Controls.Add(LbLevelcal)
    End Sub

    Friend WithEvents LbLevelcal As Label

    Protected Overrides Function Condition(ByVal mValues As List(Of Object)) As String
        ' Blank text adds no condition, so accounts of every level are listed.
        If Trim(LbLevelcal.Text).Length = 0 Then Return ""
        ' Val turns "2" into 2, bound as @p1.
        mValues.Add(Val(LbLevelcal.Text))
        Return " And Acclevel = @p1"
    End Function
End Class
