''' <summary>Finds a journal voucher by its description or its ID.</summary>
Public Class Frm_seekgj
    Inherits Frm_seekacccode

    Public Sub New()
        Me.Name = "Frm_seekgj"
        Me.Text = "ค้นหาสมุดรายวันทั่วไป"
        ' Searches GJhead: the name search uses Description1, while the code search, the sort and
        ' the handed-back key all use ID.
        mTable = "GJhead" : mKeyField = "ID" : mNameField = "Description1" : mCodeField = "ID"
        RadioButton1.Text = "ค้นหาจากคำอธิบาย"
        RadioButton2.Text = "ค้นหาจากเลขที่อ้างอิง"
        ' Replaces the account columns set by the base constructor.
        SetColumns(New String() {"ID", "Days", "Description1", "Mapcode", "Totaldabit"},
                   New String() {"เลขที่อ้างอิง", "วันที่", "คำอธิบาย", "รหัสผังบัญชี", "จำนวนเงิน"})
    End Sub

End Class
