' Maintains the Acccode table of account codes: one record at a time is looked up, added, edited
' or deleted, and the whole table can be printed or its report layout designed. Every database
' routine first creates a connection and command for the provider chosen by the shared
' myDatabasetype (0 OleDb, 1 SqlClient, 2 MySql) and opens it with myStrConn. The shared myConn,
' myCmd, mySqldr and myTr are reassigned on each call rather than kept between calls. The form
' title carries the add/edit mode: ClearText sets it to Add, a successful lookup sets it to Edit,
' and SaveData reads it to choose between AddData and EditData. Writes and their log entries run
' inside one transaction, so they commit or roll back together, and on load the language text is
' applied before the base title is stored and permissions are read before the fields are reset.
Imports System.IO
Imports System.Drawing.Font
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports MySql.Data.MySqlClient
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraGrid.Views.Base

Public Class Frm_acccode
    ''' <summary>
    ''' Permission flags are only ever compared against "N". They start at "Y", so a user with no
    ''' Permission row for this form keeps every action, and CleckPermission overwrites them from
    ''' the first matching row.
    ''' </summary>
    Dim mCanopen As String = "Y", mCanadd As String = "Y", mCanedit As String = "Y", mCandelete As String = "Y", mCanprint As String = "Y", mCandesign As String = "Y"
    ''' <summary>
    ''' Title as it stood after the language file was applied. SetMode builds the Add or Edit title
    ''' from this base rather than from the current title.
    ''' </summary>
    Dim mFormtext As String = ""
    ''' <summary>
    ''' Level held when the level field gained focus, compared on Leave to tell whether the user
    ''' changed it.
    ''' </summary>
    Dim mAcclevel As Decimal
    ''' <summary>
    ''' Default messages, each replaceable by a MSG line of the language file whose second field is
    ''' the key tested in SetLanguage. mErrorMsg is used as a prefix to which an exception's message
    ''' is appended.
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

    Private Sub Frm_acccode_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'กำหนดการแสดงภาษา
        CreateLanguageFileNoGrid(Me, TabControl)
        SetLanguage()
        ' The base title is taken only after SetLanguage, so a title applied from the language
        ' file becomes the base for the mode titles.
        mFormtext = Me.Text
        ' Permissions are read before ClearText, so buttons are already disabled, and a form the
        ' user may not open is already queued to close, when the fields are reset.
        CleckPermission()
        ClearText()
    End Sub

    Private Sub SetLanguage()
        ' The language file is found by form name under the Language folder beside the executable.
        ' Without it, the designer's text and combo items stay as they are.
        Dim mFilename As String = Application.StartupPath & "\Language\" & Me.Name & ".ns"
        If Not File.Exists(mFilename) Then
            Exit Sub
        Else
            Using oRead As System.IO.StreamReader = File.OpenText(mFilename)
                Dim oStr As String
                Dim oChk As String
                Dim oSplit() As String
                oStr = oRead.ReadLine
                'ทำตัวเลือกของภาษาใหม่
                ComboAccgroup.Items.Clear()
                ComboAccworktype.Items.Clear()
                Do Until oStr Is Nothing
                    ' Each line is comma-separated, and its first field is a tag that picks the
                    ' handler. For MSG lines the second field names the message to replace; for
                    ' example, a line starting "MSG,DUP" replaces mDupMsg with what ShowLangMSG
                    ' returns.
                    oSplit = Split(oStr, ",")
                    oChk = Trim(oSplit(0))
                    If oChk = "LAB" Or oChk = "BTN" Or oChk = "CKB" Or oChk = "TOT" Or oChk = "GRB" Or oChk = "TAB" Then
                        ShowLangText(Me, TabControl, ToolTip, oSplit)
                    End If
                    If oChk = "RBT" Then ShowLangRadio(Me, TabControl, oSplit)
                    If oChk = "CMB" Then ShowLangCombo(Me, TabControl, oSplit)
                    If oChk = "FRM" Then ShowLangForm(Me, oSplit)
                    If oChk = "TST" Or oChk = "TSP" Then ShowLangToolStrip(Me, oSplit)
                    If oChk = "MSG" Then
                        If oSplit(1) = "ADD" Then mAddMsg = ShowLangMSG(oSplit(1), oSplit)
                        If oSplit(1) = "EDT" Then mEditMsg = ShowLangMSG(oSplit(1), oSplit)
                        If oSplit(1) = "DEL" Then mDeleteMsg = ShowLangMSG(oSplit(1), oSplit)
                        If oSplit(1) = "WAN" Then mWarningMsg = ShowLangMSG(oSplit(1), oSplit)
                        If oSplit(1) = "WAN1" Then mWarningMsg1 = ShowLangMSG(oSplit(1), oSplit)
                        If oSplit(1) = "WAN2" Then mWarningMsg2 = ShowLangMSG(oSplit(1), oSplit)
                        If oSplit(1) = "DUP" Then mDupMsg = ShowLangMSG(oSplit(1), oSplit)
                        If oSplit(1) = "NFD" Then mNotFoundMsg = ShowLangMSG(oSplit(1), oSplit)
                        If oSplit(1) = "ERR" Then mErrorMsg = ShowLangMSG(oSplit(1), oSplit)
                    End If
                    oStr = oRead.ReadLine
                    ' Reading stops at the first blank line as well as at end of file. Trim of
                    ' Nothing gives an empty string in Visual Basic, so the end-of-file case also
                    ' leaves here before the Do Until test runs.
                    If Trim(oStr).Length = 0 Then
                        Exit Do
                    End If
                Loop
                oRead.Close()
            End Using
        End If
    End Sub

    ''' <summary>
    ''' Reads this user's row for this form from Permission and applies it to the toolbar. With no
    ''' row, the "Y" defaults stay and nothing is disabled.
    ''' </summary>
    Private Sub CleckPermission()
        '----------------------------------------------------------
        '--------    กำหนดการเข้าถึงฐานข้อมูล    ------------
        '----------------------------------------------------------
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

        Dim mSql As String = ""
        Dim mFormname As String = Me.Name
        Try
            With myConn
                If .State = ConnectionState.Open Then .Close()
                .ConnectionString = myStrConn
                .Open()
            End With
            mSql = "Select * From Permission Where Usercode=@Usercode "
            mSql = mSql & "And Formname=@Formname"
            With myCmd
                .CommandType = CommandType.Text
                .CommandText = mSql
                .Parameters.Clear()
                .Parameters.AddWithValue("@Usercode", myUserCode)
                .Parameters.AddWithValue("@Formname", mFormname)
                .Connection = myConn
                mySqldr = .ExecuteReader
            End With
            ' Only the first matching row is read. HasRows is checked after Read, so the flags are
            ' taken only when a row exists.
            mySqldr.Read()
            If mySqldr.HasRows = True Then    'ถ้าพบข้อมูล
                mCanopen = mySqldr.Item("Canopen").ToString.ToUpper
                mCanadd = mySqldr.Item("Canadd").ToString.ToUpper
                mCanedit = mySqldr.Item("Canedit").ToString.ToUpper
                mCandelete = mySqldr.Item("Candelete").ToString.ToUpper
                mCanprint = mySqldr.Item("Canprint").ToString.ToUpper
                mCandesign = mySqldr.Item("Candesign").ToString.ToUpper
                ' Save stays enabled if either add or edit is allowed, because SaveData routes to
                ' whichever mode the title shows, and AddData and EditData each recheck their own
                ' flag.
                If mCanadd = "N" And mCanedit = "N" Then ToolStripSave.Enabled = False
                If mCandelete = "N" Then ToolStripDel.Enabled = False
                If mCanprint = "N" Then ToolStripPrint.Enabled = False
                If mCandesign = "N" Then ToolStripDesign.Enabled = False
                ' Closing is posted with BeginInvoke instead of being called directly because this
                ' runs inside Load. The form closes once the posted call runs after Load has
                ' finished.
                If mCanopen = "N" Then
                    myConn.Close()
                    Me.BeginInvoke(New MethodInvoker(AddressOf Me.Close))
                End If
            End If
            myConn.Close()
            myCmd.Parameters.Clear()
        Catch ex As Exception
            MessageBox.Show(mErrorMsg & ex.Message, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            myConn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Enter and Down move focus forward with a simulated Tab, and Up moves back with Shift+Tab.
    ''' The function keys mirror the toolbar: F2 save, F3 delete, F4 clear, F5 print, F6 design and
    ''' F9 exit.
    ''' </summary>
    Private Sub Frm_acccode_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Dim f As Frm_language
        If e.KeyCode = Keys.Enter Then
            SendKeys.SendWait("{Tab}")
        ElseIf e.KeyCode = Keys.Down Then
            SendKeys.SendWait("{Tab}")
        ElseIf e.KeyCode = Keys.Up Then
            SendKeys.SendWait("+{Tab}")
        Else
            If e.KeyCode = Keys.F2 Then SaveData()
            If e.KeyCode = Keys.F3 Then DeleteData()
            If e.KeyCode = Keys.F4 Then ClearText()
            If e.KeyCode = Keys.F5 Then PrintData("P")
            If e.KeyCode = Keys.F6 Then PrintData("D")
            If e.KeyCode = Keys.F9 Then Me.Close()
            ' F12 rewrites the title through SwitchMode. Because SaveData reads the mode from the
            ' title, this changes whether the next save adds or edits.
            If e.KeyCode = Keys.F12 Then Me.Text = SwitchMode(Me.Text)
            ' Ctrl+L opens Frm_language only when myVersion is "NS", passing this form's name
            ' through myFormParameterStrA.
            If e.Control And e.KeyCode = Keys.L Then
                If myVersion = "NS" Then
                    myFormParameterStrA = Me.Name
                    f = New Frm_language
                    f.Location = New Point(129, 101)
                    f.ShowDialog()
                    f.Dispose()
                End If
            End If
        End If
    End Sub

    Private Sub Frm_acccode_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' Marks the Enter character as handled, so that after KeyDown has turned it into a Tab it
        ' is not also passed on as a character to the focused control.
        If e.KeyChar = Chr(13) Then
            e.Handled = True
        End If
    End Sub

    Private Sub ToolStripClear_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripClear.Click
        ClearText()
    End Sub

    ''' <summary>
    ''' Resets to Add mode with empty codes and names, the first entry of both combos and level 1,
    ''' then puts the cursor in the account code field.
    ''' </summary>
    Private Sub ClearText()
        Me.Text = SetMode(mFormtext, "Add")
        TxtAcccode.Text = ""
        TxtAccdes.Text = ""
        ComboAccgroup.SelectedIndex = 0
        TxtAcclevel.Value = 1
        ComboAccworktype.SelectedIndex = 0
        TxtAccmaincode.Text = ""
        TxtAccmaindes.Text = ""
        TxtAcccode.Focus()
    End Sub

    Private Sub ToolStripSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripSave.Click
        SaveData()
    End Sub

    ''' <summary>
    ''' Does nothing when neither add nor edit is allowed. Otherwise ChkMode reads the mode from the
    ''' title, where "A" means a new record.
    ''' </summary>
    Private Sub SaveData()
        If mCanadd = "N" And mCanedit = "N" Then Exit Sub
        If ChkMode(Me.Text) = "A" Then
            AddData()
        Else
            EditData()
        End If
    End Sub

    ''' <summary>
    ''' Inserts the record on screen only after checking that the code is not blank, the user
    ''' confirms, and no row with that code exists yet.
    ''' </summary>
    Private Sub AddData()
        If mCanadd = "N" Then Exit Sub
        If Trim(TxtAcccode.Text).Length = 0 Then
            MessageBox.Show(mWarningMsg, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        If MessageBox.Show(mAddMsg, "Message", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub
        'เลือกฐานข้อมูล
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

        Dim mSql As String = ""
        Try
            With myConn
                If .State = ConnectionState.Open Then .Close()
                .ConnectionString = myStrConn
                .Open()
            End With
            ' The duplicate check, the insert and the log entry share one ReadCommitted
            ' transaction, so a failure while logging also rolls back the insert.
            myTr = myConn.BeginTransaction(IsolationLevel.ReadCommitted)
            mSql = "Select * From  Acccode Where Acccode=@Acccode"
            With myCmd
                .CommandType = CommandType.Text
                .CommandText = mSql
                .Parameters.Clear()
                .Parameters.AddWithValue("@Acccode", TxtAcccode.Text)
                .Connection = myConn
                .Transaction = myTr
                mySqldr = .ExecuteReader
            End With
            mySqldr.Read()
            ' An existing row with the same code stops the insert with the duplicate message. Exit
            ' Sub inside the Try still runs the Finally block.
            If mySqldr.HasRows = True Then
                MessageBox.Show(mDupMsg, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                mySqldr.Close()
                myCmd.Parameters.Clear()
                myConn.Close()
                Exit Sub
            Else
                mySqldr.Close()
            End If
            mSql = "Insert Into Acccode (Acccode,Accdes,Accgroup,Acclevel,Accworktype,Accmaincode,Accmaindes) "
            mSql = mSql & "Values (@Acccode,@Accdes,@Accgroup,@Acclevel,@Accworktype,@Accmaincode,@Accmaindes)"
            With myCmd
                .CommandType = CommandType.Text
                .CommandText = mSql
                .Parameters.Clear()
                ' Parameters are added in the same order as the placeholders in the SQL text. The
                ' OleDb provider binds parameters by position, not by name, so reordering them
                ' would shift values into the wrong columns.
                .Parameters.AddWithValue("@Acccode", TxtAcccode.Text)
                .Parameters.AddWithValue("@Accdes", TxtAccdes.Text)
                ' Only the first character of the selected group text is stored. ShowAcccode turns
                ' it back into an index with CInt(value) - 1; for example, an item starting "2" is
                ' stored as "2" and reselected at index 1.
                .Parameters.AddWithValue("@Accgroup", Mid(ComboAccgroup.Text, 1, 1))
                .Parameters.AddWithValue("@Acclevel", TxtAcclevel.Value)
                ' The worktype is likewise stored as the first character of the combo text.
                ' ShowAcccode maps "C" back to index 0 and "S" to index 1.
                .Parameters.AddWithValue("@Accworktype", Mid(ComboAccworktype.Text, 1, 1))
                .Parameters.AddWithValue("@Accmaincode", TxtAccmaincode.Text)
                .Parameters.AddWithValue("@Accmaindes", TxtAccmaindes.Text)
                .Connection = myConn
                .Transaction = myTr
                .ExecuteNonQuery()
                .Parameters.Clear()
            End With
            Select Case myDatabasetype
                Case 0
                    ' The log call receives the open connection, command and transaction, so its
                    ' entry is written inside the same transaction. "A" marks an add; the other
                    ' routines pass "E", "D", "P" or "S".
                    SaveLogAccess(Me.Text, Me.Name, TxtAcccode.Text, "A", "", myConn, myCmd, myTr)
                Case 1
                    SaveLogSQLServer(Me.Text, Me.Name, TxtAcccode.Text, "A", "", myConn, myCmd, myTr)
                Case 2
                    SaveLogMySQL(Me.Text, Me.Name, TxtAcccode.Text, "A", "", myConn, myCmd, myTr)
            End Select
            myTr.Commit()
            myConn.Close()
            ' myClearText is a shared setting. When it is not "Y", the saved values stay on screen
            ' and the title stays in Add mode.
            If myClearText = "Y" Then ClearText() 'บันทึกเสร็จเคลียร์ข้อความบนจอ
        Catch ex As Exception
            MessageBox.Show(mErrorMsg & ex.Message, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            ' Rollback has its own Try, so an error from Rollback itself does not escape the
            ' handler. That can happen when the failure came before BeginTransaction or after the
            ' connection dropped.
            Try
                myTr.Rollback()
            Catch
            End Try
        Finally
            ' Closing here covers every exit path, including the early Exit Sub. Closing an
            ' ADO.NET connection that is already closed does nothing.
            myConn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Updates every column except the key for the code on screen, after confirming that a row with
    ''' that code exists.
    ''' </summary>
    Private Sub EditData()
        If mCanedit = "N" Then Exit Sub
        If Trim(TxtAcccode.Text).Length = 0 Then
            MessageBox.Show(mWarningMsg, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        If MessageBox.Show(mEditMsg, "Message", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub
        'เลือกฐานข้อมูล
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

        Dim mSql As String = ""
        Try
            With myConn
                If .State = ConnectionState.Open Then .Close()
                .ConnectionString = myStrConn
                .Open()
            End With
            myTr = myConn.BeginTransaction(IsolationLevel.ReadCommitted)
            mSql = "Select * From  Acccode Where Acccode=@Acccode"
            With myCmd
                .CommandType = CommandType.Text
                .CommandText = mSql
                .Parameters.Clear()
                .Parameters.AddWithValue("@Acccode", TxtAcccode.Text)
                .Connection = myConn
                .Transaction = myTr
                mySqldr = .ExecuteReader
            End With
            mySqldr.Read()
            If mySqldr.HasRows = False Then
                MessageBox.Show(mNotFoundMsg, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                mySqldr.Close()
                myCmd.Parameters.Clear()
                myConn.Close()
                Exit Sub
            Else
                mySqldr.Close()
            End If
            mSql = "Update Acccode Set "
            mSql = mSql & "Accdes=@Accdes,"
            mSql = mSql & "Accgroup=@Accgroup,"
            mSql = mSql & "Acclevel=@Acclevel,"
            mSql = mSql & "Accworktype=@Accworktype,"
            mSql = mSql & "Accmaincode=@Accmaincode,"
            mSql = mSql & "Accmaindes=@Accmaindes "
            ' The WHERE clause matches on the code shown, so the code column itself is never
            ' changed by an edit.
            mSql = mSql & "Where Acccode=@Acccode "
            With myCmd
                .CommandType = CommandType.Text
                .CommandText = mSql
                .Parameters.Clear()
                .Parameters.AddWithValue("@Accdes", TxtAccdes.Text)
                .Parameters.AddWithValue("@Accgroup", Mid(ComboAccgroup.Text, 1, 1))
                .Parameters.AddWithValue("@Acclevel", TxtAcclevel.Value)
                .Parameters.AddWithValue("@Accworktype", Mid(ComboAccworktype.Text, 1, 1))
                .Parameters.AddWithValue("@Accmaincode", TxtAccmaincode.Text)
                .Parameters.AddWithValue("@Accmaindes", TxtAccmaindes.Text)
                ' @Acccode is added last because it is the last placeholder in the SQL text.
                ' OleDb's positional binding depends on this order.
                .Parameters.AddWithValue("@Acccode", TxtAcccode.Text)
                .Connection = myConn
                .Transaction = myTr
                .ExecuteNonQuery()
                .Parameters.Clear()
            End With
            Select Case myDatabasetype
                Case 0
                    SaveLogAccess(Me.Text, Me.Name, TxtAcccode.Text, "E", "", myConn, myCmd, myTr)
                Case 1
                    SaveLogSQLServer(Me.Text, Me.Name, TxtAcccode.Text, "E", "", myConn, myCmd, myTr)
                Case 2
                    SaveLogMySQL(Me.Text, Me.Name, TxtAcccode.Text, "E", "", myConn, myCmd, myTr)
            End Select
            myTr.Commit()
            myConn.Close()
            If myClearText = "Y" Then ClearText() 'บันทึกเสร็จเคลียร์ข้อความบนจอ
        Catch ex As Exception
            MessageBox.Show(mErrorMsg & ex.Message, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Try
                myTr.Rollback()
            Catch
            End Try
        Finally
            ' The title returns to Add mode on every exit, including the not-found exit and
            ' errors. A following save is therefore treated as a new record unless another lookup
            ' switches back to Edit.
            Me.Text = SetMode(mFormtext, "Add")
            myConn.Close()
        End Try
    End Sub

    Private Sub ToolStripDel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripDel.Click
        DeleteData()
    End Sub

    ''' <summary>
    ''' Deletes the row for the code on screen after confirmation and an existence check. Unlike add
    ''' and edit, it always clears the form afterwards, whatever myClearText holds.
    ''' </summary>
    Private Sub DeleteData()
        If mCandelete = "N" Then Exit Sub
        If Trim(TxtAcccode.Text).Length = 0 Then
            MessageBox.Show(mWarningMsg, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        If MessageBox.Show(mDeleteMsg, "Message", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub
        'เลือกฐานข้อมูล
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

        Dim mSql As String = ""
        Try
            With myConn
                If .State = ConnectionState.Open Then .Close()
                .ConnectionString = myStrConn
                .Open()
            End With
            myTr = myConn.BeginTransaction(IsolationLevel.ReadCommitted)
            mSql = "Select * From  Acccode Where Acccode=@Acccode"
            With myCmd
                .CommandType = CommandType.Text
                .CommandText = mSql
                .Parameters.Clear()
                .Parameters.AddWithValue("@Acccode", TxtAcccode.Text)
                .Connection = myConn
                .Transaction = myTr
                mySqldr = .ExecuteReader
            End With
            mySqldr.Read()
            If mySqldr.HasRows = False Then
                MessageBox.Show(mNotFoundMsg, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                mySqldr.Close()
                myCmd.Parameters.Clear()
                myConn.Close()
                Exit Sub
            Else
                mySqldr.Close()
            End If
            mSql = "Delete From Acccode "
            mSql = mSql & "Where Acccode=@Acccode"
            With myCmd
                .CommandType = CommandType.Text
                .CommandText = mSql
                .Parameters.Clear()
                .Parameters.AddWithValue("@Acccode", TxtAcccode.Text)
                .Connection = myConn
                .Transaction = myTr
                .ExecuteNonQuery()
                .Parameters.Clear()
            End With
            Select Case myDatabasetype
                Case 0
                    SaveLogAccess(Me.Text, Me.Name, TxtAcccode.Text, "D", "", myConn, myCmd, myTr)
                Case 1
                    SaveLogSQLServer(Me.Text, Me.Name, TxtAcccode.Text, "D", "", myConn, myCmd, myTr)
                Case 2
                    SaveLogMySQL(Me.Text, Me.Name, TxtAcccode.Text, "D", "", myConn, myCmd, myTr)
            End Select
            myTr.Commit()
            myConn.Close()
            ClearText()
        Catch ex As Exception
            MessageBox.Show(mErrorMsg & ex.Message, "Message", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Try
                myTr.Rollback()
            Catch
            End Try
        Finally
            myConn.Close()
        End Try
    End Sub

    Private Sub ToolStripPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripPrint.Click
        PrintData("P")
    End Sub

    Private Sub ToolStripDesign_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripDesign.Click
        PrintData("D")
    End Sub

    ''' <summary>
    ''' "P" shows the report and any other value opens it in the designer, each gated by its own
    ''' permission flag. The report receives every Acccode row ordered by code, not just the record
    ''' on screen.
    ''' </summary>
    Private Sub PrintData(ByVal mChkprintdata As String)
        If mChkprintdata = "P" Then
            If mCanprint = "N" Then Exit Sub
        Else
            If mCandesign = "N" Then Exit Sub
        End If
        'เลือกฐานข้อมูล
        Select Case myDatabasetype
            Case 0
                myConn = New OleDbConnection
            Case 1
                myConn = New SqlConnection
            Case 2
                myConn = New MySqlConnection
        End Select

        Dim mReport As New Stimulsoft.Report.StiReport
        Dim mReportPath As String
        mReportPath = myReportPath & "\Rep_Acccode.mrt"
        Dim mSql As String = ""
        Try
            Cursor.Current = Cursors.WaitCursor
            With myConn
                If .State = ConnectionState.Open Then .Close()
                .ConnectionString = myStrConn
                .Open()
            End With
            mSql = "Select * From Acccode Order By Acccode"
            Select Case myDatabasetype
                Case 0
                    myAdapter = New OleDbDataAdapter
                    myAdapter.SelectCommand = New OleDbCommand(mSql, myConn)
                Case 1
                    myAdapter = New SqlDataAdapter
                    myAdapter.SelectCommand = New SqlCommand(mSql, myConn)
                Case 2
                    myAdapter = New MySqlDataAdapter
                    myAdapter.SelectCommand = New MySqlCommand(mSql, myConn)
            End Select
            Dim mDataset As New DataSet
            myAdapter.Fill(mDataset, "Acccode")

            If mChkprintdata = "P" Then
                ' An empty table blocks only showing the report. Design mode continues with no
                ' rows, so the layout can still be edited.
                If mDataset.Tables("Acccode").Rows.Count = 0 Then
                    Cursor.Current = Cursors.Default
                    MessageBox.Show(mNotFoundMsg, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    myConn.Close()
                    Exit Sub
                End If
            End If
            ' The script language is set before Load and Compile. Companyname and Printname are
            ' assigned after Compile, so the layout must declare these variables.
            mReport.ScriptLanguage = Stimulsoft.Report.StiReportLanguageType.VB
            mReport.Load(mReportPath)
            mReport.Compile()
            mReport("Companyname") = myCompanyName
            mReport("Printname") = myUserName
            mReport.RegData(mDataset)
            If mChkprintdata = "P" Then
                mReport.Show()
            Else
                mReport.Design()
            End If
            'บันทึกการพิมพ์
            myTr = myConn.BeginTransaction(IsolationLevel.ReadCommitted)
            Select Case myDatabasetype
                Case 0
                    If mChkprintdata = "P" Then
                        SaveLogAccess(Me.Text, Me.Name, TxtAcccode.Text, "P", "", myConn, myCmd, myTr)
                    Else
                        SaveLogAccess(Me.Text, Me.Name, TxtAcccode.Text, "S", "", myConn, myCmd, myTr)
                    End If
                Case 1
                    If mChkprintdata = "P" Then
                        SaveLogSQLServer(Me.Text, Me.Name, TxtAcccode.Text, "P", "", myConn, myCmd, myTr)
                    Else
                        SaveLogSQLServer(Me.Text, Me.Name, TxtAcccode.Text, "S", "", myConn, myCmd, myTr)
                    End If
                Case 2
                    If mChkprintdata = "P" Then
                        SaveLogMySQL(Me.Text, Me.Name, TxtAcccode.Text, "P", "", myConn, myCmd, myTr)
                    Else
                        SaveLogMySQL(Me.Text, Me.Name, TxtAcccode.Text, "S", "", myConn, myCmd, myTr)
                    End If
            End Select
            myTr.Commit()
            myConn.Close()
        Catch ex As Exception
            MessageBox.Show(mErrorMsg & ex.Message, "Message", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            Cursor.Current = Cursors.Default
            myConn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Leaving the code field with text loads that record into the form. If no row matches, the
    ''' typed code and the other fields stay as they are and the mode is unchanged.
    ''' </summary>
    Private Sub TxtAcccode_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtAcccode.Leave
        If TxtAcccode.Text.Length > 0 Then
            ShowAcccode(TxtAcccode.Text)
        End If
    End Sub

    ''' <summary>
    ''' Leaving the parent code field with text checks it through ShowAccmaincode, which fills the
    ''' parent name only for a valid parent.
    ''' </summary>
    Private Sub TxtAccmaincode_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtAccmaincode.Leave
        If TxtAccmaincode.Text.Length > 0 Then
            ShowAccmaincode(TxtAccmaincode.Text)
        End If
    End Sub

    Private Sub TxtAcclevel_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtAcclevel.Enter
        ' Recorded on entry so that Leave can tell a changed level from one that was only visited.
        mAcclevel = TxtAcclevel.Value
    End Sub

    ''' <summary>
    ''' Changing the level changes which level a parent must have, so the parent code, parent name
    ''' and type are reset. Leaving the field with the level it had on entry keeps them.
    ''' </summary>
    Private Sub TxtAcclevel_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtAcclevel.Leave
        If TxtAcclevel.Value = mAcclevel Then Exit Sub
        TxtAccmaincode.Text = ""
        TxtAccmaindes.Text = ""
        ComboAccworktype.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Opens the account picker modally, then loads whatever code is left in myFormParameterStrA. A
    ''' blank value loads nothing.
    ''' </summary>
    Private Sub BtnSeekacccode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSeekacccode.Click
        Dim f As New Frm_seekacccode
        f.Location = New Point(129, 101)
        f.ShowDialog(Me)
        If Trim(myFormParameterStrA).Length > 0 Then
            ShowAcccode(myFormParameterStrA)
        End If
    End Sub

    ''' <summary>
    ''' Loads one record by code and switches the title to Edit. When nothing matches, the form is
    ''' left untouched.
    ''' </summary>
    Private Sub ShowAcccode(ByVal SeekCode As String)
        If SeekCode.Length = 0 Then Exit Sub
        'เลือกฐานข้อมูล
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

        Dim mSql As String = ""
        Try
            With myConn
                If .State = ConnectionState.Open Then .Close()
                .ConnectionString = myStrConn
                .Open()
            End With
            mSql = "Select * From Acccode Where Acccode=@Acccode"
            With myCmd
                .CommandType = CommandType.Text
                .CommandText = mSql
                .Parameters.Clear()
                .Parameters.AddWithValue("@Acccode", SeekCode)
                .Connection = myConn
                mySqldr = .ExecuteReader
            End With
            mySqldr.Read()
            If mySqldr.HasRows = True Then
                Me.Text = SetMode(mFormtext, "Edit")
                TxtAcccode.Text = mySqldr.Item("Acccode")
                TxtAccdes.Text = mySqldr.Item("Accdes")
                ' The stored group is converted to a number and shifted to a zero-based index; for
                ' example, group "4" selects index 3.
                ComboAccgroup.SelectedIndex = CInt(mySqldr.Item("Accgroup")) - 1
                TxtAcclevel.Value = mySqldr.Item("Acclevel")
                ' Only "C" and "S" are mapped. Any other stored worktype leaves the combo
                ' selection as it was.
                If mySqldr.Item("Accworktype") = "C" Then
                    ComboAccworktype.SelectedIndex = 0
                ElseIf mySqldr.Item("Accworktype") = "S" Then
                    ComboAccworktype.SelectedIndex = 1
                End If
                TxtAccmaincode.Text = mySqldr.Item("Accmaincode")
                TxtAccmaindes.Text = mySqldr.Item("Accmaindes")
            End If
            mySqldr.Close()
            myCmd.Parameters.Clear()
            myConn.Close()
        Catch ex As Exception
            MessageBox.Show(mErrorMsg & ex.Message, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            myConn.Close()
        End Try
    End Sub

    Private Sub ToolStripExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Accepts a parent only when a row with that code sits exactly one level above the level on
    ''' screen and has the same group. For example, with level 3 and group "1", the parent must be a
    ''' level-2 row whose Accgroup is "1"; a group mismatch shows the warning, and no match changes
    ''' nothing.
    ''' </summary>
    Private Sub ShowAccmaincode(ByVal SeekCode As String)
        If SeekCode.Length = 0 Then Exit Sub
        'เลือกฐานข้อมูล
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

        Dim mSql As String = ""
        Try
            With myConn
                If .State = ConnectionState.Open Then .Close()
                .ConnectionString = myStrConn
                .Open()
            End With
            mSql = "Select * From Acccode Where Acccode=@Acccode And Acclevel = @Acclevel "
            With myCmd
                .CommandType = CommandType.Text
                .CommandText = mSql
                .Parameters.Clear()
                .Parameters.AddWithValue("@Acccode", SeekCode)
                ' The level is read from the form at lookup time, so the level must be set before
                ' the parent code. Changing the level afterwards clears the parent through
                ' TxtAcclevel_Leave.
                .Parameters.AddWithValue("@Acclevel", TxtAcclevel.Value - 1)
                .Connection = myConn
                mySqldr = .ExecuteReader
            End With
            mySqldr.Read()
            If mySqldr.HasRows = True Then
                If mySqldr.Item("Accgroup") = Mid(ComboAccgroup.Text, 1, 1) Then
                    TxtAccmaincode.Text = mySqldr.Item("Acccode")
                    TxtAccmaindes.Text = mySqldr.Item("Accdes")
                Else
                    MessageBox.Show(mWarningMsg2, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            End If
            mySqldr.Close()
            myCmd.Parameters.Clear()
            myConn.Close()
        Catch ex As Exception
            MessageBox.Show(mErrorMsg & ex.Message, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            myConn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Passes the required parent level (the level on screen minus one) and the first character of
    ''' the group to the parent picker through the shared parameters.
    ''' </summary>
    Private Sub BtnSeekaccmaincode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSeekaccmaincode.Click
        Dim frm As New Frm_seekaccmaincode
        frm.Location = New Point(129, 101)
        myFormParameterStrB = TxtAcclevel.Value - 1
        myFormParameterStrC = Mid(ComboAccgroup.Text, 1, 1)
        ' A level-1 account has no parent. Level 1 gives 0 here, so the picker is not opened and
        ' the level-1 warning is shown instead.
        If myFormParameterStrB <> 0 Then
            frm.ShowDialog(Me)
            ' The picked code is checked again by ShowAccmaincode, so a parent chosen from the
            ' list must still match the level and the group.
            If Trim(myFormParameterStrA).Length > 0 Then
                ShowAccmaincode(myFormParameterStrA)
            End If
        Else
            MessageBox.Show(mWarningMsg1, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub

End Class
