' Saves changes to an existing record in GJtemphead and its detail lines in GJtempdetail. EditData
' first checks the form and the grid and asks the user to confirm. It then opens a connection
' whose provider depends on myDatabasetype (OleDb, SQL Server or MySQL) and confirms that the
' header row exists. Inside one transaction it updates the header, deletes the detail rows and
' reinserts one row for each grid line that has an Acccode, then writes a log entry. AddSqlParam
' adds each value to the shared myCmd while the SQL text is being built, so the parameters are
' cleared before each new statement. BtnSeekmapcode_Click opens a lookup dialog and applies the
' code it leaves behind.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports MySql.Data.MySqlClient
Imports DevExpress.Data

Partial Public Class Frm_gjedit
    Inherits System.Windows.Forms.Form

    Private Function AddSqlParam(ByVal mValue As Object) As String
        Dim mCommand As IDbCommand = CType(myCmd, IDbCommand)
        Dim mParam As IDbDataParameter = mCommand.CreateParameter()
        Dim mName As String = "@p" & mCommand.Parameters.Count
        mParam.ParameterName = mName
        mParam.Value = CStr("" & mValue)
        mCommand.Parameters.Add(mParam)
        ' OleDb binds "?" markers by position, so the order of AddSqlParam calls must match the
        ' order of the placeholders in the SQL text.
        If myDatabasetype = 0 Then Return "?"
        Return mName
    End Function

    Private Sub EditData()
        ' Editing is refused only when both flags are "N"; either permission is enough to
        ' continue.
        If mCanadd = "N" And mCanedit = "N" Then
            Exit Sub
        End If

        Dim Sqlstr As String = ""
        Dim i As Integer
        Dim Mdabit_acctype, Mcredit_acctype As Integer

        If Trim(TxtID.Text).Length = 0 Then
            MessageBox.Show(mWarningMsg1, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        If GridView.RowCount = 0 Then
            MessageBox.Show(mWarningMsg2, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' Debit and credit totals must be equal, e.g. 500 against 500, or nothing is saved.
        If TxtTotaldabit.Value <> TxtTotalcredit.Value Then
            MessageBox.Show(mWarningMsg4, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' The loop moves the focused row because GetFocusedRowCellValue reads only that row. Lines
        ' with a blank Acccode are skipped, and every other line needs a nonzero Dabit or Credit.
        GridView.MoveFirst()
        For i = 0 To GridView.RowCount - 1
            If Trim(GridView.GetFocusedRowCellValue("Acccode")).Length > 0 Then
                If GridView.GetFocusedRowCellValue("Dabit") = 0 And GridView.GetFocusedRowCellValue("Credit") = 0 Then
                    MessageBox.Show(mWarningMsg5, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If
            End If
            GridView.MoveNext()
        Next
        GridView.MoveFirst()

        ' Counts lines by Acctype. Two debits against two credits is rejected, while one debit
        ' against several credits, or the reverse, is accepted.
        Mdabit_acctype = 0
        Mcredit_acctype = 0
        For i = 0 To GridView.RowCount - 1
            If GridView.GetRowCellValue(i, GridView.Columns("Acctype")) = "D" Then
                Mdabit_acctype += 1
            End If
            If GridView.GetRowCellValue(i, GridView.Columns("Acctype")) = "C" Then
                Mcredit_acctype += 1
            End If
        Next
        If Mdabit_acctype > 1 And Mcredit_acctype > 1 Then
            MessageBox.Show(mSplitMsg, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        If MessageBox.Show(mEditMsg, "Message", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If

        ' Fresh connection and command objects are created for each save. For any other
        ' myDatabasetype value, the objects already held in myConn and myCmd are reused.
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

        Sqlstr = ""

        Try
            With myConn
                If .State = ConnectionState.Open Then .Close()

                .ConnectionString = myStrConn
                .Open()
            End With

            ' Clearing the parameters makes the ID placeholder @p0 (or "?") for this SELECT.
            CType(myCmd, IDbCommand).Parameters.Clear()
            Sqlstr = "Select * From  GJtemphead Where ID=" & AddSqlParam(TxtID.Text) & " "
            With myCmd
                .CommandType = CommandType.Text
                .CommandText = Sqlstr
                .Connection = myConn
                mySqldr = .ExecuteReader()
            End With
            mySqldr.Read()
            ' Read positions the reader on the first match, and HasRows reports whether any row
            ' matched the ID.
            If mySqldr.HasRows = False Then
                MessageBox.Show(mNotFoundMsg, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                mySqldr.Close()
                myConn.Close()
                Exit Sub
            End If
            mySqldr.Close()

            ' Every command after this line sets .Transaction = myTr, so the update, delete,
            ' inserts and log entry commit or roll back together.
            myTr = myConn.BeginTransaction(IsolationLevel.ReadCommitted)

            CType(myCmd, IDbCommand).Parameters.Clear()
            Sqlstr = "Update GJtemphead Set "
            ' The date, both totals and Postdata are written into the SQL text as values, so they
            ' take no parameter slot. Postdata is set back to 'N' on every edit.
            Sqlstr &= "Days='" & CheckDate(TxtDays.DateTime) & "',"
            Sqlstr &= "Times=" & AddSqlParam(TxtTimes.Text) & ","
            Sqlstr &= "Mapcode=" & AddSqlParam(TxtMapcode.Text) & ","
            Sqlstr &= "Description1=" & AddSqlParam(TxtDescription1.Text) & ","
            Sqlstr &= "Description2=" & AddSqlParam(TxtDescription2.Text) & ","
            Sqlstr &= "Sourcedoc=" & AddSqlParam(TxtSourcedoc.Text) & ","
            Sqlstr &= "Refdoc=" & AddSqlParam(TxtRefdoc.Text) & ","
            ' Only the first character of the combo text is stored.
            Sqlstr &= "Beginacc=" & AddSqlParam(Mid(ComboBeginacc.Text, 1, 1)) & ","
            Sqlstr &= "Totaldabit=" & TxtTotaldabit.Value & ","
            Sqlstr &= "Totalcredit=" & TxtTotalcredit.Value & ","
            Sqlstr &= "Usercode=" & AddSqlParam(myUserCode) & ","
            Sqlstr &= "Postdata='N' "
            Sqlstr &= "Where ID=" & AddSqlParam(TxtID.Text) & " "
            With myCmd
                .CommandType = CommandType.Text
                .CommandText = Sqlstr
                .Connection = myConn
                .Transaction = myTr
                .ExecuteNonQuery()
            End With

            CType(myCmd, IDbCommand).Parameters.Clear()
            ' All detail rows for the ID are removed, so the grid becomes the complete new set of
            ' lines.
            Sqlstr = "Delete From GJtempdetail "
            Sqlstr &= "Where ID=" & AddSqlParam(TxtID.Text) & " "
            With myCmd
                .CommandType = CommandType.Text
                .CommandText = Sqlstr
                .Connection = myConn
                .Transaction = myTr
                .ExecuteNonQuery()
            End With

            ' Sorting by Acccode makes the Item numbers follow account-code order. Debit lines are
            ' numbered from 1 and credit lines from 2, zero-padded to four characters below 100.
            ' For example, the 3rd debit becomes "1003", the 12th credit becomes "2012", and the
            ' 150th debit becomes "1150".
            Dim Msubdabit As Integer = 0
            Dim Msubcredit As Integer = 0
            GridView.Columns("Acccode").SortOrder = ColumnSortOrder.Ascending
            GridView.MoveFirst()
            For i = 0 To GridView.RowCount - 1
                If Trim(GridView.GetFocusedRowCellValue("Acccode")).Length > 0 Then
                    CType(myCmd, IDbCommand).Parameters.Clear()
                    Sqlstr = "Insert Into GJtempdetail(ID,Item,Acccode,Accdes,Accgroup,Accmaincode,Accmaindes,Acctype,Comments,Dabit,Credit)"
                    Sqlstr &= "Values (" & AddSqlParam(TxtID.Text) & ","
                    If GridView.GetFocusedRowCellValue("Dabit") > 0 Then
                        Msubdabit += 1
                        If Msubdabit < 10 Then
                            Sqlstr &= "'100" & Msubdabit & "',"
                            ' The same Item value is written back to the grid so that the screen
                            ' matches what was stored.
                            GridView.SetFocusedRowCellValue(GridView.Columns("Item"), "100" & Msubdabit)
                        ElseIf Msubdabit >= 10 And Msubdabit < 100 Then
                            Sqlstr &= "'10" & Msubdabit & "',"
                            GridView.SetFocusedRowCellValue(GridView.Columns("Item"), "10" & Msubdabit)
                        Else
                            Sqlstr &= "'1" & Msubdabit & "',"
                            GridView.SetFocusedRowCellValue(GridView.Columns("Item"), "1" & Msubdabit)
                        End If
                    ElseIf GridView.GetFocusedRowCellValue("Credit") > 0 Then
                        Msubcredit += 1
                        If Msubcredit < 10 Then
                            Sqlstr &= "'200" & Msubcredit & "',"
                            GridView.SetFocusedRowCellValue(GridView.Columns("Item"), "200" & Msubcredit)
                        ElseIf Msubcredit >= 10 And Msubcredit < 100 Then
                            Sqlstr &= "'20" & Msubcredit & "',"
                            GridView.SetFocusedRowCellValue(GridView.Columns("Item"), "20" & Msubcredit)
                        Else
                            Sqlstr &= "'2" & Msubcredit & "',"
                            GridView.SetFocusedRowCellValue(GridView.Columns("Item"), "2" & Msubcredit)
                        End If
                    End If

                    Sqlstr &= AddSqlParam(GridView.GetFocusedRowCellValue("Acccode")) & ","
                    Sqlstr &= AddSqlParam(GridView.GetFocusedRowCellValue("Accdes")) & ","
                    Sqlstr &= AddSqlParam(GridView.GetFocusedRowCellValue("Accgroup")) & ","
                    Sqlstr &= AddSqlParam(GridView.GetFocusedRowCellValue("Accmaincode")) & ","
                    Sqlstr &= AddSqlParam(GridView.GetFocusedRowCellValue("Accmaindes")) & ","
                    Sqlstr &= AddSqlParam(GridView.GetFocusedRowCellValue("Acctype")) & ","
                    Sqlstr &= AddSqlParam(GridView.GetFocusedRowCellValue("Comments")) & ","
                    ' Dabit and Credit are written into the SQL text as values and closed with the
                    ' final ")".
                    Sqlstr &= "" & GridView.GetFocusedRowCellValue("Dabit") & ","
                    Sqlstr &= "" & GridView.GetFocusedRowCellValue("Credit") & ")"

                    With myCmd
                        .CommandType = CommandType.Text
                        .CommandText = Sqlstr
                        .Connection = myConn
                        .Transaction = myTr
                        .ExecuteNonQuery()
                    End With
                End If
                GridView.MoveNext()
            Next
            ' Removing the sort returns the grid to its original row order.
            GridView.Columns("Acccode").SortOrder = ColumnSortOrder.None

            GridView.MoveFirst()
            ' The log routine for the active provider gets the open connection, a cleared command
            ' and the same transaction, so the log entry is kept only if the edit commits.
            CType(myCmd, IDbCommand).Parameters.Clear()
            Select Case myDatabasetype
                Case 0
                    SaveLogAccess(Text, Name, TxtID.Text, "E", "", myConn, myCmd, myTr)
                Case 1
                    SaveLogSQLServer(Text, Name, TxtID.Text, "E", "", myConn, myCmd, myTr)
                Case 2
                    SaveLogMySQL(Text, Name, TxtID.Text, "E", "", myConn, myCmd, myTr)
            End Select

            myTr.Commit()
            myConn.Close()

            ' The fields are cleared only when myClearText is "Y"; the form then closes.
            If myClearText = "Y" Then
                ClearText()
            End If

            Me.Close()
        Catch ex As Exception
            MessageBox.Show(mErrorMsg & ex.Message, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            ' Any error thrown by Rollback itself is swallowed, so the message is still shown and
            ' the Finally block still runs.
            Try
                myTr.Rollback()
            Catch
            End Try
        Finally
            ' Finally runs on every path inside the Try: the not-found exit, success and failure.
            ' It restarts the timer on Frm_gjtemp, resets the caption to "Add" mode through
            ' SetMode, and closes the connection again.
            Frm_gjtemp.Timer.Start()

            Text = SetMode(mFormtext, "Add")
            myConn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Shows Frm_seekmapcode modally at a fixed position. Afterwards, a non-blank value in
    ''' myFormParameterStrA is passed to ShowMapcode.
    ''' </summary>
    Private Sub BtnSeekmapcode_Click(sender As System.Object, e As System.EventArgs) Handles BtnSeekmapcode.Click
        Dim myitem As New Frm_seekmapcode
        myitem.Location = New Point(129, 101)
        myitem.ShowDialog(Me)

        If Trim(myFormParameterStrA).Length > 0 Then
            ShowMapcode(myFormParameterStrA)
        End If
    End Sub

End Class
