' Keeps a database options text file up to date, builds a monthly closing balance report for
' printing or design, and can look up where SQL Server keeps its data files. ChangeData reads the
' options file line by line, swaps in a new path and file name, and writes it back. PrintData uses
' the shared connection, command, adapter and reader fields with the class's connection string. It
' fills an empty GL-shaped table with one net balance row per account, then hands it to a
' Stimulsoft report. SetSQLServerdatapath replaces the shared connection with a SQL Server one and
' copies the server's master file folder into TxtDBPath.
Imports Stimulsoft.Report
Imports System.Data.SqlClient
Imports System.IO

Partial Public Class Frm_closeacc
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each line's position in the options file decides its setting. Only the second line (index 1)
    ''' and the fourth line (index 3) are replaced, by mPathfile and mFilename. The other settings
    ''' are written back unchanged, in the same order they were read.
    ''' </summary>
    Private Sub ChangeData(ByVal mPathfile As String, ByVal mFilename As String)

        Dim myPathfile As String = Application.StartupPath & "\DatabaseOption.txt"
        Dim myDatabasetype As String = ""
        Dim myLocalPath As String = ""
        Dim myServerName As String = ""
        Dim myLocalFilename As String = ""
        Dim myDataFile As String = ""
        Dim myUserName As String = ""
        Dim myWinAUT As String = ""
        ' These defaults are written back for any line the file lacks; the express server setting
        ' falls back to "S", the others to an empty string.
        Dim myExpressServer As String = "S"
        Dim myPassWord As String = ""

        ' If the options file does not exist, nothing is created and the caller gets no sign of
        ' it.
        If Not File.Exists(myPathfile) Then
        Else
            Cursor.Current = Cursors.WaitCursor

            Dim objReader As System.IO.StreamReader = System.IO.File.OpenText(myPathfile)
            Try
                Dim mlinestr As Integer = 0
                Dim mstr As String = objReader.ReadLine()
                Do Until mstr Is Nothing

                    If mlinestr = 0 Then
                        ' Only "0", "1" or "2" set the type; any other first line leaves it empty,
                        ' and it is written back as a blank line.
                        If mstr = "0" Then myDatabasetype = 0
                        If mstr = "1" Then myDatabasetype = 1
                        If mstr = "2" Then myDatabasetype = 2
                    End If

                    If mlinestr = 1 Then myLocalPath = mstr
                    If mlinestr = 2 Then myServerName = mstr
                    If mlinestr = 3 Then myLocalFilename = mstr
                    If mlinestr = 4 Then myDataFile = mstr
                    If mlinestr = 5 Then myUserName = mstr
                    If mlinestr = 6 Then
                        ' Any value other than "0", including an empty line, is stored as 1.
                        If mstr = "0" Then
                            myWinAUT = 0
                        Else
                            myWinAUT = 1
                        End If
                    End If
                    If mlinestr = 7 Then myExpressServer = mstr
                    If mlinestr = 8 Then myPassWord = mstr

                    mstr = objReader.ReadLine()
                    ' Lines past index 8 are read but ignored, so rewriting the file drops them.
                    mlinestr = mlinestr + 1
                Loop
                objReader.Close()
            Finally
                If Not objReader Is Nothing Then objReader.Dispose()
            End Try

            ' CreateText truncates the file, which is why the whole file has to be read and closed
            ' before this point.
            Dim objWriter As System.IO.StreamWriter = System.IO.File.CreateText(myPathfile)
            Try
                ' The write order must match the read order above, or settings would shift to the
                ' wrong lines on the next read.
                objWriter.WriteLine(myDatabasetype)
                objWriter.WriteLine(mPathfile)
                objWriter.WriteLine(myServerName)
                objWriter.WriteLine(mFilename)
                objWriter.WriteLine(myDataFile)
                objWriter.WriteLine(myUserName)
                objWriter.WriteLine(myWinAUT)
                objWriter.WriteLine(myExpressServer)
                objWriter.WriteLine(myPassWord)
                objWriter.Close()
            Finally
                If Not objWriter Is Nothing Then objWriter.Dispose()
            End Try
        End If
    End Sub

    Private Sub ToolStripPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripPrint.Click
        Call PrintData("P")
    End Sub


    Private Sub ToolStripDesign_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripDesign.Click
        Call PrintData("D")
    End Sub

    ''' <summary>
    ''' "P" previews the report and any other value opens the designer; each is blocked when its
    ''' permission flag is "N".
    ''' </summary>
    Private Sub PrintData(ByVal mChkprintdata As String)
        If mChkprintdata = "P" Then
            If mCanprint = "N" Then Exit Sub
        Else
            If mCandesign = "N" Then Exit Sub
        End If

        ' The provider class follows the stored database type; a value outside 0 to 2 leaves
        ' myConn as it was.
        Select Case myDatabasetype
            Case 0
                myConn = New OleDb.OleDbConnection
            Case 1
                myConn = New SqlClient.SqlConnection
            Case 2
                myConn = New MySql.Data.MySqlClient.MySqlConnection
        End Select

        Dim myReport As New StiReport
        Dim mypathReport As String = myReportPath & "\Rep_reptbbyclose.mrt"
        Dim mySql As String = ""

        Dim myDs As DataSet
        Dim myds1 As DataSet
        Dim myDaybegin As Date
        Dim myDayend, mDayend As Date
        Dim myDay As String
        Dim mRow As DataRow
        Dim irow As Integer
        Dim mDabit As Decimal
        Dim mCredit As Decimal

        Try
            Cursor.Current = Cursors.WaitCursor

            With myConn
                If .State = ConnectionState.Open Then .Close()
                .ConnectionString = myStrConn
                .Open()
            End With

            ' Printing requires at least one GL row with ID -1; without one, the not-processed
            ' message is shown and the Finally block still closes the connection.
            If mChkprintdata = "P" Then
                mySql = "Select * From GL"
                mySql = mySql & " Where ID=-1"

                With myCmd
                    .CommandType = CommandType.Text
                    .CommandText = mySql
                    .Connection = myConn
                    .Transaction = myTr
                    mySqldr = .ExecuteReader()
                End With

                mySqldr.Read()
                If mySqldr.HasRows = False Then
                    MessageBox.Show(mNotprocesssuccessMsg, "Message", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    mySqldr.Close()
                    Exit Sub
                End If
                mySqldr.Close()
            End If

            ' The filter matches no account on purpose, giving an empty "GL" table with the
            ' report's column names for rows added below.
            mySql = "Select Acccode,Accdes,Accgroup,Dabit As TotalDabit,Credit As TotalCredit  From GL "
            mySql = mySql & " Where Acccode='XXXXBLANKXXXX' "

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

            myDs = New DataSet
            myAdapter.Fill(myDs, "GL")

            mySql = "Select Acccode,Accdes,Accgroup From Acccode "
            mySql = mySql & " Where Accworktype = 'S' Order by Acccode"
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

            myds1 = New DataSet
            myAdapter.Fill(myds1, "Acccode")

            ' Years below 2500 get 543 added, for example 2023 becomes 2566, so a year typed
            ' either way reaches the same value.
            myDay = TxtYear.Text
            If myDay < 2500 Then
                myDay = myDay + 543
            End If
            ' The first day of the chosen month is parsed from "01/month/year" by the current
            ' culture. The end date is one month later minus one day; for example month 4 gives 1
            ' to 30 April.
            myDaybegin = DateAdd(DateInterval.Month, 0, CDate("01/" & CInt(ComboMonth.Text) & "/" & myDay))
            mDayend = myDaybegin.AddMonths(+1)
            myDayend = mDayend.AddDays(-1)

            ' Each 'S' account is summed with every code that starts with it (Like prefix). The ID
            ' -1 rows are excluded from the sum.
            For irow = 0 To myds1.Tables("Acccode").Rows.Count - 1
                mySql = "Select Sum(Dabit) As mDabit,Sum(Credit) As mCredit From GL "
                mySql = mySql & " Where Days Between " & SeekDate(myDatebegin) & " "
                mySql = mySql & " And " & SeekDate(myDayend) & " "
                mySql = mySql & " And Acccode Like '" & myds1.Tables("Acccode").Rows(irow).Item("Acccode") & "%'"
                mySql = mySql & " And ID <>-1"       'เอาข้อมูลตอนเปิดยอดยกมาออก

                With myCmd
                    .CommandType = CommandType.Text
                    .CommandText = mySql
                    .Connection = myConn
                    mySqldr = .ExecuteReader()
                End With

                ' An aggregate query returns one row even when nothing matches; its sums are then
                ' DBNull, which the checks below skip.
                mySqldr.Read()
                If mySqldr.HasRows = True Then

                    '------------------เทียบยอด------------------------

                    If Not IsDBNull(mySqldr("mDabit")) Then
                        mDabit = mDabit + mySqldr("mDabit")
                    End If

                    If Not IsDBNull(mySqldr("mCredit")) Then
                        mCredit = mCredit + mySqldr("mCredit")
                    End If

                    ' Only the net side is kept, rounded to two places. For example, debit 1500
                    ' against credit 400.5 gives TotalDabit 1099.5 and TotalCredit 0. Equal totals
                    ' add no row.
                    If mDabit > mCredit Then
                        mRow = myDs.Tables("GL").NewRow
                        mRow("Acccode") = myds1.Tables("Acccode").Rows(irow).Item("Acccode")
                        mRow("Accdes") = myds1.Tables("Acccode").Rows(irow).Item("Accdes")
                        mRow("Accgroup") = myds1.Tables("Acccode").Rows(irow).Item("Accgroup")
                        mRow("TotalDabit") = Math.Round(mDabit - mCredit, 2)
                        mRow("TotalCredit") = 0.0
                        myDs.Tables("GL").Rows.Add(mRow)

                    ElseIf mDabit < mCredit Then
                        mRow = myDs.Tables("GL").NewRow
                        mRow("Acccode") = myds1.Tables("Acccode").Rows(irow).Item("Acccode")
                        mRow("Accdes") = myds1.Tables("Acccode").Rows(irow).Item("Accdes")
                        mRow("Accgroup") = myds1.Tables("Acccode").Rows(irow).Item("Accgroup")
                        mRow("TotalDabit") = 0.0
                        mRow("TotalCredit") = Math.Round(mCredit - mDabit, 2)
                        myDs.Tables("GL").Rows.Add(mRow)

                    ElseIf mDabit = mCredit Then

                    End If
                End If
                mySqldr.Close()
                ' The totals are shared by all loop passes, so without this reset one account's
                ' sums would carry into the next.
                mDabit = 0
                mCredit = 0
            Next

            ' Only printing stops on an empty result; design mode goes on with an empty table so
            ' the layout can still be edited.
            If mChkprintdata = "P" Then
                If myDs.Tables("GL").Rows.Count = 0 Then
                    Cursor.Current = Cursors.Default
                    MessageBox.Show(mNotFoundMsg, "Message", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    myConn.Close()
                    Exit Sub
                End If
            End If

            myReport.ScriptLanguage = StiReportLanguageType.VB

            myReport.Load(mypathReport)
            ' The report is compiled after loading so its variables can be set by name below.
            myReport.Compile()

            myReport("Companyname") = myCompanyName
            myReport("Companytel") = myCompanyTel
            myReport("Printname") = myUserName
            myReport("Daybegin") = myDatebegin.Date
            myReport("Dayend") = myDayend
            myReport("Condition") = ""

            ' The report reads the added rows through the dataset's "GL" table.
            myReport.RegData(myDs)
            If mChkprintdata = "P" Then
                myReport.Show()
            Else
                myReport.Design()
            End If
            myConn.Close()
        Catch ex As Exception
            MessageBox.Show(mErrorMsg & ex.Message, "Message", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            Cursor.Current = Cursors.Default
            myConn.Close()
        End Try
    End Sub

    Private Sub ToolStripExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripExit.Click
        Me.Close()
    End Sub

    Private Sub BtnOpenfile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOpenfile.Click
        ' If the dialog is cancelled, SelectedPath is left unchanged, so TxtDBPath still receives
        ' the start folder or the earlier choice.
        FolderBrowserDialog.SelectedPath = Application.StartupPath & "\Data"
        FolderBrowserDialog.ShowDialog()
        TxtDBPath.Text = FolderBrowserDialog.SelectedPath
    End Sub

    Private Sub SetSQLServerdatapath()
        Try
            Dim mCmd As New SqlCommand

            myConn = New SqlClient.SqlConnection(myStrConn)

            With myConn
                If .State = ConnectionState.Open Then .Close()
                .Open()
            End With

            ' LOWER makes the match case-insensitive, and the substring stops just before
            ' "master.mdf". For example, C:\SQL\DATA\master.mdf yields C:\SQL\DATA\ with its
            ' trailing backslash.
            Dim mySql As String = "SELECT SUBSTRING(physical_name, 1, CHARINDEX(N'master.mdf', LOWER(physical_name)) - 1) "
            mySql = mySql & "As Serverpath FROM master.sys.master_files "
            ' Database 1, file 1 selects the master database's primary data file.
            mySql = mySql & "WHERE(database_id = 1 And file_id = 1)"

            Dim mySqldr As SqlDataReader

            With mCmd
                .CommandType = CommandType.Text
                .CommandText = mySql
                .Connection = myConn
                mySqldr = .ExecuteReader()
            End With

            mySqldr.Read()
            If mySqldr.HasRows Then TxtDBPath.Text = mySqldr("Serverpath")

            mySqldr.Close()

            myConn.Close()
        Catch ex As Exception
            ' Any failure, such as a refused connection or a non-SQL Server provider, leaves the
            ' path box empty.
            TxtDBPath.Text = ""
            myConn.Close()
        End Try
    End Sub

End Class
