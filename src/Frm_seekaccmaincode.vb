''' <summary>Lists the accounts that can be the parent of a new one: the level in myFormParameterStrB, the category in myFormParameterStrC.</summary>
Public Class Frm_seekaccmaincode
    Inherits Frm_seekacccode

    Public Sub New()
        Me.Name = "Frm_seekaccmaincode"
        Me.Text = "ค้นหาเลขบัญชีคุม"

    End Sub

    Protected Overrides Function Condition(ByVal mValues As List(Of Object)) As String
        mValues.Add(Val(myFormParameterStrB))
        mValues.Add(myFormParameterStrC)
        Return " And Acclevel = @p1 And Accgroup = @p2"
    End Function
End Class
