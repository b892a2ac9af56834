' Loads this form's display text from a language file, reads the user's permission row to enable
' or disable toolbar actions, and maps keys to save, clear, print, design and close. It also
' resets the form into add mode with empty grids. Each database step picks OleDb, SqlClient or
' MySql objects by myDatabasetype, opens the shared myConn with myStrConn, and closes it again, so
' the connection, command, reader and adapter fields are reused across calls. Permission flags set
' in CleckPermission are read later by the key handler, where "N" means denied. Error text shown
' by any method comes from mErrorMsg, which SetLanguage fills from MSG lines.
Imports MySql.Data

Partial Public Class Frm_gjtemp
    Inherits System.Windows.Forms.Form

    '------------------------ข้อความแสดงปุ่มคำสั่งและอื่นๆ------------------------------'
    Private Sub SetLanguage()

        Dim FILE_NAME As String
        Dim TextLine As String
        Dim objReader As System.IO.StreamReader

        '------------------- ข้อความแสดงปุ่มคำสั่งและอื่น ๆ -------------------'
        FILE_NAME = Application.StartupPath & "\Language\" & Me.Name & ".ns"
        If System.IO.File.Exists(FILE_NAME) = False Then 'Not found file
        Else
            objReader = System.IO.File.OpenText(FILE_NAME)
            Try

                TextLine = objReader.ReadLine()
                ' ComboPostdata is emptied before any line is parsed, so running this again does
                ' not leave its earlier items in place.
                ComboPostdata.Items.Clear()
                Do Until TextLine Is Nothing

                    'For Using Value in  Text File line
                    Dim MyWords() As String
                    ' Each line is comma-separated with a type code in the first field; MSG lines
                    ' must also carry a second field, because MyWords(1) is read for them.
                    MyWords = Split(TextLine, ",")

                    Dim mType As String
                    mType = Trim(MyWords(0))

                    ' These codes share one handler, which also receives the tab control and
                    ' tooltip so it can reach controls and tooltip text beyond the form itself.
                    If mType = "LAB" Or mType = "BTN" Or mType = "CKB" Or mType = "TOT" Or mType = "GRB" Or mType = "TAB" Then
                        ShowLangText(Me, TabControl, ToolTip, MyWords)

                    End If
                    If mType = "RBT" Then
                        ShowLangRadio(Me, TabControl, MyWords)
                    End If

                    If mType = "CMB" Then
                        ShowLangCombo(Me, TabControl, MyWords)
                    End If

                    If mType = "FRM" Then
                        ShowLangForm(Me, MyWords)
                    End If

                    If mType = "TST" Or mType = "TSP" Then
                        ShowLangToolStrip(Me, MyWords)
                    End If

                    If mType = "GRD" Then
                        ShowLangGrid(Me, GridView, MyWords)

                    End If
                    If mType = "GRDD" Then
                        ShowLangGrid(Me, GridViewD, MyWords)

                    End If

                    ' For MSG lines the second field picks which message field takes the text from
                    ' ShowLangMSG; unknown keys are ignored, and a repeated key overwrites the
                    ' earlier value.
                    If mType = "MSG" Then
                        If MyWords(1) = "ADD" Then
                            mAddMsg = ShowLangMSG(MyWords(1), MyWords)
                        End If
                        If MyWords(1) = "EDT" Then
                            mEditMsg = ShowLangMSG(MyWords(1), MyWords)
                        End If
                        If MyWords(1) = "DEL" Then
                            mDeleteMsg = ShowLangMSG(MyWords(1), MyWords)
                        End If
                        If MyWords(1) = "WAN" Then
                            mWarningMsg = ShowLangMSG(MyWords(1), MyWords)
                        End If
                        If MyWords(1) = "WAN1" Then
                            mWarningMsg1 = ShowLangMSG(MyWords(1), MyWords)
                        End If
                        If MyWords(1) = "WAN2" Then
                            mWarningMsg2 = ShowLangMSG(MyWords(1), MyWords)
                        End If
                        If MyWords(1) = "WAN3" Then
                            mWarningMsg3 = ShowLangMSG(MyWords(1), MyWords)
                        End If
                        If MyWords(1) = "WAN4" Then
                            mWarningMsg4 = ShowLangMSG(MyWords(1), MyWords)
                        End If

                        If MyWords(1) = "DUP" Then
                            mDupMsg = ShowLangMSG(MyWords(1), MyWords)
                        End If
                        If MyWords(1) = "NFD" Then
                            mNotFoundMsg = ShowLangMSG(MyWords(1), MyWords)
                        End If
                        If MyWords(1) = "ERR" Then
                            mErrorMsg = ShowLangMSG(MyWords(1), MyWords)
                        End If
                        If MyWords(1) = "PRT" Then
                            mPart = ShowLangMSG(MyWords(1), MyWords)
                        End If


                    End If

                    TextLine = objReader.ReadLine()
                    ' Trim turns Nothing into an empty string, so this exits both at end of file
                    ' and at the first blank or whitespace-only line; entries after a blank line
                    ' are never read.
                    If Trim(TextLine).Length = 0 Then
                        Exit Do
                    End If
                Loop
                objReader.Close()
            Finally
                ' objReader is assigned before the Try, so the reader is disposed here even when
                ' parsing throws.
                If Not objReader Is Nothing Then
                    objReader.Dispose()
                End If
            End Try
        End If
        '------------------- ข้อความแสดงปุ่มคำสั่ง -------------------
    End Sub

    '---------------------------------------------------------------------------------'
    Private Sub CleckPermission()
        ' 0 selects OleDb, 1 SQL Server's client and 2 MySQL; any other value leaves myConn and
        ' myCmd as they were before this call.
        Select Case myDatabasetype
            Case 0
                myConn = New OleDb.OleDbConnection
                myCmd = New OleDb.OleDbCommand
            Case 1
                myConn = New SqlClient.SqlConnection
                myCmd = New SqlClient.SqlCommand
            Case 2
                myConn = New MySqlClient.MySqlConnection
                myCmd = New MySqlClient.MySqlCommand
        End Select
        Dim mSqlstr As String = ""
        Dim mFormname As String
        mFormname = Me.Name
        Try
            With myConn
                If .State = ConnectionState.Open Then
                    .Close()
                End If
                .ConnectionString = myStrConn
                .Open()
            End With
            Dim mUserParam As String = "@Usercode"
            Dim mFormParam As String = "@Formname"
            ' OleDb uses positional "?" markers, so the parameters below must be added in the same
            ' order as they appear in the SQL: user code first, then form name.
            If myDatabasetype = 0 Then
                mUserParam = "?"
                mFormParam = "?"
            End If
            mSqlstr = "Select * From Permission Where Usercode=" & mUserParam & " "
            mSqlstr = mSqlstr & "And Formname=" & mFormParam
            With myCmd
                .CommandType = CommandType.Text
                .CommandText = mSqlstr
                .Connection = myConn
                Dim mParam As Object = .CreateParameter()
                mParam.ParameterName = mUserParam
                ' A Nothing user code is sent as an empty string.
                mParam.Value = If(myUserCode, "")
                .Parameters.Add(mParam)
                mParam = .CreateParameter()
                mParam.ParameterName = mFormParam
                mParam.Value = mFormname
                .Parameters.Add(mParam)
                mySqldr = .ExecuteReader
            End With
            ' Only the first matching row is read; with no row, HasRows is false, every flag keeps
            ' its earlier value and no toolbar item is disabled.
            mySqldr.Read()
            If mySqldr.HasRows = True Then
                mCanopen = mySqldr.Item("Canopen").ToString.ToUpper
                mCanadd = mySqldr.Item("Canadd").ToString.ToUpper
                mCanedit = mySqldr.Item("Canedit").ToString.ToUpper
                mCandelete = mySqldr.Item("Candelete").ToString.ToUpper
                mCanprint = mySqldr.Item("Canprint").ToString.ToUpper
                mCandesign = mySqldr.Item("Candesign").ToString.ToUpper

                ' Save stays enabled if either add or edit is allowed; the F2 key applies the same
                ' test.
                If mCanadd = "N" And mCanedit = "N" Then
                    ToolStripSave.Enabled = False
                End If

                If mCanprint = "N" Then
                    ToolStripPrint.Enabled = False
                End If

                If mCandesign = "N" Then
                    ToolStripDesign.Enabled = False
                End If

                If mCanopen = "N" Then
                    myConn.Close()
                    ' Close is posted through BeginInvoke instead of being called directly, so it
                    ' runs only after the current call has returned.
                    Me.BeginInvoke(New MethodInvoker(AddressOf Me.Close))
                End If

            End If
            ' This also runs after the denied-open branch above; closing an already closed
            ' connection does nothing.
            myConn.Close()

        Catch ex As Exception
            MessageBox.Show(mErrorMsg & ex.Message, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            myConn.Close()
        End Try
        '------------------------------------------------------------------------------'
    End Sub

    Private Sub Frm_gjtemp_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter and Down move focus to the next control by sending Tab; Up sends Shift+Tab to
            ' move back.
            SendKeys.SendWait("{Tab}")
        ElseIf e.KeyCode = Keys.Down Then
            SendKeys.SendWait("{Tab}")
        ElseIf e.KeyCode = Keys.Up Then
            SendKeys.SendWait("+{Tab}")
        ElseIf e.KeyCode = Keys.F2 Then
            ' Shortcut keys repeat the permission tests, because disabling a toolbar button does
            ' not stop its key from reaching this handler.
            If Not (mCanadd = "N" And mCanedit = "N") Then
                SaveData()
            End If
        ElseIf e.KeyCode = Keys.F4 Then
            ClearText()
        ElseIf e.KeyCode = Keys.F5 Then
            If mCanprint <> "N" Then
                PrintData("P")
            End If
        ElseIf e.KeyCode = Keys.F6 Then
            If mCandesign <> "N" Then
                PrintData("D")
            End If
        ElseIf e.KeyCode = Keys.F9 Then
            Me.Close()
        ElseIf e.KeyCode = Keys.F12 Then
            Me.Text = SwitchMode(Me.Text)
        ElseIf e.Control And e.KeyCode = Keys.L Then
            If myVersion = "NS" Then
                myFormParameterStrA = Me.Name
                Dim dlg As New Frm_language
                dlg.Location = New Point(129, 101)
                dlg.ShowDialog()
                dlg.Dispose()
            End If

        End If
    End Sub

    Private Sub Frm_gjtemp_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Marking Enter handled keeps its character from reaching the focused control, while
        ' KeyDown has already moved focus.
        If e.KeyChar = Chr(13) Then
            e.Handled = True
        End If
    End Sub

    Private Sub ToolStripClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripClear.Click
        ClearText()
    End Sub

#Region "Process"

    Private Sub ClearText()
        ' The title is rebuilt from mFormtext in Add mode, which is the mode SaveData checks
        ' before adding.
        Me.Text = SetMode(mFormtext, "Add")

        TxtBeginday.DateTime = Now()
        TxtEndday.DateTime = Now()

        ' Setting index 0 needs ComboPostdata to hold at least one item at this point.
        ComboPostdata.SelectedIndex = 0

        ChkAllTrans.Checked = False

        ' SetTemp rebinds both grids to empty tables before focus returns to the first field.
        SetTemp()
        ComboPostdata.Focus()


    End Sub

    '--------------------------------------------------------------------'
    Private Sub SetTemp()

        Select Case myDatabasetype
            Case 0
                myConn = New OleDb.OleDbConnection
            Case 1
                myConn = New SqlClient.SqlConnection
            Case 2
                myConn = New MySqlClient.MySqlConnection
        End Select

        Dim mSqlstr As String = ""
        Try
            With myConn
                If .State = ConnectionState.Open Then .Close()
                .ConnectionString = myStrConn
                .Open()
            End With

            Dim mData As DataSet

            ' The sentinel Mapcode matches no row unless a record actually uses it, so the grid
            ' gets the table's columns with zero rows.
            mSqlstr = "Select * From GJtemphead Where Mapcode='XXXXXBLANKXXXXX' "
            Select Case myDatabasetype
                Case 0
                    myAdapter = New OleDb.OleDbDataAdapter
                    myAdapter.SelectCommand = New OleDb.OleDbCommand(mSqlstr, myConn)
                Case 1
                    myAdapter = New SqlClient.SqlDataAdapter
                    myAdapter.SelectCommand = New SqlClient.SqlCommand(mSqlstr, myConn)
                Case 2
                    myAdapter = New MySqlClient.MySqlDataAdapter
                    myAdapter.SelectCommand = New MySqlClient.MySqlCommand(mSqlstr, myConn)
            End Select

            mData = New DataSet
            ' The header result is stored under the name GJdetail, and that same name is used to
            ' read it back for the grid.
            myAdapter.Fill(mData, "GJdetail")
            GridControl.DataSource = mData.Tables("GJdetail")

            ' The same sentinel trick gives the detail grid an empty table with GJtempdetail's
            ' columns.
            mSqlstr = "Select * From GJtempdetail Where Acccode='XXXXXBLANKXXXXX' "

            Select Case myDatabasetype
                Case 0
                    myAdapter = New OleDb.OleDbDataAdapter
                    myAdapter.SelectCommand = New OleDb.OleDbCommand(mSqlstr, myConn)
                Case 1
                    myAdapter = New SqlClient.SqlDataAdapter
                    myAdapter.SelectCommand = New SqlClient.SqlCommand(mSqlstr, myConn)
                Case 2
                    myAdapter = New MySqlClient.MySqlDataAdapter
                    myAdapter.SelectCommand = New MySqlClient.MySqlCommand(mSqlstr, myConn)
            End Select

            mData = New DataSet
            myAdapter.Fill(mData, "GJtempdetail")
            GridControlD.DataSource = mData.Tables("GJtempdetail")

            ' The Finally below closes it again, which does nothing on a closed connection but
            ' also covers the error path.
            myConn.Close()

        Catch ex As Exception
            MessageBox.Show(mErrorMsg & ex.Message, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Finally
            myConn.Close()
        End Try

    End Sub

#End Region

#Region "Save Data"

    Private Sub ToolStripSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripSave.Click
        SaveData()
    End Sub

    Private Sub SaveData()
        ' Only add mode saves; in any other mode both the Save button and F2 return without doing
        ' anything.
        If ChkMode(Me.Text) = "A" Then
            AddData()
        End If
    End Sub
#End Region

End Class
