' Sets up a report form. On load it applies translated captions and messages from a per-form
' language file. It then reads the user's Permission row to disable printing or designing, or to
' close the form. Finally it resets the end-date input. Keyboard shortcuts route to the same
' clear, print, design and close actions as the toolbar. SetLanguage runs before CleckPermission,
' so mErrorMsg already holds its translated text if the permission query fails.
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports MySql.Data.MySqlClient
Partial Public Class Frm_repglmoney
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' mFormtext is captured after SetLanguage, so it holds the caption as set by any FRM entry
    ''' rather than the designer text.
    ''' </summary>
    Private Sub Frm_repglmoney_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Language
        CreateLanguageFileNoGrid(Me, TabControl)
        SetLanguage()
        mFormtext = Me.Text
        ' Check permission
        CleckPermission()
        ' Clear text
        ClearText()
    End Sub
    Private Sub SetLanguage()
        Dim mLanguageFile As String
        ' For example, this gives StartupPath\Language\Frm_repglmoney.ns, with one comma-separated
        ' entry per line whose first field is a type code.
        mLanguageFile = Application.StartupPath & "\Language\" & Name & ".ns"
        ' If no language file  
        If Not System.IO.File.Exists(mLanguageFile) Then
            Exit Sub
        End If
        Dim mString As String
        Dim mArray() As String
        Dim mTypelanguage As String
        Using sr As System.IO.StreamReader = IO.File.OpenText(mLanguageFile)
            mString = sr.ReadLine()
            Do While Not mString Is Nothing
                ' The first field selects the helper that applies the entry. MSG lines also use
                ' the second field as a key.
                mArray = Split(mString, ",")
                mTypelanguage = Trim(mArray(0))
                ' Label, Button, Checkbox, ToolTip, GroupBox , TabPage
                If mTypelanguage = "LAB" Or mTypelanguage = "BTN" Or mTypelanguage = "CHB" Or _
                   mTypelanguage = "TOT" Or mTypelanguage = "GRB" Or mTypelanguage = "TAB" Then
                    ShowLangText(Me, TabControl, ToolTip, mArray)
                End If
                ' RadioButton
                If mTypelanguage = "RBT" Then
                    ShowLangRadio(Me, TabControl, mArray)
                End If
                ' Form
                If mTypelanguage = "FRM" Then
                    ShowLangForm(Me, mArray)
                End If
                ' Toolstrip
                If mTypelanguage = "TST" Or mTypelanguage = "TSP" Then
                    ShowLangToolStrip(Me, mArray)
                End If
                ' Msg
                If mTypelanguage = "MSG" Then
                    ' Each recognised key fills one form-level message field, and unknown keys are
                    ' ignored. Comparison is case-sensitive, so only "Date" matches, not "DATE".
                    If mArray(1) = "WAN1" Then mWarningMsg1 = ShowLangMSG(mArray(1), mArray)
                    If mArray(1) = "WAN2" Then mWarningMsg2 = ShowLangMSG(mArray(1), mArray)
                    If mArray(1) = "DUP" Then mDupMsg = ShowLangMSG(mArray(1), mArray)
                    If mArray(1) = "NFD" Then mNotFoundMsg = ShowLangMSG(mArray(1), mArray)
                    If mArray(1) = "ERR" Then mErrorMsg = ShowLangMSG(mArray(1), mArray)
                    If mArray(1) = "PRO" Then mProfit = ShowLangMSG(mArray(1), mArray)
                    If mArray(1) = "LOS" Then mLoss = ShowLangMSG(mArray(1), mArray)
                    If mArray(1) = "Date" Then mDate = ShowLangMSG(mArray(1), mArray)
                    If mArray(1) = "MON" Then mMonth = ShowLangMSG(mArray(1), mArray)
                    If mArray(1) = "YEAR" Then mYear = ShowLangMSG(mArray(1), mArray)
                End If
                mString = sr.ReadLine()
                ' Reading stops at the first blank line, so entries after it are never applied. At
                ' end of file Trim(Nothing) yields an empty string, which also ends the loop.
                If Trim(mString).Length = 0 Then Exit Do
            Loop
            sr.Close()
        End Using
    End Sub
    Private Sub CleckPermission()
        ' myDatabasetype 0 selects OleDb, 1 selects SQL Server and 2 selects MySQL. Any other
        ' value keeps whatever connection and command objects were already assigned.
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
        Dim mSQLString As String
        mSQLString = ""
        Dim mForm As String = Me.Name
        Try
            With myConn
                If .State = ConnectionState.Open Then .Close()
                .ConnectionString = myStrConn
                .Open()
            End With
            ' User group permission 
            If myDatabasetype = 0 Then
                mSQLString = "Select * From Permission Where Usercode=? "
                mSQLString = mSQLString & "And Formname=?"
            Else
                mSQLString = "Select * From Permission Where Usercode=@Usercode "
                mSQLString = mSQLString & "And Formname=@Formname"
            End If
            With myCmd
                .CommandType = CommandType.Text
                .CommandText = mSQLString
                .Connection = myConn
                .Parameters.AddWithValue("@Usercode", myUserCode)
                .Parameters.AddWithValue("@Formname", mForm)
                mySqldr = .ExecuteReader()
            End With
            ' Only the first matching row is read. With no row, every permission field is left
            ' unset and the toolstrip buttons keep their designed state.
            mySqldr.Read()
            If mySqldr.HasRows = True Then
                mCanopen = mySqldr.Item("Canopen").ToString.ToUpper
                mCanprint = mySqldr.Item("Canprint").ToString.ToUpper
                mCandesign = mySqldr.Item("Candesign").ToString.ToUpper
                If mCanprint = "N" Then ToolStripPrint.Enabled = False
                If mCandesign = "N" Then ToolStripDesign.Enabled = False
                ' BeginInvoke queues Close to run after the Load handler returns, rather than
                ' closing the form while it is still loading.
                If mCanopen = "N" Then
                    myConn.Close()
                    Me.BeginInvoke(New MethodInvoker(AddressOf Me.Close))
                End If
            End If
            myConn.Close()
        Catch ex As Exception
            ' The exception text is shown after the translated ERR prefix.
            MessageBox.Show(mErrorMsg & ex.Message, "Message", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            myConn.Close()
        End Try
    End Sub
    Private Sub ToolStripClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripClear.Click
        ClearText()
    End Sub
    Private Sub ClearText()
        ' Clear  
        LbEndday.Visible = True : TxtEndday.Visible = True : TxtEndday.DateTime = Date.Now
        ProgressBar.Visible = False : ProgressBar.Value = 0
    End Sub
    Private Sub Frm_repglmoney_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Enter and Down move focus to the next control, and Up moves back using Shift+Tab.
        If e.KeyCode = Keys.Enter Then
            SendKeys.SendWait("{Tab}")
        ElseIf e.KeyCode = Keys.Down Then
            SendKeys.SendWait("{Tab}")
        ElseIf e.KeyCode = Keys.Up Then
            SendKeys.SendWait("+{Tab}")

        ElseIf e.KeyCode = Keys.F4 Then
            ClearText()
        ElseIf e.KeyCode = Keys.F5 Then
            ' F5 and F6 check the Enabled state set by the permission check, so the shortcuts
            ' respect the same restrictions as the buttons.
            If ToolStripPrint.Enabled Then PrintData("P")
        ElseIf e.KeyCode = Keys.F6 Then
            If ToolStripDesign.Enabled Then PrintData("D")
        ElseIf e.KeyCode = Keys.F9 Then
            Me.Close()
        ElseIf e.KeyCode = Keys.F12 Then
            Me.Text = SwitchMode(Me.Text)
            'LNG
        ElseIf e.Control And e.KeyCode = Keys.L Then
            ' Ctrl+L opens the language editor for this form, passing the form name through
            ' myFormParameterStrA. It does nothing when myVersion is "SS".
            If myVersion = "SS" Then Exit Sub
            myFormParameterStrA = Me.Name
            Dim FormLanguage As New Frm_language
            FormLanguage.Location = New System.Drawing.Point(129, 101)
            FormLanguage.ShowDialog()
            FormLanguage.Dispose()
        End If
    End Sub
    Private Sub Frm_repglmoney_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' Marks the Enter character as handled, so only the Tab sent in KeyDown takes effect.
        If e.KeyChar = Chr(13) Then e.Handled = True
    End Sub
    Private Sub ToolStripPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripPrint.Click
        ' The toolbar buttons pass the same mode letters that F5 ("P") and F6 ("D") use.
        PrintData("P")
    End Sub
    Private Sub ToolStripDesign_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripDesign.Click
        PrintData("D")
    End Sub
End Class
