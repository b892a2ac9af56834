' Deletes and prints the record whose ID is in TxtID, working across the GJhead, GJdetail and GL
' tables. It supports three database providers chosen by myDatabasetype (0 OleDb, 1 SQL Server, 2
' MySQL). Both paths reuse the form's shared myConn, myCmd, myAdapter, mySqldr and myTr fields,
' and create fresh provider objects on each call so the later casts match. Deleting first confirms
' that the header row exists, then removes the rows from all three tables and writes a log entry
' inside one transaction. Printing fills a DataSet with the same three tables, picks a report file
' from the first character of ComboPrinttype, and passes the data and company fields to the report
' engine.
Option Strict Off
Imports MySql.Data.MySqlClient
Imports DevExpress.XtraPrintingLinks
Imports Stimulsoft.Report
Partial Public Class Frm_gj
    Inherits System.Windows.Forms.Form

    Private Sub ToolStripDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripDel.Click
        DeleteData()
    End Sub

    Private Sub DeleteData()

        ' A permission flag of "N" ends the method silently; every early exit jumps to L999 before
        ' any connection is opened.
        If mCandelete = "N" Then GoTo L999

        ' Trim makes whitespace-only IDs count as empty. A non-numeric ID passes this check but
        ' makes CLng throw below, and the Catch reports that error.
        If Trim(TxtID.Text).Length = 0 Then
            MessageBox.Show(mWarningMsg1, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            GoTo L999
        End If

        If MessageBox.Show(mDeleteMsg, "Message", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.No Then GoTo L999

        ' The connection and command are recreated on each call for the chosen provider; any other
        ' myDatabasetype value leaves the previous objects in place.
        Select Case myDatabasetype
            Case 0
                myConn = New OleDb.OleDbConnection
                myCmd = New OleDb.OleDbCommand
            Case 1
                myConn = New SqlClient.SqlConnection
                myCmd = New SqlClient.SqlCommand
            Case 2
                myConn = New MySqlConnection
                myCmd = New MySqlCommand
        End Select
        Dim mySql As String = ""
        Try

            ' Closing first lets the shared field be reopened with the current connection string,
            ' even if an earlier call left it open.
            With myConn
                If .State = ConnectionState.Open Then .Close()
                .ConnectionString = myStrConn
                .Open()
            End With
            mySql = "Select * From  GJhead Where ID=@ID "
            With myCmd
                .CommandType = CommandType.Text
                .CommandText = mySql
                .Connection = myConn
                .Parameters.Clear()
                ' The @ID parameter added here stays on myCmd through all three deletes below,
                ' which is why none of them add it again.
                .Parameters.AddWithValue("@ID", CLng(TxtID.Text))
                mySqldr = .ExecuteReader
            End With
            ' HasRows alone decides here. A missing ID shows the not-found message and closes the
            ' reader and connection before any delete runs.
            mySqldr.Read()

            If mySqldr.HasRows = False Then
                MessageBox.Show(mNotFoundMsg, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                mySqldr.Close() : myConn.Close() : GoTo L999
            End If

            ' The reader must be closed before the same connection can run the delete commands.
            mySqldr.Close()


            ' The three deletes and the log write share this transaction, so a failure in any of
            ' them rolls back all of them together.
            myTr = myConn.BeginTransaction(IsolationLevel.ReadCommitted)

            mySql = "Delete From GJhead "
            mySql = mySql & "Where ID=@ID "
            With myCmd
                .CommandType = CommandType.Text
                .CommandText = mySql
                .Connection = myConn
                .Transaction = myTr
                .ExecuteNonQuery()
            End With

            mySql = "Delete From GJdetail "
            mySql = mySql & "Where ID=@ID "
            With myCmd
                .CommandType = CommandType.Text
                .CommandText = mySql
                .Connection = myConn
                .Transaction = myTr
                .ExecuteNonQuery()
            End With

            mySql = "Delete From GL "
            mySql = mySql & "Where ID=@ID "
            With myCmd
                .CommandType = CommandType.Text
                .CommandText = mySql
                .Connection = myConn
                .Transaction = myTr
                .ExecuteNonQuery()
                ' Parameters are cleared only after the last delete, so the log routines receive
                ' myCmd without the @ID parameter.
                .Parameters.Clear()
            End With

            ' Each log routine receives the connection, command and transaction cast to its
            ' provider's types, so the log row is written inside the same transaction; "D" is
            ' passed as the action code.
            Select Case myDatabasetype
                Case 0
                    SaveLogAccess(Me.Text, Me.Name, TxtID.Text, "D", "", CType(myConn, OleDb.OleDbConnection), CType(myCmd, OleDb.OleDbCommand), CType(myTr, OleDb.OleDbTransaction))
                Case 1
                    SaveLogSQLServer(Me.Text, Me.Name, TxtID.Text, "D", "", CType(myConn, SqlClient.SqlConnection), CType(myCmd, SqlClient.SqlCommand), CType(myTr, SqlClient.SqlTransaction))
                Case 2
                    SaveLogMySQL(Me.Text, Me.Name, TxtID.Text, "D", "", CType(myConn, MySqlConnection), CType(myCmd, MySqlCommand), CType(myTr, MySqlTransaction))
            End Select


            ' The commit happens only after the log write succeeds; ClearText then resets the
            ' form.
            myTr.Commit()
            myConn.Close()
            ClearText()
        Catch ex As Exception
            MessageBox.Show(mErrorMsg & ex.Message, "Message", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ' Rollback has its own Try, so an error there (for example, when the failure came
            ' before BeginTransaction) does not replace the message already shown.
            Try
                myTr.Rollback()
            Catch

            End Try
        Finally
            ' Close runs on every path out of the Try, including the committed path that has
            ' already closed the connection.
            myConn.Close()
        End Try
L999:

    End Sub

    ''' <summary>
    ''' The print and design buttons share PrintData and differ only in the mode letter they pass.
    ''' </summary>
    Private Sub ToolStripPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripPrint.Click
        PrintData("P")
    End Sub

    Private Sub ToolStripDesign_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripDesign.Click
        PrintData("D")
    End Sub

    ''' <summary>
    ''' A mode of "P" previews the report and any other value opens the designer; each mode checks
    ''' its own permission flag.
    ''' </summary>
    Private Sub PrintData(ByVal mChkprintdata As String)

        If mChkprintdata = "P" Then
            If mCanprint = "N" Then Exit Sub
        Else
            If mCandesign = "N" Then Exit Sub
        End If

        ' Only the connection is created here; each query below gets its own adapter and command
        ' of the matching provider.
        Select Case myDatabasetype
            Case 0
                myConn = New OleDb.OleDbConnection
            Case 1
                myConn = New SqlClient.SqlConnection
            Case 2
                myConn = New MySqlConnection
        End Select

        Dim rpt As New StiReport

        Dim mReportName As String = " "
        ' For example, a ComboPrinttype text starting with "2" selects Rep_receiptvoucher.mrt. A
        ' text starting with any other character than 1, 2 or 3 leaves the name as a single space.
        If Mid(ComboPrinttype.Text, 1, 1) = "1" Then
            mReportName = myReportPath & "\Rep_gj.mrt"
        ElseIf Mid(ComboPrinttype.Text, 1, 1) = "2" Then
            mReportName = myReportPath & "\Rep_receiptvoucher.mrt"
        ElseIf Mid(ComboPrinttype.Text, 1, 1) = "3" Then
            mReportName = myReportPath & "\Rep_paymentvoucher.mrt"
        End If

        Dim mySql As String = ""
        Try
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

            With myConn
                If .State = ConnectionState.Open Then .Close()
                .ConnectionString = myStrConn
                .Open()
            End With

            Dim dts As DataSet
            'dataset
            mySql = "Select * From GJhead Where ID=@ID"
            ' The header query runs for every print type; CLng on TxtID throws on non-numeric
            ' input, and the Catch reports it.
            Select Case myDatabasetype
                Case 0
                    myAdapter = New OleDb.OleDbDataAdapter
                    myAdapter.SelectCommand = New OleDb.OleDbCommand(mySql, myConn)
                Case 1
                    myAdapter = New SqlClient.SqlDataAdapter
                    myAdapter.SelectCommand = New SqlClient.SqlCommand(mySql, myConn)
                Case 2
                    myAdapter = New MySqlDataAdapter
                    myAdapter.SelectCommand = New MySqlCommand(mySql, myConn)
            End Select
            myAdapter.SelectCommand.Parameters.AddWithValue("@ID", CLng(TxtID.Text))
            dts = New DataSet
            myAdapter.Fill(dts, "GJhead")

            ' The print type filters the detail rows: type 1 takes all of them, type 2 only rows
            ' with Acctype 'C', and type 3 only rows with Acctype 'D'.
            If Mid(ComboPrinttype.Text, 1, 1) = "1" Then
                mySql = "Select * From GJdetail Where ID=@ID"
            ElseIf Mid(ComboPrinttype.Text, 1, 1) = "2" Then
                mySql = "Select * From GJdetail Where ID=@ID And Acctype = 'C' "
            ElseIf Mid(ComboPrinttype.Text, 1, 1) = "3" Then
                mySql = "Select * From GJdetail Where ID=@ID And Acctype = 'D' "
            End If
            Select Case myDatabasetype
                Case 0
                    myAdapter = New OleDb.OleDbDataAdapter
                    myAdapter.SelectCommand = New OleDb.OleDbCommand(mySql, myConn)
                Case 1
                    myAdapter = New SqlClient.SqlDataAdapter
                    myAdapter.SelectCommand = New SqlClient.SqlCommand(mySql, myConn)
                Case 2
                    myAdapter = New MySqlDataAdapter
                    myAdapter.SelectCommand = New MySqlCommand(mySql, myConn)
            End Select
            myAdapter.SelectCommand.Parameters.AddWithValue("@ID", CLng(TxtID.Text))
            ' Each Fill adds a named table to the same DataSet, and these table names are what the
            ' report sees after RegData.
            myAdapter.Fill(dts, "GJdetail")

            ' GL rows are ordered by Accpart.
            mySql = "Select * From GL Where ID=@ID Order by Accpart"
            Select Case myDatabasetype
                Case 0
                    myAdapter = New OleDb.OleDbDataAdapter
                    myAdapter.SelectCommand = New OleDb.OleDbCommand(mySql, myConn)
                Case 1
                    myAdapter = New SqlClient.SqlDataAdapter
                    myAdapter.SelectCommand = New SqlClient.SqlCommand(mySql, myConn)
                Case 2
                    myAdapter = New MySqlDataAdapter
                    myAdapter.SelectCommand = New MySqlCommand(mySql, myConn)
            End Select
            myAdapter.SelectCommand.Parameters.AddWithValue("@ID", CLng(TxtID.Text))
            myAdapter.Fill(dts, "GL")

            ' Only preview mode checks for a missing header. Design mode goes on even when the ID
            ' matches no row, so the designer opens with empty tables.
            If mChkprintdata = "P" Then
                If dts.Tables("GJhead").Rows.Count = 0 Then
                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                    MessageBox.Show(mNotFoundMsg, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    myConn.Close() : Exit Sub
                End If
            End If

            ' ScriptLanguage is set before Load and Compile, and the Item assignments that follow
            ' set named values on the compiled report.
            rpt.ScriptLanguage = StiReportLanguageType.VB
            rpt.Load(mReportName)
            rpt.Compile()
            rpt.Item("Companyname") = myCompanyName
            rpt.Item("Companyaddr") = myCompanyAddr1 & " " & myCompanyAddr2
            rpt.Item("Companyaddr1") = myCompanyAddr1
            rpt.Item("Companyaddr2") = myCompanyAddr2
            rpt.Item("Companytel") = myCompanyTel
            rpt.Item("Printname") = myUserName
            ' The amount in words depends on myLanguage: "TH" fills Thaibaht, and any other value
            ' fills Engbaht with the main and sub currency names. Types 1 and 2 pass the credit
            ' total and type 3 the debit total; for example, a type-3 print with TxtTotaldabit at
            ' 1500 passes 1500.
            If myLanguage = "TH" Then
                If Mid(ComboPrinttype.Text, 1, 1) = "1" Then
                    rpt.Item("Thaibaht") = ThaiBaht(TxtTotalcredit.Value)
                ElseIf Mid(ComboPrinttype.Text, 1, 1) = "2" Then
                    rpt.Item("Thaibaht") = ThaiBaht(TxtTotalcredit.Value)
                ElseIf Mid(ComboPrinttype.Text, 1, 1) = "3" Then
                    rpt.Item("Thaibaht") = ThaiBaht(TxtTotaldabit.Value)
                End If
            Else
                If Mid(ComboPrinttype.Text, 1, 1) = "1" Then
                    rpt.Item("Engbaht") = EngBaht(TxtTotalcredit.Value, myMaincurrency, mySubcurrency)
                ElseIf Mid(ComboPrinttype.Text, 1, 1) = "2" Then
                    rpt.Item("Engbaht") = EngBaht(TxtTotalcredit.Value, myMaincurrency, mySubcurrency)
                ElseIf Mid(ComboPrinttype.Text, 1, 1) = "3" Then
                    rpt.Item("Engbaht") = EngBaht(TxtTotaldabit.Value, myMaincurrency, mySubcurrency)
                End If
            End If
            ' RegData runs after all three tables are filled, so the report sees the complete
            ' DataSet.
            rpt.RegData(dts)
            If mChkprintdata = "P" Then
                rpt.Show()
            Else
                rpt.Design()
            End If
            myConn.Close()
        Catch ex As Exception
            MessageBox.Show(mErrorMsg & ex.Message, "Message", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            ' The cursor is reset here because the not-found exit, errors and normal completion
            ' all leave through Finally.
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            myConn.Close()
        End Try

    End Sub


    ''' <summary>
    ''' Frm_seekmapcode is shown modally at a fixed position. After it closes, the shared
    ''' myFormParameterStrA is read, and a blank or whitespace-only value skips ShowMapcode.
    ''' </summary>
    Private Sub BtnSeekmapcode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSeekmapcode.Click
        Dim frm = New Frm_seekmapcode
        frm.Location = New Point(129, 101)
        frm.ShowDialog(Me)
        If Trim(myFormParameterStrA).Length > 0 Then ShowMapcode(myFormParameterStrA)
    End Sub

End Class
