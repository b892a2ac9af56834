' Deletes a map code and prints or designs its report, working on the form's shared connection,
' command, reader, adapter and transaction fields. Both the delete and the report routines pick
' the provider classes from myDatabasetype (0 OleDb, 1 SQL Server, 2 MySQL) and open a fresh
' connection from myStrConn. Each one writes its audit entry through the matching SaveLog routine
' inside a transaction on that same connection, and commits only after the main work succeeds. A
' lookup button opens a search form and reads its choice back from the shared myFormParameterStrA.
Imports DevExpress.XtraGrid.Views.Grid
Imports System.Data.SqlClient
Imports DevExpress.XtraEditors.Controls


Partial Public Class Frm_mapcode
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Removes the map code in TxtMapcode from Mapcodehead and Mapcodedetail and logs action "D",
    ''' all in one transaction. The form is then cleared.
    ''' </summary>
    Private Sub DeleteData()
        Dim mySql As String
        Dim ex As Exception
        Dim mMapcodeParam As String

        '---------- check can delete or not
        If mCandelete = "N" Then
            Exit Sub
        End If
        If Trim(TxtMapcode.Text).Length = 0 Then
            MessageBox.Show(mWarningMsg1, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        If MessageBox.Show(mDeleteMsg, "Message", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If


        ' A myDatabasetype outside 0 to 2 leaves myConn and myCmd as they were before this call.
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
        ' OleDb binds parameters by position, not by name, so it needs the "?" placeholder. The
        ' parameter is still added as "@Mapcode", and for type 0 the SQL reads "Where Mapcode=? ".
        mMapcodeParam = If(myDatabasetype = 0, "?", "@Mapcode")

        mySql = ""
        Try
            With myConn
                ' A connection left open by an earlier routine is closed before its connection
                ' string is replaced.
                If .State = ConnectionState.Open Then .Close()
                .ConnectionString = myStrConn
                .Open()
            End With

            '-------- mapcodehead
            mySql = "Select * From  Mapcodehead" & " " & _
                        "Where Mapcode=" & mMapcodeParam & " "
            With myCmd
                .CommandType = CommandType.Text
                .CommandText = mySql
                .Connection = myConn
                ' Clearing first means only this one @Mapcode value is bound. That same parameter
                ' then stays on myCmd and feeds both delete statements below.
                .Parameters.Clear()
                .Parameters.AddWithValue("@Mapcode", TxtMapcode.Text)
                mySqldr = .ExecuteReader
            End With

            ' Read is called before HasRows. An empty result makes HasRows False, so the routine
            ' warns and exits before any transaction is started.
            mySqldr.Read()
            If mySqldr.HasRows = False Then
                MessageBox.Show(mNotFoundMsg, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                mySqldr.Close()
                myConn.Close()
                Exit Sub
            End If
            mySqldr.Close()

            '------- start transaction
            myTr = myConn.BeginTransaction(IsolationLevel.ReadCommitted)

            '-------- mapcodehead
            mySql = "Delete From Mapcodehead Where Mapcode =" & mMapcodeParam & " "
            ' The head row is deleted before the detail rows. Both deletes share myTr, so either
            ' both commit or neither does.
            With myCmd
                .CommandType = CommandType.Text
                .CommandText = mySql
                .Connection = myConn
                .Transaction = myTr
                .ExecuteNonQuery()
            End With

            mySql = "Delete From Mapcodedetail "
            mySql = mySql & "Where Mapcode=" & mMapcodeParam
            With myCmd
                .CommandType = CommandType.Text
                .CommandText = mySql
                .Connection = myConn
                .Transaction = myTr
                .ExecuteNonQuery()
                ' Parameters are cleared only after the detail delete, because that delete still
                ' needs the bound map code.
                .Parameters.Clear()
            End With

            ' The log row is written with the same connection, command and transaction, so the
            ' audit entry commits or rolls back together with the deletes.
            Select Case myDatabasetype
                Case 0
                    SaveLogAccess(Me.Text, Me.Name, Me.TxtMapcode.Text, "D", "", myConn, myCmd, myTr)
                Case 1
                    SaveLogSQLServer(Me.Text, Me.Name, Me.TxtMapcode.Text, "D", "", myConn, myCmd, myTr)
                Case 2
                    SaveLogMySQL(Me.Text, Me.Name, Me.TxtMapcode.Text, "D", "", myConn, myCmd, myTr)
            End Select

            '-------- commit transaction
            myTr.Commit()
            myConn.Close()
            ClearText()
            ' mChkrundoc is reset only on a successful commit.
            mChkrundoc = "N"

        Catch ex
            MessageBox.Show(mErrorMsg & ex.Message, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            ' The rollback is wrapped so that a failing rollback does not replace the error
            ' already shown. This includes the case where myTr was never started because the
            ' failure came before BeginTransaction.
            Try
                myTr.Rollback()
            Catch
            End Try

        Finally
            ' The form title returns to Add mode whether the delete succeeded, failed or found
            ' nothing.
            Text = SetMode(mFormtext, "Add")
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
    ''' The argument "P" previews the report and is logged as "P". Any other value opens the report
    ''' designer and is logged as "S". Each choice has its own permission flag.
    ''' </summary>
    Private Sub PrintData(ByVal mChkprintdata As String)
        Dim myDataset As DataSet
        Dim myFile As String
        Dim myRpt As Stimulsoft.Report.StiReport
        Dim mySql As String
        Dim ex As Exception
        Dim mMapcodeParam As String

        If mChkprintdata = "P" Then
            If mCanprint = "N" Then
                Exit Sub
            End If
        Else
            If mCandesign = "N" Then
                Exit Sub
            End If
        End If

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
        mMapcodeParam = If(myDatabasetype = 0, "?", "@Mapcode")

        '-------- prepare report
        myRpt = New Stimulsoft.Report.StiReport
        ' The report template is read from myReportPath plus the fixed name Rep_Mapcode.mrt.
        myFile = myReportPath & "\Rep_Mapcode.mrt"

        '-------- prepare data
        mySql = ""
        Try
            Cursor.Current = Cursors.WaitCursor
            With myConn
                If .State = ConnectionState.Open Then .Close()
                .ConnectionString = myStrConn
                .Open()
            End With

            '---------  view_mapcode
            mySql = "Select * From View_mapcode Where Mapcode =" & mMapcodeParam & " Order by Acctype DESC , Acccode"

            Select Case myDatabasetype
                Case 0
                    myAdapter = New OleDb.OleDbDataAdapter
                    myAdapter.SelectCommand = New OleDb.OleDbCommand(mySql, myConn)
                Case 1
                    myAdapter = New SqlClient.SqlDataAdapter
                    myAdapter.SelectCommand = New SqlClient.SqlCommand(mySql, myConn)
                Case 2
                    myAdapter = New MySql.Data.MySqlClient.MySqlDataAdapter
                    myAdapter.SelectCommand = New MySql.Data.MySqlClient.MySqlCommand(mySql, myConn)
            End Select
            ' The adapter's select command is new, so only the one map-code parameter is bound to
            ' it. The same "?" versus "@Mapcode" rule applies as in DeleteData.
            myAdapter.SelectCommand.Parameters.AddWithValue("@Mapcode", TxtMapcode.Text)
            myDataset = New DataSet
            myAdapter.Fill(myDataset, "View_mapcode")

            ' Only preview stops on an empty result. Design mode goes on, so the template can be
            ' edited even when the map code has no rows.
            If mChkprintdata = "P" Then
                If myDataset.Tables("View_mapcode").Rows.Count = 0 Then
                    Cursor.Current = Cursors.Default
                    MessageBox.Show(mNotFoundMsg, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    myConn.Close()
                    Exit Sub
                End If
            End If

            '----------- prepare report data
            myRpt.ScriptLanguage = Stimulsoft.Report.StiReportLanguageType.VB
            myRpt.Load(myFile)
            ' The template is compiled before the named variables are set, because the indexer
            ' assignments below act on the compiled report.
            myRpt.Compile()

            myRpt("Companyname") = myCompanyName
            myRpt("Companyaddr") = myCompanyAddr1 & " " & myCompanyAddr2
            myRpt("Companytel") = myCompanyTel
            myRpt("Printname") = myUserName

            'set table
            myRpt.RegData(myDataset)

            If mChkprintdata = "P" Then
                myRpt.Show()
            Else
                myRpt.Design()
            End If

            '------- start transaction
            myTr = myConn.BeginTransaction(IsolationLevel.ReadCommitted)

            'log 
            Select Case myDatabasetype
                Case 0
                    If mChkprintdata = "P" Then
                        SaveLogAccess(Me.Text, Me.Name, Me.TxtMapcode.Text, "P", "", myConn, myCmd, myTr)
                    Else
                        SaveLogAccess(Me.Text, Me.Name, Me.TxtMapcode.Text, "S", "", myConn, myCmd, myTr)
                    End If
                Case 1
                    If mChkprintdata = "P" Then
                        SaveLogSQLServer(Me.Text, Me.Name, Me.TxtMapcode.Text, "P", "", myConn, myCmd, myTr)
                    Else
                        SaveLogSQLServer(Me.Text, Me.Name, Me.TxtMapcode.Text, "S", "", myConn, myCmd, myTr)
                    End If
                Case 2
                    If mChkprintdata = "P" Then
                        SaveLogMySQL(Me.Text, Me.Name, Me.TxtMapcode.Text, "P", "", myConn, myCmd, myTr)
                    Else
                        SaveLogMySQL(Me.Text, Me.Name, Me.TxtMapcode.Text, "S", "", myConn, myCmd, myTr)
                    End If
            End Select

            '-------- commit transaction
            myTr.Commit()
            myConn.Close()

        Catch ex
            MessageBox.Show(mErrorMsg & ex.Message, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)

        Finally
            ' The wait cursor is reset here as well as on the early empty-result exit, so every
            ' path restores it.
            Cursor.Current = Cursors.Default
            myConn.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Opens the account sub-code search form modally at a fixed screen position. The selection
    ''' comes back through the shared myFormParameterStrA.
    ''' </summary>
    Private Sub RpAccsubcode_ButtonClick(ByVal sender As Object, ByVal e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles RpAccsubcode.ButtonClick
        Dim myFrm As New Frm_seekaccsubcode
        myFrm.Location = New Point(129, 101)
        myFrm.ShowDialog(Me)

        ' A blank or whitespace-only result means nothing was chosen, and the grid is left
        ' unchanged.
        If Trim(myFormParameterStrA).Length > 0 Then
            ShowAccsubcode(myFormParameterStrA)
        End If
    End Sub

End Class
