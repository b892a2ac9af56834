' Lets the user search Depreciation records and hands the chosen record's ID back to the calling
' form through the shared myFormParameterStrA. On load it applies the language file, clears the
' inputs and resets myFormParameterStrA, then searches at once if mySeekauto is "Y". SeekData
' picks the connection and adapter classes by mydatabasetype (0 OleDb, 1 SqlClient, 2 MySql), runs
' a two-parameter LIKE query and binds the result to GridControl. Double-clicking a row stores its
' ID and closes the form; F4, F7 and F9 clear, search and close, and Ctrl+L opens the language
' editor.
Imports System.IO

Public Class Frm_seekdepreciation

    ''' <summary>
    ''' Default prefix shown before exception messages in SeekData; SetLanguage replaces it when the
    ''' language file has a MSG line whose second field is ERR.
    ''' </summary>
    Dim mErrorMsg As String = "ไม่สามารถจัดการข้อมูล เนื่องจาก "
    '=============================================================================
    Private Sub Frm_seekdepreciation_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Call CreateLanguageFileWithGrid(Me, TabControl, GridControl)
        Call SetLanguage()

        Call ClearText()
        ' Emptied on load so that closing without a double-click hands back an empty string.
        myFormParameterStrA = ""

        If mySeekauto = "Y" Then
            Call SeekData()
        End If
    End Sub
    '=============================================================================
    Sub SetLanguage()

        Dim filename As String
        Dim TextLine, LabelName As String
        Dim MyArray() As String

        'file name ====================
        filename = Application.StartupPath & "\Language\" & Me.Name & ".ns"                         ' -----
        '===================================
        If File.Exists(filename) = False Then Exit Sub

        ' Reads the .ns file named after this form from the Language folder under the startup
        ' path. Each line holds comma-separated fields, and the first field is a tag that selects
        ' which helper applies the remaining fields.
        Using mySR As StreamReader = File.OpenText(filename)
            TextLine = mySR.ReadLine
            While Not TextLine Is Nothing
                MyArray = Split(TextLine, ",")
                LabelName = Trim(MyArray(0))
                If LabelName = "LAB" Or LabelName = "BTN" Or LabelName = "CKB" Or LabelName = "TOT" Or LabelName = "GRB" Or LabelName = "TAB" Then
                    Call ShowLangText(Me, TabControl, ToolTip, MyArray)
                End If
                If LabelName = "RBT" Then Call ShowLangRadio(Me, TabControl, MyArray)
                If LabelName = "CMB" Then Call ShowLangCombo(Me, TabControl, MyArray)
                If LabelName = "FRM" Then Call ShowLangForm(Me, MyArray)
                If LabelName = "TST" Or LabelName = "TSP" Then Call ShowLangToolStrip(Me, MyArray)
                If LabelName = "GRD" Then Call ShowLangGrid(Me, GridView, MyArray)
                If LabelName = "MSG" Then
                    If MyArray(1) = "ERR" Then mErrorMsg = ShowLangMSG(MyArray(1), MyArray)
                End If
                TextLine = mySR.ReadLine
                ' Reading stops at the first blank line, so entries placed after a blank line are
                ' never applied.
                If Trim(TextLine).Length = 0 Then Exit While
            End While
            mySR.Close()
        End Using

    End Sub
    '===================================================================================
    Private Sub ToolStripExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripExit.Click
        Me.Close()
    End Sub
    '===================================================================================
    Private Sub BtnSeek_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSeek.Click
        Call SeekData()
    End Sub
    '===================================================================================
    Private Sub SeekData()

        'จัดการเกี่ยวกับ Database =====================================================
        Select Case mydatabasetype
            Case 0 : myConn = New OleDb.OleDbConnection
            Case 1 : myConn = New SqlClient.SqlConnection
            Case 2 : myConn = New MySql.Data.MySqlClient.MySqlConnection
        End Select
        '==============================================================================
        Dim strCmd As String = ""
        ' Wraps the typed text in % wildcards so it can match anywhere in the column; an empty box
        ' gives "%%", which matches every non-null value.
        Dim SeekValue As String = "%" & TxtSeek.Text & "%"
        Dim SeekParam1 As String = "@Seek1"
        Dim SeekParam2 As String = "@Seek2"
        ' OleDb uses positional ? placeholders and ignores parameter names, so the two parameters
        ' must be added in the same order as they appear in the SQL.
        If mydatabasetype = 0 Then SeekParam1 = "?" : SeekParam2 = "?"

        'เงื่อนไขการค้นหา --------------------------------------------------

        strCmd = "Select * From Depreciation Where "
        ' RadioButton1 searches the source and destination account descriptions and RadioButton2
        ' searches the account codes. ClearText checks RadioButton1, so one of these normally
        ' completes the WHERE clause.
        If RadioButton1.Checked = True Then
            strCmd += " Srcaccdes Like " & SeekParam1 & " " & _
                      " Or Desaccdes Like " & SeekParam2 & _
                      " Order By Srcacccode"
        End If
        If RadioButton2.Checked = True Then
            strCmd += " Srcacccode Like " & SeekParam1 & " " & _
                      " Or Desacccode Like " & SeekParam2 & _
                      " Order By Srcacccode"
        End If

        Try
            With myConn
                ' Closes a connection left open by an earlier call before ConnectionString is
                ' changed, because it can only be set while the connection is closed.
                If .State = ConnectionState.Open Then .Close()
                .ConnectionString = myStrConn
                .Open()
            End With

            Select Case mydatabasetype
                Case 0
                    myAdapter = New OleDb.OleDbDataAdapter
                    myAdapter.SelectCommand = New OleDb.OleDbCommand(strCmd, myConn)
                Case 1
                    myAdapter = New SqlClient.SqlDataAdapter
                    myAdapter.SelectCommand = New SqlClient.SqlCommand(strCmd, myConn)
                Case 2
                    myAdapter = New MySql.Data.MySqlClient.MySqlDataAdapter
                    myAdapter.SelectCommand = New MySql.Data.MySqlClient.MySqlCommand(strCmd, myConn)
            End Select
            ' The same search value is bound twice because each LIKE test has its own parameter.
            myAdapter.SelectCommand.Parameters.AddWithValue(SeekParam1, SeekValue)
            myAdapter.SelectCommand.Parameters.AddWithValue(SeekParam2, SeekValue)
            Dim ds As New DataSet
            myAdapter.Fill(ds, "Depreciation")
            ' Rebinding replaces whatever result set the grid showed before.
            GridControl.DataSource = ds.Tables("Depreciation")
            myConn.Close()

        Catch ex As Exception
            MessageBox.Show(mErrorMsg & ex.Message, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            ' Closing here as well means the next search starts from a closed connection even
            ' after a failure.
            myConn.Close()
        End Try

    End Sub
    '===================================================================================
    Private Sub ToolStripClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripClear.Click
        Call ClearText()
    End Sub
    '===================================================================================
    Private Sub ClearText()
        TxtSeek.Text = ""
        RadioButton1.Checked = True
        TxtSeek.Focus()
    End Sub
    '===================================================================================
    Private Sub GridView_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GridView.DoubleClick
        If GridView.RowCount > 0 Then
            ' With no rows, myFormParameterStrA keeps the empty value set on load, and the form
            ' still closes.
            myFormParameterStrA = GridView.GetFocusedRowCellValue("ID")
        End If
        Me.Close()
    End Sub
    '===================================================================================
    Private Sub Frm_seekdepreciation_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        ' Enter and Down move focus forward and Up moves it back, because the + prefix means Shift
        ' in SendKeys.
        If e.KeyCode = Keys.Enter Then
            SendKeys.SendWait("{Tab}")
        ElseIf e.KeyCode = Keys.Down Then
            SendKeys.SendWait("{Tab}")
        ElseIf e.KeyCode = Keys.Up Then
            SendKeys.SendWait("+{Tab}")
        End If

        If e.KeyCode = Keys.F4 Then Call ClearText()
        If e.KeyCode = Keys.F7 Then Call SeekData()
        If e.KeyCode = Keys.F9 Then Me.Close()

        If e.Control And e.KeyCode = Keys.L Then
            ' Ctrl+L does nothing when myVersion is "SS". Otherwise it passes this form's name to
            ' Frm_language through myFormParameterStrA, then empties that variable so the name is
            ' not read as a selected ID.
            If myVersion = "SS" Then Exit Sub
            myFormParameterStrA = Me.Name
            Dim myLanguageDlg As New Frm_language
            myLanguageDlg.Location = New Point(129, 101)
            myLanguageDlg.ShowDialog()
            myLanguageDlg.Dispose()
            myFormParameterStrA = ""
        End If

    End Sub
    '===================================================================================
    Private Sub Frm_seekdepreciation_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Marks Enter as handled so the focused control does not process it further after KeyDown
        ' has already moved focus.
        If e.KeyChar = ChrW(13) Then e.Handled = True
    End Sub
End Class
