''' <summary>Lists the owner's-equity accounts (category 3); Lbtype S keeps the sub-accounts only.</summary>
Public Class Frm_seekowner
    Inherits Frm_seekacccode

    Public Sub New()
        Me.Name = "Frm_seekowner"
        Me.Text = "ค้นหาเลขที่บัญชีส่วนของเจ้าของ"
        ' A hidden label made in code; Condition reads its Text.
        Lbtype = New Label With {.Name = "Lbtype", .Visible = False}
        Controls.Add(Lbtype)
    End Sub

    Friend WithEvents Lbtype As Label

    Protected Overrides Function Condition(ByVal mValues As List(Of Object)) As String
        ' Only the exact text "S" adds the sub-account filter; any other text, including empty,
        ' lists every category 3 account.
        If Lbtype.Text = "S" Then Return " And Accgroup = '3' And Accworktype = 'S'"
        Return " And Accgroup = '3'"
    End Function
End Class
