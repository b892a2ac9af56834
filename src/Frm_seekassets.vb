''' <summary>Lists the asset accounts (category 1), the only ones a depreciation pair takes.</summary>
Public Class Frm_seekassets
    Inherits Frm_seekacccode

    Public Sub New()
        Me.Name = "Frm_seekassets"
        Me.Text = "ค้นหาเลขที่บัญชีสินทรัพย์"

    End Sub

    Protected Overrides Function Condition(ByVal mValues As List(Of Object)) As String
        Return " And Accgroup = '1'"
    End Function
End Class
