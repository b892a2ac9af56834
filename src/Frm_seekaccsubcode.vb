''' <summary>Lists the sub-accounts, the only ones a voucher line takes.</summary>
Public Class Frm_seekaccsubcode
    Inherits Frm_seekacccode

    Public Sub New()
        Me.Name = "Frm_seekaccsubcode"
        Me.Text = "ค้นหาเลขที่บัญชีย่อย"

    End Sub

    Protected Overrides Function Condition(ByVal mValues As List(Of Object)) As String
        Return " And Accworktype = 'S'"
    End Function
End Class
