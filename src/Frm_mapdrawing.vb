' Maintains the Mapdrawing table, where each row pairs a source account (code, description, group)
' with a destination account, under an ID. On load the form applies the language file, reads the
' user's permission flags and clears itself into Add mode with a proposed next ID. Leaving a code
' box or choosing from a seek dialog looks up an existing mapping, which switches the form to Edit
' mode, or else looks up the account alone. The current mode lives in the form title (SetMode
' writes it, ChkMode reads it), and SaveData uses it to choose insert or update. Each database
' method rebuilds the shared myConn and myCmd for myDatabasetype (0 OleDb, 1 SQL Server, 2 MySQL),
' and each write runs in a transaction together with a log entry.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports MySql.Data.MySqlClient

Public Class Frm_mapdrawing
    ''' <summary>
    ''' Permission flags start as "Y" and stay that way unless a Permission row overrides them; only
    ''' the exact value "N" blocks an action, so any other stored value allows it.
    ''' </summary>
    Dim mCanopen As String = "Y"
    Dim mCanadd As String = "Y"
    Dim mCanedit As String = "Y"
    Dim mCandelete As String = "Y"
    Dim mCanprint As String = "Y"
    Dim mCandesign As String = "Y"
    ''' <summary>
    ''' Holds the base title after the language file has been applied; SetMode adds the Add or Edit
    ''' mode to this base, so it must be captured before any mode is set.
    ''' </summary>
    Dim mFormtext As String = ""
    ''' <summary>
    ''' Default prompt and warning texts; SetLanguage replaces any of them when the language file
    ''' has a matching MSG line.
    ''' </summary>
    Dim mErrorMsg As String = "ไม่สามารถจัดการข้อมูล เนื่องจาก "
    Dim mAddMsg As String = "ต้องการบันทึกข้อมูลนี้หรือไม่ ? "
    Dim mEditMsg As String = "ต้องการแก้ไขข้อมูลนี้หรือไม่ ? "
    Dim mDeleteMsg As String = "ต้องการลบข้อมูลนี้หรือไม่ ? "
    Dim mWarningMsg As String = "ไม่มีการป้อนเลขที่บัญชีโปรดตรวจสอบ !"
    Dim mWarningMsg1 As String = "เลขบัญชีนี้อยู่ระดับ 1 แล้ว ไม่ต้องใส่เลขบัญชีคุม"
    Dim mWarningMsg2 As String = "เลือกหมวดบัญชีไม่ตรงกัน โปรดตรวจสอบ !"
    Dim mNotFoundMsg As String = "ไม่พบช้อมูล โปรดตรวจสอบ !"
    Dim mDupMsg As String = "ช้อมูลซ้ำ โปรดตรวจสอบ !"

    ''' <summary>
    ''' Order matters: the language file may rename controls and the title, the base title is
    ''' captured after that, permissions are applied next, and ClearText then sets Add mode and the
    ''' next ID.
    ''' </summary>
    Private Sub Frm_mapdrawing_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CreateLanguageFileNoGrid(Me, Me.TabControl)
        Call SetLanguage()

        mFormtext = Me.Text
        Call CleckPermission()
        Call ClearText()
    End Sub
    'Language
    Private Sub SetLanguage()
        ' The language file is named after the form, so each form has its own file in the Language
        ' folder under the startup path.
        Dim mFileName = Application.StartupPath & "\Language\" & Me.Name & ".ns"
        Dim StrLine As String
        Dim mReadData As String
        Dim mSplitWord() As String

        If Not System.IO.File.Exists(mFileName) Then Exit Sub ' ถ้าไม่มีไฟล์ ต้องไม่ให้ Error แต่ต้องย้อนกลับ
        Using mySR As System.IO.StreamReader = System.IO.File.OpenText(mFileName)
            StrLine = mySR.ReadLine
            ' The group combos are emptied before the file is read; ClearText later selects index
            ' 2, so there must be at least three items by then or it throws.
            ComboSrcaccgroup.Items.Clear()
            ComboDesaccgroup.Items.Clear()
            ' Each line is comma-separated, and its first field is a tag that chooses which
            ' routine applies the rest of the line.
            While (Not StrLine Is Nothing)

                mSplitWord = Split(StrLine, ",")
                mReadData = Trim(mSplitWord(0))

                ' Several tags share one routine, which receives the ToolTip as well so control
                ' tips can be set.
                If mReadData = "LAB" Or mReadData = "BTN" Or mReadData = "CKB" Or mReadData = "TOT" Or mReadData = "GRB" Or mReadData = "TAB" Then ShowLangText(Me, TabControl, ToolTip, mSplitWord)
                If mReadData = "RBT" Then ShowLangRadio(Me, TabControl, mSplitWord)
                If mReadData = "CMB" Then ShowLangCombo(Me, TabControl, mSplitWord)
                If mReadData = "FRM" Then ShowLangForm(Me, mSplitWord)
                If mReadData = "TST" Or mReadData = "TSP" Then ShowLangToolStrip(Me, mSplitWord)
                ' For MSG lines the second field names which message to replace; for example, a
                ' line starting "MSG,DUP" replaces mDupMsg. Unknown keys are ignored.
                If mReadData = "MSG" Then
                    If mSplitWord(1) = "ADD" Then mAddMsg = ShowLangMSG(mSplitWord(1), mSplitWord)
                    If mSplitWord(1) = "EDT" Then mEditMsg = ShowLangMSG(mSplitWord(1), mSplitWord)
                    If mSplitWord(1) = "DEL" Then mDeleteMsg = ShowLangMSG(mSplitWord(1), mSplitWord)
                    If mSplitWord(1) = "WAN" Then mWarningMsg = ShowLangMSG(mSplitWord(1), mSplitWord)
                    If mSplitWord(1) = "WAN1" Then mWarningMsg1 = ShowLangMSG(mSplitWord(1), mSplitWord)
                    If mSplitWord(1) = "WAN2" Then mWarningMsg2 = ShowLangMSG(mSplitWord(1), mSplitWord)
                    If mSplitWord(1) = "DUP" Then mDupMsg = ShowLangMSG(mSplitWord(1), mSplitWord)
                    If mSplitWord(1) = "NFD" Then mNotFoundMsg = ShowLangMSG(mSplitWord(1), mSplitWord)
                    If mSplitWord(1) = "ERR" Then mErrorMsg = ShowLangMSG(mSplitWord(1), mSplitWord)
                End If
                StrLine = mySR.ReadLine
                ' Reading stops at the first blank line. End of file stops it too, because Trim of
                ' Nothing gives an empty string.
                If Trim(StrLine).Length = 0 Then Exit While
            End While
            mySR.Close()
        End Using
    End Sub
    ' Parameter placeholder
    Private Function ParamName(ByVal mIndex As Integer) As String
        ' OleDb takes positional "?" markers, while SQL Server and MySQL take named ones such as
        ' "@p3".
        If myDatabasetype = 0 Then Return "?"
        Return "@p" & mIndex
    End Function
    ' Set Parameters
    Private Sub SetParams(ByVal ParamArray mValues() As Object)
        ' Values are always added as "@p1", "@p2"… in argument order. OleDb ignores the names and
        ' binds by position, so on every provider the order of values must match the order of the
        ' markers in the SQL. Calling this with no values just clears the parameters after each
        ' command.
        myCmd.Parameters.Clear()
        For i As Integer = 0 To mValues.Length - 1
            myCmd.Parameters.AddWithValue("@p" & (i + 1), mValues(i))
        Next
    End Sub
    'Check Permission
    Private Sub CleckPermission()
        ' The shared connection and command are replaced with the provider type for the configured
        ' database before each use.
        Select Case myDatabasetype
            Case 0 : myConn = New OleDbConnection : myCmd = New OleDbCommand
            Case 1 : myConn = New SqlConnection : myCmd = New SqlCommand
            Case 2 : myConn = New MySqlConnection : myCmd = New MySqlCommand
        End Select

        Dim mySQLStr As String = ""
        Dim mFormName As String = Me.Name

        Try
            With myConn
                If .State = ConnectionState.Open Then .Close()
                .ConnectionString = myStrConn
                .Open()
            End With

            ' Looks up the permission row for the logged-in user and this form's name.
            mySQLStr = "Select * From Permission Where Usercode=" & ParamName(1) & " "
            mySQLStr += "And Formname=" & ParamName(2) & ""

            With myCmd
                .CommandType = CommandType.Text
                .CommandText = mySQLStr
                .Connection = myConn
                Call SetParams(myUserCode, mFormName)
                mySqldr = .ExecuteReader
                Call SetParams()
            End With

            mySqldr.Read()
            ' When no row exists, all the flags keep their default "Y" and every toolbar button
            ' stays enabled.
            If mySqldr.HasRows = True Then
                Me.mCanopen = mySqldr.Item("Canopen").ToString.ToUpper
                Me.mCanadd = mySqldr.Item("Canadd").ToString.ToUpper
                Me.mCanedit = mySqldr.Item("Canedit").ToString.ToUpper
                Me.mCandelete = mySqldr.Item("Candelete").ToString.ToUpper
                Me.mCanprint = mySqldr.Item("Canprint").ToString.ToUpper
                Me.mCandesign = mySqldr.Item("Candesign").ToString.ToUpper
                ' Save is disabled only when both add and edit are denied, because the same button
                ' does either one depending on the mode.
                If mCanadd = "N" And mCanedit = "N" Then ToolStripSave.Enabled = False
                If mCandelete = "N" Then ToolStripDel.Enabled = False
                If mCanprint = "N" Then ToolStripPrint.Enabled = False
                If mCandesign = "N" Then ToolStripDesign.Enabled = False
                If mCanopen = "N" Then
                    myConn.Close()
                    ' The close is posted with BeginInvoke so that it runs after the Load handler
                    ' has finished, rather than closing the form in the middle of loading it.
                    Me.BeginInvoke(New MethodInvoker(AddressOf Me.Close))
                End If
            End If

            myConn.Close()

        Catch ex As Exception
            MessageBox.Show(mErrorMsg & ex.Message, "Message", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            myConn.Close()
            Exit Sub
        End Try
    End Sub
    'Set KeyDown
    Private Sub Frm_mapdrawing_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Enter and Down move to the next control and Up moves back by sending Tab or Shift+Tab;
        ' the function keys mirror the toolbar buttons.
        If e.KeyCode = Keys.Enter Then
            SendKeys.SendWait("{Tab}")
        ElseIf e.KeyCode = Keys.Down Then
            SendKeys.SendWait("{Tab}")
        ElseIf e.KeyCode = Keys.Up Then
            SendKeys.SendWait("+{Tab}")
        ElseIf e.KeyCode = Keys.F2 Then
            Call SaveData()
        ElseIf e.KeyCode = Keys.F3 Then
            Call DeleteData()
        ElseIf e.KeyCode = Keys.F4 Then
            Call ClearText()
        ElseIf e.KeyCode = Keys.F5 Then
            Call PrintData("P")
        ElseIf e.KeyCode = Keys.F6 Then
            Call PrintData("D")
        ElseIf e.KeyCode = Keys.F9 Then
            Me.Close()
        ElseIf e.KeyCode = Keys.F12 Then
            ' F12 passes the title through SwitchMode, which changes the mode that SaveData later
            ' reads back through ChkMode.
            Me.Text = SwitchMode(Me.Text)
        ElseIf e.Control And e.KeyCode = Keys.L Then
            If myVersion = "NS" Then
                myFormParameterStrA = Me.Name
                Dim fo As New Frm_language
                fo.Location = New System.Drawing.Point(129, 101)
                fo.ShowDialog()
                fo.Dispose()
            End If
        End If
    End Sub
    ' Set KeyPress
    Private Sub Frm_mapdrawing_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Marks the Enter character as handled so that, once KeyDown has turned Enter into a Tab,
        ' the character itself is not passed on.
        If e.KeyChar = Chr(13) Then
            e.Handled = True
        End If
    End Sub
    ' Click ToolStripClear
    Private Sub ToolStripClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripClear.Click
        Call ClearText()
    End Sub
    ' Clear Text
    Private Sub ClearText()
        ' Resets to Add mode. Everything below blanks the inputs, selects the third group entry on
        ' both sides and puts focus on the source code.
        Me.Text = SetMode(mFormtext, "Add")
        TxtID.Text = ""
        TxtSrcacccode.Text = ""
        TxtSrcaccdes.Text = ""
        ComboSrcaccgroup.SelectedIndex = 2
        ComboDesaccgroup.SelectedIndex = 2
        TxtDesacccode.Text = ""
        TxtDesaccdes.Text = ""
        TxtSrcacccode.Focus()
        ' Proposes the next free ID for the new record.
        Call Rundoc()
    End Sub
    ' Click Save
    Private Sub ToolStripSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripSave.Click
        Call SaveData()
    End Sub
    ' Save Data
    Private Sub SaveData()
        ' Leaves at once if the user may neither add nor edit; AddData and EditData then check
        ' their own flag again.
        If mCanadd = "N" And mCanedit = "N" Then Exit Sub

        ' ChkMode reads the mode from the title: "A" inserts, and anything else updates the row
        ' whose ID is shown.
        If ChkMode(Me.Text) = "A" Then
            Call AddData()
        Else
            Call EditData()
        End If
    End Sub
    ' Run ID
    Private Sub Rundoc()
        ' Computes the next ID as the highest existing ID plus one and shows it in TxtID.
        Dim myQuery As String = ""
        Dim mRunID As Integer = 0

        Select Case myDatabasetype
            Case 0 : myConn = New OleDbConnection : myCmd = New OleDbCommand
            Case 1 : myConn = New SqlConnection : myCmd = New SqlCommand
            Case 2 : myConn = New MySqlConnection : myCmd = New MySqlCommand
        End Select

        Try
            With myConn
                If .State = ConnectionState.Open Then .Close()
                .ConnectionString = myStrConn
                .Open()
            End With

            myQuery = "Select Max(ID) As MaxID From Mapdrawing"
            With myCmd
                .CommandType = CommandType.Text
                .CommandText = myQuery
                .Connection = myConn
                mySqldr = .ExecuteReader
            End With

            mySqldr.Read()
            If mySqldr.HasRows = True Then
                ' An empty table gives Max(ID) as NULL, so mRunID stays 0 and the first ID
                ' proposed is 1.
                If IsDBNull(mySqldr.Item("MaxID")) = False Then
                    mRunID = mySqldr.Item("MaxID")
                End If
            End If

            ' For example, if the largest ID is 41, the form shows 42. The number is not reserved,
            ' so AddData checks again for a duplicate when saving.
            TxtID.Text = mRunID + 1
            mySqldr.Close()

            myConn.Close()
        Catch ex As Exception
            MessageBox.Show(mErrorMsg & ex.Message, "Message", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            myConn.Close()
            Exit Sub
        End Try
    End Sub
    ' Add Data
    Private Sub AddData()
        ' Both account codes are required. The descriptions and groups are not checked.
        If mCanadd = "N" Then Exit Sub
        If Trim(TxtSrcacccode.Text).Length = 0 Or Trim(TxtDesacccode.Text).Length = 0 Then
            MessageBox.Show(mWarningMsg, "Message", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        If MessageBox.Show(mAddMsg, "Message", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If
        Select Case myDatabasetype
            Case 0 : myConn = New OleDbConnection : myCmd = New OleDbCommand
            Case 1 : myConn = New SqlConnection : myCmd = New SqlCommand
            Case 2 : myConn = New MySqlConnection : myCmd = New MySqlCommand
        End Select

        Dim mySQLStr As String = ""

        Try
            With myConn
                If .State = ConnectionState.Open Then .Close()
                .ConnectionString = myStrConn
                .Open()
            End With

            ' The duplicate check, the insert and the log entry share one transaction, so the log
            ' is committed only together with the insert.
            myTr = myConn.BeginTransaction(IsolationLevel.ReadCommitted)

            ' CInt throws if TxtID is not a number, and the Catch block then shows the error and
            ' rolls back.
            mySQLStr = "Select * From  Mapdrawing Where ID=" & ParamName(1) & ""

            With myCmd
                .CommandType = CommandType.Text
                .CommandText = mySQLStr
                .Connection = myConn
                .Transaction = myTr
                Call SetParams(CInt(TxtID.Text))
                mySqldr = .ExecuteReader
                Call SetParams()
            End With

            ' A row with this ID already exists, so the user is warned and nothing is written.
            mySqldr.Read()
            If mySqldr.HasRows = True Then
                MessageBox.Show(mDupMsg, "Message", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                mySqldr.Close()
                myConn.Close()
                Exit Sub
            End If
            mySqldr.Close()

            ' The order of the seven markers here must match the order of the values passed to
            ' SetParams below.
            mySQLStr = "Insert Into Mapdrawing (ID,Srcacccode,Srcaccdes,Srcaccgroup,Desacccode,Desaccdes,Desaccgroup) "
            mySQLStr += "Values (" & ParamName(1) & ","
            mySQLStr += "" & ParamName(2) & ","
            mySQLStr += "" & ParamName(3) & ","
            mySQLStr += "" & ParamName(4) & ","
            mySQLStr += "" & ParamName(5) & ","
            mySQLStr += "" & ParamName(6) & ","
            mySQLStr += "" & ParamName(7) & ")"

            With myCmd
                .CommandType = CommandType.Text
                .CommandText = mySQLStr
                .Connection = myConn
                .Transaction = myTr
                ' Only the first character of each group combo's text is stored. ShowAcccode and
                ' ShowMapdrawing select index group − 1, so a stored "3" comes back as index 2.
                Call SetParams(CInt(TxtID.Text), TxtSrcacccode.Text, TxtSrcaccdes.Text, Mid(ComboSrcaccgroup.Text, 1, 1), TxtDesacccode.Text, TxtDesaccdes.Text, Mid(ComboDesaccgroup.Text, 1, 1))
                .ExecuteNonQuery()
                Call SetParams()
            End With

            ' Writes an "A" log entry through the same connection, command and transaction, cast
            ' to the provider's own types.
            Select Case myDatabasetype
                Case 0 : Call SaveLogAccess(Me.Text, Me.Name, TxtSrcacccode.Text, "A", "", CType(myConn, OleDbConnection), CType(myCmd, OleDbCommand), CType(myTr, OleDbTransaction))
                Case 1 : Call SaveLogSQLServer(Me.Text, Me.Name, TxtSrcacccode.Text, "A", "", CType(myConn, SqlConnection), CType(myCmd, SqlCommand), CType(myTr, SqlTransaction))
                Case 2 : Call SaveLogMySQL(Me.Text, Me.Name, TxtSrcacccode.Text, "A", "", CType(myConn, MySqlConnection), CType(myCmd, MySqlCommand), CType(myTr, MySqlTransaction))
            End Select

            myTr.Commit()
            myConn.Close()
            ' The form is cleared after a successful save only when the global myClearText setting
            ' is "Y"; otherwise the entered values stay on screen.
            If myClearText = "Y" Then Call ClearText()
            Exit Sub

        Catch ex As Exception
            MessageBox.Show(mErrorMsg & ex.Message, "Message", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ' Rollback is attempted inside its own Try, so a failure there (for example, if the
            ' transaction was never started) does not replace the error already shown.
            Try
                myTr.Rollback()
            Catch
            End Try
            Exit Sub
        Finally
            myConn.Close()
        End Try
    End Sub
    ' Edit Data
    Private Sub EditData()
        ' Edit uses the same required-field rule and confirmation as AddData, but it requires the
        ' ID to exist already.
        If mCanedit = "N" Then Exit Sub
        If Trim(TxtSrcacccode.Text).Length = 0 Or Trim(TxtDesacccode.Text).Length = 0 Then
            MessageBox.Show(mWarningMsg, "Message", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        If MessageBox.Show(mEditMsg, "Message", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If

        Select Case myDatabasetype
            Case 0 : myConn = New OleDbConnection : myCmd = New OleDbCommand
            Case 1 : myConn = New SqlConnection : myCmd = New SqlCommand
            Case 2 : myConn = New MySqlConnection : myCmd = New MySqlCommand
        End Select

        Dim mySQLStr As String = ""

        Try
            With myConn
                If .State = ConnectionState.Open Then .Close()
                .ConnectionString = myStrConn
                .Open()
            End With

            myTr = myConn.BeginTransaction(IsolationLevel.ReadCommitted)

            ' Confirms that the row with the displayed ID still exists before updating it.
            mySQLStr = "Select * From Mapdrawing Where ID=" & ParamName(1) & ""

            With myCmd
                .CommandType = CommandType.Text
                .CommandText = mySQLStr
                .Connection = myConn
                .Transaction = myTr
                Call SetParams(CInt(TxtID.Text))
                mySqldr = .ExecuteReader
                Call SetParams()
            End With

            mySqldr.Read()
            ' If the row is missing, the user is told and nothing is updated. The Finally block
            ' still returns the title to Add mode.
            If mySqldr.HasRows = False Then
                MessageBox.Show(mNotFoundMsg, "Message", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                mySqldr.Close()
                myConn.Close()
                Exit Sub
            End If
            mySqldr.Close()

            ' Updates every column except ID. The row is chosen by ID, which is the last marker in
            ' the statement.
            mySQLStr = "Update Mapdrawing Set "
            mySQLStr += "Srcacccode=" & ParamName(1) & ","
            mySQLStr += "Srcaccdes=" & ParamName(2) & ","
            mySQLStr += "Srcaccgroup=" & ParamName(3) & ","
            mySQLStr += "Desacccode=" & ParamName(4) & ","
            mySQLStr += "Desaccdes=" & ParamName(5) & ", "
            mySQLStr += "Desaccgroup=" & ParamName(6) & " "
            mySQLStr += "Where ID=" & ParamName(7) & " "

            With myCmd
                .CommandType = CommandType.Text
                .CommandText = mySQLStr
                .Connection = myConn
                .Transaction = myTr
                ' ID is passed last so that it binds to the seventh marker in the WHERE clause.
                ' Moving it would swap values when OleDb binds by position.
                Call SetParams(TxtSrcacccode.Text, TxtSrcaccdes.Text, Mid(ComboSrcaccgroup.Text, 1, 1), TxtDesacccode.Text, TxtDesaccdes.Text, Mid(ComboDesaccgroup.Text, 1, 1), CInt(TxtID.Text))
                .ExecuteNonQuery()
                Call SetParams()
            End With

            Select Case myDatabasetype
                Case 0 : Call SaveLogAccess(Me.Text, Me.Name, TxtSrcacccode.Text, "E", "", CType(myConn, OleDbConnection), CType(myCmd, OleDbCommand), CType(myTr, OleDbTransaction))
                Case 1 : Call SaveLogSQLServer(Me.Text, Me.Name, TxtSrcacccode.Text, "E", "", CType(myConn, SqlConnection), CType(myCmd, SqlCommand), CType(myTr, SqlTransaction))
                Case 2 : Call SaveLogMySQL(Me.Text, Me.Name, TxtSrcacccode.Text, "E", "", CType(myConn, MySqlConnection), CType(myCmd, MySqlCommand), CType(myTr, MySqlTransaction))
            End Select

            myTr.Commit()
            myConn.Close()
            ' Same rule as in AddData: the form is cleared after a successful save only when
            ' myClearText is "Y".
            If myClearText = "Y" Then Call ClearText()
            Exit Sub

        Catch ex As Exception
            MessageBox.Show(mErrorMsg & ex.Message, "Message", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Try
                myTr.Rollback()
            Catch
            End Try
            Exit Sub
        Finally
            ' Runs on every path once the Try block is entered, including success, not-found and
            ' failure, so the form always ends in Add mode even when the fields are not cleared.
            Me.Text = SetMode(mFormtext, "Add")
            myConn.Close()
        End Try
    End Sub
    ' Click Delete
    Private Sub ToolStripDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripDel.Click
        Call DeleteData()
    End Sub
    ' Delete Data
    Private Sub DeleteData()
        ' Delete only needs the source account code. The ID shown on the form plays no part.
        If mCandelete = "N" Then Exit Sub
        If Trim(TxtSrcacccode.Text).Length = 0 Then
            MessageBox.Show(mWarningMsg, "Message", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        If MessageBox.Show(mDeleteMsg, "Message", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If

        Select Case myDatabasetype
            Case 0 : myConn = New OleDbConnection : myCmd = New OleDbCommand
            Case 1 : myConn = New SqlConnection : myCmd = New SqlCommand
            Case 2 : myConn = New MySqlConnection : myCmd = New MySqlCommand
        End Select

        Dim mySQLStr As String = ""

        Try
            With myConn
                If .State = ConnectionState.Open Then .Close()
                .ConnectionString = myStrConn
                .Open()
            End With

            myTr = myConn.BeginTransaction(IsolationLevel.ReadCommitted)

            ' The existence check and the delete both match on Srcacccode, so every Mapdrawing row
            ' with that source code is affected, not only the row whose ID is displayed.
            mySQLStr = "Select * From Mapdrawing Where Srcacccode=" & ParamName(1) & ""

            With myCmd
                .CommandType = CommandType.Text
                .CommandText = mySQLStr
                .Connection = myConn
                .Transaction = myTr
                Call SetParams(TxtSrcacccode.Text)
                mySqldr = .ExecuteReader
                Call SetParams()
            End With

            mySqldr.Read()
            If mySqldr.HasRows = False Then
                MessageBox.Show(mNotFoundMsg, "Message", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                mySqldr.Close()
                myConn.Close()
                Exit Sub
            End If
            mySqldr.Close()

            ' The delete uses the same Srcacccode match as the check above.
            mySQLStr = "Delete From Mapdrawing "
            mySQLStr += "Where Srcacccode=" & ParamName(1) & ""

            With myCmd
                .CommandType = CommandType.Text
                .CommandText = mySQLStr
                .Connection = myConn
                .Transaction = myTr
                Call SetParams(TxtSrcacccode.Text)
                .ExecuteNonQuery()
                Call SetParams()
            End With

            Select Case myDatabasetype
                Case 0 : Call SaveLogAccess(Me.Text, Me.Name, TxtSrcacccode.Text, "D", "", CType(myConn, OleDbConnection), CType(myCmd, OleDbCommand), CType(myTr, OleDbTransaction))
                Case 1 : Call SaveLogSQLServer(Me.Text, Me.Name, TxtSrcacccode.Text, "D", "", CType(myConn, SqlConnection), CType(myCmd, SqlCommand), CType(myTr, SqlTransaction))
                Case 2 : Call SaveLogMySQL(Me.Text, Me.Name, TxtSrcacccode.Text, "D", "", CType(myConn, MySqlConnection), CType(myCmd, MySqlCommand), CType(myTr, MySqlTransaction))
            End Select

            myTr.Commit()
            myConn.Close()
            ' Unlike add and edit, a successful delete always clears the form, whatever
            ' myClearText says.
            Call ClearText()
            Exit Sub

        Catch ex As Exception
            MessageBox.Show(mErrorMsg & ex.Message, "Message", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Try
                myTr.Rollback()
            Catch
            End Try
            Exit Sub
        Finally
            myConn.Close()
        End Try
    End Sub
    ' Click Print
    Private Sub ToolStripPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripPrint.Click
        Call PrintData("P")
    End Sub
    ' Click Design
    Private Sub ToolStripDesign_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripDesign.Click
        Call PrintData("D")
    End Sub
    ' Print Data
    Private Sub PrintData(ByVal mChkprintdata As String)
        ' "P" previews and prints the report and needs print permission; any other value opens the
        ' report designer and needs design permission.
        If mChkprintdata = "P" Then
            If mCanprint = "N" Then Exit Sub
        Else
            If mCandesign = "N" Then Exit Sub
        End If

        Select Case myDatabasetype
            Case 0 : myConn = New OleDbConnection
            Case 1 : myConn = New SqlConnection
            Case 2 : myConn = New MySqlConnection
        End Select

        ' The report layout is loaded from Rep_mapdrawing.mrt in the configured report folder.
        Dim myFileReport As New Stimulsoft.Report.StiReport
        Dim myReportfile As String = myReportPath & "\Rep_mapdrawing.mrt"
        Dim mySQLStr As String = ""

        Try
            Cursor.Current = Cursors.WaitCursor
            With myConn
                If .State = ConnectionState.Open Then .Close()
                .ConnectionString = myStrConn
                .Open()
            End With
            ' The report always lists the whole table sorted by source code, whatever record is
            ' shown on the form.
            mySQLStr = "Select * From Mapdrawing Order By Srcacccode"

            Select Case myDatabasetype
                Case 0 : myAdapter = New OleDbDataAdapter
                    myAdapter.SelectCommand = New OleDbCommand(mySQLStr, CType(myConn, OleDbConnection))
                Case 1 : myAdapter = New SqlDataAdapter
                    myAdapter.SelectCommand = New SqlCommand(mySQLStr, CType(myConn, SqlConnection))
                Case 2 : myAdapter = New MySqlDataAdapter
                    myAdapter.SelectCommand = New MySqlCommand(mySQLStr, CType(myConn, MySqlConnection))
            End Select

            Dim myDs As DataSet = New DataSet
            myAdapter.Fill(myDs, "Mapdrawing")

            ' An empty table stops a print but not a design session, so the layout can still be
            ' edited when there is no data.
            If mChkprintdata = "P" Then
                If myDs.Tables("Mapdrawing").Rows.Count = 0 Then
                    Cursor.Current = Cursors.Default
                    MessageBox.Show(mNotFoundMsg, "Message", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    myConn.Close()
                    Exit Sub
                End If
            End If

            myFileReport.ScriptLanguage = Stimulsoft.Report.StiReportLanguageType.VB
            myFileReport.Load(myReportfile)
            ' The report is compiled before the Companyname and Printname variables are set and
            ' before the data is registered under the table name "Mapdrawing".
            myFileReport.Compile()
            myFileReport("Companyname") = myCompanyName
            myFileReport("Printname") = myUserName
            myFileReport.RegData(myDs)
            ' Show and Design are called before anything is logged, so the log entry is written
            ' after the preview or designer has been opened.
            If mChkprintdata = "P" Then
                myFileReport.Show()
            Else
                myFileReport.Design()
            End If

            ' Logs the action in its own transaction: "P" for a print and "S" for a design
            ' session.
            myTr = myConn.BeginTransaction(IsolationLevel.ReadCommitted)
            Select Case myDatabasetype
                Case 0 : If mChkprintdata = "P" Then
                        Call SaveLogAccess(Me.Text, Me.Name, TxtSrcacccode.Text, "P", "", CType(myConn, OleDbConnection), CType(myCmd, OleDbCommand), CType(myTr, OleDbTransaction))
                    Else
                        Call SaveLogAccess(Me.Text, Me.Name, TxtSrcacccode.Text, "S", "", CType(myConn, OleDbConnection), CType(myCmd, OleDbCommand), CType(myTr, OleDbTransaction))
                    End If
                Case 1 : If mChkprintdata = "P" Then
                        Call SaveLogSQLServer(Me.Text, Me.Name, TxtSrcacccode.Text, "P", "", CType(myConn, SqlConnection), CType(myCmd, SqlCommand), CType(myTr, SqlTransaction))
                    Else
                        Call SaveLogSQLServer(Me.Text, Me.Name, TxtSrcacccode.Text, "S", "", CType(myConn, SqlConnection), CType(myCmd, SqlCommand), CType(myTr, SqlTransaction))
                    End If
                Case 2 : If mChkprintdata = "P" Then
                        Call SaveLogMySQL(Me.Text, Me.Name, TxtSrcacccode.Text, "P", "", CType(myConn, MySqlConnection), CType(myCmd, MySqlCommand), CType(myTr, MySqlTransaction))
                    Else
                        Call SaveLogMySQL(Me.Text, Me.Name, TxtSrcacccode.Text, "S", "", CType(myConn, MySqlConnection), CType(myCmd, MySqlCommand), CType(myTr, MySqlTransaction))
                    End If
            End Select
            myTr.Commit()
            myConn.Close()
        Catch ex As Exception
            MessageBox.Show(mErrorMsg & ex.Message, "Message", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        Finally
            Cursor.Current = Cursors.Default
            myConn.Close()
        End Try
    End Sub
    ' Leave TxtSrcacccode
    Private Sub TxtSrcacccode_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtSrcacccode.Leave
        ' Leaving the source code box first looks for an existing mapping, which switches to Edit
        ' mode. If there is none, it falls back to filling the source side from the account table.
        If TxtSrcacccode.Text.Length > 0 Then Call ShowMapdrawing(TxtSrcacccode.Text, "SRC")
    End Sub
    ' Leave TxtDesacccode
    Private Sub TxtDesacccode_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtDesacccode.Leave
        ' Leaving the destination code box goes straight to the account lookup; it never loads an
        ' existing mapping.
        If TxtDesacccode.Text.Length > 0 Then Call ShowAcccode(TxtDesacccode.Text, "DES")
    End Sub
    ' Click Seek
    Private Sub BtnSeeksrcacccode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSeeksrcacccode.Click
        Dim fo As New Frm_seekowner
        fo.Location = New System.Drawing.Point(129, 101)
        fo.ShowDialog(Me)
        ' The seek dialog hands back its choice through the shared myFormParameterStrA, and
        ' nothing happens if that value is blank.
        If Trim(myFormParameterStrA).Length > 0 Then
            Call ShowMapdrawing(myFormParameterStrA, "SRC")
        End If
    End Sub
    ' Show Acccode
    Private Sub ShowAcccode(ByVal SeekCode As String, ByVal ChkType As String)
        ' Fills either the source or the destination fields from the account table, depending on
        ' ChkType. With any other ChkType, including "ID", nothing is filled.
        If SeekCode.Length = 0 Then Exit Sub

        Select Case myDatabasetype
            Case 0 : myConn = New OleDbConnection : myCmd = New OleDbCommand
            Case 1 : myConn = New SqlConnection : myCmd = New SqlCommand
            Case 2 : myConn = New MySqlConnection : myCmd = New MySqlCommand
        End Select

        Dim mySQLStr As String = ""

        Try
            With myConn
                If .State = ConnectionState.Open Then .Close()
                .ConnectionString = myStrConn
                .Open()
            End With

            ' Only accounts whose Accgroup is '3' are found. Codes in other groups leave the
            ' fields unchanged and show no message.
            mySQLStr = "Select * From Acccode Where Accgroup = '3' And Acccode=" & ParamName(1) & " "

            With myCmd
                .CommandType = CommandType.Text
                .CommandText = mySQLStr
                .Connection = myConn
                Call SetParams(SeekCode)
                mySqldr = .ExecuteReader
                Call SetParams()
            End With

            mySqldr.Read()
            If mySqldr.HasRows = True Then
                If ChkType = "SRC" Then
                    TxtSrcacccode.Text = mySqldr.Item("Acccode")
                    TxtSrcaccdes.Text = mySqldr.Item("Accdes")
                    ' The group value is converted to a combo index, so group 3 selects index 2,
                    ' the same default that ClearText uses.
                    ComboSrcaccgroup.SelectedIndex = mySqldr.Item("Accgroup") - 1
                ElseIf ChkType = "DES" Then
                    TxtDesacccode.Text = mySqldr.Item("Acccode")
                    TxtDesaccdes.Text = mySqldr.Item("Accdes")
                    ComboDesaccgroup.SelectedIndex = mySqldr.Item("Accgroup") - 1
                End If
            End If
            mySqldr.Close()
            myConn.Close()
        Catch ex As Exception
            MessageBox.Show(mErrorMsg & ex.Message, "Message", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            myConn.Close()
            Exit Sub
        End Try
    End Sub
    ' Show Mapdrawing
    Private Sub ShowMapdrawing(ByVal SeekCode As String, ByVal ChkType As String)
        ' Looks up a mapping by ID, source code or destination code. When found it loads the whole
        ' record in Edit mode; otherwise it falls back to the account lookup.
        If SeekCode.Length = 0 Then Exit Sub

        Select Case myDatabasetype
            Case 0 : myConn = New OleDbConnection : myCmd = New OleDbCommand
            Case 1 : myConn = New SqlConnection : myCmd = New SqlCommand
            Case 2 : myConn = New MySqlConnection : myCmd = New MySqlCommand
        End Select

        Dim mySQLStr As String = ""

        Try
            With myConn
                If .State = ConnectionState.Open Then .Close()
                .ConnectionString = myStrConn
                .Open()
            End With

            ' The seek value is sent as a string, except for ID lookups, where it is converted to
            ' Integer to match the numeric ID column. A non-numeric value throws, and the Catch
            ' block reports it.
            Dim mySeekValue As Object = SeekCode
            If ChkType = "ID" Then
                mySQLStr = "Select * From Mapdrawing Where ID=" & ParamName(1) & ""
                mySeekValue = CInt(SeekCode)
            ElseIf ChkType = "SRC" Then
                mySQLStr = "Select * From Mapdrawing Where Srcacccode=" & ParamName(1) & ""
            ElseIf ChkType = "DES" Then
                mySQLStr = "Select * From Mapdrawing Where Desacccode=" & ParamName(1) & ""
            End If

            With myCmd
                .CommandType = CommandType.Text
                .CommandText = mySQLStr
                .Connection = myConn
                Call SetParams(mySeekValue)
                mySqldr = .ExecuteReader
                Call SetParams()
            End With

            mySqldr.Read()
            If mySqldr.HasRows = True Then

                ' A match puts the form into Edit mode, so the next save updates this ID instead
                ' of inserting a new row.
                Me.Text = SetMode(mFormtext, "Edit")
                TxtID.Text = mySqldr.Item("ID")
                TxtSrcacccode.Text = mySqldr.Item("Srcacccode")
                TxtSrcaccdes.Text = mySqldr.Item("Srcaccdes")
                ComboSrcaccgroup.SelectedIndex = mySqldr.Item("Srcaccgroup") - 1
                TxtDesacccode.Text = mySqldr.Item("Desacccode")
                TxtDesaccdes.Text = mySqldr.Item("Desaccdes")
                ComboDesaccgroup.SelectedIndex = mySqldr.Item("Desaccgroup") - 1
            Else
                ' The reader and connection are closed before ShowAcccode runs, because that
                ' method replaces the shared myConn, myCmd and mySqldr and the current ones would
                ' otherwise be left open.
                mySqldr.Close()
                myConn.Close()
                ' The form's mode is not changed here, so a failed lookup keeps whatever mode the
                ' form was already in.
                Call ShowAcccode(SeekCode, ChkType)
            End If

            ' After the fallback these calls act on the objects ShowAcccode left behind, which it
            ' has already closed.
            mySqldr.Close()
            myConn.Close()
        Catch ex As Exception
            MessageBox.Show(mErrorMsg & ex.Message, "Message", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            myConn.Close()
            Exit Sub
        End Try
    End Sub
    ' Click Exit
    Private Sub ToolStripExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripExit.Click
        Me.Close()
    End Sub
    ' Click Seek
    Private Sub BtnSeekdesacccode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSeekdesacccode.Click
        Dim fo As New Frm_seekowner
        fo.Location = New System.Drawing.Point(129, 101)
        fo.ShowDialog(Me)
        ' Unlike leaving the destination box, this seek button first searches mappings by
        ' destination code and uses the account lookup only if none is found.
        If Trim(myFormParameterStrA).Length > 0 Then
            Call ShowMapdrawing(myFormParameterStrA, "DES")
        End If
    End Sub
    ' Click Seek
    Private Sub BtnSeekID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSeekID.Click
        Dim fo As New Frm_seekmapdrawing
        fo.Location = New System.Drawing.Point(129, 101)
        fo.ShowDialog(Me)
        ' The mapping seek dialog returns an ID, which is loaded through the ID branch of
        ' ShowMapdrawing.
        If Trim(myFormParameterStrA).Length > 0 Then
            Call ShowMapdrawing(myFormParameterStrA, "ID")
        End If
    End Sub
End Class
