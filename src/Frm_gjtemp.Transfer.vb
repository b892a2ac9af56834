Imports MySql.Data.MySqlClient
Imports System.Data.OleDb
Imports System.Data.SqlClient

Partial Public Class Frm_gjtemp
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Posts each grid row marked for posting from the temporary journal tables into the live
    ''' journal and the general ledger, all inside one transaction for the whole batch. For each
    ''' such row it takes a new header ID, checks that debits equal credits, copies the header and
    ''' detail lines, marks the temp header posted and writes paired GL lines. Only after every row
    ''' does it log and commit, so one unbalanced or failing entry undoes every earlier row of the
    ''' batch.
    ''' </summary>
    Private Sub AddData()

        ' i walks the header grid rows, c the temp detail rows being copied, j the statuses
        ' cleared on rollback, and k the credit rows in the last GL case; n and m, declared inside
        ' the loop, serve both as item counters and as loop variables.
        Dim i, j, k, c As Integer
        Dim cTotal, dTotal As Decimal

        ' SaveData calls this whenever adding or editing is allowed, so this check is what stops
        ' posting for a user whose Canadd flag is "N" but whose Canedit flag is not.
        If mCanadd = "N" Then Exit Sub

        ' Index 1 of ComboPostdata stops the post with the WAN2 message; any other selection,
        ' including index 0 set by ClearText, lets it go on.
        If ComboPostdata.SelectedIndex = 1 Then
            MessageBox.Show(mWarningMsg2, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' An empty header grid gets the WAN message, and nothing is opened or written.
        If GridView.RowCount = 0 Then
            MessageBox.Show(mWarningMsg, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' Answering No leaves before any connection is made, so nothing changes.
        If MessageBox.Show(mAddMsg, "Message", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If

        ' Same provider choice as in CleckPermission; every statement below is plain SQL text run
        ' through whichever objects are created here.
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

        ' mStr holds the SQL text of each statement in turn and is rebuilt from scratch before
        ' every command.
        Dim mStr As String = ""
        Try
            With myConn
                ' ConnectionString can only be changed on a closed connection, so a connection
                ' left open is closed first.
                If .State = ConnectionState.Open Then .Close()
                .ConnectionString = myStrConn
                .Open()
            End With
            ' Every command and adapter below is bound to this one transaction, so nothing written
            ' in the loop is committed before the Commit after the loop, and a Rollback removes
            ' all rows of the batch together.
            myTr = myConn.BeginTransaction(IsolationLevel.ReadCommitted)
            Dim mCount As Integer = 0
            ' Highest grid row index: with 5 rows the loop runs i = 0 to 4 and the bar's Maximum
            ' is 4.
            mCount = CInt(GridView.RowCount - 1)

            ProgressBar.Maximum = mCount
            ProgressBar.Minimum = 0
            ProgressBar.Value = 0

            ' Each grid row is read through GridView by index; rows whose Postdata cell is not "Y"
            ' get no insert and only move the progress bar.
            For i = 0 To mCount
                Dim mItem As Integer = 0
                ' The grid row's ID is pasted unquoted into the WHERE clause, so it must be
                ' numeric text. This query counts the entry's debit lines (Acctype 'D') into
                ' mItem.
                mStr = "Select Count(ID) As IDs  From  GJtempdetail   Where ID= " & GridView.GetRowCellValue(i, GridView.Columns("ID")) & " "
                mStr = mStr & " And Acctype='D' "
                With myCmd
                    .CommandType = CommandType.Text
                    .CommandText = mStr
                    .Connection = myConn
                    ' The connection has a pending transaction, and the providers reject a command
                    ' on it unless the command's Transaction is set, so every command here sets
                    ' it.
                    .Transaction = myTr
                    mySqldr = .ExecuteReader
                End With
                ' Count returns one row, and the DBNull guard keeps mItem at 0 otherwise. The
                ' reader is closed before the next command because one connection carries all
                ' commands, and an open reader on it keeps the next command from running.
                mySqldr.Read()
                If mySqldr.HasRows = True Then
                    If Not IsDBNull(mySqldr.Item("IDs")) Then mItem = CInt(mySqldr.Item("IDs"))
                End If
                mySqldr.Close()

                Dim xItem As Integer = 0
                ' Same count for the entry's credit lines (Acctype 'C'), into xItem.
                mStr = "Select Count(ID) As IDs  From  GJtempdetail   Where ID= " & GridView.GetRowCellValue(i, GridView.Columns("ID")) & " "
                mStr = mStr & " And Acctype='C' "
                With myCmd
                    .CommandType = CommandType.Text
                    .CommandText = mStr
                    .Connection = myConn
                    .Transaction = myTr
                    mySqldr = .ExecuteReader
                End With
                mySqldr.Read()
                If mySqldr.HasRows = True Then
                    If Not IsDBNull(mySqldr.Item("IDs")) Then xItem = CInt(mySqldr.Item("IDs"))
                End If
                mySqldr.Close()


                Dim mID As Integer = 0
                ' The new GJhead ID is one above the current largest. The select runs inside the
                ' transaction, so it sees headers inserted for earlier grid rows of this batch:
                ' with a largest ID of 41, the first posted row gets 42 and the next gets 43. It
                ' is worked out for every grid row, posted or not.
                mStr = "Select Max(ID) As IDs  From  GJhead  "
                With myCmd
                    .CommandType = CommandType.Text
                    .CommandText = mStr
                    .Connection = myConn
                    .Transaction = myTr
                    mySqldr = .ExecuteReader
                End With
                mySqldr.Read()
                If mySqldr.HasRows = True Then
                    ' An empty GJhead gives DBNull and leaves mID at 0; otherwise 1 is added to
                    ' the field value before CInt converts the sum.
                    If Not IsDBNull(mySqldr.Item("IDs")) Then mID = CInt(mySqldr.Item("IDs") + 1)
                End If
                mySqldr.Close()

                ' Only rows whose Postdata cell equals "Y" are posted; everything from here to the
                ' Status update belongs to one posted entry.
                If GridView.GetRowCellValue(i, GridView.Columns("Postdata")) = "Y" Then
                    ' Header copy: Days passes through CheckDate and the free-text fields through
                    ' QuoteSql before being wrapped in quotes. The totals are pasted bare as their
                    ' string form, and the user code comes from myUserCode. Beginacc is taken from
                    ' the grid row here, unlike on the GL lines below.
                    mStr = "Insert Into GJhead (ID,Days,Times,Mapcode,Description1,Description2,Sourcedoc,Refdoc,Beginacc,"
                    mStr = mStr & " Totaldabit,Totalcredit,Usercode) "
                    mStr = mStr & "Values (" & mID & ","
                    mStr = mStr & "'" & CheckDate(GridView.GetRowCellValue(i, GridView.Columns("Days"))) & "',"
                    mStr = mStr & "'" & GridView.GetRowCellValue(i, GridView.Columns("Times")) & "',"
                    mStr = mStr & "'" & GridView.GetRowCellValue(i, GridView.Columns("Mapcode")) & "',"
                    mStr = mStr & "'" & QuoteSql(GridView.GetRowCellValue(i, GridView.Columns("Description1"))) & "',"
                    mStr = mStr & "'" & QuoteSql(GridView.GetRowCellValue(i, GridView.Columns("Description2"))) & "',"
                    mStr = mStr & "'" & QuoteSql(GridView.GetRowCellValue(i, GridView.Columns("Sourcedoc"))) & "',"
                    mStr = mStr & "'" & QuoteSql(GridView.GetRowCellValue(i, GridView.Columns("Refdoc"))) & "',"
                    mStr = mStr & "'" & GridView.GetRowCellValue(i, GridView.Columns("Beginacc")) & "',"
                    mStr = mStr & "" & GridView.GetRowCellValue(i, GridView.Columns("Totaldabit")) & ","
                    mStr = mStr & "" & GridView.GetRowCellValue(i, GridView.Columns("Totalcredit")) & ","
                    mStr = mStr & "'" & myUserCode & "')"
                    With myCmd
                        .CommandType = CommandType.Text
                        .CommandText = mStr
                        .Connection = myConn
                        .Transaction = myTr
                        .ExecuteNonQuery()
                    End With

                    ' Sum of Dabit over the entry's debit lines. Grouping by ID returns no row
                    ' when there are none, so HasRows is false and dTotal stays 0.
                    dTotal = 0
                    mStr = "Select Sum(Dabit) As Dabits  From  GJtempdetail  "
                    mStr = mStr & " Where ID= " & GridView.GetRowCellValue(i, GridView.Columns("ID")) & " "
                    mStr = mStr & " And Acctype='D' Group by ID  "
                    With myCmd
                        .CommandType = CommandType.Text
                        .CommandText = mStr
                        .Connection = myConn
                        .Transaction = myTr
                        mySqldr = .ExecuteReader
                    End With
                    mySqldr.Read()
                    If mySqldr.HasRows = True Then
                        If Not IsDBNull(mySqldr.Item("Dabits")) Then dTotal = CDec(mySqldr.Item("Dabits"))
                    End If
                    mySqldr.Close()

                    ' Same sum of Credit over the credit lines. Only Dabit of 'D' lines and Credit
                    ' of 'C' lines count, so a credit amount typed on a debit line belongs to
                    ' neither total.
                    cTotal = 0
                    mStr = "Select Sum(Credit) As Credits  From  GJtempdetail  "
                    mStr = mStr & " Where ID= " & GridView.GetRowCellValue(i, GridView.Columns("ID")) & " "
                    mStr = mStr & " And Acctype='C' Group by ID  "
                    With myCmd
                        .CommandType = CommandType.Text
                        .CommandText = mStr
                        .Connection = myConn
                        .Transaction = myTr
                        mySqldr = .ExecuteReader
                    End With
                    mySqldr.Read()
                    If mySqldr.HasRows = True Then
                        If Not IsDBNull(mySqldr.Item("Credits")) Then cTotal = CDec(mySqldr.Item("Credits"))
                    End If
                    mySqldr.Close()
                    ' An unbalanced entry rolls back the whole batch, including this entry's
                    ' GJhead row just inserted and every earlier posted row. Debits of 1,000.00
                    ' against credits of 999.50 stop here, while 1,000.00 against 1,000.00 goes
                    ' on.
                    If dTotal <> cTotal Then
                        MessageBox.Show(mWarningMsg4, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        myTr.Rollback()
                        ' Status cells of rows 0 to i - 1 are blanked because their "OK" no longer
                        ' matches the database after the rollback; the Finally block still closes
                        ' the connection after Exit Sub.
                        For j = 0 To i - 1
                            GridView.SetRowCellValue(j, GridView.Columns("Status"), "")
                        Next
                        Exit Sub
                    End If


                    ' Loads all temp detail lines of the entry in Item, Acccode order, so the new
                    ' item numbers follow that order.
                    mStr = "Select * From GJtempdetail "
                    mStr = mStr & " Where ID= " & GridView.GetRowCellValue(i, GridView.Columns("ID")) & " Order by Item,Acccode  "
                    ' Each select command is built with the transaction as its third argument,
                    ' which enlists it in the pending transaction the same way the Transaction
                    ' property does for myCmd.
                    Select Case myDatabasetype
                        Case 0
                            myAdapter = New OleDbDataAdapter
                            myAdapter.SelectCommand = New OleDbCommand(mStr, myConn, myTr)
                        Case 1
                            myAdapter = New SqlDataAdapter
                            myAdapter.SelectCommand = New SqlCommand(mStr, myConn, myTr)
                        Case 2
                            myAdapter = New MySqlDataAdapter
                            myAdapter.SelectCommand = New MySqlCommand(mStr, myConn, myTr)
                    End Select
                    Dim dss As New DataSet
                    myAdapter.Fill(dss, "GJtempdetail")
                    ' n counts debit-side lines and m credit-side lines of this entry only; both
                    ' start again at 0 for each grid row.
                    Dim n As Integer = 0
                    Dim m As Integer = 0
                    For c = 0 To dss.Tables("GJtempdetail").Rows.Count - 1
                        mStr = "Insert Into GJdetail(ID,Item,Acccode,Accdes,Accgroup,Accmaincode,Accmaindes,Acctype,Comments,Dabit,Credit)"
                        mStr = mStr & "Values (" & mID & ","
                        ' A line is debit-side when Dabit is above 0, or when Credit is 0 or less
                        ' and Acctype is "D". A line with both amounts at 0 and Acctype "C" falls
                        ' to the credit side.
                        If dss.Tables("GJtempdetail").Rows(c).Item("Dabit") > 0 Or (dss.Tables("GJtempdetail").Rows(c).Item("Credit") <= 0 And dss.Tables("GJtempdetail").Rows(c).Item("Acctype") = "D") Then
                            n = n + 1
                            ' A debit-side item number is "1" followed by the count padded to
                            ' three digits: the 3rd line gives 1003, the 12th 1012, the 150th
                            ' 1150. It is pasted unquoted, so it goes in as a number.
                            If n < 10 Then mStr = mStr & "100" & n & "," Else If n >= 10 And n < 100 Then mStr = mStr & "10" & n & "," Else mStr = mStr & "1" & n & ","
                        Else
                            ' Reaching this Else means Dabit is 0 or less and either Credit is
                            ' above 0 or Acctype is not "D", so this test holds for every line
                            ' that gets here.
                            If dss.Tables("GJtempdetail").Rows(c).Item("Credit") > 0 Or dss.Tables("GJtempdetail").Rows(c).Item("Acctype") <> "D" Then
                                m = m + 1
                                ' Credit-side numbers follow the same scheme with a leading 2: the
                                ' 1st line gives 2001 and the 25th gives 2025.
                                If m < 10 Then mStr = mStr & "200" & m & "," Else If m >= 10 And m < 100 Then mStr = mStr & "20" & m & "," Else mStr = mStr & "2" & m & ","
                            End If
                        End If
                        ' The remaining values come straight from the temp detail row under the
                        ' new header ID mID. Only the description and comment fields go through
                        ' QuoteSql, and both amounts are copied as stored.
                        mStr = mStr & "'" & dss.Tables("GJtempdetail").Rows(c).Item("Acccode") & "',"
                        mStr = mStr & "'" & QuoteSql(dss.Tables("GJtempdetail").Rows(c).Item("Accdes")) & "',"
                        mStr = mStr & "'" & dss.Tables("GJtempdetail").Rows(c).Item("Accgroup") & "',"
                        mStr = mStr & "'" & dss.Tables("GJtempdetail").Rows(c).Item("Accmaincode") & "',"
                        mStr = mStr & "'" & QuoteSql(dss.Tables("GJtempdetail").Rows(c).Item("Accmaindes")) & "',"
                        mStr = mStr & "'" & dss.Tables("GJtempdetail").Rows(c).Item("Acctype") & "',"
                        mStr = mStr & "'" & QuoteSql(dss.Tables("GJtempdetail").Rows(c).Item("Comments")) & "',"
                        mStr = mStr & "" & dss.Tables("GJtempdetail").Rows(c).Item("Dabit") & ","
                        mStr = mStr & "" & dss.Tables("GJtempdetail").Rows(c).Item("Credit") & ")"
                        With myCmd
                            .CommandType = CommandType.Text
                            .CommandText = mStr
                            .Connection = myConn
                            .Transaction = myTr
                            .ExecuteNonQuery()
                        End With
                    Next

                    'update in GJtemphead
                    mStr = "Update GJtemphead Set "
                    ' Marking the temp header posted happens inside the same transaction, so any
                    ' later rollback restores its previous Postdata value.
                    mStr = mStr & "Postdata='Y' "
                    mStr = mStr & "Where ID=" & GridView.GetRowCellValue(i, GridView.Columns("ID")) & " "
                    With myCmd
                        .CommandType = CommandType.Text
                        .CommandText = mStr
                        .Connection = myConn
                        .Transaction = myTr
                        .ExecuteNonQuery()
                    End With
                    '=====================================================================================================================
                    'insert in GL all Dr and Cr
                    mStr = "Select * From GJtempdetail "
                    ' Debit lines and credit lines of the entry are loaded separately, each sorted
                    ' by Acccode then Item. They go into two tables of one new DataSet, and the
                    ' branches below choose the GL layout from how many rows each table holds.
                    mStr = mStr & " Where ID= " & GridView.GetRowCellValue(i, GridView.Columns("ID")) & " "
                    mStr = mStr & " And Acctype='D' Order by Acccode,Item  "
                    Select Case myDatabasetype
                        Case 0
                            myAdapter = New OleDbDataAdapter
                            myAdapter.SelectCommand = New OleDbCommand(mStr, myConn, myTr)
                        Case 1
                            myAdapter = New SqlDataAdapter
                            myAdapter.SelectCommand = New SqlCommand(mStr, myConn, myTr)
                        Case 2
                            myAdapter = New MySqlDataAdapter
                            myAdapter.SelectCommand = New MySqlCommand(mStr, myConn, myTr)
                    End Select
                    dss = New DataSet
                    ' dss is replaced here, so the GJtempdetail table filled above is no longer
                    ' reachable through it.
                    myAdapter.Fill(dss, "GJtempDr")

                    mStr = "Select * From GJtempdetail "
                    mStr = mStr & " Where ID= " & GridView.GetRowCellValue(i, GridView.Columns("ID")) & " "
                    mStr = mStr & " And Acctype='C' Order by Acccode,Item  "
                    Select Case myDatabasetype
                        Case 0
                            myAdapter = New OleDbDataAdapter
                            myAdapter.SelectCommand = New OleDbCommand(mStr, myConn, myTr)
                        Case 1
                            myAdapter = New SqlDataAdapter
                            myAdapter.SelectCommand = New SqlCommand(mStr, myConn, myTr)
                        Case 2
                            myAdapter = New MySqlDataAdapter
                            myAdapter.SelectCommand = New MySqlCommand(mStr, myConn, myTr)
                    End Select
                    ' Filling the same DataSet under a second table name keeps GJtempCr alongside
                    ' GJtempDr.
                    myAdapter.Fill(dss, "GJtempCr")

                    ' One debit against one credit gives two GL lines, each naming the other
                    ' side's account code and description in Accpart and Part. All GL lines get
                    ' Booksrc 'GT' and Beginacc 'T' as fixed literals, and take their date, time
                    ' and documents from the grid row.
                    If dss.Tables("GJtempDr").Rows.Count = 1 And _
                       dss.Tables("GJtempCr").Rows.Count = 1 Then
                        mStr = "Insert Into GL(ID,Item,Days,Times,Acccode,Accdes,Accgroup,Accmaincode,Accmaindes,Acctype,Booksrc,Sourcedoc,Refdoc,"
                        mStr = mStr & "Beginacc,Accpart,Part,Dabit,Credit)"
                        mStr = mStr & "Values (" & mID & ","
                        mStr = mStr & "'" & dss.Tables("GJtempDr").Rows(0).Item("Item") & "',"
                        mStr = mStr & "'" & CheckDate(GridView.GetRowCellValue(i, GridView.Columns("Days"))) & "',"
                        mStr = mStr & "'" & GridView.GetRowCellValue(i, GridView.Columns("Times")) & "',"
                        mStr = mStr & "'" & dss.Tables("GJtempDr").Rows(0).Item("Acccode") & "',"
                        mStr = mStr & "'" & QuoteSql(dss.Tables("GJtempDr").Rows(0).Item("Accdes")) & "',"
                        mStr = mStr & "'" & dss.Tables("GJtempDr").Rows(0).Item("Accgroup") & "',"
                        mStr = mStr & "'" & dss.Tables("GJtempDr").Rows(0).Item("Accmaincode") & "',"
                        mStr = mStr & "'" & QuoteSql(dss.Tables("GJtempDr").Rows(0).Item("Accmaindes")) & "',"
                        mStr = mStr & "'" & dss.Tables("GJtempDr").Rows(0).Item("Acctype") & "',"
                        mStr = mStr & "'GT',"
                        mStr = mStr & "'" & QuoteSql(GridView.GetRowCellValue(i, GridView.Columns("Sourcedoc"))) & "',"
                        mStr = mStr & "'" & QuoteSql(GridView.GetRowCellValue(i, GridView.Columns("Refdoc"))) & "',"
                        mStr = mStr & "'T',"
                        mStr = mStr & "'" & dss.Tables("GJtempCr").Rows(0).Item("Acccode") & "',"
                        mStr = mStr & "'" & QuoteSql(dss.Tables("GJtempCr").Rows(0).Item("Accdes")) & "',"
                        mStr = mStr & "" & dss.Tables("GJtempDr").Rows(0).Item("Dabit") & ","
                        ' 0.0 concatenates as "0", so the debit line's Credit column is written as
                        ' zero.
                        mStr = mStr & "" & 0.0 & ")"
                        With myCmd
                            .CommandType = CommandType.Text
                            .CommandText = mStr
                            .Connection = myConn
                            .Transaction = myTr
                            .ExecuteNonQuery()
                        End With

                        ' Credit-side GL line: its Credit is the credit row's amount with Dabit 0,
                        ' and its counterpart is the debit account.
                        mStr = "Insert Into GL(ID,Item,Days,Times,Acccode,Accdes,Accgroup,Accmaincode,Accmaindes,Acctype,Booksrc,Sourcedoc,Refdoc,"
                        mStr = mStr & "Beginacc,Accpart,Part,Dabit,Credit)"
                        mStr = mStr & "Values (" & mID & ","
                        mStr = mStr & "'" & dss.Tables("GJtempCr").Rows(0).Item("Item") & "',"
                        mStr = mStr & "'" & CheckDate(GridView.GetRowCellValue(i, GridView.Columns("Days"))) & "',"
                        mStr = mStr & "'" & GridView.GetRowCellValue(i, GridView.Columns("Times")) & "',"
                        mStr = mStr & "'" & dss.Tables("GJtempCr").Rows(0).Item("Acccode") & "',"
                        mStr = mStr & "'" & QuoteSql(dss.Tables("GJtempCr").Rows(0).Item("Accdes")) & "',"
                        mStr = mStr & "'" & dss.Tables("GJtempCr").Rows(0).Item("Accgroup") & "',"
                        mStr = mStr & "'" & dss.Tables("GJtempCr").Rows(0).Item("Accmaincode") & "',"
                        mStr = mStr & "'" & QuoteSql(dss.Tables("GJtempCr").Rows(0).Item("Accmaindes")) & "',"
                        mStr = mStr & "'" & dss.Tables("GJtempCr").Rows(0).Item("Acctype") & "',"
                        mStr = mStr & "'GT',"
                        mStr = mStr & "'" & QuoteSql(GridView.GetRowCellValue(i, GridView.Columns("Sourcedoc"))) & "',"
                        mStr = mStr & "'" & QuoteSql(GridView.GetRowCellValue(i, GridView.Columns("Refdoc"))) & "',"
                        mStr = mStr & "'T',"
                        mStr = mStr & "'" & dss.Tables("GJtempDr").Rows(0).Item("Acccode") & "',"
                        mStr = mStr & "'" & QuoteSql(dss.Tables("GJtempDr").Rows(0).Item("Accdes")) & "',"
                        mStr = mStr & "" & 0.0 & ","
                        mStr = mStr & "" & dss.Tables("GJtempCr").Rows(0).Item("Credit") & ")"
                        With myCmd
                            .CommandType = CommandType.Text
                            .CommandText = mStr
                            .Connection = myConn
                            .Transaction = myTr
                            .ExecuteNonQuery()
                        End With
                    Else
                        ' Several debits against one credit give one GL line per debit row, each
                        ' pointing to the single credit account. One credit line follows for that
                        ' credit row's full Credit.
                        If dss.Tables("GJtempDr").Rows.Count > 1 And _
                           dss.Tables("GJtempCr").Rows.Count = 1 Then
                            For n = 0 To dss.Tables("GJtempDr").Rows.Count - 1
                                mStr = "Insert Into GL(ID,Item,Days,Times,Acccode,Accdes,Accgroup,Accmaincode,Accmaindes,Acctype,Booksrc,Sourcedoc,Refdoc,"
                                mStr = mStr & "Beginacc,Accpart,Part,Dabit,Credit)"
                                mStr = mStr & "Values (" & mID & ","
                                mStr = mStr & "'" & dss.Tables("GJtempDr").Rows(n).Item("Item") & "',"
                                mStr = mStr & "'" & CheckDate(GridView.GetRowCellValue(i, GridView.Columns("Days"))) & "',"
                                mStr = mStr & "'" & GridView.GetRowCellValue(i, GridView.Columns("Times")) & "',"
                                mStr = mStr & "'" & dss.Tables("GJtempDr").Rows(n).Item("Acccode") & "',"
                                mStr = mStr & "'" & QuoteSql(dss.Tables("GJtempDr").Rows(n).Item("Accdes")) & "',"
                                mStr = mStr & "'" & dss.Tables("GJtempDr").Rows(n).Item("Accgroup") & "',"
                                mStr = mStr & "'" & dss.Tables("GJtempDr").Rows(n).Item("Accmaincode") & "',"
                                mStr = mStr & "'" & QuoteSql(dss.Tables("GJtempDr").Rows(n).Item("Accmaindes")) & "',"
                                mStr = mStr & "'" & dss.Tables("GJtempDr").Rows(n).Item("Acctype") & "',"
                                mStr = mStr & "'GT',"
                                mStr = mStr & "'" & QuoteSql(GridView.GetRowCellValue(i, GridView.Columns("Sourcedoc"))) & "',"
                                mStr = mStr & "'" & QuoteSql(GridView.GetRowCellValue(i, GridView.Columns("Refdoc"))) & "',"
                                mStr = mStr & "'T',"
                                mStr = mStr & "'" & dss.Tables("GJtempCr").Rows(0).Item("Acccode") & "',"
                                mStr = mStr & "'" & QuoteSql(dss.Tables("GJtempCr").Rows(0).Item("Accdes")) & "',"
                                mStr = mStr & "" & dss.Tables("GJtempDr").Rows(n).Item("Dabit") & ","
                                mStr = mStr & "" & 0.0 & ")"
                                With myCmd
                                    .CommandType = CommandType.Text
                                    .CommandText = mStr
                                    .Connection = myConn
                                    .Transaction = myTr
                                    .ExecuteNonQuery()
                                End With
                            Next
                            ' The single credit line takes debit row 0, the first after the
                            ' Acccode, Item sort, as its counterpart.
                            mStr = "Insert Into GL(ID,Item,Days,Times,Acccode,Accdes,Accgroup,Accmaincode,Accmaindes,Acctype,Booksrc,Sourcedoc,Refdoc,"
                            mStr = mStr & "Beginacc,Accpart,Part,Dabit,Credit)"
                            mStr = mStr & "Values (" & mID & ","
                            mStr = mStr & "'" & dss.Tables("GJtempCr").Rows(0).Item("Item") & "',"
                            mStr = mStr & "'" & CheckDate(GridView.GetRowCellValue(i, GridView.Columns("Days"))) & "',"
                            mStr = mStr & "'" & GridView.GetRowCellValue(i, GridView.Columns("Times")) & "',"
                            mStr = mStr & "'" & dss.Tables("GJtempCr").Rows(0).Item("Acccode") & "',"
                            mStr = mStr & "'" & QuoteSql(dss.Tables("GJtempCr").Rows(0).Item("Accdes")) & "',"
                            mStr = mStr & "'" & dss.Tables("GJtempCr").Rows(0).Item("Accgroup") & "',"
                            mStr = mStr & "'" & dss.Tables("GJtempCr").Rows(0).Item("Accmaincode") & "',"
                            mStr = mStr & "'" & QuoteSql(dss.Tables("GJtempCr").Rows(0).Item("Accmaindes")) & "',"
                            mStr = mStr & "'" & dss.Tables("GJtempCr").Rows(0).Item("Acctype") & "',"
                            mStr = mStr & "'GT',"
                            mStr = mStr & "'" & QuoteSql(GridView.GetRowCellValue(i, GridView.Columns("Sourcedoc"))) & "',"
                            mStr = mStr & "'" & QuoteSql(GridView.GetRowCellValue(i, GridView.Columns("Refdoc"))) & "',"
                            mStr = mStr & "'T',"
                            mStr = mStr & "'" & dss.Tables("GJtempDr").Rows(0).Item("Acccode") & "',"
                            mStr = mStr & "'" & QuoteSql(dss.Tables("GJtempDr").Rows(0).Item("Accdes")) & "',"
                            mStr = mStr & "" & 0.0 & ","
                            mStr = mStr & "" & dss.Tables("GJtempCr").Rows(0).Item("Credit") & ")"
                            With myCmd
                                .CommandType = CommandType.Text
                                .CommandText = mStr
                                .Connection = myConn
                                .Transaction = myTr
                                .ExecuteNonQuery()
                            End With
                        Else
                            ' One debit against several credits splits the debit side into one
                            ' line per credit row. Each uses the debit account's fields and Item
                            ' but takes the credit row's Credit as its Dabit, so a debit of 1,000
                            ' against credits of 600 and 400 gives debit lines of 600 and 400.
                            If dss.Tables("GJtempDr").Rows.Count = 1 And _
                               dss.Tables("GJtempCr").Rows.Count > 1 Then
                                For n = 0 To dss.Tables("GJtempCr").Rows.Count - 1
                                    mStr = "Insert Into GL(ID,Item,Days,Times,Acccode,Accdes,Accgroup,Accmaincode,Accmaindes,Acctype,Booksrc,Sourcedoc,Refdoc,"
                                    mStr = mStr & "Beginacc,Accpart,Part,Dabit,Credit)"
                                    mStr = mStr & "Values (" & mID & ","
                                    mStr = mStr & "'" & dss.Tables("GJtempDr").Rows(0).Item("Item") & "',"
                                    mStr = mStr & "'" & CheckDate(GridView.GetRowCellValue(i, GridView.Columns("Days"))) & "',"
                                    mStr = mStr & "'" & GridView.GetRowCellValue(i, GridView.Columns("Times")) & "',"
                                    mStr = mStr & "'" & dss.Tables("GJtempDr").Rows(0).Item("Acccode") & "',"
                                    mStr = mStr & "'" & QuoteSql(dss.Tables("GJtempDr").Rows(0).Item("Accdes")) & "',"
                                    mStr = mStr & "'" & dss.Tables("GJtempDr").Rows(0).Item("Accgroup") & "',"
                                    mStr = mStr & "'" & dss.Tables("GJtempDr").Rows(0).Item("Accmaincode") & "',"
                                    mStr = mStr & "'" & QuoteSql(dss.Tables("GJtempDr").Rows(0).Item("Accmaindes")) & "',"
                                    mStr = mStr & "'" & dss.Tables("GJtempDr").Rows(0).Item("Acctype") & "',"
                                    mStr = mStr & "'GT',"
                                    mStr = mStr & "'" & QuoteSql(GridView.GetRowCellValue(i, GridView.Columns("Sourcedoc"))) & "',"
                                    mStr = mStr & "'" & QuoteSql(GridView.GetRowCellValue(i, GridView.Columns("Refdoc"))) & "',"
                                    mStr = mStr & "'T',"
                                    mStr = mStr & "'" & dss.Tables("GJtempCr").Rows(n).Item("Acccode") & "',"
                                    mStr = mStr & "'" & QuoteSql(dss.Tables("GJtempCr").Rows(n).Item("Accdes")) & "',"
                                    mStr = mStr & "" & dss.Tables("GJtempCr").Rows(n).Item("Credit") & ","
                                    mStr = mStr & "" & 0.0 & ")"
                                    With myCmd
                                        .CommandType = CommandType.Text
                                        .CommandText = mStr
                                        .Connection = myConn
                                        .Transaction = myTr
                                        .ExecuteNonQuery()
                                    End With
                                Next
                                ' The second loop writes each credit line with the debit account
                                ' as counterpart. m is reused as its loop variable; its value as
                                ' the credit item counter is no longer read after the GJdetail
                                ' copy.
                                For m = 0 To dss.Tables("GJtempCr").Rows.Count - 1
                                    mStr = "Insert Into GL(ID,Item,Days,Times,Acccode,Accdes,Accgroup,Accmaincode,Accmaindes,Acctype,Booksrc,Sourcedoc,Refdoc,"
                                    mStr = mStr & "Beginacc,Accpart,Part,Dabit,Credit)"
                                    mStr = mStr & "Values (" & mID & ","
                                    mStr = mStr & "'" & dss.Tables("GJtempCr").Rows(m).Item("Item") & "',"
                                    mStr = mStr & "'" & CheckDate(GridView.GetRowCellValue(i, GridView.Columns("Days"))) & "',"
                                    mStr = mStr & "'" & GridView.GetRowCellValue(i, GridView.Columns("Times")) & "',"
                                    mStr = mStr & "'" & dss.Tables("GJtempCr").Rows(m).Item("Acccode") & "',"
                                    mStr = mStr & "'" & QuoteSql(dss.Tables("GJtempCr").Rows(m).Item("Accdes")) & "',"
                                    mStr = mStr & "'" & dss.Tables("GJtempCr").Rows(m).Item("Accgroup") & "',"
                                    mStr = mStr & "'" & dss.Tables("GJtempCr").Rows(m).Item("Accmaincode") & "',"
                                    mStr = mStr & "'" & QuoteSql(dss.Tables("GJtempCr").Rows(m).Item("Accmaindes")) & "',"
                                    mStr = mStr & "'" & dss.Tables("GJtempCr").Rows(m).Item("Acctype") & "',"
                                    mStr = mStr & "'GT',"
                                    mStr = mStr & "'" & QuoteSql(GridView.GetRowCellValue(i, GridView.Columns("Sourcedoc"))) & "',"
                                    mStr = mStr & "'" & QuoteSql(GridView.GetRowCellValue(i, GridView.Columns("Refdoc"))) & "',"
                                    mStr = mStr & "'T',"
                                    mStr = mStr & "'" & dss.Tables("GJtempDr").Rows(0).Item("Acccode") & "',"
                                    mStr = mStr & "'" & QuoteSql(dss.Tables("GJtempDr").Rows(0).Item("Accdes")) & "',"
                                    mStr = mStr & "" & 0.0 & ","
                                    mStr = mStr & "" & dss.Tables("GJtempCr").Rows(m).Item("Credit") & ")"
                                    With myCmd
                                        .CommandType = CommandType.Text
                                        .CommandText = mStr
                                        .Connection = myConn
                                        .Transaction = myTr
                                        .ExecuteNonQuery()
                                    End With
                                Next
                            Else
                                ' Every other mix gets this layout: several debits with several
                                ' credits, or a side with no lines. Each line carries its own
                                ' Acccode in Accpart and the PRT message text mPart in Part, not a
                                ' counterpart account. With both sides empty nothing goes to GL,
                                ' and with one side empty only the other side's lines are written.
                                For n = 0 To dss.Tables("GJtempDr").Rows.Count - 1
                                    mStr = "Insert Into GL(ID,Item,Days,Times,Acccode,Accdes,Accgroup,Accmaincode,Accmaindes,Acctype,Booksrc,Sourcedoc,Refdoc,"
                                    mStr = mStr & "Beginacc,Accpart,Part,Dabit,Credit)"
                                    mStr = mStr & "Values (" & mID & ","
                                    mStr = mStr & "'" & dss.Tables("GJtempDr").Rows(n).Item("Item") & "',"
                                    mStr = mStr & "'" & CheckDate(GridView.GetRowCellValue(i, GridView.Columns("Days"))) & "',"
                                    mStr = mStr & "'" & GridView.GetRowCellValue(i, GridView.Columns("Times")) & "',"
                                    mStr = mStr & "'" & dss.Tables("GJtempDr").Rows(n).Item("Acccode") & "',"
                                    mStr = mStr & "'" & QuoteSql(dss.Tables("GJtempDr").Rows(n).Item("Accdes")) & "',"
                                    mStr = mStr & "'" & dss.Tables("GJtempDr").Rows(n).Item("Accgroup") & "',"
                                    mStr = mStr & "'" & dss.Tables("GJtempDr").Rows(n).Item("Accmaincode") & "',"
                                    mStr = mStr & "'" & QuoteSql(dss.Tables("GJtempDr").Rows(n).Item("Accmaindes")) & "',"
                                    mStr = mStr & "'" & dss.Tables("GJtempDr").Rows(n).Item("Acctype") & "',"
                                    mStr = mStr & "'GT',"
                                    mStr = mStr & "'" & QuoteSql(GridView.GetRowCellValue(i, GridView.Columns("Sourcedoc"))) & "',"
                                    mStr = mStr & "'" & QuoteSql(GridView.GetRowCellValue(i, GridView.Columns("Refdoc"))) & "',"
                                    mStr = mStr & "'T',"
                                    mStr = mStr & "'" & dss.Tables("GJtempDr").Rows(n).Item("Acccode") & "',"
                                    ' mPart holds text only after SetLanguage has read a PRT line;
                                    ' a Nothing value concatenates as an empty string between the
                                    ' quotes.
                                    mStr = mStr & "'" & mPart & "',"
                                    mStr = mStr & "" & dss.Tables("GJtempDr").Rows(n).Item("Dabit") & ","
                                    mStr = mStr & "" & 0.0 & ")"
                                    With myCmd
                                        .CommandType = CommandType.Text
                                        .CommandText = mStr
                                        .Connection = myConn
                                        .Transaction = myTr
                                        .ExecuteNonQuery()
                                    End With
                                Next

                                ' Credit lines of the same case, each also naming its own account
                                ' and mPart.
                                For k = 0 To dss.Tables("GJtempCr").Rows.Count - 1
                                    mStr = "Insert Into GL(ID,Item,Days,Times,Acccode,Accdes,Accgroup,Accmaincode,Accmaindes,Acctype,Booksrc,Sourcedoc,Refdoc,"
                                    mStr = mStr & "Beginacc,Accpart,Part,Dabit,Credit)"
                                    mStr = mStr & "Values (" & mID & ","
                                    mStr = mStr & "'" & dss.Tables("GJtempCr").Rows(k).Item("Item") & "',"
                                    mStr = mStr & "'" & CheckDate(GridView.GetRowCellValue(i, GridView.Columns("Days"))) & "',"
                                    mStr = mStr & "'" & GridView.GetRowCellValue(i, GridView.Columns("Times")) & "',"
                                    mStr = mStr & "'" & dss.Tables("GJtempCr").Rows(k).Item("Acccode") & "',"
                                    mStr = mStr & "'" & QuoteSql(dss.Tables("GJtempCr").Rows(k).Item("Accdes")) & "',"
                                    mStr = mStr & "'" & dss.Tables("GJtempCr").Rows(k).Item("Accgroup") & "',"
                                    mStr = mStr & "'" & dss.Tables("GJtempCr").Rows(k).Item("Accmaincode") & "',"
                                    mStr = mStr & "'" & QuoteSql(dss.Tables("GJtempCr").Rows(k).Item("Accmaindes")) & "',"
                                    mStr = mStr & "'" & dss.Tables("GJtempCr").Rows(k).Item("Acctype") & "',"
                                    mStr = mStr & "'GT',"
                                    mStr = mStr & "'" & QuoteSql(GridView.GetRowCellValue(i, GridView.Columns("Sourcedoc"))) & "',"
                                    mStr = mStr & "'" & QuoteSql(GridView.GetRowCellValue(i, GridView.Columns("Refdoc"))) & "',"
                                    mStr = mStr & "'T',"
                                    mStr = mStr & "'" & dss.Tables("GJtempCr").Rows(k).Item("Acccode") & "',"
                                    mStr = mStr & "'" & mPart & "',"
                                    mStr = mStr & "" & 0.0 & ","
                                    mStr = mStr & "" & dss.Tables("GJtempCr").Rows(k).Item("Credit") & ")"
                                    With myCmd
                                        .CommandType = CommandType.Text
                                        .CommandText = mStr
                                        .Connection = myConn
                                        .Transaction = myTr
                                        .ExecuteNonQuery()
                                    End With
                                Next
                            End If
                        End If
                    End If

                    'end insert in GL all Dr and Cr
                    GridView.SetRowCellValue(i, GridView.Columns("Status"), "OK")
                End If

                ' Value follows the row index, which stays within 0 to Maximum.
                ProgressBar.Value = i
            Next i
            ' Set to Maximum after the loop; with a single grid row Maximum is 0 and the bar reads
            ' full throughout.
            ProgressBar.Value = ProgressBar.Maximum
            ' The log entry, with action "A", goes through the same connection and transaction, so
            ' it is committed or rolled back together with the postings.
            Select Case myDatabasetype
                Case 0
                    SaveLogAccess(Text, Name, Date.Now, "A", "", myConn, myCmd, myTr)
                Case 1
                    SaveLogSQLServer(Text, Name, Date.Now, "A", "", myConn, myCmd, myTr)
                Case 2
                    SaveLogMySQL(Text, Name, Date.Now, "A", "", myConn, myCmd, myTr)
            End Select
            ' Commit runs only after every grid row has passed; until here no part of the batch is
            ' committed.
            myTr.Commit()
            ' The WAN3 text serves as the completion message.
            MessageBox.Show(mWarningMsg3, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            myConn.Close()
            ' ClearText returns the form to add mode and rebinds both grids to empty tables, so
            ' the posted rows and their OK statuses leave the view. Its SetTemp call puts a new
            ' connection of its own into myConn, so the Close in Finally then acts on that one;
            ' the posting connection is already closed just above.
            ClearText()
        Catch ex As Exception
            ' Any database or conversion error lands here; the message is the ERR text, if loaded,
            ' followed by the exception text.
            MessageBox.Show(mErrorMsg & ex.Message, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            ' Rollback can itself throw, for instance when the error came from Open before
            ' BeginTransaction. The empty Catch swallows that so the Finally block still runs.
            Try
                myTr.Rollback()
            Catch
            End Try
        Finally
            ' Runs on every exit, including the Exit Sub after the balance check.
            myConn.Close()
        End Try
    End Sub
End Class
