' Maintains one mapping code, made of a header with code and two descriptions, plus a grid of
' account detail lines. It works against an OLE DB, SQL Server or MySQL database, chosen by
' myDatabasetype. Each database method builds fresh objects in the shared myConn, myCmd, mySqldr
' and myAdapter fields, opens the connection, and closes it before returning. ClearText resets the
' screen and calls SetTemp to bind an empty detail table. ShowMapcode loads an existing code into
' the form, reached from leaving TxtMapcode or from the seek dialog. mChkLoop is set False while
' the grid is changed in code and set True once the change is done.
Imports System.Data
Imports System.Math
Imports System.Data.OleDb

Partial Public Class Frm_mapcode
    Inherits System.Windows.Forms.Form

    Private Function ParamName(ByVal Name As String) As String
        If myDatabasetype = 0 Then Return "?"
        Return "@" & Name
    End Function

    Private Sub CleckPermission()

        ' Any other myDatabasetype leaves myConn and myCmd holding whatever objects they already
        ' had.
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


        Dim SQLSTR As String = ""
        Dim TmpForm As String = Me.Name
        Try
            With myConn
                If .State = ConnectionState.Open Then .Close()
                .ConnectionString = myStrConn
                .Open()
            End With

            'Check Permission.
            SQLSTR = ""
            SQLSTR = "Select * From Permission Where Usercode=" & ParamName("Usercode") & " "
            SQLSTR = SQLSTR & "And Formname=" & ParamName("Formname")
            With myCmd
                .CommandType = CommandType.Text
                .CommandText = SQLSTR
                .Connection = myConn
                ' Usercode is added before Formname to match the placeholder order that OLE DB
                ' relies on.
                .Parameters.AddWithValue(ParamName("Usercode"), myUserCode)
                .Parameters.AddWithValue(ParamName("Formname"), TmpForm)
                mySqldr = .ExecuteReader
            End With

            ' The reader is advanced before HasRows is checked. With no Permission row for this
            ' user and form, no button is disabled and the form stays open.
            mySqldr.Read()
            If mySqldr.HasRows = True Then
                ' Flags are uppercased so that a stored "n" also counts as "N". Any value other
                ' than "N", including an empty one, leaves the matching button enabled.
                mCanopen = mySqldr.Item("Canopen").ToString.ToUpper
                mCanadd = mySqldr.Item("Canadd").ToString.ToUpper
                mCanedit = mySqldr.Item("Canedit").ToString.ToUpper
                mCandelete = mySqldr.Item("Candelete").ToString.ToUpper
                mCanprint = mySqldr.Item("Canprint").ToString.ToUpper
                mCandesign = mySqldr.Item("Candesign").ToString.ToUpper

                ' Save is disabled only when both adding and editing are denied, because one Save
                ' button serves both modes.
                If mCanadd = "N" And mCanedit = "N" Then ToolStripSave.Enabled = False
                If mCandelete = "N" Then ToolStripDel.Enabled = False
                If mCanprint = "N" Then ToolStripPrint.Enabled = False
                If mCandesign = "N" Then ToolStripDesign.Enabled = False
                If mCanopen = "N" Then
                    myConn.Close()
                    ' The close is posted through BeginInvoke, so this call and the caller's
                    ' remaining code finish before the form closes.
                    Me.BeginInvoke(New MethodInvoker(AddressOf Me.Close))
                End If
            End If

            myConn.Close()

        Catch ex As Exception
            MessageBox.Show(mErrorMsg & ex.Message, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            myConn.Close()
            Exit Sub
        End Try
    End Sub

    Private Sub Frm_mapcode_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Enter and Down move focus forward like Tab, and Up moves it back with Shift+Tab.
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
            ' The form name is handed to Frm_language through the shared myFormParameterStrA
            ' field.
            If myVersion <> "SS" Then
                myFormParameterStrA = Me.Name
                Dim TmpFrm = New Frm_language
                TmpFrm.Location = New Point(129, 101)
                TmpFrm.ShowDialog()
                TmpFrm.Dispose()
            End If
        End If
    End Sub

    Private Sub Frm_mapcode_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Enter has already been turned into a Tab in KeyDown. Marking its character handled keeps
        ' controls from also acting on it.
        If e.KeyChar = CType(ChrW(Keys.Return), Char) Then
            e.Handled = True
        End If
    End Sub

    Private Sub ToolStripClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripClear.Click
        ClearText()
    End Sub

    Private Sub ClearText()
        Me.Text = SetMode(mFormtext, "Add")

        Me.TxtMapcode.Text = ""
        Me.TxtDescription1.Text = ""
        Me.TxtDescription2.Text = ""

        ' Items(0) must be the debit text and Items(1) the credit text, because ShowMapcode maps
        ' stored "D" and "C" by these positions, so the list is emptied first.
        Me.RpAcctype.Items.Clear()
        If myLanguage = "TH" Then
            Me.RpAcctype.Items.Add("D = เดบิต")
            Me.RpAcctype.Items.Add("C = เครดิต")
        Else
            Me.RpAcctype.Items.Add("D = Debit")
            Me.RpAcctype.Items.Add("C = Credit")
        End If

        SetTemp()
        TxtMapcode.Focus()
    End Sub

    Private Sub SetTemp()
        ' mChkLoop stays False while the grid is rebuilt. The Finally block restores it even when
        ' loading fails.
        mChkLoop = False
        Dim TmpQry As String = ""
        Dim Ds As DataSet
        Dim TmpI As Integer

        Select Case myDatabasetype
            Case 0
                myConn = New OleDb.OleDbConnection
            Case 1
                myConn = New SqlClient.SqlConnection
            Case 2
                myConn = New MySql.Data.MySqlClient.MySqlConnection
        End Select
        TmpQry = ""

        Try
            With myConn
                If .State = ConnectionState.Open Then .Close()
                .ConnectionString = myStrConn
                .Open()
            End With

            'Temp Grid
            TmpQry = " Select * From Mapcodedetail Where Mapcode='BLANK' "
            Select Case myDatabasetype
                Case 0
                    myAdapter = New OleDb.OleDbDataAdapter
                    myAdapter.SelectCommand = New OleDb.OleDbCommand(TmpQry, myConn)
                Case 1
                    myAdapter = New SqlClient.SqlDataAdapter
                    myAdapter.SelectCommand = New SqlClient.SqlCommand(TmpQry, myConn)
                Case 2
                    myAdapter = New MySql.Data.MySqlClient.MySqlDataAdapter
                    myAdapter.SelectCommand = New MySql.Data.MySqlClient.MySqlCommand(TmpQry, myConn)
            End Select
            Ds = New DataSet
            myAdapter.Fill(Ds, "Mapcodedetail")
            Me.GridControl.DataSource = Ds.Tables("Mapcodedetail")

            ' The loop runs exactly once and seeds a single blank line.
            For TmpI = 1 To 1
                Me.GridView.AddNewRow()
                Me.GridView.SetFocusedRowCellValue(Me.GridView.Columns("Acccode"), "")
                Me.GridView.SetFocusedRowCellValue(Me.GridView.Columns("Accdes"), "")
                Me.GridView.SetFocusedRowCellValue(Me.GridView.Columns("Accgroup"), "")
                Me.GridView.SetFocusedRowCellValue(Me.GridView.Columns("Accmaincode"), "")
                Me.GridView.SetFocusedRowCellValue(Me.GridView.Columns("Accmaindes"), "")
                If myLanguage = "TH" Then
                    ' Both language branches store Items(0), so a new line always defaults to the
                    ' debit text.
                    Me.GridView.SetFocusedRowCellValue(Me.GridView.Columns("Acctype"), Me.RpAcctype.Items(0))
                Else
                    Me.GridView.SetFocusedRowCellValue(Me.GridView.Columns("Acctype"), Me.RpAcctype.Items(0))
                End If

                ' Adding a second new row moves focus off the filled row. Deleting that focused
                ' row then leaves only the filled one behind.
                Me.GridView.AddNewRow()
                Me.GridView.DeleteRow(Me.GridView.FocusedRowHandle)
            Next
            Me.GridView.MoveFirst()
            myConn.Close()
        Catch ex As Exception
            MessageBox.Show(mErrorMsg & ex.Message, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            ' Exit Sub still runs the Finally block, so mChkLoop is reset and the connection
            ' closed on failure too.
            Exit Sub
        Finally
            mChkLoop = True
            myConn.Close()
        End Try
    End Sub

    Private Sub ToolStripExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripExit.Click
        Me.Close()
    End Sub

    Private Sub ShowMapcode(ByVal SeekDoc As String)
        ' An empty code returns at once, leaving the form and mChkLoop untouched.
        If SeekDoc.Length = 0 Then Exit Sub
        mChkLoop = False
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
        Dim SQLSTR As String = ""
        Dim TmpWhere As String = ""
        Dim Ds As DataSet

        Try
            With myConn
                If .State = ConnectionState.Open Then .Close()
                .ConnectionString = myStrConn
                .Open()
            End With

            SQLSTR = " Select * From Mapcodehead Where Mapcode=" & ParamName("Mapcode") & " "
            With myCmd
                .CommandType = CommandType.Text
                .CommandText = SQLSTR
                .Connection = myConn
                .Parameters.AddWithValue(ParamName("Mapcode"), SeekDoc)
                mySqldr = .ExecuteReader
            End With

            mySqldr.Read()
            TmpWhere = ""
            ' If no header matches, the text boxes, the grid and the title mode all keep their
            ' current contents.
            If mySqldr.HasRows = True Then
                Me.Text = SetMode(mFormtext, "Edit")
                Me.TxtMapcode.Text = mySqldr.Item("Mapcode")
                Me.TxtDescription1.Text = mySqldr.Item("Description1")
                Me.TxtDescription2.Text = mySqldr.Item("Description2")

                ' The reader is closed before the adapter reuses myConn. SqlClient, for one,
                ' refuses a new command while a reader is still open on the same connection.
                mySqldr.Close()

                ' A descending sort on Acctype puts "D" lines before "C" lines, each group ordered
                ' by Acccode.
                TmpWhere = "Select * From Mapcodedetail Where Mapcode =" & ParamName("Mapcode") & " Order by Acctype DESC,Acccode   "
                Select Case myDatabasetype
                    Case 0
                        myAdapter = New OleDb.OleDbDataAdapter
                        myAdapter.SelectCommand = New OleDb.OleDbCommand(TmpWhere, myConn)
                    Case 1
                        myAdapter = New SqlClient.SqlDataAdapter
                        myAdapter.SelectCommand = New SqlClient.SqlCommand(TmpWhere, myConn)
                    Case 2
                        myAdapter = New MySql.Data.MySqlClient.MySqlDataAdapter
                        myAdapter.SelectCommand = New MySql.Data.MySqlClient.MySqlCommand(TmpWhere, myConn)
                End Select
                myAdapter.SelectCommand.Parameters.AddWithValue(ParamName("Mapcode"), SeekDoc)
                Ds = New DataSet
                myAdapter.Fill(Ds, "Mapcodedetail")

                Dim int1 As Integer
                ' Stored codes are swapped for the display text of RpAcctype. For example, with
                ' English text a stored "C" becomes "C = Credit". Values other than "D" or "C" are
                ' left as they are.
                For int1 = 0 To Ds.Tables("Mapcodedetail").Rows.Count - 1
                    If Ds.Tables("Mapcodedetail").Rows(int1)("Acctype") = "D" Then
                        Ds.Tables("Mapcodedetail").Rows(int1)("Acctype") = Me.RpAcctype.Items(0)
                    ElseIf Ds.Tables("Mapcodedetail").Rows(int1)("Acctype") = "C" Then
                        Ds.Tables("Mapcodedetail").Rows(int1)("Acctype") = Me.RpAcctype.Items(1)
                    End If
                Next int1
                Me.GridControl.DataSource = Ds.Tables("Mapcodedetail")

            End If

            ' On the not-found path this is the only place the header reader is closed.
            mySqldr.Close()
            myConn.Close()
            ' mChkLoop is set back to True only on success. If an exception occurs it stays False.
            mChkLoop = True

        Catch ex As Exception
            MessageBox.Show(mErrorMsg & ex.Message, "Message", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            myConn.Close()
            Exit Sub
        End Try
    End Sub

    Private Sub TxtMapcode_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtMapcode.Leave
        ' Leaving the code box with text looks it up, so typing an existing code switches the form
        ' to Edit mode.
        If Me.TxtMapcode.Text.Length > 0 Then
            ShowMapcode(Me.TxtMapcode.Text)
        End If
    End Sub

    Private Sub BtnSeekMapcode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSeekMapcode.Click
        Dim TmpForm = New Frm_seekmapcode
        TmpForm.Location = New Point(129, 101)
        TmpForm.ShowDialog(Me)

        ' The seek dialog returns its choice in myFormParameterStrA. Blank or whitespace-only
        ' values are ignored.
        If Trim(myFormParameterStrA).Length > 0 Then
            ShowMapcode(myFormParameterStrA)
        End If
    End Sub

    Private Sub BtnAddItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAddItem.Click
        ' This uses the same append-then-remove-extra-row sequence as SetTemp, guarded by
        ' mChkLoop.
        mChkLoop = False
        Me.GridView.AddNewRow()
        Me.GridView.SetFocusedRowCellValue(Me.GridView.Columns("Acccode"), "")
        Me.GridView.SetFocusedRowCellValue(Me.GridView.Columns("Accdes"), "")
        Me.GridView.SetFocusedRowCellValue(Me.GridView.Columns("Accgroup"), "")
        Me.GridView.SetFocusedRowCellValue(Me.GridView.Columns("Accmaincode"), "")
        Me.GridView.SetFocusedRowCellValue(Me.GridView.Columns("Accmaindes"), "")
        Me.GridView.SetFocusedRowCellValue(Me.GridView.Columns("Acctype"), Me.RpAcctype.Items(0))

        Me.GridView.AddNewRow()
        Me.GridView.DeleteRow(Me.GridView.FocusedRowHandle)

        mChkLoop = True
    End Sub

End Class
