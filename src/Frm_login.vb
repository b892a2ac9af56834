Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports MySql.Data.MySqlClient

''' <summary>
''' The login before the main window: admits a user whose password matches and whose usage right
''' (Prguser) is "Y", and sets myUserCode and myUserName.
''' </summary>
Public Class Frm_login
    Inherits System.Windows.Forms.Form

    Friend WithEvents LbUsercode As New Label With {.Text = "รหัสผู้ใช้งาน", .Location = New Point(16, 20), .Size = New Size(100, 20)}
    Friend WithEvents TxtUsercode As New TextBox With {.Location = New Point(120, 18), .Size = New Size(160, 20), .MaxLength = 30}
    Friend WithEvents LbPasswords As New Label With {.Text = "รหัสผ่าน", .Location = New Point(16, 50), .Size = New Size(100, 20)}
    ''' <summary>
    ''' Typed characters are masked with ChrW(42), so the password never shows in clear on screen.
    ''' </summary>
    Friend WithEvents TxtPasswords As New TextBox With {.Location = New Point(120, 48), .Size = New Size(160, 20), .MaxLength = 30, .PasswordChar = ChrW(42)}
    Friend WithEvents BtnOk As New Button With {.Text = "ตกลง", .Location = New Point(120, 84), .Size = New Size(76, 28)}
    ''' <summary>
    ''' With DialogResult set to Cancel, clicking this button closes the dialog and returns Cancel
    ''' without any handler code. As the form's CancelButton, Esc does the same.
    ''' </summary>
    Friend WithEvents BtnExit As New Button With {.Text = "ยกเลิก", .Location = New Point(204, 84), .Size = New Size(76, 28), .DialogResult = DialogResult.Cancel}
    Dim mErrorMsg As String = "ไม่สามารถจัดการข้อมูล เนื่องจาก "
    Dim mWarningMsg As String = "รหัสผู้ใช้งานหรือรหัสผ่านไม่ถูกต้อง โปรดตรวจสอบ !"

    Public Sub New()
        Me.Name = "Frm_login"
        Me.Text = "เข้าสู่ระบบ"
        Me.ClientSize = New Size(300, 128)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterScreen
        ' As AcceptButton, Enter in either text box runs BtnOk_Click, the same as clicking OK.
        Me.AcceptButton = BtnOk
        Me.CancelButton = BtnExit
        Controls.AddRange(New Control() {LbUsercode, TxtUsercode, LbPasswords, TxtPasswords, BtnOk, BtnExit})
    End Sub

    Private Sub BtnOk_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnOk.Click
        ' Fresh provider objects are created for myDatabasetype 0, 1 or 2. Any other value skips
        ' every case, so whatever myConn and myCmd already hold is reused.
        Select Case myDatabasetype
            Case 0
                myConn = New OleDbConnection
                myCmd = New OleDbCommand
            Case 1
                myConn = New SqlConnection
                myCmd = New SqlCommand
            Case 2
                myConn = New MySqlConnection
                myCmd = New MySqlCommand
        End Select
        Try
            With myConn
                ' The connection is closed first because ADO.NET does not allow ConnectionString
                ' to change while a connection is open.
                If .State = ConnectionState.Open Then .Close()
                .ConnectionString = myStrConn
                .Open()
            End With
            With myCmd
                .CommandType = CommandType.Text
                ' Only rows whose Prguser is exactly 'Y' can match, so a correct password for a
                ' user without that right fails the same way as a wrong one.
                .CommandText = "Select * From Usercode Where Usercode=@Usercode And Passwords=@Passwords And Prguser='Y'"
                .Parameters.Clear()
                ' The parameters are added in the order their placeholders appear in the text,
                ' which keeps them aligned for providers that bind by position.
                .Parameters.AddWithValue("@Usercode", TxtUsercode.Text)
                .Parameters.AddWithValue("@Passwords", TxtPasswords.Text)
                .Connection = myConn
                mySqldr = .ExecuteReader
            End With
            ' Read moves to the first row, which is needed before Item can return values. HasRows
            ' then tells whether any row matched. If several rows match, the first one's values
            ' are used.
            mySqldr.Read()
            If mySqldr.HasRows = True Then
                myUserCode = mySqldr.Item("Usercode")
                myUserName = mySqldr.Item("Username")
                ' Setting DialogResult on a modal form closes it and returns OK to the caller,
                ' after myUserCode and myUserName have been filled.
                Me.DialogResult = DialogResult.OK
            Else
                MessageBox.Show(mWarningMsg, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                ' Only the password is cleared, so the user code stays for another try.
                TxtPasswords.Text = ""
            End If
            mySqldr.Close()
            myConn.Close()
        Catch ex As Exception
            MessageBox.Show(mErrorMsg & ex.Message, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            ' The connection is closed here as well, so a failed login does not leave it open.
            myConn.Close()
        End Try
    End Sub
End Class
