''' <summary>
''' Maintains the Depreciation table through a single-record form. Each row pairs a source account
''' with a destination account, each with its code, description and group, and the form can add,
''' edit, delete, preview a report of all rows or open that report's designer. On load it applies a
''' language file, reads the user's Permission row to disable toolbar actions, and proposes the next
''' ID. Every database method creates a new connection and command into the shared myConn and myCmd
''' for the provider chosen by myDatabasetype, opens it with myStrConn and closes it before
''' returning. Writes run in one transaction together with an audit log entry, and the Add/Edit mode
''' kept in the window title tells SaveData whether to insert or update.
''' </summary>
Public Class Frm_depreciation
    ''' <summary>
    ''' These permission flags are only ever compared with "N". They start as "Y", so a user with no
    ''' Permission row keeps every action, and any value other than "N" also counts as allowed.
    ''' </summary>
    Private mCanopen As String = "Y"
    Private mCanadd As String = "Y"
    Private mCanedit As String = "Y"
    Private mCandelete As String = "Y"
    Private mCanprint As String = "Y"
    Private mCandesign As String = "Y"
    ''' <summary>
    ''' Holds the base window title, taken in Load after the language file has been applied. SetMode
    ''' builds the Add and Edit titles from it, so it is empty until Load has run.
    ''' </summary>
    Private mFormtext As String = ""
    ''' <summary>
    ''' These are the default message texts. SetLanguage replaces each one whose MSG key appears in
    ''' the language file, and mErrorMsg is placed in front of every exception message that the data
    ''' methods show.
    ''' </summary>
    Private mErrorMsg As String = "ไม่สามารถจัดการข้อมูล เนื่องจาก "
    Private mAddMsg As String = "ต้องการบันทึกข้อมูลนี้หรือไม่ ? "
    Private mEditMsg As String = "ต้องการแก้ไขข้อมูลนี้หรือไม่ ? "
    Private mDeleteMsg As String = "ต้องการลบข้อมูลนี้หรือไม่ ? "
    Private mWarningMsg As String = "ไม่มีการป้อนเลขที่บัญชีโปรดตรวจสอบ !"
    Private mWarningMsg1 As String = "เลขบัญชีนี้อยู่ระดับ 1 แล้ว ไม่ต้องใส่เลขบัญชีคุม"
    Private mWarningMsg2 As String = "เลือกหมวดบัญชีไม่ตรงกัน โปรดตรวจสอบ !"
    Private mNotFoundMsg As String = "ไม่พบช้อมูล โปรดตรวจสอบ !"
    Private mDupMsg As String = "ช้อมูลซ้ำ โปรดตรวจสอบ !"
    ''' <summary>
    ''' The order matters. Captions are translated before mFormtext is saved, so the stored title is
    ''' the translated one. Permissions are applied before ClearText, so buttons are already
    ''' disabled when the form appears, and ClearText calls Rundoc to fill in the first ID.
    ''' </summary>
    Private Sub Frm_depreciation_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CreateLanguageFileNoGrid(Me, Me.TabControl)
        SetLanguage()
        mFormtext = Me.Text
        CleckPermission()
        ClearText()
    End Sub
    Private Sub SetLanguage()
        ' The file is looked up by form name, so renaming the form detaches it from its
        ' translations. With no file, the designer captions and the built-in messages stay in
        ' place.
        Dim FileName As String = Application.StartupPath & "\Language\" & Me.Name & ".ns"
        If IO.File.Exists(FileName) = False Then Exit Sub
        Dim mRead As IO.StreamReader = IO.File.OpenText(FileName)
        Try
            Dim mStr As String = mRead.ReadLine
            Dim mTmp() As String
            Dim mName As String
            ' The combo items are cleared only when the file exists, because CMB lines are
            ' expected to fill them again. ClearText later selects index 0, which needs at least
            ' one item.
            Me.ComboSrcaccgroup.Items.Clear()
            Me.ComboDesaccgroup.Items.Clear()
            Do While Not mStr Is Nothing
                ' Each line is comma-separated, with the record type in the first field. MSG lines
                ' carry the message key in the second field; for example, a line starting
                ' "MSG,DEL" replaces mDeleteMsg.
                mTmp = Split(mStr, ",")
                mName = Trim(mTmp(0))
                If mName = "LAB" Or mName = "BTN" Or mName = "CKB" Or mName = "TOT" _
                    Or mName = "GRB" Or mName = "TAB" Then
                    ShowLangText(Me, Me.TabControl, ToolTip, mTmp)
                End If
                If mName = "RBT" Then ShowLangRadio(Me, Me.TabControl, mTmp)
                If mName = "CMB" Then ShowLangCombo(Me, Me.TabControl, mTmp)
                If mName = "FRM" Then ShowLangForm(Me, mTmp)
                If mName = "TST" Or mName = "TSP" Then ShowLangToolStrip(Me, mTmp)
                If mName = "MSG" Then
                    If mTmp(1) = "ADD" Then mAddMsg = ShowLangMSG(mTmp(1), mTmp)
                    If mTmp(1) = "EDT" Then mEditMsg = ShowLangMSG(mTmp(1), mTmp)
                    If mTmp(1) = "DEL" Then mDeleteMsg = ShowLangMSG(mTmp(1), mTmp)
                    If mTmp(1) = "WAN" Then mWarningMsg = ShowLangMSG(mTmp(1), mTmp)
                    If mTmp(1) = "WAN1" Then mWarningMsg1 = ShowLangMSG(mTmp(1), mTmp)
                    If mTmp(1) = "WAN2" Then mWarningMsg2 = ShowLangMSG(mTmp(1), mTmp)
                    If mTmp(1) = "DUP" Then mDupMsg = ShowLangMSG(mTmp(1), mTmp)
                    If mTmp(1) = "NFD" Then mNotFoundMsg = ShowLangMSG(mTmp(1), mTmp)
                    If mTmp(1) = "ERR" Then mErrorMsg = ShowLangMSG(mTmp(1), mTmp)

                End If
                mStr = mRead.ReadLine
                ' Reading stops at end of file or at the first blank line. At end of file ReadLine
                ' returns Nothing, and VB's Trim turns that into an empty string, so one test
                ' covers both cases.
                If Trim(mStr).Length = 0 Then Exit Do
            Loop
            mRead.Close()
        Finally
            ' Dispose also runs when a short line makes the indexing above throw, so the file
            ' handle is released while the exception still propagates to Load.
            If Not mRead Is Nothing Then mRead.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Reads this user's row for this form from Permission and applies it to the toolbar. If no row
    ''' exists, the "Y" defaults remain and nothing is disabled.
    ''' </summary>
    Private Sub CleckPermission()
        Select Case myDatabasetype
            Case 0
                myConn = New OleDb.OleDbConnection
                myCmd = New OleDb.OleDbCommand
            Case 1
                myConn = New SqlClient.SqlConnection
                myCmd = New SqlClient.SqlCommand
            Case 2
                myConn = New MySql.Data.MySqlClient.MySqlConnection
                myCmd = New MySql.Data.MySqlClient.MySqlCommand
        End Select
        Dim SQL As String = ""
        Dim mFormName As String
        mFormName = Me.Name
        Try
            ' The data methods share this pattern: new provider objects chosen by myDatabasetype
            ' (0 OleDb, 1 SqlClient, 2 MySQL), then the connection is opened with myStrConn.
            If myConn.State = ConnectionState.Open Then myConn.Close()
            myConn.ConnectionString = myStrConn
            myConn.Open()
            '--------------- Check Permission ---------
            SQL = "Select * From Permission Where Usercode=" & ParamName("Usercode") & " "
            SQL = SQL & "And Formname=" & ParamName("Formname")
            With myCmd
                .CommandType = CommandType.Text
                .CommandText = SQL
                .Connection = myConn
                .Parameters.Clear()
                AddParam("Usercode", myUserCode)
                AddParam("Formname", mFormName)
                mySqldr = .ExecuteReader
            End With
            ' Only the first matching row is read, and its columns are used only when HasRows
            ' confirms that a row came back.
            mySqldr.Read()
            If mySqldr.HasRows = True Then
                mCanopen = mySqldr.Item("Canopen").ToString.ToUpper
                mCanadd = mySqldr.Item("Canadd").ToString.ToUpper
                mCanedit = mySqldr.Item("Canedit").ToString.ToUpper
                mCandelete = mySqldr.Item("Candelete").ToString.ToUpper
                mCanprint = mySqldr.Item("Canprint").ToString.ToUpper
                mCandesign = mySqldr.Item("Candesign").ToString.ToUpper
                ' Save stays enabled if either add or edit is allowed, because SaveData sends the
                ' click to whichever mode is current.
                If mCanadd = "N" And mCanedit = "N" Then Me.ToolStripSave.Enabled = False
                If mCandelete = "N" Then Me.ToolStripDel.Enabled = False
                If mCanprint = "N" Then Me.ToolStripPrint.Enabled = False
                If mCandesign = "N" Then Me.ToolStripDesign.Enabled = False
                If mCanopen = "N" Then
                    myConn.Close()
                    ' Close is posted through BeginInvoke because this runs inside Load. The form
                    ' closes once the message loop handles the request.
                    Me.BeginInvoke(New MethodInvoker(AddressOf Me.Close))
                End If
            End If
            myConn.Close()
        Catch ex As Exception
            MessageBox.Show(mErrorMsg & ex.Message, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            myConn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Enter and Down move focus forward and Up moves it back by simulating Tab and Shift+Tab. The
    ''' function keys mirror the toolbar: F2 save, F3 delete, F4 clear, F5 preview, F6 design, F9
    ''' exit, and F12 switches the mode shown in the title.
    ''' </summary>
    Private Sub Frm_depreciation_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Enter Then
            SendKeys.SendWait("{Tab}")
        ElseIf e.KeyCode = Keys.Down Then
            SendKeys.SendWait("{Tab}")
        ElseIf e.KeyCode = Keys.Up Then
            SendKeys.SendWait("+{Tab}")
        ElseIf e.KeyCode = Keys.F2 Then
            SaveData()
        ElseIf e.KeyCode = Keys.F3 Then
            DeleteData()
        ElseIf e.KeyCode = Keys.F4 Then
            ClearText()
        ElseIf e.KeyCode = Keys.F5 Then
            PrintData("P")
        ElseIf e.KeyCode = Keys.F6 Then
            PrintData("D")
        ElseIf e.KeyCode = Keys.F9 Then
            Me.Close()
        ElseIf e.KeyCode = Keys.F12 Then
            Me.Text = SwitchMode(Me.Text)
        ElseIf e.Control And e.KeyCode = Keys.L Then
            If myVersion = "NS" Then
                myFormParameterStrA = Me.Name
                Dim Frm As New Frm_language
                Frm.Location = New Point(129, 101)
                Frm.ShowDialog()
                Frm.Dispose()
            End If
        End If
    End Sub

    Private Sub Frm_depreciation_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' Marks the Enter character as handled so it does not reach the focused control after
        ' KeyDown has already turned it into a Tab.
        If e.KeyChar = Chr(13) Then e.Handled = True
    End Sub

    Private Sub ToolStripClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripClear.Click
        ClearText()
    End Sub
    ''' <summary>
    ''' Resets the form to Add mode with empty fields, puts the cursor in the source code box and
    ''' lets Rundoc propose the next ID. It runs on load, on F4, from the clear button, after a
    ''' delete and, when myClearText is "Y", after add or edit.
    ''' </summary>
    Private Sub ClearText()
        Me.Text = SetMode(mFormtext, "Add")
        Me.TxtID.Text = ""
        Me.TxtSrcacccode.Text = ""
        Me.TxtSrcaccdes.Text = ""
        Me.ComboSrcaccgroup.SelectedIndex = 0
        Me.ComboDesaccgroup.SelectedIndex = 0
        Me.TxtDesacccode.Text = ""
        Me.TxtDesaccdes.Text = ""

        Me.TxtSrcacccode.Focus()
        Rundoc()

    End Sub

    Private Sub ToolStripSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripSave.Click
        SaveData()
    End Sub
    ''' <summary>
    ''' Chooses insert or update from the mode stored in the title: "A" goes to AddData and anything
    ''' else to EditData. ShowDepreciation switches the title to Edit when it loads a record.
    ''' </summary>
    Private Sub SaveData()
        ' F2 reaches this method even when the Save button is disabled, so this check repeats that
        ' rule.
        If mCanadd = "N" And mCanedit = "N" Then Exit Sub
        If ChkMode(Me.Text) = "A" Then
            AddData()
        Else
            EditData()
        End If
    End Sub

    Private Function ParamName(ByVal mName As String) As String
        If myDatabasetype = 0 Then Return "?"
        Return "@" & mName
    End Function

    ''' <summary>
    ''' The parameter is always named "@" plus the name, whatever the provider. For OleDb only the
    ''' order of the Add calls decides which placeholder receives the value.
    ''' </summary>
    Private Sub AddParam(ByVal mName As String, ByVal mValue As String)
        Dim mParam As Object = myCmd.CreateParameter()
        mParam.ParameterName = "@" & mName
        mParam.Value = mValue
        myCmd.Parameters.Add(mParam)
    End Sub

    ''' <summary>
    ''' Works like AddParam but keeps the value as an Integer, so ID is passed as a number.
    ''' </summary>
    Private Sub AddIntParam(ByVal mName As String, ByVal mValue As Integer)
        Dim mParam As Object = myCmd.CreateParameter()
        mParam.ParameterName = "@" & mName
        mParam.Value = mValue
        myCmd.Parameters.Add(mParam)
    End Sub

    ''' <summary>
    ''' Proposes the next ID as the current maximum plus one; for example, a highest ID of 41 shows
    ''' 42. On an empty table Max returns NULL, mNewno stays 0 and the box shows 1.
    ''' </summary>
    Private Sub Rundoc()
        Select Case myDatabasetype
            Case 0
                myConn = New OleDb.OleDbConnection
                myCmd = New OleDb.OleDbCommand
            Case 1
                myConn = New SqlClient.SqlConnection
                myCmd = New SqlClient.SqlCommand
            Case 2
                myConn = New MySql.Data.MySqlClient.MySqlConnection
                myCmd = New MySql.Data.MySqlClient.MySqlCommand
        End Select
        Dim SQL As String = ""
        Dim mNewno As Integer = 0
        Try
            If myConn.State = ConnectionState.Open Then myConn.Close()
            myConn.ConnectionString = myStrConn
            myConn.Open()
            '-----------------ค้นหา ID สูงสุด ----------------
            SQL = "Select Max(ID) As MaxID From Depreciation"
            With myCmd
                .CommandType = CommandType.Text
                .CommandText = SQL
                .Connection = myConn
                mySqldr = .ExecuteReader
            End With
            mySqldr.Read()
            If mySqldr.HasRows = True Then
                If IsDBNull(mySqldr.Item("MaxID")) = False Then mNewno = mySqldr.Item("MaxID")
            End If
            ' The number is only displayed, not reserved. AddData checks it again inside its
            ' transaction and reports a duplicate if the row already exists by then.
            Me.TxtID.Text = mNewno + 1
            mySqldr.Close()
            myConn.Close()
        Catch ex As Exception
            MessageBox.Show(mErrorMsg & ex.Message, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            myConn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Inserts the form's values as a new Depreciation row. Both account codes are required and the
    ''' user must confirm, then the duplicate check, the insert and the audit log run in one
    ''' transaction.
    ''' </summary>
    Private Sub AddData()
        If mCanadd = "N" Then Exit Sub
        If Trim(TxtSrcacccode.Text).Length = 0 Or Trim(TxtDesacccode.Text).Length = 0 Then
            MessageBox.Show(mWarningMsg, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        If MessageBox.Show(mAddMsg, "Message", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub
        Select Case myDatabasetype
            Case 0
                myConn = New OleDb.OleDbConnection
                myCmd = New OleDb.OleDbCommand
            Case 1
                myConn = New SqlClient.SqlConnection
                myCmd = New SqlClient.SqlCommand
            Case 2
                myConn = New MySql.Data.MySqlClient.MySqlConnection
                myCmd = New MySql.Data.MySqlClient.MySqlCommand
        End Select
        Dim SQL As String = ""
        Try
            If myConn.State = ConnectionState.Open Then myConn.Close()
            myConn.ConnectionString = myStrConn
            myConn.Open()

            ' This ReadCommitted transaction covers the duplicate check, the insert and the log
            ' write, so a failure in any of them lets the Catch roll back the whole set.
            myTr = myConn.BeginTransaction(IsolationLevel.ReadCommitted)
            '--------------- เช็ค Key ซ้ำ ---------
            SQL = "Select * From  Depreciation Where ID=" & ParamName("ID") & ""
            With myCmd
                .CommandType = CommandType.Text
                .CommandText = SQL
                .Connection = myConn
                .Transaction = myTr
                .Parameters.Clear()
                ' CInt throws if the ID box is not numeric. The Catch shows that error and tries a
                ' rollback.
                AddIntParam("ID", CInt(Me.TxtID.Text))
                mySqldr = .ExecuteReader
            End With
            mySqldr.Read()
            ' A row with this ID already exists, so the insert stops. Exit Sub still runs the
            ' Finally block, which closes the connection.
            If mySqldr.HasRows = True Then
                MessageBox.Show(mDupMsg, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                mySqldr.Close()
                myConn.Close()
                Exit Sub
            End If
            mySqldr.Close()
            SQL = "Insert Into Depreciation (ID,Srcacccode,Srcaccdes,Srcaccgroup,Desacccode,Desaccdes,Desaccgroup) "
            SQL = SQL & "Values (" & ParamName("ID") & ","
            SQL = SQL & ParamName("Srcacccode") & ","
            SQL = SQL & ParamName("Srcaccdes") & ","
            SQL = SQL & ParamName("Srcaccgroup") & ","
            SQL = SQL & ParamName("Desacccode") & ","
            SQL = SQL & ParamName("Desaccdes") & ","
            SQL = SQL & ParamName("Desaccgroup") & ")"
            With myCmd
                .CommandType = CommandType.Text
                .CommandText = SQL
                .Connection = myConn
                .Transaction = myTr
                .Parameters.Clear()
                AddIntParam("ID", CInt(Me.TxtID.Text))
                AddParam("Srcacccode", TxtSrcacccode.Text)
                AddParam("Srcaccdes", TxtSrcaccdes.Text)
                ' Only the first character of each combo's text is stored. ShowDepreciation maps
                ' it back by subtracting one, so a stored "3" selects index 2.
                AddParam("Srcaccgroup", Mid(Me.ComboSrcaccgroup.Text, 1, 1))
                AddParam("Desacccode", TxtDesacccode.Text)
                AddParam("Desaccdes", TxtDesaccdes.Text)
                AddParam("Desaccgroup", Mid(Me.ComboDesaccgroup.Text, 1, 1))
                .ExecuteNonQuery()
                .Parameters.Clear()
            End With
            Select Case myDatabasetype
                Case 0
                    ' The audit entry uses the source account code as its key and "A" as the
                    ' action. It shares this connection, command and transaction, so it commits
                    ' together with the insert.
                    SaveLogAccess(Me.Text, Me.Name, TxtSrcacccode.Text, "A", , myConn, myCmd, myTr)
                Case 1
                    SaveLogSQLServer(Me.Text, Me.Name, TxtSrcacccode.Text, "A", , myConn, myCmd, myTr)
                Case 2
                    SaveLogMySQL(Me.Text, Me.Name, TxtSrcacccode.Text, "A", , myConn, myCmd, myTr)
            End Select
            myTr.Commit()
            myConn.Close()
            ' myClearText decides whether the form resets for a new entry after a successful add
            ' or keeps the saved values on screen.
            If myClearText = "Y" Then
                ClearText()
            End If
        Catch ex As Exception
            MessageBox.Show(mErrorMsg & ex.Message, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Try
                ' Rollback can itself throw, for example when the transaction was never started or
                ' has already finished. That second error is discarded, so only the first message
                ' is shown.
                myTr.Rollback()
            Catch

            End Try
        Finally
            myConn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Updates the row whose ID is in the ID box with the on-screen values, after confirming inside
    ''' the transaction that the row exists. It follows the same transaction and logging pattern as
    ''' AddData, with action "E".
    ''' </summary>
    Private Sub EditData()
        If mCanedit = "N" Then Exit Sub
        If Trim(TxtSrcacccode.Text).Length = 0 Or Trim(TxtDesacccode.Text).Length = 0 Then
            MessageBox.Show(mWarningMsg, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        ' Answering No cancels before any connection is opened.
        If MessageBox.Show(mEditMsg, "Message", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub
        Select Case myDatabasetype
            Case 0
                myConn = New OleDb.OleDbConnection
                myCmd = New OleDb.OleDbCommand
            Case 1
                myConn = New SqlClient.SqlConnection
                myCmd = New SqlClient.SqlCommand
            Case 2
                myConn = New MySql.Data.MySqlClient.MySqlConnection
                myCmd = New MySql.Data.MySqlClient.MySqlCommand
        End Select
        Dim SQL As String = ""
        Try
            If myConn.State = ConnectionState.Open Then myConn.Close()
            myConn.ConnectionString = myStrConn
            myConn.Open()

            myTr = myConn.BeginTransaction(IsolationLevel.ReadCommitted)
            SQL = "Select * From  Depreciation Where ID=" & ParamName("ID") & " "
            With myCmd
                .CommandType = CommandType.Text
                .CommandText = SQL
                .Connection = myConn
                .Transaction = myTr
                .Parameters.Clear()
                AddIntParam("ID", CInt(Me.TxtID.Text))
                mySqldr = .ExecuteReader
            End With
            mySqldr.Read()

            If mySqldr.HasRows = False Then
                MessageBox.Show(mNotFoundMsg, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                mySqldr.Close()
                myConn.Close()
                Exit Sub
            End If
            mySqldr.Close()
            SQL = "Update Depreciation Set "
            SQL = SQL & "Srcacccode=" & ParamName("Srcacccode") & ","
            SQL = SQL & "Srcaccdes=" & ParamName("Srcaccdes") & ","
            SQL = SQL & "Srcaccgroup=" & ParamName("Srcaccgroup") & ","
            SQL = SQL & "Desacccode=" & ParamName("Desacccode") & ","
            SQL = SQL & "Desaccdes=" & ParamName("Desaccdes") & ", "
            SQL = SQL & "Desaccgroup=" & ParamName("Desaccgroup") & " "
            ' ID is the last placeholder in the SQL text, so it is also added last below. With
            ' OleDb, adding it earlier would bind values to the wrong columns.
            SQL = SQL & "Where ID=" & ParamName("ID") & " "
            With myCmd
                .CommandType = CommandType.Text
                .CommandText = SQL
                .Connection = myConn
                .Transaction = myTr
                .Parameters.Clear()
                AddParam("Srcacccode", TxtSrcacccode.Text)
                AddParam("Srcaccdes", TxtSrcaccdes.Text)
                AddParam("Srcaccgroup", Mid(ComboSrcaccgroup.Text, 1, 1))
                AddParam("Desacccode", TxtDesacccode.Text)
                AddParam("Desaccdes", TxtDesaccdes.Text)
                AddParam("Desaccgroup", Mid(Me.ComboDesaccgroup.Text, 1, 1))
                AddIntParam("ID", CInt(Me.TxtID.Text))
                .ExecuteNonQuery()
                .Parameters.Clear()
            End With
            Select Case myDatabasetype
                Case 0
                    SaveLogAccess(Me.Text, Me.Name, TxtSrcacccode.Text, "E", , myConn, myCmd, myTr)
                Case 1
                    SaveLogSQLServer(Me.Text, Me.Name, TxtSrcacccode.Text, "E", , myConn, myCmd, myTr)
                Case 2
                    SaveLogMySQL(Me.Text, Me.Name, TxtSrcacccode.Text, "E", , myConn, myCmd, myTr)
            End Select
            myTr.Commit()
            myConn.Close()
            If myClearText = "Y" Then
                ClearText()
            End If
        Catch ex As Exception
            MessageBox.Show(mErrorMsg & ex.Message, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Try
                myTr.Rollback()
            Catch

            End Try
        Finally
            ' The title goes back to Add mode whether the update succeeded, failed or found no
            ' row. The next F2 is then treated as an insert unless a record is loaded again.
            Me.Text = SetMode(mFormtext, "Add")
            myConn.Close()
        End Try
    End Sub

    Private Sub ToolStripDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripDel.Click
        DeleteData()
    End Sub
    ''' <summary>
    ''' Deletes the row identified by the ID box. Only the source code box is checked for emptiness;
    ''' the existence check and the delete itself use ID alone.
    ''' </summary>
    Private Sub DeleteData()
        If mCandelete = "N" Then Exit Sub
        If Trim(TxtSrcacccode.Text).Length = 0 Then
            MessageBox.Show(mWarningMsg, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        If MessageBox.Show(mDeleteMsg, "Message", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub
        Select Case myDatabasetype
            Case 0
                myConn = New OleDb.OleDbConnection
                myCmd = New OleDb.OleDbCommand
            Case 1
                myConn = New SqlClient.SqlConnection
                myCmd = New SqlClient.SqlCommand
            Case 2
                myConn = New MySql.Data.MySqlClient.MySqlConnection
                myCmd = New MySql.Data.MySqlClient.MySqlCommand
        End Select
        Dim SQL As String = ""
        Try
            If myConn.State = ConnectionState.Open Then myConn.Close()
            myConn.ConnectionString = myStrConn
            myConn.Open()

            myTr = myConn.BeginTransaction(IsolationLevel.ReadCommitted)

            '--------------- เช็คก่อนลบ ---------
            SQL = "Select * From  Depreciation Where ID=" & ParamName("ID") & ""
            With myCmd
                .CommandType = CommandType.Text
                .CommandText = SQL
                .Connection = myConn
                .Transaction = myTr
                .Parameters.Clear()
                AddIntParam("ID", CInt(Me.TxtID.Text))
                mySqldr = .ExecuteReader
            End With
            mySqldr.Read()

            ' With no matching row, the user is told nothing was found. Exit Sub leaves the
            ' transaction uncommitted and the Finally block closes the connection.
            If mySqldr.HasRows = False Then
                MessageBox.Show(mNotFoundMsg, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                mySqldr.Close()
                myConn.Close()
                Exit Sub
            End If
            mySqldr.Close()
            SQL = "Delete From Depreciation "
            SQL = SQL & "Where ID=" & ParamName("ID") & ""
            With myCmd
                .CommandType = CommandType.Text
                .CommandText = SQL
                .Connection = myConn
                .Transaction = myTr
                .Parameters.Clear()
                AddIntParam("ID", CInt(Me.TxtID.Text))
                .ExecuteNonQuery()
                .Parameters.Clear()
            End With
            Select Case myDatabasetype
                Case 0
                    ' The delete is logged under the source code still shown on screen, with
                    ' action "D".
                    SaveLogAccess(Me.Text, Me.Name, TxtSrcacccode.Text, "D", , myConn, myCmd, myTr)
                Case 1
                    SaveLogSQLServer(Me.Text, Me.Name, TxtSrcacccode.Text, "D", , myConn, myCmd, myTr)
                Case 2
                    SaveLogMySQL(Me.Text, Me.Name, TxtSrcacccode.Text, "D", , myConn, myCmd, myTr)
            End Select
            myTr.Commit()
            myConn.Close()
            ' Unlike add and edit, a successful delete always resets the form, because the values
            ' shown no longer exist.
            ClearText()
        Catch ex As Exception
            MessageBox.Show(mErrorMsg & ex.Message, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Try
                myTr.Rollback()
            Catch

            End Try
        Finally
            myConn.Close()
        End Try
    End Sub

    Private Sub ToolStripPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripPrint.Click
        PrintData("P")
    End Sub

    Private Sub ToolStripDesign_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripDesign.Click
        PrintData("D")
    End Sub
    ''' <summary>
    ''' "P" previews the report and any other value opens the report designer. Each path is gated by
    ''' its own permission flag.
    ''' </summary>
    Private Sub PrintData(ByVal mChkprintdata As String)
        If mChkprintdata = "P" Then
            If mCanprint = "N" Then Exit Sub
        Else
            If mCandesign = "N" Then Exit Sub
        End If
        Select Case myDatabasetype
            Case 0
                myConn = New OleDb.OleDbConnection
            Case 1
                myConn = New SqlClient.SqlConnection
            Case 2
                myConn = New MySql.Data.MySqlClient.MySqlConnection
        End Select
        Dim mReport As New Stimulsoft.Report.StiReport
        Dim mQuery As String
        mQuery = myReportPath & "\Rep_Depreciation.mrt"
        Dim SQL As String = ""
        Try
            ' The wait cursor is reset in the Finally block, so it is restored on every exit,
            ' including the early return for empty data.
            Cursor.Current = Cursors.WaitCursor
            With myConn
                If .State = ConnectionState.Open Then .Close()
                .ConnectionString = myStrConn
                .Open()
            End With

            '--------------- Select ---------
            SQL = "Select * From Depreciation Order By Srcacccode"
            Select Case myDatabasetype
                Case 0
                    myAdapter = New OleDb.OleDbDataAdapter
                    myAdapter.SelectCommand = New OleDb.OleDbCommand(SQL, myConn)
                Case 1
                    myAdapter = New SqlClient.SqlDataAdapter
                    myAdapter.SelectCommand = New SqlClient.SqlCommand(SQL, myConn)
                Case 2
                    myAdapter = New MySql.Data.MySqlClient.MySqlDataAdapter
                    myAdapter.SelectCommand = New MySql.Data.MySqlClient.MySqlCommand(SQL, myConn)
            End Select
            Dim mDataSet1 As New DataSet
            ' All Depreciation rows, sorted by source code, are loaded into a DataSet table named
            ' "Srcacccode", which is then registered with the report below.
            myAdapter.Fill(mDataSet1, "Srcacccode")
            ' The empty check applies only to printing. The designer still opens with no rows, so
            ' a layout can be edited.
            If mChkprintdata = "P" Then
                If mDataSet1.Tables("Srcacccode").Rows.Count = 0 Then
                    Cursor.Current = Cursors.Default
                    MessageBox.Show(mNotFoundMsg, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    myConn.Close()
                    Exit Sub
                End If
            End If

            mReport.ScriptLanguage = Stimulsoft.Report.StiReportLanguageType.VB
            ' The .mrt layout is loaded from myReportPath and compiled before the Companyname and
            ' Printname variables are filled and the data is registered.
            mReport.Load(mQuery)
            mReport.Compile()
            mReport.Item("Companyname") = myCompanyName
            mReport.Item("Printname") = myUserName
            mReport.RegData(mDataSet1)
            If mChkprintdata = "P" Then
                mReport.Show()
            Else
                mReport.Design()
            End If
            ' The log entry is written after the report call, in a transaction of its own, with
            ' action "P" for preview or "S" for design.
            myTr = myConn.BeginTransaction(IsolationLevel.ReadCommitted)
            Select Case myDatabasetype
                Case 0
                    If mChkprintdata = "P" Then
                        SaveLogAccess(Me.Text, Me.Name, TxtSrcacccode.Text, "P", , myConn, myCmd, myTr)
                    Else
                        SaveLogAccess(Me.Text, Me.Name, TxtSrcacccode.Text, "S", , myConn, myCmd, myTr)
                    End If
                Case 1
                    If mChkprintdata = "P" Then
                        SaveLogSQLServer(Me.Text, Me.Name, TxtSrcacccode.Text, "P", , myConn, myCmd, myTr)
                    Else

                        SaveLogSQLServer(Me.Text, Me.Name, TxtSrcacccode.Text, "S", , myConn, myCmd, myTr)
                    End If
                Case 2
                    If mChkprintdata = "P" Then
                        SaveLogMySQL(Me.Text, Me.Name, TxtSrcacccode.Text, "P", , myConn, myCmd, myTr)
                    Else
                        SaveLogMySQL(Me.Text, Me.Name, TxtSrcacccode.Text, "S", , myConn, myCmd, myTr)
                    End If
            End Select
            myTr.Commit()
            myConn.Close()
        Catch ex As Exception
            MessageBox.Show(mErrorMsg & ex.Message, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Finally
            Cursor.Current = Cursors.Default
            myConn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Frm_seekassets returns the chosen code through myFormParameterStrA. An empty value skips the
    ''' lookup and leaves the source fields as they are.
    ''' </summary>
    Private Sub BtnSeeksrcacccode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSeeksrcacccode.Click
        Dim Frm As New Frm_seekassets
        Frm.Location = New Point(129, 101)
        Frm.ShowDialog(Me)
        If Trim(myFormParameterStrA).Length > 0 Then
            ShowAcccode(myFormParameterStrA, "SRC")
        End If
    End Sub

    ''' <summary>
    ''' Leaving the box with a typed code runs the lookup, which fills the description and group
    ''' from Acccode. An unknown code leaves them unchanged.
    ''' </summary>
    Private Sub TxtSrcacccode_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtSrcacccode.Leave
        If TxtSrcacccode.Text.Length > 0 Then
            ShowAcccode(TxtSrcacccode.Text, "SRC")
        End If
    End Sub
    ''' <summary>
    ''' Works like the source lookup but fills the destination fields.
    ''' </summary>
    Private Sub BtnSeekdesacccode_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnSeekdesacccode.Click
        Dim Frm As New Frm_seekassets
        Frm.Location = New Point(129, 101)
        Frm.ShowDialog(Me)
        If Trim(myFormParameterStrA).Length > 0 Then
            ShowAcccode(myFormParameterStrA, "DES")
        End If
    End Sub
    Private Sub TxtDesacccode_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtDesacccode.Leave
        If TxtDesacccode.Text.Length > 0 Then
            ShowAcccode(TxtDesacccode.Text, "DES")
        End If
    End Sub
    ''' <summary>
    ''' Looks up one account in Acccode and copies its code, description and group into the source
    ''' fields for "SRC" or the destination fields for "DES". Any other ChkType reads the row but
    ''' changes nothing.
    ''' </summary>
    Private Sub ShowAcccode(ByVal SeekCode As String, ByVal ChkType As String)
        Me.ComboDesaccgroup.SelectedIndex = 0
        If SeekCode.Length = 0 Then Exit Sub
        Select Case myDatabasetype
            Case 0
                myConn = New OleDb.OleDbConnection
                myCmd = New OleDb.OleDbCommand
            Case 1
                myConn = New SqlClient.SqlConnection
                myCmd = New SqlClient.SqlCommand
            Case 2
                myConn = New MySql.Data.MySqlClient.MySqlConnection
                myCmd = New MySql.Data.MySqlClient.MySqlCommand
        End Select
        Dim SQL As String = ""
        Try
            If myConn.State = ConnectionState.Open Then myConn.Close()
            myConn.ConnectionString = myStrConn
            myConn.Open()
            ' The filter accepts only accounts whose Accgroup is '1', so a match always gives
            ' SelectedIndex 1 - 1 = 0 below.
            SQL = "Select * From Acccode Where Accgroup = '1' And Acccode=" & ParamName("Acccode") & " "
            With myCmd
                .CommandType = CommandType.Text
                .CommandText = SQL
                .Connection = myConn
                .Parameters.Clear()
                AddParam("Acccode", SeekCode)
                mySqldr = .ExecuteReader
            End With
            mySqldr.Read()
            If mySqldr.HasRows = True Then
                If ChkType = "SRC" Then
                    Me.TxtSrcacccode.Text = mySqldr.Item("Acccode")
                    Me.TxtSrcaccdes.Text = mySqldr.Item("Accdes")
                    Me.ComboSrcaccgroup.SelectedIndex = CInt(mySqldr.Item("Accgroup")) - 1
                ElseIf ChkType = "DES" Then
                    Me.TxtDesacccode.Text = mySqldr.Item("Acccode")
                    Me.TxtDesaccdes.Text = mySqldr.Item("Accdes")
                    Me.ComboDesaccgroup.SelectedIndex = CInt(mySqldr.Item("Accgroup")) - 1
                End If
            End If
            mySqldr.Close()
            myConn.Close()
        Catch ex As Exception
            MessageBox.Show(mErrorMsg & ex.Message, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            myConn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Loads one Depreciation row by numeric ID into the form and switches the title to Edit mode,
    ''' so the next save updates that row. If no row is found, the form is left unchanged.
    ''' </summary>
    Private Sub ShowDepreciation(ByVal SeekCode As String)
        If SeekCode.Length = 0 Then Exit Sub
        Select Case myDatabasetype
            Case 0
                myConn = New OleDb.OleDbConnection
                myCmd = New OleDb.OleDbCommand
            Case 1
                myConn = New SqlClient.SqlConnection
                myCmd = New SqlClient.SqlCommand
            Case 2
                myConn = New MySql.Data.MySqlClient.MySqlConnection
                myCmd = New MySql.Data.MySqlClient.MySqlCommand
        End Select
        Dim SQL As String = ""
        Try
            If myConn.State = ConnectionState.Open Then myConn.Close()
            myConn.ConnectionString = myStrConn
            myConn.Open()

            SQL = "Select * From Depreciation Where ID=" & ParamName("ID") & " "
            With myCmd
                .CommandType = CommandType.Text
                .CommandText = SQL
                .Connection = myConn
                .Parameters.Clear()
                ' CInt throws on a non-numeric value, and the Catch turns that into an error
                ' message.
                AddIntParam("ID", CInt(SeekCode))
                mySqldr = .ExecuteReader
            End With
            mySqldr.Read()
            If mySqldr.HasRows = True Then
                Me.Text = SetMode(mFormtext, "Edit")
                Me.TxtID.Text = mySqldr.Item("ID")
                Me.TxtSrcacccode.Text = mySqldr.Item("Srcacccode")
                Me.TxtSrcaccdes.Text = mySqldr.Item("Srcaccdes")
                ' Stored group characters map to combo positions by subtracting one, which
                ' reverses the Mid(...,1,1) used when saving.
                Me.ComboSrcaccgroup.SelectedIndex = CInt(mySqldr.Item("Srcaccgroup")) - 1
                Me.TxtDesacccode.Text = mySqldr.Item("Desacccode")
                Me.TxtDesaccdes.Text = mySqldr.Item("Desaccdes")
                Me.ComboDesaccgroup.SelectedIndex = CInt(mySqldr.Item("Desaccgroup")) - 1
            End If
            mySqldr.Close()
            myConn.Close()
        Catch ex As Exception
            MessageBox.Show(mErrorMsg & ex.Message, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            myConn.Close()

        End Try
    End Sub

    Private Sub ToolStripExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Frm_seekdepreciation hands back the selected ID through myFormParameterStrA. An empty value
    ''' means nothing was selected and the form stays as it is.
    ''' </summary>
    Private Sub BtnSeekID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSeekID.Click
        Dim Frm As New Frm_seekdepreciation
        Frm.Location = New Point(129, 101)
        Frm.ShowDialog(Me)
        If Trim(myFormParameterStrA).Length > 0 Then
            ShowDepreciation(myFormParameterStrA)
        End If
    End Sub
End Class
