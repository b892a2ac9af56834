' Shows a small dialog that takes one money amount and passes it back to the caller through the
' shared field myFormParameterStrB. On load it prepares and reads this form's language file,
' applies translated texts to the controls, then zeroes and focuses the amount box. The OK button
' stores the amount and closes, while Exit stores zero and closes, so the caller reads the result
' after the dialog has closed. Keyboard handling turns Enter and the arrow keys into Tab moves
' between fields.
Imports System
Imports System.IO
Imports DevExpress.XtraGrid
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Views
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraEditors.Repository
Imports MySql.Data.MySqlClient
Imports DevExpress.XtraEditors.Controls
Imports System.Drawing
Imports System.Windows.Forms.ToolBarButton
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Controls

Public Class Frm_moneygj

    ''' <summary>
    ''' SetLanguage replaces these default texts when the language file has MSG lines with the keys
    ''' WAN, DUP, NFD or ERR.
    ''' </summary>
    Dim mErrorMsg As String = "ไม่สามารถจัดการข้อมูล เนื่องจาก "

    Dim mAddMsg As String = "ต้องการบันทึกข้อมูลนี้หรือไม่ ? "
    Dim mEditMsg As String = "ต้องการแก้ไขข้อมูลนี้หรือไม่ ? "
    Dim mDeleteMsg As String = "ต้องการลบข้อมูลนี้หรือไม่ ? "
    Dim mWarningMsg As String = "ไม่มีการป้อนข้อมูลโปรดตรวจสอบ !"
    Dim mNotFoundMsg As String = "ไม่พบข้อมูล โปรดตรวจสอบ !"
    Dim mDupMsg As String = "ข้อมูลซ้ำ โปรดตรวจสอบ !"

    Dim mChkLoop As Boolean = True

    Public CashConn As Object
    Public CashCmd As Object

    Private Sub Frm_moneygj_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        If e.KeyCode = Keys.Enter Then
            System.Windows.Forms.SendKeys.SendWait("{Tab}")
        ElseIf e.KeyCode = Keys.Down Then
            System.Windows.Forms.SendKeys.SendWait("{Tab}")
        ElseIf e.KeyCode = Keys.Up Then
            System.Windows.Forms.SendKeys.SendWait("+{Tab}")
        ElseIf e.KeyCode = Keys.F2 Then
            SaveData()
        ElseIf e.KeyCode = Keys.F9 Then
            SaveData()
        ElseIf e.Control And e.KeyCode = Keys.L Then
            If myModule.myVersion = "SS" Then Exit Sub
            myModule.myFormParameterStrA = Me.Name
            Dim f As New Frm_language
            f.Location = New Point(129, 101)
            f.ShowDialog()
            f.Dispose()
        End If
    End Sub
    Private Sub Frm_moneygj_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Swallows the Enter character so that only the Tab sent from KeyDown takes effect.
        If e.KeyChar = ChrW(Keys.Enter) Then
            e.Handled = True
        End If
    End Sub

    Private Sub Frm_moneygj_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The language file is created before SetLanguage reads it, and myFormParameterStrA is
        ' cleared because Ctrl+L later reuses it to pass the form name.
        CreateLanguageFileNoGrid(Me, TabControl)

        myFormParameterStrA = ""

        Call SetLanguage()

        Call ClearText()

    End Sub

    Private Sub ClearText()
        TxtMoney.Value = 0.0
        TxtMoney.Focus()
    End Sub

    Private Sub SetLanguage()
        ' The file sits in the Language folder under the startup path and is named after the form.
        ' If it is missing, the default texts stay.
        Dim f As String = Application.StartupPath + "\Language\" + Me.Name + ".ns"
        If Not (System.IO.File.Exists(f)) Then

        Else
            Using fs As StreamReader = System.IO.File.OpenText(f)
                RpPaytype.Items.Clear()

                Dim aLine As String = fs.ReadLine
                While Not IsNothing(aLine)
                    ' Each line is split on commas, and the first field names the kind of control
                    ' or message the line applies to.
                    Dim txt() As String = Split(aLine, ",")
                    Dim objtype As String = Trim(txt(0))

                    If objtype = "LAB" Or _
                        objtype = "BTN" Or _
                        objtype = "CHB" Or _
                        objtype = "TOT" Or _
                        objtype = "GRB" Or objtype = "TAB" Then
                        Call ShowLangText(Me, TabControl, ToolTip, txt)
                    End If
                    If objtype = "RBT" Then
                        Call ShowLangRadio(Me, TabControl, txt)
                    End If
                    If objtype = "CMB" Then
                        Call ShowLangCombo(Me, TabControl, txt)
                    End If
                    If objtype = "FRM" Then
                        Call ShowLangForm(Me, txt)
                    End If
                    If objtype = "TST" Or objtype = "TSP" Then
                        Call ShowLangToolStrip(Me, txt)
                    End If
                    If objtype = "MSG" Then
                        If txt(1) = "WAN" Then mWarningMsg = ShowLangMSG(txt(1), txt)
                        If txt(1) = "DUP" Then mDupMsg = ShowLangMSG(txt(1), txt)
                        If txt(1) = "NFD" Then mNotFoundMsg = ShowLangMSG(txt(1), txt)
                        If txt(1) = "ERR" Then mErrorMsg = ShowLangMSG(txt(1), txt)
                    End If
                    aLine = fs.ReadLine
                    ' Trim returns an empty string at end of file, so this one check stops reading
                    ' both at the first blank line and at end of file.
                    If Trim(aLine).Length = 0 Then
                        Exit While
                    End If
                End While
                fs.Close()
            End Using
        End If
    End Sub
    Private Sub BtnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOk.Click
        Call SaveData()
        Me.Close()
    End Sub
    Private Sub SaveData()
        ' Only stores the amount. F2 and F9 call this without closing, so the dialog stays open
        ' until OK or Exit.
        myFormParameterStrB = (TxtMoney.Value)
    End Sub

    Private Sub BtnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExit.Click
        ExitForm()
    End Sub

    Private Sub ExitForm()
        ' Returning zero lets the caller treat a cancelled dialog as no amount.
        myFormParameterStrB = 0.0
        Me.Close()
    End Sub
End Class
