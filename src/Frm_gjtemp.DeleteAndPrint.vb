' Removes the focused grid record from GJtemphead and GJtempdetail, and previews or designs a
' report over View_gjtemp. It works on one of three back ends picked by myDatabasetype: 0 is OLE
' DB, 1 is SQL Server and 2 is MySQL. Both actions reuse the form-level myConn, myCmd, myTr and
' myAdapter fields and open the connection from myStrConn. Each writes an audit entry through the
' SaveLog routine for that back end before it commits. The flags mCandelete, mCanprint and
' mCandesign block their action when set to "N", and changing the combo or clicking the find
' button reloads the grid through ShowGjtemp.
Imports System.Data.OleDb
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports MySql.Data.MySqlClient
Imports Stimulsoft.Report
Imports DevExpress.Utils
Imports System.ComponentModel.Design

Partial Public Class Frm_gjtemp
    Inherits System.Windows.Forms.Form


    Private Sub BtnDeleteItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnDeleteItem.Click
        DeleteData()
    End Sub


    ''' <summary>
    ''' Deletes the header and detail rows for the focused ID and logs a "D" entry, all in one
    ''' read-committed transaction, so a failure at any step rolls everything back.
    ''' </summary>
    Private Sub DeleteData()
        Dim sqlStr As String
        Dim mParamName As String

        If mCandelete = "N" Then Exit Sub
        ' Deletion does nothing while the combo is at index 1.
        If ComboPostdata.SelectedIndex = 1 Then Exit Sub
        If GridView.RowCount = 0 Then
            MessageBox.Show(mWarningMsg1, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        If MessageBox.Show(mDeleteMsg, "Message", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub

        ' A myDatabasetype outside 0 to 2 creates no new objects and leaves whatever myConn and
        ' myCmd already held.
        Select Case myDatabasetype
            Case 0
                myConn = New OleDbConnection
                myCmd = New OleDb.OleDbCommand
            Case 1
                myConn = New SqlConnection
                myCmd = New SqlCommand
            Case 2
                myConn = New MySqlConnection
                myCmd = New MySqlCommand
        End Select

        ' OLE DB binds "?" placeholders by position, so the "@ID" name added below is ignored
        ' there. SqlClient and MySQL match the name "@ID" in the SQL text.
        If myDatabasetype = 0 Then
            mParamName = "?"
        Else
            mParamName = "@ID"
        End If

        sqlStr = ""
        Try
            With myConn

                ' The connection must be closed before ConnectionString can be reassigned.
                If .State = ConnectionState.Open Then .Close()
                .ConnectionString = myStrConn
                .Open()

            End With

            ' Every later command sets Transaction to myTr, because SqlClient rejects a command on
            ' a connection with a pending transaction unless it is enlisted.
            myTr = myConn.BeginTransaction(IsolationLevel.ReadCommitted)

            sqlStr = "Select * From  GJtemphead Where ID=" & mParamName & " "
            With myCmd
                .CommandType = CommandType.Text
                .CommandText = sqlStr
                .Connection = myConn
                .Transaction = myTr
                .Parameters.Clear()
                .Parameters.AddWithValue("@ID", GridView.GetFocusedRowCellValue("ID"))
                mySqldr = .ExecuteReader()
            End With
            ' Reading the header first confirms the ID still exists in the database before
            ' anything is deleted. If the row is gone, the user gets a warning and nothing is
            ' removed.
            mySqldr.Read()
            If mySqldr.HasRows = False Then
                MessageBox.Show(mNotFoundMsg, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                mySqldr.Close()
                myConn.Close()
                Exit Sub

            End If
            ' The reader must be closed before myCmd runs again, since the connection allows only
            ' one open reader.
            mySqldr.Close()

            ' The header and then the detail rows are deleted, both keyed on the same ID read
            ' again from the focused grid row.
            sqlStr = "Delete From GJtemphead "
            sqlStr = sqlStr & "Where ID=" & mParamName & " "
            With myCmd
                .CommandType = CommandType.Text
                .CommandText = sqlStr
                .Connection = myConn
                .Transaction = myTr
                .Parameters.Clear()
                .Parameters.AddWithValue("@ID", GridView.GetFocusedRowCellValue("ID"))
                .ExecuteNonQuery()
            End With

            sqlStr = "Delete From GJtempdetail "
            sqlStr = sqlStr & "Where ID=" & mParamName & " "
            With myCmd
                .CommandType = CommandType.Text
                .CommandText = sqlStr
                .Connection = myConn
                .Transaction = myTr
                .Parameters.Clear()
                .Parameters.AddWithValue("@ID", GridView.GetFocusedRowCellValue("ID"))
                .ExecuteNonQuery()
            End With
            ' The log entry goes into the same transaction, so the deletion and its record commit
            ' or roll back together.
            Select Case myDatabasetype
                Case 0
                    SaveLogAccess(Me.Text, Me.Name, GridView.GetFocusedRowCellValue("ID"), "D", "", myConn, myCmd, myTr)
                Case 1
                    SaveLogSQLServer(Me.Text, Me.Name, GridView.GetFocusedRowCellValue("ID"), "D", "", myConn, myCmd, myTr)
                Case 2
                    SaveLogMySQL(Me.Text, Me.Name, GridView.GetFocusedRowCellValue("ID"), "D", "", myConn, myCmd, myTr)
            End Select
            myTr.Commit()

            myConn.Close()
            ' ClearText runs only after a successful commit.
            ClearText()
        Catch ex As Exception
            MessageBox.Show(mErrorMsg & ex.Message, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            ' Rollback has its own Try because the transaction may not be usable if the failure
            ' came at Open or at Commit. Its error is swallowed so the user sees the original
            ' message.
            Try
                myTr.Rollback()
            Catch

            End Try
        Finally
            ' This runs on every path, including the early Exit Sub when no row is found.
            myConn.Close()
        End Try

    End Sub

    Private Sub ToolStripPrint_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripPrint.Click
        PrintData("P")
    End Sub

    Private Sub ToolStripDesign_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripDesign.Click
        PrintData("D")
    End Sub


    ''' <summary>
    ''' mChkprintdata "P" previews the Rep_gjtemp.mrt report from myReportPath, and any other value
    ''' opens it in the designer.
    ''' </summary>
    Private Sub PrintData(ByVal mChkprintdata As String)
        Dim mdataset As DataSet
        Dim mReportFile As String
        Dim Report As StiReport
        Dim mSelect As String


        If mChkprintdata = "P" Then
            If mCanprint = "N" Then Exit Sub
        Else
            If mCandesign = "N" Then Exit Sub
        End If

        Select Case myDatabasetype
            Case 0
                myConn = New OleDbConnection
            Case 1
                myConn = New SqlConnection
            Case 2
                myConn = New MySqlConnection
        End Select

        Report = New StiReport()

        mReportFile = myReportPath & "\Rep_gjtemp.mrt"
        mSelect = ""
        Try
            Windows.Forms.Cursor.Current = Cursors.WaitCursor
            With myConn

                If .State = ConnectionState.Open Then .Close()
                .ConnectionString = myStrConn
                .Open()

            End With

            ' Combo indexes 0 and 1 both filter Days between the two date boxes, formatted by
            ' SeekDate, and Postdata equal to the first character of the combo text. For example,
            ' text starting with "Y" adds "And Postdata ='Y'". Index 2 ignores the dates and takes
            ' only Postdata 'N', and any other index applies no filter.
            mSelect = "Select * From View_gjtemp "
            If ComboPostdata.SelectedIndex = 0 Then
                mSelect = mSelect & " Where Days Between " & SeekDate(TxtBeginday.DateTime) & " And  " & SeekDate(TxtEndday.DateTime) & " "
                mSelect = mSelect & " And Postdata ='" & Mid(ComboPostdata.Text, 1, 1) & "' "
            ElseIf ComboPostdata.SelectedIndex = 1 Then
                mSelect = mSelect & " Where Days Between " & SeekDate(TxtBeginday.DateTime) & " And  " & SeekDate(TxtEndday.DateTime) & " "
                mSelect = mSelect & " And Postdata ='" & Mid(ComboPostdata.Text, 1, 1) & "' "
            ElseIf ComboPostdata.SelectedIndex = 2 Then
                mSelect = mSelect & " Where Postdata ='N' "
            End If

            mSelect = mSelect & " Order by Item,Acccode "

            ' The adapter is stored in the shared myAdapter field, with a command matching the
            ' connection type.
            Select Case myDatabasetype
                Case 0
                    myAdapter = New OleDb.OleDbDataAdapter()
                    myAdapter.SelectCommand = New OleDb.OleDbCommand(mSelect, myConn)
                Case 1
                    myAdapter = New SqlClient.SqlDataAdapter()
                    myAdapter.SelectCommand = New SqlClient.SqlCommand(mSelect, myConn)
                Case 2
                    myAdapter = New MySqlDataAdapter()
                    myAdapter.SelectCommand = New MySqlCommand(mSelect, myConn)
            End Select


            mdataset = New DataSet()
            myAdapter.Fill(mdataset, "View_gjtemp")
            ' The empty-result check applies only to printing, so the designer still opens when no
            ' rows match.
            If mChkprintdata = "P" Then
                If mdataset.Tables("View_gjtemp").Rows.Count = 0 Then
                    Windows.Forms.Cursor.Current = Cursors.Default
                    MessageBox.Show(mNotFoundMsg, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    myConn.Close()
                    Exit Sub
                End If
            End If
            ' The script language is set before Load and Compile. Companyname and Printname are
            ' assigned after Compile, so they go into the compiled report before the data is
            ' registered.
            Report.ScriptLanguage = StiReportLanguageType.VB
            Report.Load(mReportFile)
            Report.Compile()
            Report.Item("Companyname") = myCompanyName
            Report.Item("Printname") = myUserName
            Report.RegData(mdataset)
            ' Show and Design are called before the log is written, so the log step runs only
            ' after they return.
            If mChkprintdata = "P" Then
                Report.Show()
            Else
                Report.Design()
            End If


            ' Printing logs "P" and designing logs "S". The current time is passed where
            ' DeleteData passes the record ID.
            myTr = myConn.BeginTransaction(IsolationLevel.ReadCommitted)
            Select Case myDatabasetype
                Case 0
                    If mChkprintdata = "P" Then
                        SaveLogAccess(Me.Text, Me.Name, DateTime.Now, "P", "", myConn, myCmd, myTr)
                    Else
                        SaveLogAccess(Me.Text, Me.Name, DateTime.Now, "S", "", myConn, myCmd, myTr)
                    End If
                Case 1
                    If mChkprintdata = "P" Then
                        SaveLogSQLServer(Me.Text, Me.Name, DateTime.Now, "P", "", myConn, myCmd, myTr)
                    Else
                        SaveLogSQLServer(Me.Text, Me.Name, DateTime.Now, "S", "", myConn, myCmd, myTr)
                    End If
                Case 2
                    If mChkprintdata = "P" Then
                        SaveLogMySQL(Me.Text, Me.Name, DateTime.Now, "P", "", myConn, myCmd, myTr)
                    Else
                        SaveLogMySQL(Me.Text, Me.Name, DateTime.Now, "S", "", myConn, myCmd, myTr)
                    End If
            End Select
            myTr.Commit()
            myConn.Close()
        Catch ex As Exception
            MessageBox.Show(mErrorMsg & ex.Message, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Finally
            ' The cursor is restored and the connection closed on every path, including the early
            ' exit when no rows are found.
            Windows.Forms.Cursor.Current = Cursors.Default
            myConn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Changing the post-status choice re-queries the grid at once, so the filter shown matches
    ''' what PrintData will use.
    ''' </summary>
    Private Sub ComboPostdata_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboPostdata.SelectedIndexChanged
        ShowGjtemp()
    End Sub

    Private Sub BtnSeekacccode_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnFindData.Click
        ShowGjtemp()
    End Sub
End Class
