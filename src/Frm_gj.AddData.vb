' Saves a new general journal entry from the form in one database transaction. AddData first
' checks the header ID, the entry grid and the GL grid, requires equal debit and credit totals,
' and asks the user to confirm. It then opens a connection for the provider chosen by
' myDatabasetype, rejects an ID already in GJhead, and inserts the header, one GJdetail row per
' coded entry line, one GL row per coded GL line and a log record before committing. Every value
' goes through AddSqlParam, which adds a parameter to the shared myCmd and returns its
' placeholder, so each statement clears the parameters first. Item codes given to entry rows in
' the detail pass are copied onto matching GL rows, so the GL pass must follow it.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports MySql.Data.MySqlClient

Partial Public Class Frm_gj
    Inherits Form

    Private Sub AddData()

        ' Without add permission the method returns without any message.
        If mCanadd = "N" Then
            Exit Sub
        End If
        If Trim(TxtID.Text).Length = 0 Then
            MessageBox.Show(mWarningMsg1, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        If GridView.RowCount = 0 Then
            MessageBox.Show(mWarningMsg2, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        GridView.MoveFirst()

        ' Only the first two rows (N = 0 and 1) are checked for a blank account code.
        ' GetFocusedRowCellValue reads only the focused row, so the loop moves focus with
        ' MoveNext.
        For N = 0 To GridView.RowCount - 1
            If N <= 1 Then
                If Trim(GridView.GetFocusedRowCellValue("Acccode")).Length = 0 Then
                    MessageBox.Show(mWarningMsg2, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If
            End If
            GridView.MoveNext()
        Next

        GridView.MoveFirst()
        ' Totals are compared as shown in the editors, so an entry that does not balance never
        ' reaches the database.
        If TxtTotaldabit.Value <> TxtTotalcredit.Value Then
            MessageBox.Show(mWarningMsg4, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        If GridViewGL.RowCount = 0 Then
            MessageBox.Show(mWarningMsg3, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        GridView.MoveFirst()

        For N = 0 To GridView.RowCount - 1
            If Trim(GridView.GetFocusedRowCellValue("Acccode")).Length > 0 Then
                ' A coded row must carry a non-zero amount on at least one side. Rows with a blank
                ' code are skipped here and in every insert loop.
                If GridView.GetFocusedRowCellValue("Dabit") = 0 And GridView.GetFocusedRowCellValue("Credit") = 0 Then
                    MessageBox.Show(mWarningMsg5, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If
            End If
            GridView.MoveNext()
        Next

        GridView.MoveFirst()

        If MessageBox.Show(mAddMsg, "Message", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then Exit Sub


        ' 0 selects OLE DB, 1 the SQL Server client and 2 MySQL. The same value later picks the
        ' placeholder style in AddSqlParam and the log routine.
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


        Dim mySQL As String = ""
        Try
            With myConn
                ' myConn is a form-level field and may still be open from an earlier call, so it
                ' is closed before the connection string is set.
                If .State = ConnectionState.Open Then .Close()
                .ConnectionString = myStrConn
                .Open()
            End With

            ' All inserts and the log share this transaction, so an exception at any step rolls
            ' back the whole entry.
            myTr = myConn.BeginTransaction(IsolationLevel.ReadCommitted)

            myCmd.Parameters.Clear()
            ' The lookup runs inside the transaction because the connection already has one open.
            ' The reader is closed before the next command reuses the connection.
            mySQL = "Select * From  GJhead Where ID=" & AddSqlParam(TxtID.Text) & " "
            With myCmd
                .CommandType = CommandType.Text
                .CommandText = mySQL
                .Connection = myConn
                .Transaction = myTr
                mySqldr = .ExecuteReader
            End With


            mySqldr.Read()

            ' A header that already has this ID counts as a duplicate. The transaction is never
            ' committed and the connection is closed, so nothing is written.
            If mySqldr.HasRows = True Then
                MessageBox.Show(mDupMsg, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                mySqldr.Close()
                myConn.Close()
                Exit Sub
            End If


            mySqldr.Close()

            'Insert Head
            'Table("GJhead"): ID,Days,Times,Mapcode,Description1,Description2,Sourcedoc,Refdoc,Beginacc,Totaldabit,Totalcredit,Usercode

            myCmd.Parameters.Clear()
            mySQL = "Insert Into GJhead (ID,Days,Times,Mapcode,Description1,Description2,Sourcedoc,Refdoc,Beginacc,Totaldabit,Totalcredit,Usercode) "
            mySQL = mySQL & "Values (" & AddSqlParam(TxtID.Text) & ","
            mySQL = mySQL & "'" & CheckDate(TxtDays.DateTime) & "',"
            mySQL = mySQL & AddSqlParam(TxtTimes.Text) & ","
            mySQL = mySQL & AddSqlParam(TxtMapcode.Text) & ","
            mySQL = mySQL & AddSqlParam(TxtDescription1.Text) & ","
            mySQL = mySQL & AddSqlParam(TxtDescription2.Text) & ","
            mySQL = mySQL & AddSqlParam(TxtSourcedoc.Text) & ","
            mySQL = mySQL & AddSqlParam(TxtRefdoc.Text) & ","
            ' Only the first character of the combo text is stored as the Beginacc flag.
            mySQL = mySQL & AddSqlParam(Mid(ComboBeginacc.Text, 1, 1)) & ","
            ' The totals are written into the SQL text as numbers rather than as parameters, so
            ' they take Visual Basic's string conversion of the values.
            mySQL = mySQL & "" & TxtTotaldabit.Value & ","
            mySQL = mySQL & "" & TxtTotalcredit.Value & ","
            mySQL = mySQL & AddSqlParam(myUserCode & "") & ")"

            With myCmd
                .CommandType = CommandType.Text
                .CommandText = mySQL
                .Connection = myConn
                .Transaction = myTr
                .ExecuteNonQuery()
            End With

            ' These are separate running counts for debit rows and credit rows, and they drive the
            ' item codes below.
            Dim Msubdabit As Integer = 0
            Dim Msubcredit As Integer = 0

            ' Sorting by account code makes the focus order, and so the item numbers, follow
            ' ascending account codes. The sort is removed after the loop.
            GridView.Columns("Acccode").SortOrder = DevExpress.Data.ColumnSortOrder.Ascending
            GridView.MoveFirst()

            'Insert Detail
            'Table("GJdetail"): ID,Item,Acccode,Accdes,Accgroup,Accmaincode,Accmaindes,Acctype,Comments,Dabit,Credit
            For I = 0 To GridView.RowCount - 1
                If Trim(GridView.GetFocusedRowCellValue("Acccode")).Length > 0 Then
                    myCmd.Parameters.Clear()
                    mySQL = "Insert Into GJdetail(ID,Item,Acccode,Accdes,Accgroup,Accmaincode,Accmaindes,Acctype,Comments,Dabit,Credit)"
                    mySQL = mySQL & "Values (" & AddSqlParam(TxtID.Text) & ","
                    ' A row with a positive debit is numbered as a debit even if its credit is
                    ' also positive.
                    If GridView.GetFocusedRowCellValue("Dabit") > 0 Then
                        Msubdabit = Msubdabit + 1
                        ' Item codes have four characters for counts up to 999. The 3rd debit
                        ' gives "1003", the 25th "1025" and the 150th "1150". Credits use the same
                        ' pattern with a leading 2, so the 3rd credit gives "2003". The code is
                        ' also written into the grid's Item cell for the GL matching below.
                        If Msubdabit < 10 Then
                            mySQL = mySQL & "'100" & Msubdabit & "',"
                            GridView.SetFocusedRowCellValue(GridView.Columns("Item"), "100" & Msubdabit)
                        ElseIf Msubdabit >= 10 And Msubdabit < 100 Then
                            mySQL = mySQL & "'10" & Msubdabit & "',"
                            GridView.SetFocusedRowCellValue(GridView.Columns("Item"), "10" & Msubdabit)
                        Else
                            mySQL = mySQL & "'1" & Msubdabit & "',"
                            GridView.SetFocusedRowCellValue(GridView.Columns("Item"), "1" & Msubdabit)
                        End If
                    ElseIf GridView.GetFocusedRowCellValue("Credit") > 0 Then
                        Msubcredit = Msubcredit + 1
                        If Msubcredit < 10 Then
                            mySQL = mySQL & "'200" & Msubcredit & "',"
                            GridView.SetFocusedRowCellValue(GridView.Columns("Item"), "200" & Msubcredit)
                        ElseIf Msubcredit >= 10 And Msubcredit < 100 Then
                            mySQL = mySQL & "'20" & Msubcredit & "',"
                            GridView.SetFocusedRowCellValue(GridView.Columns("Item"), "20" & Msubcredit)
                        Else
                            mySQL = mySQL & "'2" & Msubcredit & "',"
                            GridView.SetFocusedRowCellValue(GridView.Columns("Item"), "2" & Msubcredit)
                        End If
                    End If

                    mySQL = mySQL & AddSqlParam(GridView.GetFocusedRowCellValue("Acccode") & "") & ","
                    mySQL = mySQL & AddSqlParam(GridView.GetFocusedRowCellValue("Accdes") & "") & ","
                    mySQL = mySQL & AddSqlParam(GridView.GetFocusedRowCellValue("Accgroup") & "") & ","
                    mySQL = mySQL & AddSqlParam(GridView.GetFocusedRowCellValue("Accmaincode") & "") & ","
                    mySQL = mySQL & AddSqlParam(GridView.GetFocusedRowCellValue("Accmaindes") & "") & ","
                    mySQL = mySQL & AddSqlParam(GridView.GetFocusedRowCellValue("Acctype") & "") & ","
                    mySQL = mySQL & AddSqlParam(GridView.GetFocusedRowCellValue("Comments") & "") & ","
                    ' The amounts are written into the SQL text directly, like the header totals.
                    mySQL = mySQL & "" & GridView.GetFocusedRowCellValue("Dabit") & ","
                    mySQL = mySQL & "" & GridView.GetFocusedRowCellValue("Credit") & ")"

                    With myCmd
                        .CommandType = CommandType.Text
                        .CommandText = mySQL
                        .Connection = myConn
                        .Transaction = myTr
                        .ExecuteNonQuery()
                    End With

                    ' Every GL row whose account code equals this entry row's code receives the
                    ' entry row's item code. If several entry rows share a code, the one processed
                    ' last leaves its item on those GL rows.
                    GridViewGL.MoveFirst()
                    For J = 0 To GridViewGL.RowCount - 1
                        If GridView.GetFocusedRowCellValue("Acccode") = GridViewGL.GetFocusedRowCellValue("Acccode") Then
                            If GridView.GetFocusedRowCellValue("Dabit") > 0 Then
                                GridViewGL.SetFocusedRowCellValue(GridViewGL.Columns("Item"), GridView.GetFocusedRowCellValue("Item"))
                            ElseIf GridView.GetFocusedRowCellValue("Credit") > 0 Then
                                GridViewGL.SetFocusedRowCellValue(GridViewGL.Columns("Item"), GridView.GetFocusedRowCellValue("Item"))
                            End If
                        End If
                        GridViewGL.MoveNext()
                    Next

                End If
                GridView.MoveNext()

            Next

            ' Removing the sort returns the grid to its unsorted order after numbering.
            GridView.Columns("Acccode").SortOrder = DevExpress.Data.ColumnSortOrder.None

            GridViewGL.MoveFirst()
            For J = 0 To GridViewGL.RowCount - 1

                If Trim(GridViewGL.GetFocusedRowCellValue("Acccode")).Length > 0 Then

                    'Insert GL
                    'GL(ID,Item,Days,Times,Acccode,Accdes,Accgroup,Accmaincode,Accmaindes,Acctype,Booksrc,Sourcedoc,Refdoc,Beginacc,Accpart,Part,Dabit,Credit)

                    myCmd.Parameters.Clear()
                    ' One GL row is written per coded GL grid line. It is tagged with the source
                    ' 'GJ' and the header's date, time, documents and Beginacc flag, and its item
                    ' comes from the detail pass.
                    mySQL = "Insert Into GL(ID,Item,Days,Times,Acccode,Accdes,Accgroup,Accmaincode,Accmaindes,Acctype,Booksrc,Sourcedoc,Refdoc,"
                    mySQL = mySQL & "Beginacc,Accpart,Part,Dabit,Credit)"
                    mySQL = mySQL & "Values (" & AddSqlParam(TxtID.Text) & ","
                    mySQL = mySQL & AddSqlParam(GridViewGL.GetFocusedRowCellValue("Item") & "") & ","
                    mySQL = mySQL & "'" & CheckDate(TxtDays.DateTime) & "',"
                    mySQL = mySQL & AddSqlParam(TxtTimes.Text) & ","

                    mySQL = mySQL & AddSqlParam(GridViewGL.GetFocusedRowCellValue("Acccode") & "") & ","
                    mySQL = mySQL & AddSqlParam(GridViewGL.GetFocusedRowCellValue("Accdes") & "") & ","
                    mySQL = mySQL & AddSqlParam(GridViewGL.GetFocusedRowCellValue("Accgroup") & "") & ","
                    mySQL = mySQL & AddSqlParam(GridViewGL.GetFocusedRowCellValue("Accmaincode") & "") & ","
                    mySQL = mySQL & AddSqlParam(GridViewGL.GetFocusedRowCellValue("Accmaindes") & "") & ","
                    mySQL = mySQL & AddSqlParam(GridViewGL.GetFocusedRowCellValue("Acctype") & "") & ","

                    mySQL = mySQL & "'GJ',"

                    mySQL = mySQL & AddSqlParam(TxtSourcedoc.Text) & ","
                    mySQL = mySQL & AddSqlParam(TxtRefdoc.Text) & ","
                    mySQL = mySQL & AddSqlParam(Mid(ComboBeginacc.Text, 1, 1)) & ","
                    mySQL = mySQL & AddSqlParam(GridViewGL.GetFocusedRowCellValue("Accpart") & "") & ","
                    mySQL = mySQL & AddSqlParam(GridViewGL.GetFocusedRowCellValue("Part") & "") & ","
                    mySQL = mySQL & "" & GridViewGL.GetFocusedRowCellValue("Dabit") & ","
                    mySQL = mySQL & "" & GridViewGL.GetFocusedRowCellValue("Credit") & ")"

                    With myCmd
                        .CommandType = CommandType.Text
                        .CommandText = mySQL
                        .Connection = myConn
                        .Transaction = myTr
                        .ExecuteNonQuery()
                    End With


                End If

                GridViewGL.MoveNext()

            Next

            GridView.MoveFirst()
            GridViewGL.MoveFirst()

            ' The log is written through the open transaction with action code "A", so it commits
            ' or rolls back together with the journal rows.
            Select Case myDatabasetype
                Case 0
                    SaveLogAccess(Me.Text, Me.Name, TxtID.Text, "A", "", myConn, myCmd, myTr)
                Case 1
                    SaveLogSQLServer(Me.Text, Me.Name, TxtID.Text, "A", "", myConn, myCmd, myTr)
                Case 2
                    SaveLogMySQL(Me.Text, Me.Name, TxtID.Text, "A", "", myConn, myCmd, myTr)
            End Select

            myTr.Commit()
            myConn.Close()

            ' The form is cleared only after a successful commit, and only when myClearText is
            ' "Y".
            If myClearText = "Y" Then ClearText()

        Catch ex As Exception
            MessageBox.Show(mErrorMsg & ex.Message, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            ' The rollback sits in its own Try so that a failing rollback is ignored after the
            ' original error has already been shown.
            Try
                myTr.Rollback()
            Catch
            End Try
        Finally
            ' This runs on every exit from the Try, including after the commit, so the connection
            ' may be closed twice.
            myConn.Close()
        End Try

    End Sub

    Private Function AddSqlParam(ByVal value As Object) As String
        ' Names run @p0, @p1 and so on from the current count, so clearing Parameters before each
        ' statement restarts the numbering at @p0.
        Dim paramName As String = "@p" & myCmd.Parameters.Count
        Dim param As Object = myCmd.CreateParameter()
        param.ParameterName = paramName
        ' Nothing is turned into DBNull.Value so the provider sends SQL NULL.
        If value Is Nothing Then value = DBNull.Value
        param.Value = value
        myCmd.Parameters.Add(param)
        ' OLE DB binds "?" markers by position, so the SQL text must call AddSqlParam in the same
        ' order as the columns it lists. The other providers bind by the returned name.
        If myDatabasetype = 0 Then Return "?"
        Return paramName
    End Function

End Class
