Imports System.IO
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports MySql.Data.MySqlClient

Partial Public Class Frm_closeacc
    Inherits System.Windows.Forms.Form

    ' The closing vouchers' entry type: the statements leave "C" out (Beginacc <> 'C'), and
    ' Frm_gj's entry types name "C" the closing entries and "B" the opening ones.
    Const mClosingType As String = "C"
    Const mOpeningType As String = "B"

    ''' <summary>
    ''' Closes the period from myDatebegin to the end of the chosen month: revenue and expense
    ''' into the P&amp;L account, drawings into capital, the P&amp;L balance into capital as the user
    ''' shares it in Frm_equityclose; writes each balance-sheet account's balance to GL with ID -1
    ''' (the rows PrintData looks for); creates the new database TxtDBName with the master tables
    ''' and those balances as its opening voucher, and points DatabaseOption.txt at it.
    ''' </summary>
    Private Sub Closeacc()
        If Trim(TxtDBName.Text).Length = 0 Then
            MessageBox.Show(mWarningMsg, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        If Trim(myProfitclose).Length = 0 Then
            MessageBox.Show(mNotprofitcodeMsg, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        If Trim(myEquityclose).Length = 0 Then
            MessageBox.Show(mNotEquitycloseMsg, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        If myDatabasetype <> 2 And Trim(TxtDBPath.Text).Length = 0 Then
            MessageBox.Show(mNotlocationMsg, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' The period ends on the last day of the chosen month, worked out as PrintData does.
        Dim myDay As String = TxtYear.Text
        If myDay < 2500 Then myDay = myDay + 543
        Dim myDaybegin As Date = CDate("01/" & CInt(ComboMonth.Text) & "/" & myDay)
        Dim myDayend As Date = myDaybegin.AddMonths(1).AddDays(-1)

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
        Try
            Cursor.Current = Cursors.WaitCursor
            With myConn
                If .State = ConnectionState.Open Then .Close()
                .ConnectionString = myStrConn
                .Open()
            End With
            If CInt(ReadValue("Select Count(*) From Mapdrawing")) = 0 Then
                MessageBox.Show(mNotmapdrawingMsg, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
            If CInt(ReadValue("Select Count(*) From GL Where ID=-1")) > 0 Then
                MessageBox.Show(mProcesssuccessMsg, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
            Cursor.Current = Cursors.Default
            If MessageBox.Show(mAddMsg, "Message", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub
            Cursor.Current = Cursors.WaitCursor

            Dim mAccounts As DataTable = ReadTable("Select * From Acccode Where Accworktype='S' Order By Acccode")
            Dim mLines As DataTable = ReadTable("Select * From GJdetail Where ID=-2")
            ProgressBar.Maximum = 6
            ProgressBar.Value = 1

            ' Revenue (group 4) and expense (group 5) accounts are emptied into the P&L account.
            Dim mIncome As DataTable = mLines.Clone, mExpense As DataTable = mLines.Clone
            Dim mTotalincome As Decimal = 0, mTotalexpense As Decimal = 0
            For Each mAcc As DataRow In mAccounts.Rows
                Dim mBalance As Decimal = Balance(mAcc("Acccode"), myDayend)
                If mBalance = 0 Then Continue For
                If mAcc("Accgroup") = "4" Then
                    AddLine(mIncome, mAcc, -mBalance)
                    mTotalincome = mTotalincome - mBalance
                ElseIf mAcc("Accgroup") = "5" Then
                    AddLine(mExpense, mAcc, -mBalance)
                    mTotalexpense = mTotalexpense + mBalance
                End If
            Next
            If mTotalincome <> 0 Then AddLine(mIncome, FindAccount(mAccounts, myProfitclose), -mTotalincome)
            If mTotalexpense <> 0 Then AddLine(mExpense, FindAccount(mAccounts, myProfitclose), mTotalexpense)

            ' Each drawings account of Mapdrawing is emptied into its capital account.
            Dim mDrawing As DataTable = mLines.Clone
            For Each mMap As DataRow In ReadTable("Select * From Mapdrawing Order By ID").Rows
                Dim mBalance As Decimal = Balance(mMap("Desacccode"), myDayend)
                If mBalance = 0 Then Continue For
                AddLine(mDrawing, FindAccount(mAccounts, mMap("Desacccode")), -mBalance)
                AddLine(mDrawing, FindAccount(mAccounts, mMap("Srcacccode")), mBalance)
            Next

            ' The P&L balance goes to capital: the user shares it among the capital accounts in
            ' Frm_equityclose, which accepts equal totals only; the P&L line (mRowsedit) stays.
            Dim mProfit As Decimal = mTotalincome - mTotalexpense
            If mProfit <> 0 Then
                myDsEquityclose = New DataSet
                myDsEquityclose.Tables.Add(mLines.Clone)
                AddLine(myDsEquityclose.Tables("GJdetail"), FindAccount(mAccounts, myProfitclose), mProfit)
                Dim mCapitals As New List(Of String) From {myEquityclose}
                For Each mMap As DataRow In ReadTable("Select * From Mapdrawing Order By ID").Rows
                    If Not mCapitals.Contains(mMap("Srcacccode")) Then mCapitals.Add(mMap("Srcacccode"))
                Next
                For Each mCode As String In mCapitals
                    AddLine(myDsEquityclose.Tables("GJdetail"), FindAccount(mAccounts, mCode), If(mCode = myEquityclose, -mProfit, 0D))
                Next
                myConn.Close()
                Cursor.Current = Cursors.Default
                Dim f As New Frm_equityclose
                f.mRowsedit = 0
                f.ShowDialog(Me)
                Cursor.Current = Cursors.WaitCursor
                myConn.Open()
            End If
            ProgressBar.Value = 2

            myTr = myConn.BeginTransaction(IsolationLevel.ReadCommitted)
            Dim mID As Integer = CInt("0" & ReadValue("Select Max(ID) From GJhead").ToString) + 1
            If PostVoucher(mID, myDayend, mIncomeMsg, mClosingType, mIncome) Then mID = mID + 1
            If PostVoucher(mID, myDayend, mExpenseMsg, mClosingType, mExpense) Then mID = mID + 1
            If PostVoucher(mID, myDayend, mDrawaccMsg, mClosingType, mDrawing) Then mID = mID + 1
            If mProfit <> 0 Then PostVoucher(mID, myDayend, mProfitMsg, mClosingType, myDsEquityclose.Tables("GJdetail"))
            ProgressBar.Value = 3

            ' Carry forward: each balance-sheet account's balance, as GL rows with ID -1.
            Dim mCarried As DataTable = mLines.Clone
            For Each mAcc As DataRow In mAccounts.Rows
                If mAcc("Accgroup") > "3" Then Continue For
                Dim mBalance As Decimal = Balance(mAcc("Acccode"), myDayend)
                If mBalance <> 0 Then AddLine(mCarried, mAcc, mBalance)
            Next
            Dim mItem As Integer = 0
            For Each mLine As DataRow In mCarried.Rows
                mItem = mItem + 1
                InsertGL(-1, mItem, myDayend, mClosingType, mLine, mLine("Acccode"), mCarry)
            Next
            Select Case myDatabasetype
                Case 0
                    SaveLogAccess(Me.Text, Me.Name, TxtDBName.Text, "A", CheckDate(myDayend), myConn, myCmd, myTr)
                Case 1
                    SaveLogSQLServer(Me.Text, Me.Name, TxtDBName.Text, "A", CheckDate(myDayend), myConn, myCmd, myTr)
                Case 2
                    SaveLogMySQL(Me.Text, Me.Name, TxtDBName.Text, "A", CheckDate(myDayend), myConn, myCmd, myTr)
            End Select
            myTr.Commit()
            myConn.Close()
            ProgressBar.Value = 4

            CreateDatabase(myDayend.AddDays(1), mCarried)
            ProgressBar.Value = 5
            ChangeData(TxtDBPath.Text, TxtDBName.Text)
            ProgressBar.Value = 6
            Cursor.Current = Cursors.Default
            MessageBox.Show(mSuccessMsg, "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            Cursor.Current = Cursors.Default
            MessageBox.Show(mErrorMsg & ex.Message, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Try
                myTr.Rollback()
            Catch
            End Try
        Finally
            Cursor.Current = Cursors.Default
            myConn.Close()
        End Try
    End Sub

    ''' <summary>Runs the statement on myConn (in myTr when one is open) with the values as @p0, @p1...</summary>
    Private Sub PrepareCommand(ByVal mSql As String, ByVal mValues() As Object)
        With myCmd
            .CommandType = CommandType.Text
            .CommandText = mSql
            .Connection = myConn
            .Transaction = If(myConn.State = ConnectionState.Open AndAlso myTr IsNot Nothing AndAlso myTr.Connection Is myConn, myTr, Nothing)
            .Parameters.Clear()
            For i As Integer = 0 To mValues.Length - 1
                .Parameters.AddWithValue("@p" & i, mValues(i))
            Next
        End With
    End Sub

    Private Function ReadValue(ByVal mSql As String, ByVal ParamArray mValues() As Object) As Object
        PrepareCommand(mSql, mValues)
        Return myCmd.ExecuteScalar()
    End Function

    Private Sub Execute(ByVal mSql As String, ByVal ParamArray mValues() As Object)
        PrepareCommand(mSql, mValues)
        myCmd.ExecuteNonQuery()
    End Sub

    Private Function ReadTable(ByVal mSql As String) As DataTable
        Dim mTable As New DataTable("GJdetail")
        PrepareCommand(mSql, New Object() {})
        Using mReader As IDataReader = myCmd.ExecuteReader()
            mTable.Load(mReader)
        End Using
        mTable.TableName = "GJdetail"
        Return mTable
    End Function

    ''' <summary>Debit less credit of the account from myDatebegin to the day, carried rows left out.</summary>
    Private Function Balance(ByVal mAcccode As String, ByVal mDay As Date) As Decimal
        Dim mValue As Object = ReadValue("Select Sum(Dabit)-Sum(Credit) From GL Where Acccode=@p0 And Days Between @p1 And @p2 And ID<>-1",
                                         mAcccode, myDatebegin.Date, mDay.Date)
        If IsDBNull(mValue) Then Return 0
        Return Math.Round(CDec(mValue), 2)
    End Function

    Private Function FindAccount(ByVal mAccounts As DataTable, ByVal mAcccode As String) As DataRow
        For Each mAcc As DataRow In mAccounts.Rows
            If mAcc("Acccode") = mAcccode Then Return mAcc
        Next
        Throw New ArgumentException(mNotFoundMsg & " " & mAcccode)
    End Function

    ''' <summary>Adds a voucher line for the account: a positive amount is a debit, a negative a credit.</summary>
    Private Sub AddLine(ByVal mTable As DataTable, ByVal mAcc As DataRow, ByVal mAmount As Decimal)
        Dim mRow As DataRow = mTable.NewRow
        mRow("ID") = 0
        mRow("Item") = mTable.Rows.Count + 1
        mRow("Acccode") = mAcc("Acccode")
        mRow("Accdes") = mAcc("Accdes")
        mRow("Accgroup") = mAcc("Accgroup")
        mRow("Accmaincode") = mAcc("Accmaincode")
        mRow("Accmaindes") = mAcc("Accmaindes")
        mRow("Acctype") = If(mAmount >= 0, "D", "C")
        mRow("Comments") = ""
        mRow("Dabit") = If(mAmount >= 0, mAmount, 0D)
        mRow("Credit") = If(mAmount < 0, -mAmount, 0D)
        mTable.Rows.Add(mRow)
    End Sub

    ''' <summary>
    ''' Writes a voucher (GJhead, GJdetail, GL) of the lines that carry an amount; False when none
    ''' does. Items and ledger pairs follow Frm_gj: debits 100n, credits 200n; a line is posted
    ''' against the single line of the other side, a single line against each line of the other
    ''' side, and, many against many, each line against itself.
    ''' </summary>
    Private Function PostVoucher(ByVal mID As Integer, ByVal mDay As Date, ByVal mDescription As String, ByVal mBeginacc As String,
                                 ByVal mLines As DataTable) As Boolean
        Dim mDebits As New List(Of DataRow), mCredits As New List(Of DataRow)
        For Each mLine As DataRow In mLines.Rows
            If mLine("Dabit") > 0 Then mDebits.Add(mLine)
            If mLine("Credit") > 0 Then mCredits.Add(mLine)
        Next
        If mDebits.Count + mCredits.Count = 0 Then Return False
        Dim mTotal As Decimal = 0
        For Each mLine As DataRow In mDebits
            mTotal = mTotal + mLine("Dabit")
        Next
        Execute("Insert Into GJhead (ID,Days,Times,Mapcode,Description1,Description2,Sourcedoc,Refdoc,Beginacc,Totaldabit,Totalcredit,Usercode) " &
                "Values (@p0,@p1,@p2,'',@p3,'','','',@p4,@p5,@p5,@p6)", mID, mDay.Date, Timenow.ToLongTimeString, mDescription, mBeginacc, mTotal, myUserCode)
        Dim mItem As Integer = 0
        For Each mSide As List(Of DataRow) In {mDebits, mCredits}
            Dim n As Integer = 0
            For Each mLine As DataRow In mSide
                n = n + 1
                mItem = If(mSide Is mDebits, 1000, 2000) + n
                Execute("Insert Into GJdetail (ID,Item,Acccode,Accdes,Accgroup,Accmaincode,Accmaindes,Acctype,Comments,Dabit,Credit) " &
                        "Values (@p0,@p1,@p2,@p3,@p4,@p5,@p6,@p7,'',@p8,@p9)", mID, mItem, mLine("Acccode"), mLine("Accdes"),
                        mLine("Accgroup"), mLine("Accmaincode"), mLine("Accmaindes"), mLine("Acctype"), mLine("Dabit"), mLine("Credit"))
                Dim mOther As List(Of DataRow) = If(mSide Is mDebits, mCredits, mDebits)
                If mBeginacc = mOpeningType OrElse (mOther.Count > 1 AndAlso mSide.Count > 1) Then
                    InsertGL(mID, mItem, mDay, mBeginacc, mLine, mLine("Acccode"), If(mBeginacc = mOpeningType, mBring, mPart))
                ElseIf mOther.Count = 1 Then
                    InsertGL(mID, mItem, mDay, mBeginacc, mLine, mOther(0)("Acccode"), mOther(0)("Accdes"))
                Else
                    ' The single line of its side is posted once against each line of the other side.
                    For Each mPair As DataRow In mOther
                        Dim mSplit As DataRow = mLine.Table.NewRow
                        mSplit.ItemArray = mLine.ItemArray
                        mSplit("Dabit") = If(mLine("Dabit") > 0, mPair("Credit"), 0D)
                        mSplit("Credit") = If(mLine("Credit") > 0, mPair("Dabit"), 0D)
                        InsertGL(mID, mItem, mDay, mBeginacc, mSplit, mPair("Acccode"), mPair("Accdes"))
                    Next
                End If
            Next
        Next
        Return True
    End Function

    Const mPart As String = "สมุดรายวันทั่วไป"

    Private Sub InsertGL(ByVal mID As Integer, ByVal mItem As Integer, ByVal mDay As Date, ByVal mBeginacc As String, ByVal mLine As DataRow,
                         ByVal mAccpart As String, ByVal mPartdes As String)
        Execute("Insert Into GL (ID,Item,Days,Times,Acccode,Accdes,Accgroup,Accmaincode,Accmaindes,Acctype,Booksrc,Sourcedoc,Refdoc,Beginacc,Accpart,Part,Dabit,Credit) " &
                "Values (@p0,@p1,@p2,@p3,@p4,@p5,@p6,@p7,@p8,@p9,'GJ','','',@p10,@p11,@p12,@p13,@p14)",
                mID, mItem, mDay.Date, Timenow.ToLongTimeString, mLine("Acccode"), mLine("Accdes"), mLine("Accgroup"), mLine("Accmaincode"),
                mLine("Accmaindes"), mLine("Acctype"), mBeginacc, mAccpart, mPartdes, mLine("Dabit"), mLine("Credit"))
    End Sub

    ''' <summary>
    ''' Creates the new period's database TxtDBName with the shipped schema, copies the master
    ''' tables into it (Company starting on the new first day) and writes the carried balances as
    ''' its opening voucher. The files of types 0 and 1 are copied whole and emptied instead.
    ''' </summary>
    Private Sub CreateDatabase(ByVal mNewbegin As Date, ByVal mCarried As DataTable)
        Dim mOld As String = myStrConn
        Dim mMasters() As String = {"Acccode", "Company", "Mapcodehead", "Mapcodedetail", "Depreciation", "Mapdrawing", "Usercode", "Permission"}
        Select Case myDatabasetype
            Case 0
                Dim mSource As String = New OleDbConnectionStringBuilder(myStrConn).DataSource
                Dim mTarget As String = Path.Combine(TxtDBPath.Text, TxtDBName.Text)
                File.Copy(mSource, mTarget)
                Dim mBuilder As New OleDbConnectionStringBuilder(myStrConn)
                mBuilder.DataSource = mTarget
                myStrConn = mBuilder.ConnectionString
                myConn = New OleDbConnection(myStrConn)
                myConn.Open()
            Case 1
                Dim mName As String = TxtDBName.Text.Replace("]", "")
                myConn = New SqlConnection(myStrConn)
                myConn.Open()
                Execute("Create Database [" & mName & "] On (Name=N'" & mName.Replace("'", "''") & "', FileName=N'" &
                        Path.Combine(TxtDBPath.Text, mName & ".mdf").Replace("'", "''") & "')")
                For Each mTable As DataRow In ReadTable("Select Name From sys.tables").Rows
                    Execute("Select * Into [" & mName & "].dbo.[" & mTable(0) & "] From [" & mTable(0) & "]")
                Next
                myConn.Close()
                Dim mBuilder As New SqlConnectionStringBuilder(myStrConn)
                mBuilder.InitialCatalog = mName
                myStrConn = mBuilder.ConnectionString
                myConn = New SqlConnection(myStrConn)
                myConn.Open()
            Case 2
                Dim mName As String = TxtDBName.Text.Replace("`", "")
                myConn = New MySqlConnection(myStrConn)
                myConn.Open()
                Dim mOldname As String = myConn.Database
                Execute("Create Database `" & mName & "` Character Set utf8mb4")
                myConn.ChangeDatabase(mName)
                Execute(File.ReadAllText(Path.Combine(Application.StartupPath, "Database", "schema.sql")))
                Execute("Delete From Company")
                Execute("Delete From Usercode")
                For Each mTable As String In mMasters
                    Execute("Insert Into `" & mTable & "` Select * From `" & mOldname & "`.`" & mTable & "`")
                Next
                Dim mBuilder As New MySqlConnectionStringBuilder(myStrConn)
                mBuilder.Database = mName
                myStrConn = mBuilder.ConnectionString
        End Select
        Try
            If myDatabasetype <> 2 Then
                For Each mTable As String In {"GJhead", "GJdetail", "GL", "GJtemphead", "GJtempdetail", "Logdata"}
                    Execute("Delete From " & mTable)
                Next
            End If
            Execute("Update Company Set Datebegin=@p0", mNewbegin.Date)
            PostVoucher(1, mNewbegin, mOpenaccMsg, mOpeningType, mCarried)
            myConn.Close()
        Finally
            ' This program goes on with its own database; the next start opens the new one.
            myStrConn = mOld
        End Try
    End Sub
End Class
