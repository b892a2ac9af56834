''' <summary>Finds a journal template by its description or its code.</summary>
Public Class Frm_seekmapcode
    Inherits Frm_seekacccode

    Public Sub New()
        Me.Name = "Frm_seekmapcode"
        Me.Text = "ค้นหารหัสผังบัญชี"
        ' Searches Mapcodehead: the name search uses Description1, while the code search, the sort
        ' and the handed-back key all use Mapcode.
        mTable = "Mapcodehead" : mKeyField = "Mapcode" : mNameField = "Description1" : mCodeField = "Mapcode"
        RadioButton1.Text = "ค้นหาจากรายการ"
        RadioButton2.Text = "ค้นหาจากรหัสผังบัญชี"
        ' Replaces the account columns that the base constructor set.
        SetColumns(New String() {"Mapcode", "Description1", "Description2", "Singleacc"},
                   New String() {"รหัสผังบัญชี", "รายการ", "รายการ", "บัญชีเดียว"})
    End Sub

End Class
