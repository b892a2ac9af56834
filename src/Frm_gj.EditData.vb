' Saves edits to an existing general-journal entry. It validates the form, asks the user to
' confirm, then in one transaction rewrites the GJhead row and replaces the entry's GJdetail and
' GL rows with the contents of GridView and GridViewGL. myDatabasetype picks the provider (0
' OleDb, 1 SqlClient, 2 MySQL), and the work runs through the shared form fields myConn, myCmd,
' myTr and mySqldr. Each value is bound through AddParam, so ClearParams must run before each
' statement is built. Detail item numbers are assigned during the GJdetail inserts and copied onto
' GL grid rows, so that loop must run before the GL inserts.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports MySql.Data.MySqlClient

Imports DevExpress.Data
Imports DevExpress.Utils
Imports DevExpress.XtraEditors

Partial Public Class Frm_gj
    Inherits System.Windows.Forms.Form

    Private Sub EditData()
        Dim SQL As String
        ' When editing is not allowed, the method jumps straight to MyExit without a message.
        If mCanedit = "N" Then GoTo MyExit
        If Trim(TxtID.Text).Length = 0 Then
            MessageBox.Show(mWarningMsg1, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            GoTo MyExit
        End If
        If GridView.RowCount = 0 Then
            MessageBox.Show(mWarningMsg2, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            GoTo MyExit
        End If
        ' Total debit and total credit must balance before anything is written.
        If TxtTotaldabit.Value <> TxtTotalcredit.Value Then
            MessageBox.Show(mWarningMsg4, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            GoTo MyExit
        End If
        If GridViewGL.RowCount = 0 Then
            MessageBox.Show(mWarningMsg3, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            GoTo MyExit
        End If
        ' GetFocusedRowCellValue reads only the focused row, so every grid loop here walks rows by
        ' moving focus. A row with an account code but zero debit and zero credit stops the save,
        ' leaving focus on that row.
        GridView.MoveFirst()
        For N As Int32 = 0 To GridView.RowCount - 1
            If Trim(GridView.GetFocusedRowCellValue("Acccode")).Length > 0 Then
                If GridView.GetFocusedRowCellValue("Dabit") = 0 And GridView.GetFocusedRowCellValue("Credit") = 0 Then
                    MessageBox.Show(mWarningMsg5, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If
            End If
            GridView.MoveNext()
        Next N

        GridView.MoveFirst()
        ' Answering No exits before any connection is opened; focus has already been reset to the
        ' first row.
        If MessageBox.Show(mEditMsg, "Message", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub
        ' A fresh connection and command of the selected provider's type are created for each
        ' save.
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
        SQL = ""
        Try
            With myConn
                If .State = ConnectionState.Open Then .Close()
                .ConnectionString = myStrConn
                .Open()
            End With
            ClearParams()
            ' Checks that the entry still exists before starting the transaction. The reader is
            ' closed first so that the same connection can run the commands that follow.
            SQL = "Select * From  GJhead Where ID=" & AddParam(TxtID.Text) & " "
            With myCmd
                .CommandType = CommandType.Text
                .CommandText = SQL
                .Connection = myConn
                mySqldr = .ExecuteReader
            End With
            With mySqldr
                .Read()
                ' Read must run before HasRows is tested. On the not-found exit the Finally block
                ' still runs, resetting the form title and closing the connection.
                If .HasRows = False Then
                    MessageBox.Show(mNotFoundMsg, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    .Close()
                    myConn.Close()
                    Exit Sub
                End If
                .Close()
            End With
            ' The header update, the deletes, every insert and the log write all use this
            ' transaction, so each command must have myTr assigned.
            myTr = myConn.BeginTransaction(IsolationLevel.ReadCommitted)
            ClearParams()
            SQL = "Update GJhead Set "
            SQL += "Days=" & AddParam(CheckDate(TxtDays.DateTime)) & ","
            SQL += "Times=" & AddParam(TxtTimes.Text) & ","
            SQL += "Mapcode=" & AddParam(TxtMapcode.Text) & ","
            SQL += "Description1=" & AddParam(TxtDescription1.Text) & ","
            SQL += "Description2=" & AddParam(TxtDescription2.Text) & ","
            SQL += "Sourcedoc=" & AddParam(TxtSourcedoc.Text) & ","
            SQL += "Refdoc=" & AddParam(TxtRefdoc.Text) & ","
            ' Only the first character of the combo text is stored.
            SQL += "Beginacc=" & AddParam(Mid(ComboBeginacc.Text, 1, 1)) & ","
            SQL += "Totaldabit=" & AddParam(TxtTotaldabit.Value) & ","
            SQL += "Totalcredit=" & AddParam(TxtTotalcredit.Value) & ","
            SQL += "Usercode=" & AddParam(myUserCode) & " "
            SQL += "Where ID=" & AddParam(TxtID.Text) & " "

            With myCmd
                .CommandType = CommandType.Text
                .CommandText = SQL
                .Connection = myConn
                .Transaction = myTr
                .ExecuteNonQuery()
            End With

            ' Detail and GL rows are deleted and re-inserted rather than updated, so rows removed
            ' in the grid disappear and the remaining rows get fresh item numbers.
            ClearParams()
            SQL = "Delete From GJdetail "
            SQL += "Where ID=" & AddParam(TxtID.Text) & " "
            With myCmd
                .CommandType = CommandType.Text
                .CommandText = SQL
                .Connection = myConn
                .Transaction = myTr
                .ExecuteNonQuery()
            End With
            ClearParams()
            SQL = "Delete From GL "
            SQL += "Where ID=" & AddParam(TxtID.Text) & " "
            With myCmd
                .CommandType = CommandType.Text
                .CommandText = SQL
                .Connection = myConn
                .Transaction = myTr
                .ExecuteNonQuery()
            End With

            ' Debit lines and credit lines are numbered with separate counters, in grid order.
            Dim Msubdabit As Int32 = 0
            Dim Msubcredit As Int32 = 0
            ' Sorting by account code before the loop makes the numbering follow account-code
            ' order. The sort is removed after the loop.
            GridView.Columns("Acccode").SortOrder = ColumnSortOrder.Ascending
            GridView.MoveFirst()
            For N As Int32 = 0 To GridView.RowCount - 1
                If Trim(GridView.GetFocusedRowCellValue("Acccode")).Length > 0 Then
                    ClearParams()
                    SQL = "Insert Into GJdetail(ID,Item,Acccode,Accdes,Accgroup,Accmaincode,Accmaindes,Acctype,Comments,Dabit,Credit)"
                    SQL += "Values (" & AddParam(TxtID.Text) & ","
                    ' Item codes use prefix 1 for debit and 2 for credit, padded so the counter
                    ' fills three digits: debit counter 3 gives "1003", 12 gives "1012" and 150
                    ' gives "1150"; credit counter 7 gives "2007". Debit is tested first.
                    If GridView.GetFocusedRowCellValue("Dabit") > 0 Then
                        Msubdabit = Msubdabit + 1
                        If Msubdabit < 10 Then
                            SQL += AddParam("100" & Msubdabit) & ","
                            ' The code is also written back into the grid so that it can be copied
                            ' onto the GL rows below.
                            GridView.SetFocusedRowCellValue(GridView.Columns("Item"), "100" & Msubdabit)
                        ElseIf Msubdabit >= 10 And Msubdabit < 100 Then
                            SQL += AddParam("10" & Msubdabit) & ","
                            GridView.SetFocusedRowCellValue(GridView.Columns("Item"), "10" & Msubdabit)
                        Else
                            SQL += AddParam("1" & Msubdabit) & ","
                            GridView.SetFocusedRowCellValue(GridView.Columns("Item"), "1" & Msubdabit)
                        End If
                    ElseIf GridView.GetFocusedRowCellValue("Credit") > 0 Then
                        Msubcredit = Msubcredit + 1
                        If Msubcredit < 10 Then
                            SQL += AddParam("200" & Msubcredit) & ","
                            GridView.SetFocusedRowCellValue(GridView.Columns("Item"), "200" & Msubcredit)
                        ElseIf Msubcredit >= 10 And Msubcredit < 100 Then
                            SQL += AddParam("20" & Msubcredit) & ","
                            GridView.SetFocusedRowCellValue(GridView.Columns("Item"), "20" & Msubcredit)
                        Else
                            SQL += AddParam("2" & Msubcredit) & ","
                            GridView.SetFocusedRowCellValue(GridView.Columns("Item"), "2" & Msubcredit)
                        End If
                    End If
                    SQL &= AddParam(Convert.ToString(GridView.GetFocusedRowCellValue("Acccode"))) & ","
                    SQL &= AddParam(Convert.ToString(GridView.GetFocusedRowCellValue("Accdes"))) & ","
                    SQL &= AddParam(Convert.ToString(GridView.GetFocusedRowCellValue("Accgroup"))) & ","
                    SQL &= AddParam(Convert.ToString(GridView.GetFocusedRowCellValue("Accmaincode"))) & ","
                    SQL &= AddParam(Convert.ToString(GridView.GetFocusedRowCellValue("Accmaindes"))) & ","
                    SQL &= AddParam(Convert.ToString(GridView.GetFocusedRowCellValue("Acctype"))) & ","
                    SQL &= AddParam(Convert.ToString(GridView.GetFocusedRowCellValue("Comments"))) & ","
                    ' Debit and credit are bound as raw cell values rather than strings.
                    SQL &= "" & AddParam(GridView.GetFocusedRowCellValue("Dabit")) & ","
                    SQL &= "" & AddParam(GridView.GetFocusedRowCellValue("Credit")) & ")"

                    With myCmd
                        .CommandType = CommandType.Text
                        .CommandText = SQL
                        .Connection = myConn
                        .Transaction = myTr
                        .ExecuteNonQuery()
                    End With
                    ' Every GL grid row whose account code matches this detail row receives its
                    ' item code. When two detail rows share an account code, the GL rows end up
                    ' with the item of the last one processed.
                    GridViewGL.MoveFirst()
                    For N1 As Int32 = 0 To GridViewGL.RowCount - 1
                        If GridView.GetFocusedRowCellValue("Acccode") = GridViewGL.GetFocusedRowCellValue("Acccode") Then
                            If GridView.GetFocusedRowCellValue("Dabit") > 0 Then
                                GridViewGL.SetFocusedRowCellValue(GridViewGL.Columns("Item"), GridView.GetFocusedRowCellValue("Item"))
                            ElseIf GridView.GetFocusedRowCellValue("Credit") > 0 Then
                                GridViewGL.SetFocusedRowCellValue(GridViewGL.Columns("Item"), GridView.GetFocusedRowCellValue("Item"))
                            End If
                        End If
                        GridViewGL.MoveNext()
                    Next N1
                End If
                GridView.MoveNext()
            Next N
            GridView.Columns("Acccode").SortOrder = ColumnSortOrder.None

            ' Each GL row is inserted with the item copied above plus the header's date, time,
            ' source document, reference and Beginacc.
            GridViewGL.MoveFirst()
            For N As Int32 = 0 To GridViewGL.RowCount - 1
                If Trim(GridViewGL.GetFocusedRowCellValue("Acccode")).Length > 0 Then
                    ClearParams()
                    SQL = "Insert Into GL(ID,Item,Days,Times,Acccode,Accdes,Accgroup,Accmaincode,Accmaindes,Acctype,Booksrc,Sourcedoc,Refdoc,"
                    SQL += "Beginacc,Accpart,Part,Dabit,Credit)"
                    SQL += "Values (" & AddParam(TxtID.Text) & ","
                    SQL &= "" & AddParam(Convert.ToString(GridViewGL.GetFocusedRowCellValue("Item"))) & ","
                    SQL += AddParam(CheckDate(TxtDays.DateTime)) & ","
                    SQL += AddParam(TxtTimes.Text) & ","
                    SQL &= AddParam(Convert.ToString(GridViewGL.GetFocusedRowCellValue("Acccode"))) & ","
                    SQL &= AddParam(Convert.ToString(GridViewGL.GetFocusedRowCellValue("Accdes"))) & ","
                    SQL &= AddParam(Convert.ToString(GridViewGL.GetFocusedRowCellValue("Accgroup"))) & ","
                    SQL &= AddParam(Convert.ToString(GridViewGL.GetFocusedRowCellValue("Accmaincode"))) & ","
                    SQL &= AddParam(Convert.ToString(GridViewGL.GetFocusedRowCellValue("Accmaindes"))) & ","
                    SQL &= AddParam(Convert.ToString(GridViewGL.GetFocusedRowCellValue("Acctype"))) & ","
                    ' The book source is written as the literal 'GJ', not as a parameter.
                    SQL += "'" & "GJ" & "',"
                    SQL += AddParam(TxtSourcedoc.Text) & ","
                    SQL += AddParam(TxtRefdoc.Text) & ","
                    SQL += AddParam(Mid(ComboBeginacc.Text, 1, 1)) & ","
                    SQL &= AddParam(Convert.ToString(GridViewGL.GetFocusedRowCellValue("Accpart"))) & ","
                    SQL &= AddParam(Convert.ToString(GridViewGL.GetFocusedRowCellValue("Part"))) & ","
                    SQL &= "" & AddParam(GridViewGL.GetFocusedRowCellValue("Dabit")) & ","
                    SQL &= "" & AddParam(GridViewGL.GetFocusedRowCellValue("Credit")) & ")"

                    With myCmd
                        .CommandType = CommandType.Text
                        .CommandText = SQL
                        .Connection = myConn
                        .Transaction = myTr
                        .ExecuteNonQuery()
                    End With
                End If
                GridViewGL.MoveNext()
            Next N
            GridView.MoveFirst()
            GridViewGL.MoveFirst()
            ' Parameters left by the last insert are cleared before the log helper runs. The log
            ' entry, with action "E", uses the same connection, command and transaction, so it
            ' commits or rolls back together with the edit.
            ClearParams()
            Select Case myDatabasetype
                Case 0
                    SaveLogAccess(Me.Text, Me.Name, TxtID.Text, "E", "", myConn, myCmd, myTr)
                Case 1
                    SaveLogSQLServer(Me.Text, Me.Name, TxtID.Text, "E", "", myConn, myCmd, myTr)
                Case 2
                    SaveLogMySQL(Me.Text, Me.Name, TxtID.Text, "E", "", myConn, myCmd, myTr)
            End Select
            ' After the commit, the form is cleared only when myClearText is "Y".
            myTr.Commit()
            myConn.Close()
            If myClearText = "Y" Then ClearText()
            Exit Sub
        Catch ex As Exception
            ' After showing the error, a rollback is attempted. The empty inner Catch swallows any
            ' rollback failure, such as one raised when the error happened before the transaction
            ' began.
            MessageBox.Show(mErrorMsg & ex.Message, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Try
                myTr.Rollback()
            Catch

            End Try
        Finally
            ' Runs on success, on error and on the not-found exit. Validation failures jump past
            ' the Try and skip this reset.
            Text = SetMode(mFormtext, "Add")
            myConn.Close()
        End Try
MyExit:
    End Sub

    ''' <summary>
    ''' Goes through IDbCommand so that the same call works for all three providers. AddParam
    ''' numbers names from the current count, so skipping this call would shift the names and carry
    ''' stale values into the next statement.
    ''' </summary>
    Private Sub ClearParams()
        CType(myCmd, IDbCommand).Parameters.Clear()
    End Sub

    ''' <summary>
    ''' Appends a parameter to myCmd and returns the placeholder to splice into the SQL text.
    ''' Nothing is stored as DBNull.
    ''' </summary>
    Private Function AddParam(ByVal value As Object) As String
        Dim cmd As IDbCommand = CType(myCmd, IDbCommand)
        Dim p As IDbDataParameter = cmd.CreateParameter()
        ' The name comes from the current count, so after ClearParams the first call yields "@p0"
        ' and the next "@p1".
        Dim name As String = "@p" & cmd.Parameters.Count
        p.ParameterName = name
        p.Value = If(value Is Nothing, DBNull.Value, value)
        cmd.Parameters.Add(p)
        ' OleDb binds "?" placeholders by position, so the order of AddParam calls must match the
        ' order of the placeholders in the SQL. The other providers bind by the returned name.
        If myDatabasetype = 0 Then Return "?"
        Return name
    End Function
End Class
