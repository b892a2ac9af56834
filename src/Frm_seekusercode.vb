''' <summary>Finds a user by name or by user code.</summary>
Public Class Frm_seekusercode
    Inherits Frm_seekacccode

    Public Sub New()
        Me.Name = "Frm_seekusercode"
        Me.Text = "ค้นหารหัสผู้ใช้งาน"
        ' Searches the Usercode table: the name search uses Username, while the code search, the
        ' sort and the handed-back key all use Usercode.
        mTable = "Usercode" : mKeyField = "Usercode" : mNameField = "Username" : mCodeField = "Usercode"
        RadioButton1.Text = "ค้นหาจากชื่อ"
        RadioButton2.Text = "ค้นหาจากรหัสผู้ใช้งาน"
        ' Replaces the account columns that the base constructor set.
        SetColumns(New String() {"Usercode", "Username", "Depart", "Positions"},
                   New String() {"รหัสผู้ใช้งาน", "ชื่อ", "แผนก", "ตำแหน่ง"})
    End Sub

End Class
