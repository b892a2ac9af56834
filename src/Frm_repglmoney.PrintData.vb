Partial Public Class Frm_repglmoney
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds one of four reports from GL balances over the period from myDatebegin to the chosen
    ''' end date. RadioButton1 lists groups 4 and 5 side by side by account. RadioButton2 lists
    ''' groups 4 and 5 with group totals. RadioButton3 lists groups 1, 2 and 3 side by side.
    ''' RadioButton4 lists groups 1, 2 and 3 as a single list.
    ''' </summary>
    Private Sub PrintData(ByVal mChkprintdata As String)
        ' Sql is one text buffer shared by every query in all four layouts. Each query starts with
        ' a plain assignment, so no text from the query before it carries over.
        Dim Sql As String
        ' crtotalmoney and dttotalmoney are used only by the by-account income layout. They
        ' collect the rounded net credit and net debit balances, and the gap between them sets the
        ' profit or loss line.
        Dim crtotalmoney As Decimal
        Dim dttotalmoney As Decimal
        ' mDateend is the chosen end date moved one day later. It is used only to measure the
        ' period for the caption text of the two income layouts.
        Dim mDateend As Date
        ' mAmount takes the whole-number results of DateDiff. Concatenating it with a unit caption
        ' gives text such as "15" followed by the day word.
        Dim mAmount As Decimal
        ' mCondition is passed to the report as the "Condition" variable in the two income
        ' layouts. The two balance sheet layouts never set it.
        Dim mCondition As String
        ' drTRemain is one scratch row reference reused for every row built in code. Each row must
        ' be added to the same table whose NewRow created it, because a DataRow carries that
        ' table's schema.
        Dim drTRemain As DataRow
        ' In the income layouts, mTotalamountBegin4 and mTotalamountBegin5 hold one account's
        ' debit and credit sums. The balance sheet layouts reuse them as the debit-side and
        ' credit-side running subtotals while rows are paired.
        Dim mTotalamountBegin4 As Decimal
        ' mTotalsumamountBegin4 and mTotalsumamountBegin5 are the group 4 and group 5 totals of
        ' the income-with-totals layout. They feed each group's total line and the final profit or
        ' loss line.
        Dim mTotalsumamountBegin4 As Decimal
        Dim mTotalsumamountBegin5 As Decimal
        Dim mTotalamountBegin5 As Decimal
        ' These two counters give each account's position inside its group, starting at 1. The
        ' layout uses them to tell when it has reached the group's last account.
        Dim intBegin4ItemSt As Integer
        Dim intBegin5ItemSt As Integer
        ' intBegin4Total and intBegin5Total count the accounts kept in each group, which is also
        ' the position of that group's last account.
        Dim intBegin4Total As Integer
        Dim intBegin5Total As Integer
        ' strBegin1Item holds the Desacccode read from Depreciation for the current group-1
        ' account. It is reset to an empty string for every account.
        Dim strBegin1Item As String
        ' mTotalamountBegin1 and mTotalamountBegin2 hold one account's debit and credit sums in
        ' the balance sheet layouts. Both are set back to zero after each account.
        Dim mTotalamountBegin1 As Decimal
        Dim mTotalamountBegin2 As Decimal
        ' blnRremain1 and blnRremain2 mark that a credit-side subtotal line is due on the next
        ' output line. They are raised after a type 2 or type 3 row that is not the last row.
        Dim blnRremain1 As Boolean
        Dim blnRremain2 As Boolean
        ' decProfitLoss holds the text "YES" or "NO". It decides whether group-3 accounts join the
        ' running subtotal.
        Dim decProfitLoss As String
        ' intMrepacc1Begin numbers the rows of the debit list and intMrepacc2Begin those of the
        ' credit list, both starting at 1. The single-list layout numbers every row with
        ' intMrepacc1Begin.
        Dim intMrepacc1Begin As Integer
        Dim intMrepacc2Begin As Integer
        ' mTotalamountBegin3sub and mTotalamountBegin1sub collect the rounded net credit and net
        ' debit balances of groups 1, 2 and 3. The gap between them is the period's result.
        Dim mTotalamountBegin3sub As Decimal
        Dim intCountRecord As Integer
        ' blnAdditionmargin and blnMargin hold "Y" or "N", set from the two Depreciation lookups
        ' made for a group-1 account.
        Dim blnAdditionmargin As String
        Dim blnMargin As String
        Dim mTotalamountBegin1sub As Decimal
        ' strMarginFound holds "YES" or "NO" and tells whether the linked account was found with a
        ' balance among the computed rows.
        Dim strMarginFound As String
        ' strBegin5Item and strBegin4Item are Integers. In the side-by-side balance sheet,
        ' strBegin5Item indexes whichever list is not driving the pairing loop.
        Dim strBegin5Item As Integer
        ' strBegin4Item is the row count that the debit list must exceed before it drives the
        ' side-by-side pairing.
        Dim strBegin4Item As Integer
        ' mrtName is the full path of the template file loaded for the layout being built.
        Dim mrtName As String

        ' "P" previews the report. Any other value opens the designer. Each mode has its own
        ' permission flag, and "N" leaves before any database work is done.
        If mChkprintdata = "P" Then
            ' Preview requires the print right. This check runs before the Try block, so leaving
            ' here skips the wait cursor and the Finally block.
            If mCanprint = "N" Then
                Exit Sub
            End If
        Else
            ' Every mode other than preview requires the design right.
            If mCandesign = "N" Then
                Exit Sub
            End If
        End If

        'Connect Database
        Select Case myDatabasetype
            ' myDatabasetype picks the provider: 0 for OleDb, 1 for SQL Server, 2 for MySQL. The
            ' same value picks the adapter and command classes below, and they have to match the
            ' connection's provider.
            Case 0
                ' For a myDatabasetype outside 0 to 2, no new connection is made, and myConn keeps
                ' whatever object it already held.
                myConn = New OleDb.OleDbConnection
            Case 1
                myConn = New SqlClient.SqlConnection
            Case 2
                myConn = New MySql.Data.MySqlClient.MySqlConnection
        End Select

        ' One report object serves whichever layout blocks run. The four blocks are separate If
        ' statements rather than ElseIf, so each option that is checked is built in turn.
        Dim mySelectQuery As New Stimulsoft.Report.StiReport()

        Sql = ""
        Try
            ' The wait cursor is set inside the Try, and the Finally block puts the default cursor
            ' back on every path out of it.
            Cursor.Current = Cursors.WaitCursor
            With myConn
                ' A connection that is already open is closed first, because ConnectionString may
                ' be changed only while the connection is closed.
                If .State = ConnectionState.Open Then .Close()
                .ConnectionString = myStrConn
                ' Every query below runs on this one open connection. DataAdapter.Fill leaves an
                ' already open connection open, so the connection stays open across all the fills
                ' and readers.
                .Open()
            End With

            ' Layout 1 pairs the net balances of income and expense accounts side by side. Net
            ' debit balances go on the left and net credit balances go on the right.
            If RadioButton1.Checked = True Then
                ' This query serves only to give the table its column names and types, which the
                ' report data binds to. The rows are added in code further down.
                Sql = "Select Acccode As dAcccode,Accdes As dAccdes,Accgroup As dAccgroup,Dabit,"
                Sql = Sql & "Acccode As cAcccode,Accdes As cAccdes,Accgroup As cAccgroup,Credit"
                Sql = Sql & " From GL Where Acccode = 'XXXXBLANKXXXX' "
                ''--------------------------------------------------------------------------------------
                Dim dsdebtor As New DataSet
                ' The adapter and command classes must match the provider chosen for myConn, so
                ' the same Select Case is repeated before every Fill.
                Select Case myDatabasetype
                    Case 0
                        myAdapter = New OleDb.OleDbDataAdapter
                        myAdapter.SelectCommand = New OleDb.OleDbCommand(Sql, myConn)
                    Case 1
                        myAdapter = New SqlClient.SqlDataAdapter
                        myAdapter.SelectCommand = New SqlClient.SqlCommand(Sql, myConn)
                    Case 2
                        myAdapter = New MySql.Data.MySqlClient.MySqlDataAdapter
                        myAdapter.SelectCommand = New MySql.Data.MySqlClient.MySqlCommand(Sql, myConn)
                End Select
                ' VB names are not case-sensitive, so dsDebtor here and dsdebtor above are one
                ' variable. The same holds for dsRemark and dsremark below.
                myAdapter.Fill(dsDebtor, "GL")

                Sql = "Select Acccode,Accdes,Accgroup From Acccode "
                ' myLevelcalc is joined into the SQL without quotes, so its text must be something
                ' the database reads as a level value. Only accounts at that level are listed,
                ' ordered by code, and this order becomes the line order on each side of the
                ' report.
                Sql = Sql & " Where Acclevel= " & myLevelcalc & " And (Accgroup = '4' Or Accgroup = '5') Order by Acccode"

                Select Case myDatabasetype
                    Case 0
                        myAdapter = New OleDb.OleDbDataAdapter
                        myAdapter.SelectCommand = New OleDb.OleDbCommand(Sql, myConn)
                    Case 1
                        myAdapter = New SqlClient.SqlDataAdapter
                        myAdapter.SelectCommand = New SqlClient.SqlCommand(Sql, myConn)
                    Case 2
                        myAdapter = New MySql.Data.MySqlClient.MySqlDataAdapter
                        myAdapter.SelectCommand = New MySql.Data.MySqlClient.MySqlCommand(Sql, myConn)
                End Select
                Dim dsremark As New DataSet
                ' The "Acccode" table drives the balance loop below, with one sum query per
                ' account row.
                myAdapter.Fill(dsRemark, "Acccode")

                Sql = "Select Acccode,Accdes,Accgroup,Dabit,Credit From GL "
                Sql = Sql & " Where Acccode = 'XXXXBLANKXXXX' "
                Select Case myDatabasetype
                    Case 0
                        myAdapter = New OleDb.OleDbDataAdapter
                        myAdapter.SelectCommand = New OleDb.OleDbCommand(Sql, myConn)
                    Case 1
                        myAdapter = New SqlClient.SqlDataAdapter
                        myAdapter.SelectCommand = New SqlClient.SqlCommand(Sql, myConn)
                    Case 2
                        myAdapter = New MySql.Data.MySqlClient.MySqlDataAdapter
                        myAdapter.SelectCommand = New MySql.Data.MySqlClient.MySqlCommand(Sql, myConn)
                End Select
                ' Filling the same result twice gives two tables with identical columns, one for
                ' each side of the report.
                myAdapter.Fill(dsremark, "GLdabit")
                myAdapter.Fill(dsremark, "GLcredit")

                ' Both side totals start at zero for this layout, before any account is read.
                crtotalmoney = 0
                dttotalmoney = 0
                ' An empty account list gives no balances and no profit or loss line, which leaves
                ' the report table empty, so preview then shows the not-found message.
                For intCountRecord = 0 To dsremark.Tables("Acccode").Rows.Count - 1
                    ' Like with a trailing % sums every posting whose code starts with this
                    ' account's code, so sub-accounts roll up into the level chosen by
                    ' myLevelcalc. BETWEEN includes both the begin day and the end day. Postings
                    ' with Beginacc 'C' are left out of every balance.
                    Sql = "Select Sum(Dabit) As mDabit,Sum(Credit) As mCredit From GL "
                    ' SeekDate supplies the date text spliced into the SQL. The range runs from
                    ' myDatebegin to the end date chosen on the form.
                    Sql = Sql & " Where Days Between " & SeekDate(myDatebegin) & " "
                    Sql = Sql & " And " & SeekDate(TxtEndday.DateTime()) & " "
                    ' Single quotes in the account code are doubled so the value stays inside the
                    ' SQL literal.
                    Sql = Sql & " And Acccode Like '" & Replace(dsremark.Tables("Acccode").Rows(intCountRecord)("Acccode").ToString(), "'", "''") & "%'"
                    Sql = Sql & " And Beginacc <> 'C'"

                    ' myCmd is not created in this method, so it must already be a command of the
                    ' same provider as myConn, because that connection is assigned to it here.
                    With myCmd
                        .CommandType = CommandType.Text
                        .CommandText = Sql
                        .Connection = myConn
                        mySqldr = .ExecuteReader
                    End With
                    mySqldr.Read()
                    If mySqldr.HasRows = True Then

                        ' SUM returns NULL when no posting matches, so a missing total is treated
                        ' as zero. Because an aggregate query always returns one row, HasRows is
                        ' true even for an account with no postings.
                        If IsDBNull(mySqldr.Item("mDabit")) = False Then
                            ' The reader hands back Object values, and adding them to a Decimal
                            ' relies on VB converting them at run time.
                            mTotalamountBegin4 = mTotalamountBegin4 + mySqldr.Item("mDabit")
                        End If
                        If IsDBNull(mySqldr.Item("mCredit")) = False Then
                            mTotalamountBegin5 = mTotalamountBegin5 + mySqldr.Item("mCredit")
                        End If

                        ' Only the net balance is kept, on the side where it falls. An account
                        ' whose debit and credit are equal is dropped. Each net amount is rounded
                        ' to two places before it is added to the running total, so the totals
                        ' match the printed figures. Math.Round on Decimal rounds halves to even,
                        ' so 0.125 becomes 0.12.
                        If mTotalamountBegin4 > mTotalamountBegin5 Then

                            drTRemain = dsremark.Tables("GLdabit").NewRow()
                            drTRemain("Acccode") = dsremark.Tables("Acccode").Rows(intCountRecord)("Acccode")
                            drTRemain("Accdes") = dsremark.Tables("Acccode").Rows(intCountRecord)("Accdes")
                            drTRemain("Accgroup") = dsremark.Tables("Acccode").Rows(intCountRecord)("Accgroup")
                            ' For example, debits of 1,200.50 against credits of 200.25 put
                            ' 1,000.25 in Dabit and 0 in Credit on the debit-side list.
                            drTRemain("Dabit") = Math.Round(mTotalamountBegin4 - mTotalamountBegin5, 2)
                            drTRemain("Credit") = 0
                            dttotalmoney = dttotalmoney + Math.Round(mTotalamountBegin4 - mTotalamountBegin5, 2)
                            dsremark.Tables("GLdabit").Rows.Add(drTRemain)
                        ElseIf mTotalamountBegin4 < mTotalamountBegin5 Then

                            drTRemain = dsremark.Tables("GLcredit").NewRow()
                            drTRemain("Acccode") = dsremark.Tables("Acccode").Rows(intCountRecord)("Acccode")
                            drTRemain("Accdes") = dsremark.Tables("Acccode").Rows(intCountRecord)("Accdes")
                            drTRemain("Accgroup") = dsremark.Tables("Acccode").Rows(intCountRecord)("Accgroup")
                            drTRemain("Dabit") = 0
                            drTRemain("Credit") = Math.Round(mTotalamountBegin5 - mTotalamountBegin4, 2)
                            crtotalmoney = crtotalmoney + Math.Round(mTotalamountBegin5 - mTotalamountBegin4, 2)
                            dsremark.Tables("GLcredit").Rows.Add(drTRemain)
                        ElseIf mTotalamountBegin4 = mTotalamountBegin5 Then

                        End If
                    End If
                    ' The reader is closed before the next ExecuteReader on the same connection
                    ' and command, because a connection generally cannot keep two readers open at
                    ' once.
                    mySqldr.Close()

                    ' The accumulators are added to with += above. Without this reset, one
                    ' account's sums would carry into the next account.
                    mTotalamountBegin4 = 0
                    mTotalamountBegin5 = 0
                Next intCountRecord

                ' The result goes on the side that brings the two columns level. With debit
                ' balances of 700 and credit balances of 1,000, a profit of 300 lands on the debit
                ' side, so both sides add up to 1,000. A loss lands on the credit side. When both
                ' totals are zero, no line is added. Equal non-zero totals fall to the else branch
                ' and add a profit of 0.
                If crtotalmoney <> 0 Or dttotalmoney <> 0 Then
                    If dttotalmoney > crtotalmoney Then
                        drTRemain = dsremark.Tables("GLcredit").NewRow()
                        ' Code 9999 with group "6" marks the computed result line, so the template
                        ' can tell it apart from real group 4 and 5 accounts.
                        drTRemain("Acccode") = "9999"
                        drTRemain("Accdes") = mLoss
                        drTRemain("Accgroup") = "6"
                        drTRemain("Dabit") = 0
                        ' The loss line takes dttotalmoney minus crtotalmoney. For example, debit
                        ' balances of 1,000 against credit balances of 800 add a loss of 200 on
                        ' the credit side, and both columns then total 1,000.
                        drTRemain("Credit") = Math.Round(dttotalmoney - crtotalmoney, 2)
                        dsremark.Tables("GLcredit").Rows.Add(drTRemain)
                    Else
                        drTRemain = dsremark.Tables("GLdabit").NewRow()
                        drTRemain("Acccode") = "9999"
                        drTRemain("Accdes") = mProfit
                        drTRemain("Accgroup") = "6"
                        drTRemain("Dabit") = Math.Round(crtotalmoney - dttotalmoney, 2)
                        drTRemain("Credit") = 0
                        dsremark.Tables("GLdabit").Rows.Add(drTRemain)

                    End If
                End If

                ' The two sides are paired line by line by position, not by account. The longer
                ' list sets the number of lines, and the shorter side is padded with empty codes
                ' and zero amounts.
                If dsremark.Tables("GLdabit").Rows.Count >= dsremark.Tables("GLcredit").Rows.Count Then
                    ' Here the debit list is at least as long as the credit list, so the output
                    ' has exactly one line per debit row.
                    For intLoopdabit As Integer = 0 To dsremark.Tables("GLdabit").Rows.Count - 1
                        drTRemain = dsDebtor.Tables("GL").NewRow()
                        drTRemain("dAcccode") = dsremark.Tables("GLdabit").Rows(intLoopdabit)("Acccode")
                        drTRemain("dAccdes") = dsremark.Tables("GLdabit").Rows(intLoopdabit)("Accdes")
                        drTRemain("dAccgroup") = dsremark.Tables("GLdabit").Rows(intLoopdabit)("Accgroup")
                        drTRemain("Dabit") = dsremark.Tables("GLdabit").Rows(intLoopdabit)("Dabit")
                        If dsremark.Tables("GLcredit").Rows.Count - 1 >= intLoopdabit Then
                            drTRemain("cAcccode") = dsremark.Tables("GLcredit").Rows(intLoopdabit)("Acccode")
                            drTRemain("cAccdes") = dsremark.Tables("GLcredit").Rows(intLoopdabit)("Accdes")
                            drTRemain("cAccgroup") = dsremark.Tables("GLcredit").Rows(intLoopdabit)("Accgroup")
                            drTRemain("Credit") = dsremark.Tables("GLcredit").Rows(intLoopdabit)("Credit")
                        Else
                            drTRemain("cAcccode") = ""
                            drTRemain("cAccdes") = ""
                            drTRemain("cAccgroup") = ""
                            drTRemain("Credit") = 0
                        End If
                        dsDebtor.Tables("GL").Rows.Add(drTRemain)
                    Next intLoopdabit
                Else
                    ' Here the credit list is longer, so the output has exactly one line per
                    ' credit row, and the debit columns are padded once the debit rows run out.
                    For intLoopcredit As Integer = 0 To dsremark.Tables("GLcredit").Rows.Count - 1
                        drTRemain = dsDebtor.Tables("GL").NewRow()

                        drTRemain("cAcccode") = dsremark.Tables("GLcredit").Rows(intLoopcredit)("Acccode")
                        drTRemain("cAccdes") = dsremark.Tables("GLcredit").Rows(intLoopcredit)("Accdes")
                        drTRemain("cAccgroup") = dsremark.Tables("GLcredit").Rows(intLoopcredit)("Accgroup")
                        drTRemain("Credit") = dsremark.Tables("GLcredit").Rows(intLoopcredit)("Credit")
                        If dsremark.Tables("GLdabit").Rows.Count - 1 >= intLoopcredit Then
                            drTRemain("dAcccode") = dsremark.Tables("GLdabit").Rows(intLoopcredit)("Acccode")
                            drTRemain("dAccdes") = dsremark.Tables("GLdabit").Rows(intLoopcredit)("Accdes")
                            drTRemain("dAccgroup") = dsremark.Tables("GLdabit").Rows(intLoopcredit)("Accgroup")
                            drTRemain("Dabit") = dsremark.Tables("GLdabit").Rows(intLoopcredit)("Dabit")
                        Else
                            drTRemain("dAcccode") = ""
                            drTRemain("dAccdes") = ""
                            drTRemain("dAccgroup") = ""
                            drTRemain("Dabit") = 0
                        End If
                        dsDebtor.Tables("GL").Rows.Add(drTRemain)
                    Next intLoopcredit

                End If

                ' mDateend is the day after the end date, so the end day is counted. A period of 1
                ' Jan to 15 Jan gives 15 days. From 30 days on, the text switches to months, where
                ' DateDiff counts month boundaries crossed: 1 Jan to 31 Jan reaches 1 Feb and
                ' gives 1 month. 1 Jan to 30 Jan gives 0 months and falls back to "30" days.
                ' Exactly 12 months switches to years. Any other month count stays in months, so a
                ' two-year period shows as 24.
                mCondition = ""
                ' The time part is dropped before the day is added, so the count runs from
                ' midnight to midnight.
                mDateend = TxtEndday.DateTime.Date
                mDateend = mDateend.AddDays(1)
                mAmount = DateDiff(DateInterval.Day, myDatebegin, mDateend)
                ' mAmount is converted to Double and compared with the text "30", which VB
                ' converts to a number for the comparison.
                If Convert.ToDouble(mAmount) >= "30" Then
                    mAmount = DateDiff(DateInterval.Month, myDatebegin, mDateend)
                    If Convert.ToDouble(mAmount) = "0" Then
                        mAmount = DateDiff(DateInterval.Day, myDatebegin, mDateend)
                        mCondition = mAmount & " " & mDate
                    ElseIf Convert.ToDouble(mAmount) = "12" Then
                        ' DateDiff by year counts the calendar-year boundaries crossed. 1 Jan to
                        ' 31 Dec of one year reaches 1 Jan of the next year and gives 1.
                        mAmount = DateDiff(DateInterval.Year, myDatebegin, mDateend)
                        If Convert.ToDouble(mAmount) = "0" Then
                            mAmount = DateDiff(DateInterval.Month, myDatebegin, mDateend)
                            mCondition = mAmount & " " & mMonth
                        Else
                            mCondition = mAmount & " " & mYear
                        End If
                    Else
                        mCondition = mAmount & " " & mMonth
                    End If
                Else
                    mCondition = mAmount & " " & mDate
                End If

                ' The empty check applies only to preview. The designer still opens with an empty
                ' data set, so the template can be edited without postings.
                If mChkprintdata = "P" Then
                    ' Only the built GL table is checked, and its rows come only from the pairing
                    ' loops above.
                    If dsDebtor.Tables("GL").Rows.Count = 0 Then
                        Cursor.Current = Cursors.Default
                        MessageBox.Show(mNotFoundMsg, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        myConn.Close()
                        Exit Sub
                    End If
                End If

                ' Each of the four layouts loads its own template file from myReportPath.
                mrtName = myReportPath & "\" & "Rep_repplmoneyaccount.mrt"
                'generate report
                mySelectQuery.ScriptLanguage = Stimulsoft.Report.StiReportLanguageType.VB
                ' Load reads the template file from the report folder. If the file cannot be read,
                ' the error is caught below and shown as a message.
                mySelectQuery.Load(mrtName)
                ' The template's VB script is compiled first, and the named values are set
                ' afterwards on the compiled report. Each name must exist as a variable in the
                ' template.
                mySelectQuery.Compile()
                mySelectQuery("Companyname") = myCompanyName
                mySelectQuery("Companytel") = myCompanyTel
                mySelectQuery("Printname") = myUserName
                ' Daybegin is myDatebegin as given, while Dayend has its time part dropped.
                mySelectQuery("Daybegin") = myDatebegin
                mySelectQuery("Dayend") = TxtEndday.DateTime.Date
                mySelectQuery("Condition") = mCondition
                ' RegData registers the data set, so the template's data source must match table
                ' "GL" and the column aliases built above.
                mySelectQuery.RegData(dsDebtor)
                If mChkprintdata = "P" Then
                    ' Show opens the preview window, while Design opens the report designer on the
                    ' same data.
                    mySelectQuery.Show()
                Else
                    mySelectQuery.Design()
                End If
            End If
            '-----------------------------------------------------------------------------------------------------------------------------------------
            If RadioButton2.Checked = True Then
                ' This query only supplies the columns Acccode to SumAmount. The rows are built in
                ' code.
                Sql = "Select Acccode,Accdes,Accgroup,Dabit As Amount,Dabit As SumAmount"
                ' Amount and SumAmount are both aliases of Dabit, so they take on its column type.
                Sql = Sql & " From GL Where Acccode = 'XXXXBLANKXXXX' "
                ''--------------------------------------------------------------------------------------
                Dim dsreport As New DataSet
                Select Case myDatabasetype
                    Case 0
                        myAdapter = New OleDb.OleDbDataAdapter
                        myAdapter.SelectCommand = New OleDb.OleDbCommand(Sql, myConn)
                    Case 1
                        myAdapter = New SqlClient.SqlDataAdapter
                        myAdapter.SelectCommand = New SqlClient.SqlCommand(Sql, myConn)
                    Case 2
                        myAdapter = New MySql.Data.MySqlClient.MySqlDataAdapter
                        myAdapter.SelectCommand = New MySql.Data.MySqlClient.MySqlCommand(Sql, myConn)
                End Select
                ' The empty "GL" table receives the report lines built later in this layout.
                myAdapter.Fill(dsReport, "GL")

                Sql = "Select Acccode,Accdes,Accgroup From Acccode "
                ' The account selection is the same as in layout 1: groups 4 and 5 at level
                ' myLevelcalc, ordered by code. This order decides which account is each group's
                ' last one.
                Sql = Sql & " Where Acclevel= " & myLevelcalc & " And (Accgroup = '4' Or Accgroup = '5') Order by Acccode"

                Select Case myDatabasetype
                    Case 0
                        myAdapter = New OleDb.OleDbDataAdapter
                        myAdapter.SelectCommand = New OleDb.OleDbCommand(Sql, myConn)
                    Case 1
                        myAdapter = New SqlClient.SqlDataAdapter
                        myAdapter.SelectCommand = New SqlClient.SqlCommand(Sql, myConn)
                    Case 2
                        myAdapter = New MySql.Data.MySqlClient.MySqlDataAdapter
                        myAdapter.SelectCommand = New MySql.Data.MySqlClient.MySqlCommand(Sql, myConn)
                End Select
                Dim dsremark As New DataSet
                myAdapter.Fill(dsRemark, "Acccode")

                ' GLremain holds the signed net balance of each kept account in its Remain column,
                ' in account order.
                Sql = "Select Acccode,Accdes,Accgroup,Dabit As Remain From GL "
                Sql = Sql & " Where Acccode = 'XXXXBLANKXXXX' "
                Select Case myDatabasetype
                    Case 0
                        myAdapter = New OleDb.OleDbDataAdapter
                        myAdapter.SelectCommand = New OleDb.OleDbCommand(Sql, myConn)
                    Case 1
                        myAdapter = New SqlClient.SqlDataAdapter
                        myAdapter.SelectCommand = New SqlClient.SqlCommand(Sql, myConn)
                    Case 2
                        myAdapter = New MySql.Data.MySqlClient.MySqlDataAdapter
                        myAdapter.SelectCommand = New MySql.Data.MySqlClient.MySqlCommand(Sql, myConn)
                End Select
                myAdapter.Fill(dsremark, "GLremain")
                ' The counts and group totals start at zero before the balance loop fills them.
                intBegin4Total = 0
                intBegin5Total = 0
                mTotalsumamountBegin5 = 0
                mTotalsumamountBegin4 = 0
                ' Each account gets one sum query, built the same way as in layout 1.
                For intReportItem As Integer = 0 To dsremark.Tables("Acccode").Rows.Count - 1
                    Sql = "Select Sum(Dabit) As mDabit,Sum(Credit) As mCredit From GL "
                    Sql = Sql & " Where Days Between " & SeekDate(myDatebegin) & " "
                    Sql = Sql & " And " & SeekDate(TxtEndday.DateTime()) & " "
                    Sql = Sql & " And Acccode Like '" & Replace(dsremark.Tables("Acccode").Rows(intReportItem)("Acccode").ToString(), "'", "''") & "%'"
                    Sql = Sql & " And Beginacc <> 'C'"

                    With myCmd
                        .CommandType = CommandType.Text
                        .CommandText = Sql
                        .Connection = myConn
                        mySqldr = .ExecuteReader
                    End With
                    mySqldr.Read()
                    If mySqldr.HasRows = True Then
                        If IsDBNull(mySqldr.Item("mDabit")) = False Then
                            mTotalamountBegin4 = mTotalamountBegin4 + mySqldr.Item("mDabit")
                        End If
                        If IsDBNull(mySqldr.Item("mCredit")) = False Then
                            mTotalamountBegin5 = mTotalamountBegin5 + mySqldr.Item("mCredit")
                        End If
                        ' Group 4 is stored as credit minus debit, and group 5 as debit minus
                        ' credit. Each group's usual balance is therefore positive, and an account
                        ' running against its group shows as negative. Accounts with equal totals
                        ' are dropped and not counted in intBegin4Total or intBegin5Total.
                        If dsremark.Tables("Acccode").Rows(intReportItem)("Accgroup") = "4" Then
                            If mTotalamountBegin4 <> mTotalamountBegin5 Then
                                drTRemain = dsremark.Tables("GLremain").NewRow()
                                drTRemain("Acccode") = dsremark.Tables("Acccode").Rows(intReportItem)("Acccode")
                                drTRemain("Accdes") = dsremark.Tables("Acccode").Rows(intReportItem)("Accdes")
                                drTRemain("Accgroup") = dsremark.Tables("Acccode").Rows(intReportItem)("Accgroup")
                                ' For example, a group-4 account with debits of 100 and credits of
                                ' 600 gets Remain 500. With debits of 700 and credits of 600, it
                                ' gets -100.
                                drTRemain("Remain") = Math.Round(mTotalamountBegin5 - mTotalamountBegin4, 2)
                                ' The group total adds each rounded Remain, so it equals the sum
                                ' of the printed amounts.
                                mTotalsumamountBegin4 = mTotalsumamountBegin4 + Math.Round(mTotalamountBegin5 - mTotalamountBegin4, 2)
                                ' Only accounts that are kept are counted, so the count matches
                                ' the number of GLremain rows in group 4.
                                intBegin4Total = intBegin4Total + 1
                                dsremark.Tables("GLremain").Rows.Add(drTRemain)

                            End If

                        ElseIf dsremark.Tables("Acccode").Rows(intReportItem)("Accgroup") = "5" Then
                            If mTotalamountBegin4 <> mTotalamountBegin5 Then
                                drTRemain = dsremark.Tables("GLremain").NewRow()
                                drTRemain("Acccode") = dsremark.Tables("Acccode").Rows(intReportItem)("Acccode")
                                drTRemain("Accdes") = dsremark.Tables("Acccode").Rows(intReportItem)("Accdes")
                                drTRemain("Accgroup") = dsremark.Tables("Acccode").Rows(intReportItem)("Accgroup")
                                ' For example, a group-5 account with debits of 400 and credits of
                                ' 50 gets Remain 350.
                                drTRemain("Remain") = Math.Round(mTotalamountBegin4 - mTotalamountBegin5, 2)
                                mTotalsumamountBegin5 = mTotalsumamountBegin5 + Math.Round(mTotalamountBegin4 - mTotalamountBegin5, 2)
                                intBegin5Total = intBegin5Total + 1
                                dsremark.Tables("GLremain").Rows.Add(drTRemain)

                            End If

                        End If
                    End If
                    ' The reader is closed before the next account's query runs on the same
                    ' command.
                    mySqldr.Close()

                    ' Both per-account sums are cleared so the next account starts from zero.
                    mTotalamountBegin4 = 0
                    mTotalamountBegin5 = 0
                Next intReportItem

                ' Both position counters start at 1, so a group's last account has a position
                ' equal to that group's count.
                intBegin4ItemSt = 1
                intBegin5ItemSt = 1
                ' Within each group, every account prints its balance in Amount, and the group's
                ' last account also carries the group total in SumAmount. A group with a single
                ' account prints only SumAmount. For example, 100, 200 and 50 give SumAmount
                ' values of 0, 0 and 350. The counters are kept per group, so the last account of
                ' each group gets the total even if the two groups interleave.
                For intReportItem As Integer = 0 To dsremark.Tables("GLremain").Rows.Count - 1
                    drTRemain = dsreport.Tables("GL").NewRow()
                    drTRemain("Acccode") = dsremark.Tables("GLremain").Rows(intReportItem)("Acccode")
                    drTRemain("Accdes") = dsremark.Tables("GLremain").Rows(intReportItem)("Accdes")
                    drTRemain("Accgroup") = dsremark.Tables("GLremain").Rows(intReportItem)("Accgroup")

                    ' At this point GLremain holds only group 4 and group 5 rows, so every row
                    ' takes one of the two branches.
                    If dsremark.Tables("GLremain").Rows(intReportItem)("Accgroup") = "4" Then

                        ' A group with one account shows its balance only in the total column, and
                        ' Amount is left at 0.
                        If intBegin4Total = 1 Then
                            drTRemain("Amount") = 0
                            drTRemain("SumAmount") = dsremark.Tables("GLremain").Rows(intReportItem)("Remain")
                        ElseIf intBegin4Total > 1 Then
                            ' An account before the group's last one shows its balance in Amount,
                            ' and its SumAmount is 0.
                            If intBegin4Total > intBegin4ItemSt Then
                                drTRemain("Amount") = dsremark.Tables("GLremain").Rows(intReportItem)("Remain")
                                drTRemain("SumAmount") = 0
                            ElseIf intBegin4Total = intBegin4ItemSt Then
                                drTRemain("Amount") = dsremark.Tables("GLremain").Rows(intReportItem)("Remain")
                                ' The group's last account shows its own balance and the whole
                                ' group total. For example, 100, 200 and 50 end with Amount 50 and
                                ' SumAmount 350.
                                drTRemain("SumAmount") = mTotalsumamountBegin4
                            End If

                        End If
                        ' The group-4 position moves on only for group-4 rows, so group-5 rows in
                        ' between do not affect it.
                        intBegin4ItemSt = intBegin4ItemSt + 1

                    ElseIf dsremark.Tables("GLremain").Rows(intReportItem)("Accgroup") = "5" Then

                        If intBegin5Total = 1 Then
                            drTRemain("Amount") = 0
                            drTRemain("SumAmount") = dsremark.Tables("GLremain").Rows(intReportItem)("Remain")
                        ElseIf intBegin5Total > 1 Then
                            If intBegin5Total > intBegin5ItemSt Then
                                drTRemain("Amount") = dsremark.Tables("GLremain").Rows(intReportItem)("Remain")
                                drTRemain("SumAmount") = 0
                            ElseIf intBegin5Total = intBegin5ItemSt Then
                                drTRemain("Amount") = dsremark.Tables("GLremain").Rows(intReportItem)("Remain")
                                drTRemain("SumAmount") = mTotalsumamountBegin5
                            End If

                        End If
                        ' The group-5 position moves on only for group-5 rows.
                        intBegin5ItemSt = intBegin5ItemSt + 1

                    End If
                    ' Each GLremain row becomes one report line, in the same order.
                    dsreport.Tables("GL").Rows.Add(drTRemain)
                Next intReportItem

                ' A larger group-5 total gives a loss equal to group 5 minus group 4. Otherwise
                ' the result is a profit equal to group 4 minus group 5, which is zero when the
                ' two are equal. For example, income of 350 against expenses of 500 gives a loss
                ' of 150. Accgroup "9" keeps this line apart from groups 4 and 5.
                If mTotalsumamountBegin5 <> 0 Or mTotalsumamountBegin4 <> 0 Then
                    ' When both group totals are zero, no result line is added at all.
                    If mTotalsumamountBegin5 > mTotalsumamountBegin4 Then

                        drTRemain = dsreport.Tables("GL").NewRow()
                        drTRemain("Acccode") = "9999"
                        drTRemain("Accdes") = mLoss
                        drTRemain("Accgroup") = "9"
                        drTRemain("Amount") = 0
                        drTRemain("SumAmount") = Math.Round(mTotalsumamountBegin5 - mTotalsumamountBegin4, 2)
                        dsreport.Tables("GL").Rows.Add(drTRemain)

                    Else

                        drTRemain = dsreport.Tables("GL").NewRow()
                        drTRemain("Acccode") = "9999"
                        drTRemain("Accdes") = mProfit
                        drTRemain("Accgroup") = "9"
                        drTRemain("Amount") = 0
                        ' For example, income of 500 against expenses of 350 gives a profit of
                        ' 150. Equal non-zero totals give a profit line of 0.
                        drTRemain("SumAmount") = Math.Round(mTotalsumamountBegin4 - mTotalsumamountBegin5, 2)
                        dsreport.Tables("GL").Rows.Add(drTRemain)

                    End If
                End If

                ' The period text is built the same way as for the by-account layout: the end day
                ' is included, periods under 30 days show in days, exactly 12 months shows in
                ' years, and other lengths show in months.
                mCondition = ""
                mDateend = TxtEndday.DateTime.Date
                mDateend = mDateend.AddDays(1)
                mAmount = DateDiff(DateInterval.Day, myDatebegin, mDateend)
                If Convert.ToDouble(mAmount) >= "30" Then
                    mAmount = DateDiff(DateInterval.Month, myDatebegin, mDateend)
                    If Convert.ToDouble(mAmount) = "0" Then
                        mAmount = DateDiff(DateInterval.Day, myDatebegin, mDateend)
                        mCondition = mAmount & " " & mDate
                    ElseIf Convert.ToDouble(mAmount) = "12" Then
                        mAmount = DateDiff(DateInterval.Year, myDatebegin, mDateend)
                        If Convert.ToDouble(mAmount) = "0" Then
                            mAmount = DateDiff(DateInterval.Month, myDatebegin, mDateend)
                            mCondition = mAmount & " " & mMonth
                        Else
                            mCondition = mAmount & " " & mYear
                        End If
                    Else
                        mCondition = mAmount & " " & mMonth
                    End If
                Else
                    mCondition = mAmount & " " & mDate
                End If

                If mChkprintdata = "P" Then
                    ' dsReport and dsreport are the same variable, because VB names ignore case.
                    If dsReport.Tables("GL").Rows.Count = 0 Then
                        Cursor.Current = Cursors.Default
                        MessageBox.Show(mNotFoundMsg, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        myConn.Close()
                        Exit Sub
                    End If
                End If

                ' The totals layout loads its own template, which expects the Amount and SumAmount
                ' columns.
                mrtName = myReportPath & "\" & "Rep_repplmoneyreport.mrt"
                'generate report
                mySelectQuery.ScriptLanguage = Stimulsoft.Report.StiReportLanguageType.VB
                mySelectQuery.Load(mrtName)
                mySelectQuery.Compile()
                mySelectQuery("Companyname") = myCompanyName
                mySelectQuery("Companytel") = myCompanyTel
                mySelectQuery("Printname") = myUserName
                mySelectQuery("Daybegin") = myDatebegin
                mySelectQuery("Dayend") = TxtEndday.DateTime.Date
                mySelectQuery("Condition") = mCondition
                ' Only dsreport is registered, so the helper tables in dsremark never reach the
                ' report.
                mySelectQuery.RegData(dsreport)
                If mChkprintdata = "P" Then
                    mySelectQuery.Show()
                Else
                    mySelectQuery.Design()
                End If

            End If
            '-----------------------------------------------------------------------------------------------------------------------------------------
            If RadioButton3.Checked = True Then

                ' This query only supplies the side-by-side columns, including the two amount
                ' columns per side and the mdType and mcType markers. The rows are built in code.
                Sql = "Select Item,Acccode As dAcccode,Accdes As dAccdes,Accgroup As dAccgroup,Dabit As Dabit1,Dabit As Dabit2,Accgroup As mdType,"
                ' Dabit1 and Credit1 are the detail columns on each side, and Dabit2 and Credit2
                ' are the total columns. mdType and mcType carry each line's type to the template.
                Sql = Sql & "Acccode As cAcccode,Accdes As cAccdes,Accgroup As cAccgroup,Credit As Credit1,Credit As Credit2,Accgroup As mcType"
                Sql = Sql & " From GL Where Acccode = 'XXXXBLANKXXXX' "
                '--------------------------------------------------------------------------------------
                Dim dsreport As New DataSet
                Select Case myDatabasetype
                    Case 0
                        myAdapter = New OleDb.OleDbDataAdapter
                        myAdapter.SelectCommand = New OleDb.OleDbCommand(Sql, myConn)
                    Case 1
                        myAdapter = New SqlClient.SqlDataAdapter
                        myAdapter.SelectCommand = New SqlClient.SqlCommand(Sql, myConn)
                    Case 2
                        myAdapter = New MySql.Data.MySqlClient.MySqlDataAdapter
                        myAdapter.SelectCommand = New MySql.Data.MySqlClient.MySqlCommand(Sql, myConn)
                End Select
                ' The empty "GL" table receives the paired balance sheet lines.
                myAdapter.Fill(dsReport, "GL")

                Sql = "Select Acccode,Accdes,Accgroup From Acccode "
                ' The balance sheet covers groups 1, 2 and 3 at level myLevelcalc, ordered by
                ' code.
                Sql = Sql & " Where Acclevel= " & myLevelcalc & " And (Accgroup = '1' Or Accgroup = '2' Or Accgroup = '3') Order by Acccode"


                Select Case myDatabasetype
                    Case 0
                        myAdapter = New OleDb.OleDbDataAdapter
                        myAdapter.SelectCommand = New OleDb.OleDbCommand(Sql, myConn)
                    Case 1
                        myAdapter = New SqlClient.SqlDataAdapter
                        myAdapter.SelectCommand = New SqlClient.SqlCommand(Sql, myConn)
                    Case 2
                        myAdapter = New MySql.Data.MySqlClient.MySqlDataAdapter
                        myAdapter.SelectCommand = New MySql.Data.MySqlClient.MySqlCommand(Sql, myConn)
                End Select
                Dim dsrRma As New DataSet
                ' dsrRma holds every helper table for this layout: the account list, the computed
                ' balances and the two side lists.
                myAdapter.Fill(dsrRma, "Acccode")

                Sql = "Select Acccode,Accdes,Accgroup,Dabit,Credit From GL "
                Sql = Sql & " Where Acccode = 'XXXXBLANKXXXX' "
                Select Case myDatabasetype
                    Case 0
                        myAdapter = New OleDb.OleDbDataAdapter
                        myAdapter.SelectCommand = New OleDb.OleDbCommand(Sql, myConn)
                    Case 1
                        myAdapter = New SqlClient.SqlDataAdapter
                        myAdapter.SelectCommand = New SqlClient.SqlCommand(Sql, myConn)
                    Case 2
                        myAdapter = New MySql.Data.MySqlClient.MySqlDataAdapter
                        myAdapter.SelectCommand = New MySql.Data.MySqlClient.MySqlCommand(Sql, myConn)
                End Select
                ' GLAcccode gets one row for each account with a non-zero net balance, plus the
                ' 9999 result row added after the loop.
                myAdapter.Fill(dsrRma, "GLAcccode")

                mTotalamountBegin1sub = 0
                mTotalamountBegin3sub = 0
                ' Each account gets the same sum query as in the income layouts, over the same
                ' date range.
                For intReportItem As Integer = 0 To dsrRma.Tables("Acccode").Rows.Count - 1
                    Sql = "Select Sum(Dabit) As mDabit,Sum(Credit) As mCredit From GL "
                    Sql = Sql & " Where Days Between " & SeekDate(myDatebegin) & " "
                    Sql = Sql & " And " & SeekDate(TxtEndday.DateTime()) & " "
                    Sql = Sql & " And Acccode Like '" & Replace(dsrRma.Tables("Acccode").Rows(intReportItem)("Acccode").ToString(), "'", "''") & "%'"
                    Sql = Sql & " And Beginacc <> 'C'"

                    With myCmd
                        .CommandType = CommandType.Text
                        .CommandText = Sql
                        .Connection = myConn
                        mySqldr = .ExecuteReader
                    End With
                    mySqldr.Read()
                    If mySqldr.HasRows = True Then
                        If IsDBNull(mySqldr.Item("mDabit")) = False Then
                            mTotalamountBegin1 = mTotalamountBegin1 + mySqldr.Item("mDabit")
                        End If
                        If IsDBNull(mySqldr.Item("mCredit")) = False Then
                            mTotalamountBegin2 = mTotalamountBegin2 + mySqldr.Item("mCredit")
                        End If
                        ' Net debit balances are totalled in mTotalamountBegin1sub and net credit
                        ' balances in mTotalamountBegin3sub. The gap between the two totals is the
                        ' period's result that the 9999 row carries.
                        If mTotalamountBegin1 > mTotalamountBegin2 Then
                            drTRemain = dsrRma.Tables("GLAcccode").NewRow()
                            drTRemain("Acccode") = dsrRma.Tables("Acccode").Rows(intReportItem)("Acccode")
                            drTRemain("Accdes") = dsrRma.Tables("Acccode").Rows(intReportItem)("Accdes")
                            drTRemain("Accgroup") = dsrRma.Tables("Acccode").Rows(intReportItem)("Accgroup")
                            ' Only one of Dabit and Credit is non-zero on each GLAcccode row.
                            ' Later steps can therefore take Dabit minus Credit, or the reverse,
                            ' and get the net amount with a sign.
                            drTRemain("Dabit") = Math.Round(mTotalamountBegin1 - mTotalamountBegin2, 2)
                            drTRemain("Credit") = 0
                            mTotalamountBegin1sub = mTotalamountBegin1sub + Math.Round(mTotalamountBegin1 - mTotalamountBegin2, 2)
                            dsrRma.Tables("GLAcccode").Rows.Add(drTRemain)
                        ElseIf mTotalamountBegin1 < mTotalamountBegin2 Then
                            drTRemain = dsrRma.Tables("GLAcccode").NewRow()
                            drTRemain("Acccode") = dsrRma.Tables("Acccode").Rows(intReportItem)("Acccode")
                            drTRemain("Accdes") = dsrRma.Tables("Acccode").Rows(intReportItem)("Accdes")
                            drTRemain("Accgroup") = dsrRma.Tables("Acccode").Rows(intReportItem)("Accgroup")
                            drTRemain("Dabit") = 0
                            drTRemain("Credit") = Math.Round(mTotalamountBegin2 - mTotalamountBegin1, 2)
                            mTotalamountBegin3sub = mTotalamountBegin3sub + Math.Round(mTotalamountBegin2 - mTotalamountBegin1, 2)
                            dsrRma.Tables("GLAcccode").Rows.Add(drTRemain)
                        ElseIf mTotalamountBegin1 = mTotalamountBegin2 Then
                        End If
                    End If
                    mySqldr.Close()

                    ' Both per-account sums are cleared so the next account starts from zero.
                    mTotalamountBegin1 = 0
                    mTotalamountBegin2 = 0
                Next intReportItem
                ' Any pair of totals leaves decProfitLoss at "YES" except equal non-zero totals,
                ' which set it to "NO". The 9999 row holds the two totals themselves, not their
                ' difference: Dabit is the sum of net debit balances and Credit is the sum of net
                ' credit balances. The group-3 branch later turns them into one positive amount.
                ' For example, debits of 120,000 against credits of 112,000 give a row captioned
                ' with mProfit that later prints 8,000. When both totals are zero, no row is
                ' added, but decProfitLoss stays "YES".
                decProfitLoss = "YES"
                If mTotalamountBegin1sub <> 0 Or mTotalamountBegin3sub <> 0 Then
                    If mTotalamountBegin1sub > mTotalamountBegin3sub Then
                        drTRemain = dsrRma.Tables("GLAcccode").NewRow()
                        drTRemain("Acccode") = "9999"
                        drTRemain("Accdes") = mProfit
                        ' Code 9999 with group "3" sends the result row through the group-3 branch
                        ' below, where the 9999 test picks it out.
                        drTRemain("Accgroup") = "3"
                        drTRemain("Dabit") = mTotalamountBegin1sub
                        drTRemain("Credit") = mTotalamountBegin3sub
                        dsrRma.Tables("GLAcccode").Rows.Add(drTRemain)
                    ElseIf mTotalamountBegin1sub < mTotalamountBegin3sub Then
                        drTRemain = dsrRma.Tables("GLAcccode").NewRow()
                        drTRemain("Acccode") = "9999"
                        drTRemain("Accdes") = mLoss
                        drTRemain("Accgroup") = "3"
                        drTRemain("Dabit") = mTotalamountBegin1sub
                        drTRemain("Credit") = mTotalamountBegin3sub
                        dsrRma.Tables("GLAcccode").Rows.Add(drTRemain)
                    Else
                        ' With equal non-zero totals, no result row exists, which the group-3
                        ' accounts below take into account.
                        decProfitLoss = "NO"
                    End If
                End If

                Sql = "Select Item,Acccode,Accdes,Accgroup,Dabit,Credit,Accgroup As mType From GL "
                Sql = Sql & " Where Acccode = 'XXXXBLANKXXXX' "
                Select Case myDatabasetype
                    Case 0
                        myAdapter = New OleDb.OleDbDataAdapter
                        myAdapter.SelectCommand = New OleDb.OleDbCommand(Sql, myConn)
                    Case 1
                        myAdapter = New SqlClient.SqlDataAdapter
                        myAdapter.SelectCommand = New SqlClient.SqlCommand(Sql, myConn)
                    Case 2
                        myAdapter = New MySql.Data.MySqlClient.MySqlDataAdapter
                        myAdapter.SelectCommand = New MySql.Data.MySqlClient.MySqlCommand(Sql, myConn)
                End Select
                ' GLdabit and GLcredit get the same columns as each other, including Item and
                ' mType, from this single result.
                myAdapter.Fill(dsrRma, "GLdabit")
                myAdapter.Fill(dsrRma, "GLcredit")
                ' Both Item counters start at 1 for the two lists.
                intMrepacc1Begin = 1
                intMrepacc2Begin = 1
                ' This loop builds the two sides of the balance sheet. Group 1 goes into GLdabit,
                ' and groups 2 and 3 go into GLcredit. The mType column drives the layout further
                ' down. Type 0 prints its amount straight in the total column. Type 1 prints in
                ' the detail column and adds to a running subtotal. Type 2 closes that subtotal by
                ' adding its own amount. Type 3 closes it by subtracting its own amount. For
                ' example, a group-3 account of 50,000 (type 1) followed by a profit line of 8,000
                ' (type 2) shows 58,000 in the total column.
                For intReportItem As Integer = 0 To dsrRma.Tables("GLAcccode").Rows.Count - 1
                    ' The link flags and linked code are reset for every account, so one account's
                    ' link cannot carry over to the next.
                    blnMargin = "N"
                    blnAdditionmargin = "N"
                    strBegin1Item = ""
                    ' This skips rows whose rounded net came out zero. Debits of 100.004 against
                    ' credits of 100 round to a Dabit of 0.00 beside a Credit of 0, so the account
                    ' is left out.
                    If dsrRma.Tables("GLAcccode").Rows(intReportItem)("Dabit") <> dsrRma.Tables("GLAcccode").Rows(intReportItem)("Credit") Then
                        If dsrRma.Tables("GLAcccode").Rows(intReportItem)("Accgroup") = "1" Then

                            ' Only the first Depreciation row returned for this Srcacccode is
                            ' read. An account with several such rows therefore pairs only with
                            ' that row's Desacccode.
                            Sql = "Select * From Depreciation "
                            ' The account code is quoted with its single quotes doubled so it
                            ' stays inside the literal.
                            Sql = Sql & " Where Srcacccode = '" & Replace(dsrRma.Tables("GLAcccode").Rows(intReportItem)("Acccode").ToString(), "'", "''") & "' "
                            With myCmd
                                .CommandType = CommandType.Text
                                .CommandText = Sql
                                .Connection = myConn
                                mySqldr = .ExecuteReader
                            End With
                            ' Read moves to the first row if one exists, and HasRows then tells
                            ' whether the lookup found any link.
                            mySqldr.Read()
                            If mySqldr.HasRows = True Then
                                blnMargin = "Y"
                                strBegin1Item = mySqldr.Item("Desacccode")
                            End If
                            mySqldr.Close()

                            ' This second lookup checks whether the current account is itself the
                            ' Desacccode of some Depreciation row. If it is, neither branch below
                            ' matches, so the account is not listed on its own here. It appears
                            ' only beside its source account. The Item counter below still
                            ' advances for it.
                            Sql = "Select * From Depreciation "
                            Sql = Sql & " Where Desacccode = '" & Replace(dsrRma.Tables("GLAcccode").Rows(intReportItem)("Acccode").ToString(), "'", "''") & "' "
                            With myCmd
                                .CommandType = CommandType.Text
                                .CommandText = Sql
                                .Connection = myConn
                                mySqldr = .ExecuteReader
                            End With
                            mySqldr.Read()

                            If mySqldr.HasRows = True Then
                                blnAdditionmargin = "Y"
                            End If
                            mySqldr.Close()
                            ' A group-1 account with no Depreciation link either way is listed as
                            ' type 0 with its net debit.
                            If blnMargin = "N" And blnAdditionmargin = "N" Then
                                drTRemain = dsrRma.Tables("GLdabit").NewRow()
                                ' An unlinked account takes the current debit-list number. The
                                ' counter is advanced after the branches.
                                drTRemain("Item") = intMrepacc1Begin
                                drTRemain("Acccode") = dsrRma.Tables("GLAcccode").Rows(intReportItem)("Acccode")
                                drTRemain("Accdes") = dsrRma.Tables("GLAcccode").Rows(intReportItem)("Accdes")
                                drTRemain("Accgroup") = dsrRma.Tables("GLAcccode").Rows(intReportItem)("Accgroup")
                                ' For a group-1 account with a net credit balance, this gives a
                                ' negative amount in the debit list.
                                drTRemain("Dabit") = Math.Round(dsrRma.Tables("GLAcccode").Rows(intReportItem)("Dabit") - dsrRma.Tables("GLAcccode").Rows(intReportItem)("Credit"), 2)
                                drTRemain("Credit") = 0
                                drTRemain("mType") = 0
                                dsrRma.Tables("GLdabit").Rows.Add(drTRemain)
                            ElseIf blnMargin = "Y" And blnAdditionmargin = "N" Then

                                strMarginFound = "YES"

                                ' This scans the computed balances for the linked account. Rows
                                ' with equal debit and credit never reach GLAcccode, so any match
                                ' found here carries a balance. If there is no match, every pass
                                ' sets strMarginFound to "NO" and the account is listed alone as
                                ' type 0.
                                For intBegin1ItemCount As Integer = 0 To dsrRma.Tables("GLAcccode").Rows.Count - 1
                                    ' Each computed row's code is compared with the linked code.
                                    ' Rows that do not match set strMarginFound to "NO", until a
                                    ' match with a balance exits the loop with "YES".
                                    If dsrRma.Tables("GLAcccode").Rows(intBegin1ItemCount)("Acccode") = strBegin1Item Then
                                        If dsrRma.Tables("GLAcccode").Rows(intBegin1ItemCount)("Credit") <> dsrRma.Tables("GLAcccode").Rows(intBegin1ItemCount)("Dabit") Then

                                            drTRemain = dsrRma.Tables("GLdabit").NewRow()
                                            drTRemain("Item") = intMrepacc1Begin
                                            drTRemain("Acccode") = dsrRma.Tables("GLAcccode").Rows(intReportItem)("Acccode")
                                            drTRemain("Accdes") = dsrRma.Tables("GLAcccode").Rows(intReportItem)("Accdes")
                                            drTRemain("Accgroup") = dsrRma.Tables("GLAcccode").Rows(intReportItem)("Accgroup")
                                            drTRemain("Dabit") = Math.Round(dsrRma.Tables("GLAcccode").Rows(intReportItem)("Dabit") - dsrRma.Tables("GLAcccode").Rows(intReportItem)("Credit"), 2)
                                            drTRemain("Credit") = 0
                                            drTRemain("mType") = 1
                                            dsrRma.Tables("GLdabit").Rows.Add(drTRemain)
                                            ' The source row takes the current number, and the
                                            ' counter steps on so the linked row gets the next
                                            ' one.
                                            intMrepacc1Begin = intMrepacc1Begin + 1

                                            ' The pair is written as two rows. The source account
                                            ' comes first as type 1, carrying its net debit. The
                                            ' linked account follows as type 3, with Dabit set to
                                            ' credit minus debit, which is positive when that
                                            ' account holds a credit balance. The layout then
                                            ' prints source minus linked in the total column. A
                                            ' source of 10,000 with a linked balance of 2,500
                                            ' shows 7,500.
                                            drTRemain = dsrRma.Tables("GLdabit").NewRow()
                                            drTRemain("Item") = intMrepacc1Begin
                                            drTRemain("Acccode") = dsrRma.Tables("GLAcccode").Rows(intBegin1ItemCount)("Acccode")
                                            drTRemain("Accdes") = dsrRma.Tables("GLAcccode").Rows(intBegin1ItemCount)("Accdes")
                                            drTRemain("Accgroup") = dsrRma.Tables("GLAcccode").Rows(intBegin1ItemCount)("Accgroup")
                                            ' For example, a linked account with credits of 2,500
                                            ' and no debits gets Dabit 2,500 here.
                                            drTRemain("Dabit") = Math.Round(dsrRma.Tables("GLAcccode").Rows(intBegin1ItemCount)("Credit") - dsrRma.Tables("GLAcccode").Rows(intBegin1ItemCount)("Dabit"), 2)
                                            drTRemain("Credit") = 0
                                            drTRemain("mType") = 3
                                            dsrRma.Tables("GLdabit").Rows.Add(drTRemain)
                                            strMarginFound = "YES"
                                            Exit For
                                        End If
                                    Else
                                        strMarginFound = "NO"
                                    End If

                                Next intBegin1ItemCount
                                ' If no matching row was found, the source account is listed on
                                ' its own as type 0, as if it had no link.
                                If strMarginFound = "NO" Then
                                    drTRemain = dsrRma.Tables("GLdabit").NewRow()
                                    drTRemain("Item") = intMrepacc1Begin
                                    drTRemain("Acccode") = dsrRma.Tables("GLAcccode").Rows(intReportItem)("Acccode")
                                    drTRemain("Accdes") = dsrRma.Tables("GLAcccode").Rows(intReportItem)("Accdes")
                                    drTRemain("Accgroup") = dsrRma.Tables("GLAcccode").Rows(intReportItem)("Accgroup")
                                    drTRemain("Dabit") = Math.Round(dsrRma.Tables("GLAcccode").Rows(intReportItem)("Dabit") - dsrRma.Tables("GLAcccode").Rows(intReportItem)("Credit"), 2)
                                    drTRemain("Credit") = 0
                                    drTRemain("mType") = 0
                                    dsrRma.Tables("GLdabit").Rows.Add(drTRemain)
                                End If
                            End If
                            ' The Item counter advances once per group-1 account handled here. A
                            ' linked pair has already taken an extra step above, so the linked row
                            ' gets its own number.
                            intMrepacc1Begin = intMrepacc1Begin + 1


                        ElseIf dsrRma.Tables("GLAcccode").Rows(intReportItem)("Accgroup") = "2" Then

                            ' A group-2 account prints its credit minus debit as a type 0 amount
                            ' on the credit side.
                            drTRemain = dsrRma.Tables("GLcredit").NewRow()
                            ' Credit-side rows are numbered by their own counter, separate from
                            ' the debit list.
                            drTRemain("Item") = intMrepacc2Begin
                            drTRemain("Acccode") = dsrRma.Tables("GLAcccode").Rows(intReportItem)("Acccode")
                            drTRemain("Accdes") = dsrRma.Tables("GLAcccode").Rows(intReportItem)("Accdes")
                            drTRemain("Accgroup") = dsrRma.Tables("GLAcccode").Rows(intReportItem)("Accgroup")
                            drTRemain("Dabit") = 0
                            ' A group-2 account with a credit balance prints a positive amount. A
                            ' debit balance prints as negative.
                            drTRemain("Credit") = Math.Round(dsrRma.Tables("GLAcccode").Rows(intReportItem)("Credit") - dsrRma.Tables("GLAcccode").Rows(intReportItem)("Dabit"), 2)
                            drTRemain("mType") = 0
                            dsrRma.Tables("GLcredit").Rows.Add(drTRemain)
                            intMrepacc2Begin = intMrepacc2Begin + 1

                        ElseIf dsrRma.Tables("GLAcccode").Rows(intReportItem)("Accgroup") = "3" And myDrawingacc <> dsrRma.Tables("GLAcccode").Rows(intReportItem)("Acccode") Then
                            ' The drawings account is held back by the condition above and
                            ' appended after this loop.
                            If dsrRma.Tables("GLAcccode").Rows(intReportItem)("Acccode") <> "9999" Then
                                drTRemain = dsrRma.Tables("GLcredit").NewRow()
                                drTRemain("Item") = intMrepacc2Begin
                                drTRemain("Acccode") = dsrRma.Tables("GLAcccode").Rows(intReportItem)("Acccode")
                                drTRemain("Accdes") = dsrRma.Tables("GLAcccode").Rows(intReportItem)("Accdes")
                                drTRemain("Accgroup") = dsrRma.Tables("GLAcccode").Rows(intReportItem)("Accgroup")
                                drTRemain("Dabit") = 0
                                drTRemain("Credit") = Math.Round(dsrRma.Tables("GLAcccode").Rows(intReportItem)("Credit") - dsrRma.Tables("GLAcccode").Rows(intReportItem)("Dabit"), 2)
                                ' Group-3 accounts feed the running subtotal (type 1) only while
                                ' decProfitLoss is "YES", because the profit or loss row is what
                                ' closes that subtotal. When the totals matched, no closing row
                                ' exists, so these accounts print as plain type 0 amounts.
                                If decProfitLoss = "YES" Then
                                    drTRemain("mType") = 1
                                Else
                                    drTRemain("mType") = 0
                                End If
                                dsrRma.Tables("GLcredit").Rows.Add(drTRemain)
                                intMrepacc2Begin = intMrepacc2Begin + 1
                            Else
                                ' Code 9999 here is the row added after the balance loop. When the
                                ' debit total is larger, it prints Dabit minus Credit as type 2,
                                ' which is added to the group-3 subtotal. Otherwise it prints
                                ' Credit minus Dabit as type 3, which is subtracted. In both cases
                                ' the printed amount is positive. A real group-3 account coded
                                ' 9999 would take this branch as well.
                                If mTotalamountBegin1sub > mTotalamountBegin3sub Then
                                    drTRemain = dsrRma.Tables("GLcredit").NewRow()
                                    drTRemain("Item") = intMrepacc2Begin
                                    drTRemain("Acccode") = dsrRma.Tables("GLAcccode").Rows(intReportItem)("Acccode")
                                    drTRemain("Accdes") = dsrRma.Tables("GLAcccode").Rows(intReportItem)("Accdes")
                                    drTRemain("Accgroup") = dsrRma.Tables("GLAcccode").Rows(intReportItem)("Accgroup")
                                    drTRemain("Dabit") = 0
                                    ' In the profit case, the 9999 row holds Dabit 120,000 and
                                    ' Credit 112,000, so this prints 8,000.
                                    drTRemain("Credit") = Math.Round(dsrRma.Tables("GLAcccode").Rows(intReportItem)("Dabit") - dsrRma.Tables("GLAcccode").Rows(intReportItem)("Credit"), 2)
                                    drTRemain("mType") = 2
                                    dsrRma.Tables("GLcredit").Rows.Add(drTRemain)
                                    intMrepacc2Begin = intMrepacc2Begin + 1
                                Else
                                    drTRemain = dsrRma.Tables("GLcredit").NewRow()
                                    drTRemain("Item") = intMrepacc2Begin
                                    drTRemain("Acccode") = dsrRma.Tables("GLAcccode").Rows(intReportItem)("Acccode")
                                    drTRemain("Accdes") = dsrRma.Tables("GLAcccode").Rows(intReportItem)("Accdes")
                                    drTRemain("Accgroup") = dsrRma.Tables("GLAcccode").Rows(intReportItem)("Accgroup")
                                    drTRemain("Dabit") = 0
                                    ' In the loss case, for example Dabit 100,000 and Credit
                                    ' 104,000, this prints 4,000 as type 3.
                                    drTRemain("Credit") = Math.Round(dsrRma.Tables("GLAcccode").Rows(intReportItem)("Credit") - dsrRma.Tables("GLAcccode").Rows(intReportItem)("Dabit"), 2)
                                    drTRemain("mType") = 3
                                    dsrRma.Tables("GLcredit").Rows.Add(drTRemain)
                                    intMrepacc2Begin = intMrepacc2Begin + 1
                                End If
                            End If
                        End If
                    End If

                Next intReportItem
                ' Drawings are appended last as type 3, with Credit set to debit minus credit. A
                ' debit balance is therefore subtracted from the group-3 running total. With
                ' capital of 50,000, a profit of 8,000 and drawings of 3,000, the last line shows
                ' 55,000. When myDrawingacc is empty, this step is skipped and the condition above
                ' holds back no account.
                If myDrawingacc.Length > 0 Then
                    ' A second pass finds the drawings row wherever it sits, so it always comes
                    ' after every other credit-side row.
                    For intReportItem As Integer = 0 To dsrRma.Tables("GLAcccode").Rows.Count - 1
                        If myDrawingacc = dsrRma.Tables("GLAcccode").Rows(intReportItem)("Acccode") Then
                            ' A drawings account whose rounded net is zero is left out.
                            If dsrRma.Tables("GLAcccode").Rows(intReportItem)("Dabit") <> dsrRma.Tables("GLAcccode").Rows(intReportItem)("Credit") Then
                                drTRemain = dsrRma.Tables("GLcredit").NewRow()
                                drTRemain("Item") = intMrepacc2Begin
                                drTRemain("Acccode") = dsrRma.Tables("GLAcccode").Rows(intReportItem)("Acccode")
                                drTRemain("Accdes") = dsrRma.Tables("GLAcccode").Rows(intReportItem)("Accdes")
                                drTRemain("Accgroup") = dsrRma.Tables("GLAcccode").Rows(intReportItem)("Accgroup")
                                drTRemain("Dabit") = 0
                                ' For example, drawings with debits of 3,000 and no credits give
                                ' Credit 3,000, which type 3 subtracts.
                                drTRemain("Credit") = Math.Round(dsrRma.Tables("GLAcccode").Rows(intReportItem)("Dabit") - dsrRma.Tables("GLAcccode").Rows(intReportItem)("Credit"), 2)
                                drTRemain("mType") = 3
                                dsrRma.Tables("GLcredit").Rows.Add(drTRemain)
                                intMrepacc2Begin = intMrepacc2Begin + 1
                            End If
                        End If
                    Next intReportItem
                End If
                ' The running subtotals and flags are cleared before the two lists are paired into
                ' report lines.
                mTotalamountBegin4 = 0
                mTotalamountBegin5 = 0
                blnRremain1 = False
                blnRremain2 = False
                strBegin5Item = 0
                strBegin4Item = 0
                ' strBegin4Item is the number of credit rows, plus one when the credit total
                ' exceeds the debit total. The debit list drives the pairing only when it has more
                ' rows than that figure; otherwise the credit list drives.
                If mTotalamountBegin3sub > mTotalamountBegin1sub Then
                    strBegin4Item = dsrRma.Tables("GLcredit").Rows.Count + 1
                Else
                    strBegin4Item = dsrRma.Tables("GLcredit").Rows.Count
                End If
                If dsrRma.Tables("GLdabit").Rows.Count > strBegin4Item Then
                    ' In this loop each debit row yields exactly one output line. Credit rows and
                    ' any inserted subtotal lines fill the right-hand columns in order.
                    For intReportItem As Integer = 0 To dsrRma.Tables("GLdabit").Rows.Count - 1

                        ' dsreport is the only data set registered with this layout's template.
                        drTRemain = dsreport.Tables("GL").NewRow()
                        drTRemain("dAcccode") = dsrRma.Tables("GLdabit").Rows(intReportItem)("Acccode")
                        drTRemain("dAccdes") = dsrRma.Tables("GLdabit").Rows(intReportItem)("Accdes")
                        drTRemain("dAccgroup") = dsrRma.Tables("GLdabit").Rows(intReportItem)("Accgroup")

                        ' On the debit side, type 1 rows accumulate into mTotalamountBegin4. Type
                        ' 3 prints that running total minus its own amount and then resets the
                        ' total, so each source and linked pair closes on its own line. For
                        ' example, 10,000 followed by 2,500 prints 7,500.
                        If dsrRma.Tables("GLdabit").Rows(intReportItem)("mType") = "0" Then
                            ' Type 0 puts the amount in the total column and leaves the detail
                            ' column at 0.
                            drTRemain("Dabit1") = 0
                            drTRemain("Dabit2") = dsrRma.Tables("GLdabit").Rows(intReportItem)("Dabit")
                            drTRemain("mdType") = "0"

                        ElseIf dsrRma.Tables("GLdabit").Rows(intReportItem)("mType") = "1" Then
                            drTRemain("Dabit1") = dsrRma.Tables("GLdabit").Rows(intReportItem)("Dabit")
                            drTRemain("Dabit2") = 0
                            ' Type 1 puts the amount in the detail column and adds it to the debit
                            ' running total.
                            mTotalamountBegin4 = mTotalamountBegin4 + dsrRma.Tables("GLdabit").Rows(intReportItem)("Dabit")
                            drTRemain("mdType") = "1"


                        ElseIf dsrRma.Tables("GLdabit").Rows(intReportItem)("mType") = "2" Then

                            drTRemain("Dabit1") = dsrRma.Tables("GLdabit").Rows(intReportItem)("Dabit")
                            ' Type 2 prints the running total plus its own amount and then clears
                            ' the total.
                            drTRemain("Dabit2") = mTotalamountBegin4 + dsrRma.Tables("GLdabit").Rows(intReportItem)("Dabit")
                            mTotalamountBegin4 = 0
                            drTRemain("mdType") = "2"

                        ElseIf dsrRma.Tables("GLdabit").Rows(intReportItem)("mType") = "3" Then
                            drTRemain("Dabit1") = dsrRma.Tables("GLdabit").Rows(intReportItem)("Dabit")
                            drTRemain("Dabit2") = mTotalamountBegin4 - dsrRma.Tables("GLdabit").Rows(intReportItem)("Dabit")
                            mTotalamountBegin4 = 0
                            drTRemain("mdType") = "3"


                        End If

                        ' strBegin5Item is the index of the next credit row. It is kept apart from
                        ' the debit index because a subtotal line takes an output line without
                        ' using up a credit row. Once the credit rows run out, the credit columns
                        ' are left blank with zero amounts.
                        If dsrRma.Tables("GLcredit").Rows.Count - 1 >= strBegin5Item Then
                            ' When no subtotal line is pending, the next credit row goes on this
                            ' line.
                            If blnRremain1 = False And blnRremain2 = False Then
                                drTRemain("cAcccode") = dsrRma.Tables("GLcredit").Rows(strBegin5Item)("Acccode")
                                drTRemain("cAccdes") = dsrRma.Tables("GLcredit").Rows(strBegin5Item)("Accdes")
                                drTRemain("cAccgroup") = dsrRma.Tables("GLcredit").Rows(strBegin5Item)("Accgroup")

                                ' The credit-side types follow the same rules as the debit side,
                                ' using mTotalamountBegin5.
                                If dsrRma.Tables("GLcredit").Rows(strBegin5Item)("mType") = "0" Then
                                    drTRemain("Credit1") = 0
                                    drTRemain("Credit2") = dsrRma.Tables("GLcredit").Rows(strBegin5Item)("Credit")
                                    drTRemain("mcType") = "0"
                                ElseIf dsrRma.Tables("GLcredit").Rows(strBegin5Item)("mType") = "1" Then
                                    drTRemain("Credit1") = dsrRma.Tables("GLcredit").Rows(strBegin5Item)("Credit")
                                    drTRemain("Credit2") = 0
                                    ' For example, capital of 50,000 of type 1 adds 50,000 to the
                                    ' credit running total.
                                    mTotalamountBegin5 = mTotalamountBegin5 + dsrRma.Tables("GLcredit").Rows(strBegin5Item)("Credit")
                                    drTRemain("mcType") = "1"

                                ElseIf dsrRma.Tables("GLcredit").Rows(strBegin5Item)("mType") = "2" Then

                                    drTRemain("Credit1") = dsrRma.Tables("GLcredit").Rows(strBegin5Item)("Credit")
                                    drTRemain("Credit2") = 0
                                    ' A type 2 or type 3 row that is not the last credit row only
                                    ' updates the running total and raises a flag. The next output
                                    ' line then carries that total in Credit1 under a blank code.
                                    ' The last credit row puts the total straight into Credit2 on
                                    ' its own line. Unlike the debit side, the credit running
                                    ' total is not reset here, so a drawings row that follows
                                    ' continues from it.
                                    If dsrRma.Tables("GLcredit").Rows.Count - 1 = strBegin5Item Then
                                        ' On the last credit row, the closing amount goes into
                                        ' Credit2 on the same line, and no subtotal line follows.
                                        drTRemain("Credit2") = mTotalamountBegin5 + dsrRma.Tables("GLcredit").Rows(strBegin5Item)("Credit")
                                    Else
                                        blnRremain1 = True
                                        mTotalamountBegin5 = mTotalamountBegin5 + dsrRma.Tables("GLcredit").Rows(strBegin5Item)("Credit")
                                    End If
                                    drTRemain("mcType") = "2"

                                ElseIf dsrRma.Tables("GLcredit").Rows(strBegin5Item)("mType") = "3" Then
                                    drTRemain("Credit1") = dsrRma.Tables("GLcredit").Rows(strBegin5Item)("Credit")
                                    drTRemain("Credit2") = 0
                                    If dsrRma.Tables("GLcredit").Rows.Count - 1 = strBegin5Item Then
                                        ' For example, a running total of 58,000 with drawings of
                                        ' 3,000 on the last row prints 55,000.
                                        drTRemain("Credit2") = mTotalamountBegin5 - dsrRma.Tables("GLcredit").Rows(strBegin5Item)("Credit")
                                    Else
                                        blnRremain2 = True
                                        mTotalamountBegin5 = mTotalamountBegin5 - dsrRma.Tables("GLcredit").Rows(strBegin5Item)("Credit")
                                    End If
                                    drTRemain("mcType") = "3"

                                End If

                            ElseIf blnRremain1 = True And blnRremain2 = False Then
                                blnRremain1 = False
                                drTRemain("cAcccode") = ""
                                drTRemain("cAccdes") = ""
                                drTRemain("cAccgroup") = ""
                                ' The subtotal line shows the credit running total in the detail
                                ' column, under blank account fields, as type 0.
                                drTRemain("Credit1") = mTotalamountBegin5
                                drTRemain("Credit2") = 0
                                drTRemain("mcType") = 0
                                ' Taking one off the index cancels the increment at the end of the
                                ' pass. The credit row that was due therefore appears on the next
                                ' line rather than being skipped, while this line carries the
                                ' subtotal.
                                strBegin5Item = strBegin5Item - 1

                            ElseIf blnRremain2 = True And blnRremain1 = False Then
                                blnRremain2 = False
                                drTRemain("cAcccode") = ""
                                drTRemain("cAccdes") = ""
                                drTRemain("cAccgroup") = ""
                                drTRemain("Credit1") = mTotalamountBegin5
                                drTRemain("Credit2") = 0
                                drTRemain("mcType") = 0
                                strBegin5Item = strBegin5Item - 1

                            End If

                        Else
                            ' Once the credit rows run out, the credit columns are left blank with
                            ' zero amounts.
                            drTRemain("cAcccode") = ""
                            drTRemain("cAccdes") = ""
                            drTRemain("cAccgroup") = ""
                            drTRemain("Credit1") = 0
                            drTRemain("Credit2") = 0
                            drTRemain("mcType") = 0

                        End If

                        ' Each pass adds exactly one line to the report table.
                        dsreport.Tables("GL").Rows.Add(drTRemain)

                        ' The credit index moves on once per line. The step back on a subtotal
                        ' line cancels this move.
                        strBegin5Item = strBegin5Item + 1

                    Next intReportItem


                Else

                    ' The For end bound is read only once, so each step back below adds one more
                    ' pass. The number of lines equals the credit rows plus the inserted subtotal
                    ' lines.
                    For intReportItem As Integer = 0 To dsrRma.Tables("GLcredit").Rows.Count - 1
                        drTRemain = dsreport.Tables("GL").NewRow()
                        ' When no subtotal line is pending, the credit row at the loop index goes
                        ' on this line.
                        If blnRremain1 = False And blnRremain2 = False Then
                            drTRemain("cAcccode") = dsrRma.Tables("GLcredit").Rows(intReportItem)("Acccode")
                            drTRemain("cAccdes") = dsrRma.Tables("GLcredit").Rows(intReportItem)("Accdes")
                            drTRemain("cAccgroup") = dsrRma.Tables("GLcredit").Rows(intReportItem)("Accgroup")

                            If dsrRma.Tables("GLcredit").Rows(intReportItem)("mType") = "0" Then
                                drTRemain("Credit1") = 0
                                drTRemain("Credit2") = dsrRma.Tables("GLcredit").Rows(intReportItem)("Credit")
                                drTRemain("mcType") = "0"

                            ElseIf dsrRma.Tables("GLcredit").Rows(intReportItem)("mType") = "1" Then
                                drTRemain("Credit1") = dsrRma.Tables("GLcredit").Rows(strBegin5Item)("Credit")
                                drTRemain("Credit2") = 0
                                ' The row's own Credit is added to the credit running total.
                                mTotalamountBegin5 = mTotalamountBegin5 + dsrRma.Tables("GLcredit").Rows(intReportItem)("Credit")
                                drTRemain("mcType") = "1"


                            ElseIf dsrRma.Tables("GLcredit").Rows(intReportItem)("mType") = "2" Then
                                drTRemain("Credit1") = dsrRma.Tables("GLcredit").Rows(intReportItem)("Credit")
                                drTRemain("Credit2") = 0
                                If intReportItem = dsrRma.Tables("GLcredit").Rows.Count - 1 Then
                                    ' The last credit row closes the running total on its own
                                    ' line.
                                    drTRemain("Credit2") = mTotalamountBegin5 + dsrRma.Tables("GLcredit").Rows(intReportItem)("Credit")
                                Else
                                    blnRremain1 = True
                                    mTotalamountBegin5 = mTotalamountBegin5 + dsrRma.Tables("GLcredit").Rows(intReportItem)("Credit")
                                End If
                                drTRemain("mcType") = "2"


                            ElseIf dsrRma.Tables("GLcredit").Rows(intReportItem)("mType") = "3" Then

                                drTRemain("Credit1") = dsrRma.Tables("GLcredit").Rows(intReportItem)("Credit")
                                drTRemain("Credit2") = 0
                                If intReportItem = dsrRma.Tables("GLcredit").Rows.Count - 1 Then
                                    ' The last credit row subtracts its amount from the running
                                    ' total on its own line.
                                    drTRemain("Credit2") = mTotalamountBegin5 - dsrRma.Tables("GLcredit").Rows(intReportItem)("Credit")
                                Else
                                    blnRremain2 = True
                                    mTotalamountBegin5 = mTotalamountBegin5 - dsrRma.Tables("GLcredit").Rows(intReportItem)("Credit")

                                End If
                                drTRemain("mcType") = "3"
                            End If

                        ElseIf blnRremain1 = True And blnRremain2 = False Then
                            ' The flag is cleared so the revisited credit row is laid out normally
                            ' on the next pass.
                            blnRremain1 = False
                            drTRemain("cAcccode") = ""
                            drTRemain("cAccdes") = ""
                            drTRemain("cAccgroup") = ""
                            ' The pending running total is shown in the detail column on an
                            ' otherwise blank credit side.
                            drTRemain("Credit1") = mTotalamountBegin5
                            drTRemain("Credit2") = 0
                            drTRemain("mcType") = 0
                            ' Stepping the For counter back makes the next pass handle the same
                            ' credit row again, after this line has shown the subtotal. The debit
                            ' side keeps its own index, strBegin5Item, which moves on every output
                            ' line, including this one.
                            intReportItem = intReportItem - 1

                        ElseIf blnRremain2 = True And blnRremain1 = False Then
                            blnRremain2 = False
                            drTRemain("cAcccode") = ""
                            drTRemain("cAccdes") = ""
                            drTRemain("cAccgroup") = ""
                            drTRemain("Credit1") = mTotalamountBegin5
                            drTRemain("Credit2") = 0
                            drTRemain("mcType") = 0
                            ' This is the same step back as above, after a type 3 row.
                            intReportItem = intReportItem - 1

                        End If

                        ' In the credit-driven loop, debit rows are taken in order through
                        ' strBegin5Item, one per output line. This includes the inserted subtotal
                        ' lines. Once the debit rows run out, the debit columns are left blank.
                        If dsrRma.Tables("GLdabit").Rows.Count - 1 >= strBegin5Item Then
                            ' The debit row at strBegin5Item fills the left-hand columns of this
                            ' line.
                            drTRemain("dAcccode") = dsrRma.Tables("GLdabit").Rows(strBegin5Item)("Acccode")
                            drTRemain("dAccdes") = dsrRma.Tables("GLdabit").Rows(strBegin5Item)("Accdes")
                            drTRemain("dAccgroup") = dsrRma.Tables("GLdabit").Rows(strBegin5Item)("Accgroup")

                            If dsrRma.Tables("GLdabit").Rows(strBegin5Item)("mType") = "0" Then
                                drTRemain("Dabit1") = 0
                                drTRemain("Dabit2") = dsrRma.Tables("GLdabit").Rows(strBegin5Item)("Dabit")
                                drTRemain("mdType") = "0"

                            ElseIf dsrRma.Tables("GLdabit").Rows(strBegin5Item)("mType") = "1" Then
                                drTRemain("Dabit1") = dsrRma.Tables("GLdabit").Rows(strBegin5Item)("Dabit")
                                drTRemain("Dabit2") = 0
                                mTotalamountBegin4 = mTotalamountBegin4 + dsrRma.Tables("GLdabit").Rows(strBegin5Item)("Dabit")
                                drTRemain("mdType") = "1"

                            ElseIf dsrRma.Tables("GLdabit").Rows(strBegin5Item)("mType") = "2" Then
                                drTRemain("Dabit1") = dsrRma.Tables("GLdabit").Rows(strBegin5Item)("Dabit")
                                ' Type 2 on the debit side adds its amount to the running total
                                ' and then clears it.
                                drTRemain("Dabit2") = mTotalamountBegin4 + dsrRma.Tables("GLdabit").Rows(strBegin5Item)("Dabit")
                                mTotalamountBegin4 = 0
                                drTRemain("mdType") = "2"

                            ElseIf dsrRma.Tables("GLdabit").Rows(strBegin5Item)("mType") = "3" Then
                                drTRemain("Dabit1") = dsrRma.Tables("GLdabit").Rows(strBegin5Item)("Dabit")
                                drTRemain("Dabit2") = mTotalamountBegin4 - dsrRma.Tables("GLdabit").Rows(strBegin5Item)("Dabit")
                                mTotalamountBegin4 = 0
                                drTRemain("mdType") = "3"

                            End If
                        Else
                            drTRemain("dAcccode") = ""
                            drTRemain("dAccdes") = ""
                            drTRemain("dAccgroup") = ""
                            drTRemain("Dabit1") = 0
                            drTRemain("Dabit2") = 0
                            drTRemain("mdType") = 0
                        End If

                        ' The debit index moves on every line, including subtotal lines, so the
                        ' debit rows never repeat.
                        strBegin5Item = strBegin5Item + 1

                        ' Item takes the credit-loop index after any step back. It is raised by
                        ' one only when that index equals the number of debit rows.
                        If intReportItem = dsrRma.Tables("GLdabit").Rows.Count Then

                            ' Item is the loop index. For example, with 4 debit rows, a pass whose
                            ' index is 4 gets Item 5, and any other pass gets its index.
                            drTRemain("Item") = intReportItem + 1
                        Else
                            drTRemain("Item") = intReportItem
                        End If

                        ' The line is added after both sides are filled.
                        dsreport.Tables("GL").Rows.Add(drTRemain)
                    Next intReportItem
                End If

                If mChkprintdata = "P" Then
                    ' Only the final report table is checked.
                    If dsreport.Tables("GL").Rows.Count = 0 Then
                        Cursor.Current = Cursors.Default
                        MessageBox.Show(mNotFoundMsg, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        myConn.Close()
                        Exit Sub
                    End If
                End If

                ' The side-by-side balance sheet loads its own template.
                mrtName = myReportPath & "\" & "Rep_repblmoneyaccount.mrt"
                'generate report
                mySelectQuery.ScriptLanguage = Stimulsoft.Report.StiReportLanguageType.VB
                mySelectQuery.Load(mrtName)
                mySelectQuery.Compile()
                ' This layout sets no "Condition" value, so the template gets only the names set
                ' here.
                mySelectQuery("Companyname") = myCompanyName
                mySelectQuery("Companytel") = myCompanyTel
                mySelectQuery("Printname") = myUserName
                mySelectQuery("Daybegin") = myDatebegin
                mySelectQuery("Dayend") = TxtEndday.DateTime.Date
                ' Only dsreport is registered, and the helper tables in dsrRma are not passed to
                ' the template.
                mySelectQuery.RegData(dsreport)
                If mChkprintdata = "P" Then
                    mySelectQuery.Show()
                Else
                    mySelectQuery.Design()
                End If

            End If
            If RadioButton4.Checked = True Then
                ' This query only supplies the single-list columns Amount, Sumamount and Type. The
                ' rows are built in code.
                Sql = "Select Item,Acccode,Accdes,Accgroup,Dabit As Amount,Dabit As Sumamount,Accgroup As Type"
                ' Amount holds detail figures and Sumamount holds total figures. Type carries each
                ' line's type to the template.
                Sql = Sql & " From GL Where Acccode = 'XXXXBLANKXXXX' "
                ''--------------------------------------------------------------------------------------
                Dim dsreport As New DataSet
                Select Case myDatabasetype
                    Case 0
                        myAdapter = New OleDb.OleDbDataAdapter
                        myAdapter.SelectCommand = New OleDb.OleDbCommand(Sql, myConn)
                    Case 1
                        myAdapter = New SqlClient.SqlDataAdapter
                        myAdapter.SelectCommand = New SqlClient.SqlCommand(Sql, myConn)
                    Case 2
                        myAdapter = New MySql.Data.MySqlClient.MySqlDataAdapter
                        myAdapter.SelectCommand = New MySql.Data.MySqlClient.MySqlCommand(Sql, myConn)
                End Select
                ' The empty "GL" table receives the single-list lines.
                myAdapter.Fill(dsReport, "GL")

                Sql = "Select Acccode,Accdes,Accgroup From Acccode "
                ' The selection is the same as the side-by-side balance sheet: groups 1, 2 and 3
                ' at level myLevelcalc, ordered by code.
                Sql = Sql & " Where Acclevel= " & myLevelcalc & " And (Accgroup = '1' Or Accgroup = '2' Or Accgroup = '3') Order by Acccode"

                Select Case myDatabasetype
                    Case 0
                        myAdapter = New OleDb.OleDbDataAdapter
                        myAdapter.SelectCommand = New OleDb.OleDbCommand(Sql, myConn)
                    Case 1
                        myAdapter = New SqlClient.SqlDataAdapter
                        myAdapter.SelectCommand = New SqlClient.SqlCommand(Sql, myConn)
                    Case 2
                        myAdapter = New MySql.Data.MySqlClient.MySqlDataAdapter
                        myAdapter.SelectCommand = New MySql.Data.MySqlClient.MySqlCommand(Sql, myConn)
                End Select
                Dim dsrep2 As New DataSet
                ' dsrep2 holds this layout's helper tables.
                myAdapter.Fill(dsrep2, "Acccode")

                Sql = "Select Acccode,Accdes,Accgroup,Dabit,Credit From GL "
                Sql = Sql & " Where Acccode = 'XXXXBLANKXXXX' "
                Select Case myDatabasetype
                    Case 0
                        myAdapter = New OleDb.OleDbDataAdapter
                        myAdapter.SelectCommand = New OleDb.OleDbCommand(Sql, myConn)
                    Case 1
                        myAdapter = New SqlClient.SqlDataAdapter
                        myAdapter.SelectCommand = New SqlClient.SqlCommand(Sql, myConn)
                    Case 2
                        myAdapter = New MySql.Data.MySqlClient.MySqlDataAdapter
                        myAdapter.SelectCommand = New MySql.Data.MySqlClient.MySqlCommand(Sql, myConn)
                End Select
                ' GLAcccode gets one row for each non-zero net balance, plus the 9999 result row.
                myAdapter.Fill(dsrep2, "GLAcccode")

                ' Both side totals start at zero before the balance loop.
                mTotalamountBegin1sub = 0
                mTotalamountBegin3sub = 0

                ' Each account gets one sum query over the chosen date range.
                For intReportItem As Integer = 0 To dsrep2.Tables("Acccode").Rows.Count - 1
                    Sql = "Select Sum(Dabit) As mDabit,Sum(Credit) As mCredit From GL "
                    Sql = Sql & " Where Days Between " & SeekDate(myDatebegin) & " "
                    Sql = Sql & " And " & SeekDate(TxtEndday.DateTime()) & " "
                    Sql = Sql & " And Acccode Like '" & Replace(dsrep2.Tables("Acccode").Rows(intReportItem)("Acccode").ToString(), "'", "''") & "%'"
                    Sql = Sql & " And Beginacc <> 'C'"

                    With myCmd
                        .CommandType = CommandType.Text
                        .CommandText = Sql
                        .Connection = myConn
                        mySqldr = .ExecuteReader
                    End With
                    mySqldr.Read()
                    If mySqldr.HasRows = True Then
                        If IsDBNull(mySqldr.Item("mDabit")) = False Then
                            mTotalamountBegin1 = mTotalamountBegin1 + mySqldr.Item("mDabit")
                        End If
                        If IsDBNull(mySqldr.Item("mCredit")) = False Then
                            mTotalamountBegin2 = mTotalamountBegin2 + mySqldr.Item("mCredit")
                        End If
                        If mTotalamountBegin1 > mTotalamountBegin2 Then
                            drTRemain = dsrep2.Tables("GLAcccode").NewRow()
                            drTRemain("Acccode") = dsrep2.Tables("Acccode").Rows(intReportItem)("Acccode")
                            drTRemain("Accdes") = dsrep2.Tables("Acccode").Rows(intReportItem)("Accdes")
                            drTRemain("Accgroup") = dsrep2.Tables("Acccode").Rows(intReportItem)("Accgroup")
                            ' Only one side is non-zero on each row, as in the side-by-side
                            ' layout.
                            drTRemain("Dabit") = Math.Round(mTotalamountBegin1 - mTotalamountBegin2, 2)
                            drTRemain("Credit") = 0
                            mTotalamountBegin1sub = mTotalamountBegin1sub + Math.Round(mTotalamountBegin1 - mTotalamountBegin2, 2)
                            dsrep2.Tables("GLAcccode").Rows.Add(drTRemain)
                        ElseIf mTotalamountBegin1 < mTotalamountBegin2 Then
                            drTRemain = dsrep2.Tables("GLAcccode").NewRow()
                            drTRemain("Acccode") = dsrep2.Tables("Acccode").Rows(intReportItem)("Acccode")
                            drTRemain("Accdes") = dsrep2.Tables("Acccode").Rows(intReportItem)("Accdes")
                            drTRemain("Accgroup") = dsrep2.Tables("Acccode").Rows(intReportItem)("Accgroup")
                            drTRemain("Dabit") = 0
                            drTRemain("Credit") = Math.Round(mTotalamountBegin2 - mTotalamountBegin1, 2)
                            mTotalamountBegin3sub = mTotalamountBegin3sub + Math.Round(mTotalamountBegin2 - mTotalamountBegin1, 2)
                            dsrep2.Tables("GLAcccode").Rows.Add(drTRemain)
                        ElseIf mTotalamountBegin1 = mTotalamountBegin2 Then
                        End If
                    End If
                    mySqldr.Close()

                    ' Both per-account sums are cleared for the next account.
                    mTotalamountBegin1 = 0
                    mTotalamountBegin2 = 0
                Next intReportItem
                ' The result row and decProfitLoss follow the same rules as in the side-by-side
                ' layout.
                decProfitLoss = "YES"
                If mTotalamountBegin1sub <> 0 Or mTotalamountBegin3sub <> 0 Then
                    If mTotalamountBegin1sub > mTotalamountBegin3sub Then
                        drTRemain = dsrep2.Tables("GLAcccode").NewRow()
                        drTRemain("Acccode") = "9999"
                        drTRemain("Accdes") = mProfit
                        ' Group "3" with code 9999 sends this row through the 9999 branch below.
                        drTRemain("Accgroup") = "3"
                        drTRemain("Dabit") = mTotalamountBegin1sub
                        drTRemain("Credit") = mTotalamountBegin3sub
                        dsrep2.Tables("GLAcccode").Rows.Add(drTRemain)
                    ElseIf mTotalamountBegin1sub < mTotalamountBegin3sub Then
                        drTRemain = dsrep2.Tables("GLAcccode").NewRow()
                        drTRemain("Acccode") = "9999"
                        drTRemain("Accdes") = mLoss
                        drTRemain("Accgroup") = "3"
                        drTRemain("Dabit") = mTotalamountBegin1sub
                        drTRemain("Credit") = mTotalamountBegin3sub
                        dsrep2.Tables("GLAcccode").Rows.Add(drTRemain)
                    Else
                        decProfitLoss = "NO"
                    End If
                End If

                Sql = "Select Item,Acccode,Accdes,Accgroup,Dabit,Credit,Accgroup As mType From GL "
                Sql = Sql & " Where Acccode = 'XXXXBLANKXXXX' "
                Select Case myDatabasetype
                    Case 0
                        myAdapter = New OleDb.OleDbDataAdapter
                        myAdapter.SelectCommand = New OleDb.OleDbCommand(Sql, myConn)
                    Case 1
                        myAdapter = New SqlClient.SqlDataAdapter
                        myAdapter.SelectCommand = New SqlClient.SqlCommand(Sql, myConn)
                    Case 2
                        myAdapter = New MySql.Data.MySqlClient.MySqlDataAdapter
                        myAdapter.SelectCommand = New MySql.Data.MySqlClient.MySqlCommand(Sql, myConn)
                End Select
                ' GLmain is a single list that holds rows of every group, in the order they are
                ' built below.
                myAdapter.Fill(dsrep2, "GLmain")
                intMrepacc1Begin = 1
                intMrepacc2Begin = 1
                ' This works the same way as the side-by-side balance sheet, except that groups 1,
                ' 2 and 3 all go into the single list GLmain. They share one Item counter,
                ' intMrepacc1Begin.
                For intReportItem As Integer = 0 To dsrep2.Tables("GLAcccode").Rows.Count - 1
                    ' The link flags and linked code are reset for every account.
                    blnMargin = "N"
                    blnAdditionmargin = "N"
                    strBegin1Item = ""
                    ' Rows whose rounded net is zero are skipped.
                    If dsrep2.Tables("GLAcccode").Rows(intReportItem)("Dabit") <> dsrep2.Tables("GLAcccode").Rows(intReportItem)("Credit") Then
                        If dsrep2.Tables("GLAcccode").Rows(intReportItem)("Accgroup") = "1" Then

                            Sql = "Select * From Depreciation "
                            ' Only the first Depreciation row for this source code is read.
                            Sql = Sql & " Where Srcacccode = '" & Replace(dsrep2.Tables("GLAcccode").Rows(intReportItem)("Acccode").ToString(), "'", "''") & "' "
                            With myCmd
                                .CommandType = CommandType.Text
                                .CommandText = Sql
                                .Connection = myConn
                                mySqldr = .ExecuteReader
                            End With
                            mySqldr.Read()
                            If mySqldr.HasRows = True Then
                                blnMargin = "Y"
                                ' The Desacccode is kept to find the linked account's computed
                                ' balance.
                                strBegin1Item = mySqldr.Item("Desacccode")
                            End If
                            mySqldr.Close()

                            Sql = "Select * From Depreciation "
                            ' An account that is itself a Desacccode takes neither branch below
                            ' and appears only beside its source.
                            Sql = Sql & " Where Desacccode = '" & Replace(dsrep2.Tables("GLAcccode").Rows(intReportItem)("Acccode").ToString(), "'", "''") & "' "
                            With myCmd
                                .CommandType = CommandType.Text
                                .CommandText = Sql
                                .Connection = myConn
                                mySqldr = .ExecuteReader
                            End With
                            mySqldr.Read()

                            If mySqldr.HasRows = True Then
                                blnAdditionmargin = "Y"
                            End If
                            mySqldr.Close()
                            If blnMargin = "N" And blnAdditionmargin = "N" Then
                                ' An unlinked group-1 account is listed as type 0 with its net
                                ' debit.
                                drTRemain = dsrep2.Tables("GLmain").NewRow()
                                drTRemain("Item") = intMrepacc1Begin
                                drTRemain("Acccode") = dsrep2.Tables("GLAcccode").Rows(intReportItem)("Acccode")
                                drTRemain("Accdes") = dsrep2.Tables("GLAcccode").Rows(intReportItem)("Accdes")
                                drTRemain("Accgroup") = dsrep2.Tables("GLAcccode").Rows(intReportItem)("Accgroup")
                                drTRemain("Dabit") = Math.Round(dsrep2.Tables("GLAcccode").Rows(intReportItem)("Dabit") - dsrep2.Tables("GLAcccode").Rows(intReportItem)("Credit"), 2)
                                drTRemain("Credit") = 0
                                drTRemain("mType") = 0
                                dsrep2.Tables("GLmain").Rows.Add(drTRemain)
                            ElseIf blnMargin = "Y" And blnAdditionmargin = "N" Then

                                strMarginFound = "YES"

                                For intBegin1ItemCount As Integer = 0 To dsrep2.Tables("GLAcccode").Rows.Count - 1
                                    If dsrep2.Tables("GLAcccode").Rows(intBegin1ItemCount)("Acccode") = strBegin1Item Then
                                        If dsrep2.Tables("GLAcccode").Rows(intBegin1ItemCount)("Credit") <> dsrep2.Tables("GLAcccode").Rows(intBegin1ItemCount)("Dabit") Then

                                            drTRemain = dsrep2.Tables("GLmain").NewRow()
                                            drTRemain("Item") = intMrepacc1Begin
                                            drTRemain("Acccode") = dsrep2.Tables("GLAcccode").Rows(intReportItem)("Acccode")
                                            drTRemain("Accdes") = dsrep2.Tables("GLAcccode").Rows(intReportItem)("Accdes")
                                            drTRemain("Accgroup") = dsrep2.Tables("GLAcccode").Rows(intReportItem)("Accgroup")
                                            drTRemain("Dabit") = Math.Round(dsrep2.Tables("GLAcccode").Rows(intReportItem)("Dabit") - dsrep2.Tables("GLAcccode").Rows(intReportItem)("Credit"), 2)
                                            drTRemain("Credit") = 0
                                            drTRemain("mType") = 1
                                            dsrep2.Tables("GLmain").Rows.Add(drTRemain)
                                            ' The counter steps on so the linked row gets the next
                                            ' number.
                                            intMrepacc1Begin = intMrepacc1Begin + 1

                                            drTRemain = dsrep2.Tables("GLmain").NewRow()
                                            drTRemain("Item") = intMrepacc1Begin
                                            drTRemain("Acccode") = dsrep2.Tables("GLAcccode").Rows(intBegin1ItemCount)("Acccode")
                                            drTRemain("Accdes") = dsrep2.Tables("GLAcccode").Rows(intBegin1ItemCount)("Accdes")
                                            drTRemain("Accgroup") = dsrep2.Tables("GLAcccode").Rows(intBegin1ItemCount)("Accgroup")
                                            ' The linked account's credit minus debit is stored as
                                            ' type 3, to be subtracted from the source.
                                            drTRemain("Dabit") = Math.Round(dsrep2.Tables("GLAcccode").Rows(intBegin1ItemCount)("Credit") - dsrep2.Tables("GLAcccode").Rows(intBegin1ItemCount)("Dabit"), 2)
                                            drTRemain("Credit") = 0
                                            drTRemain("mType") = 3
                                            dsrep2.Tables("GLmain").Rows.Add(drTRemain)
                                            strMarginFound = "YES"
                                            Exit For
                                        End If
                                    Else
                                        strMarginFound = "NO"
                                    End If

                                Next intBegin1ItemCount
                                ' If no match was found, the source account is listed alone as
                                ' type 0.
                                If strMarginFound = "NO" Then
                                    drTRemain = dsrep2.Tables("GLmain").NewRow()
                                    drTRemain("Item") = intMrepacc1Begin
                                    drTRemain("Acccode") = dsrep2.Tables("GLAcccode").Rows(intReportItem)("Acccode")
                                    drTRemain("Accdes") = dsrep2.Tables("GLAcccode").Rows(intReportItem)("Accdes")
                                    drTRemain("Accgroup") = dsrep2.Tables("GLAcccode").Rows(intReportItem)("Accgroup")
                                    drTRemain("Dabit") = Math.Round(dsrep2.Tables("GLAcccode").Rows(intReportItem)("Dabit") - dsrep2.Tables("GLAcccode").Rows(intReportItem)("Credit"), 2)
                                    drTRemain("Credit") = 0
                                    drTRemain("mType") = 0
                                    dsrep2.Tables("GLmain").Rows.Add(drTRemain)
                                End If
                            End If
                            ' The shared counter advances once per group-1 account handled in this
                            ' branch.
                            intMrepacc1Begin = intMrepacc1Begin + 1

                        ElseIf dsrep2.Tables("GLAcccode").Rows(intReportItem)("Accgroup") = "2" Then

                            ' Group-2 rows use the same counter as group 1, so numbering runs on
                            ' through the whole list.
                            drTRemain = dsrep2.Tables("GLmain").NewRow()
                            drTRemain("Item") = intMrepacc1Begin
                            drTRemain("Acccode") = dsrep2.Tables("GLAcccode").Rows(intReportItem)("Acccode")
                            drTRemain("Accdes") = dsrep2.Tables("GLAcccode").Rows(intReportItem)("Accdes")
                            drTRemain("Accgroup") = dsrep2.Tables("GLAcccode").Rows(intReportItem)("Accgroup")
                            drTRemain("Dabit") = 0
                            drTRemain("Credit") = Math.Round(dsrep2.Tables("GLAcccode").Rows(intReportItem)("Credit") - dsrep2.Tables("GLAcccode").Rows(intReportItem)("Dabit"), 2)
                            drTRemain("mType") = 0
                            dsrep2.Tables("GLmain").Rows.Add(drTRemain)
                            intMrepacc1Begin = intMrepacc1Begin + 1

                        ElseIf dsrep2.Tables("GLAcccode").Rows(intReportItem)("Accgroup") = "3" And myDrawingacc <> dsrep2.Tables("GLAcccode").Rows(intReportItem)("Acccode") Then
                            ' Code 9999 marks the result row, which is handled as the closing row
                            ' of the group-3 subtotal.
                            If dsrep2.Tables("GLAcccode").Rows(intReportItem)("Acccode") <> "9999" Then
                                drTRemain = dsrep2.Tables("GLmain").NewRow()
                                drTRemain("Item") = intMrepacc1Begin
                                drTRemain("Acccode") = dsrep2.Tables("GLAcccode").Rows(intReportItem)("Acccode")
                                drTRemain("Accdes") = dsrep2.Tables("GLAcccode").Rows(intReportItem)("Accdes")
                                drTRemain("Accgroup") = dsrep2.Tables("GLAcccode").Rows(intReportItem)("Accgroup")
                                drTRemain("Dabit") = 0
                                drTRemain("Credit") = Math.Round(dsrep2.Tables("GLAcccode").Rows(intReportItem)("Credit") - dsrep2.Tables("GLAcccode").Rows(intReportItem)("Dabit"), 2)
                                If decProfitLoss = "YES" Then
                                    drTRemain("mType") = 1
                                Else
                                    drTRemain("mType") = 0
                                End If
                                dsrep2.Tables("GLmain").Rows.Add(drTRemain)
                                intMrepacc1Begin = intMrepacc1Begin + 1
                            Else
                                If mTotalamountBegin1sub > mTotalamountBegin3sub Then
                                    drTRemain = dsrep2.Tables("GLmain").NewRow()
                                    drTRemain("Item") = intMrepacc1Begin
                                    drTRemain("Acccode") = dsrep2.Tables("GLAcccode").Rows(intReportItem)("Acccode")
                                    drTRemain("Accdes") = dsrep2.Tables("GLAcccode").Rows(intReportItem)("Accdes")
                                    drTRemain("Accgroup") = dsrep2.Tables("GLAcccode").Rows(intReportItem)("Accgroup")
                                    drTRemain("Dabit") = 0
                                    ' In the profit case, Dabit minus Credit of the result row
                                    ' gives a positive amount, and type 2 adds it.
                                    drTRemain("Credit") = Math.Round(dsrep2.Tables("GLAcccode").Rows(intReportItem)("Dabit") - dsrep2.Tables("GLAcccode").Rows(intReportItem)("Credit"), 2)
                                    drTRemain("mType") = 2
                                    dsrep2.Tables("GLmain").Rows.Add(drTRemain)
                                    intMrepacc1Begin = intMrepacc1Begin + 1
                                Else
                                    drTRemain = dsrep2.Tables("GLmain").NewRow()
                                    drTRemain("Item") = intMrepacc1Begin
                                    drTRemain("Acccode") = dsrep2.Tables("GLAcccode").Rows(intReportItem)("Acccode")
                                    drTRemain("Accdes") = dsrep2.Tables("GLAcccode").Rows(intReportItem)("Accdes")
                                    drTRemain("Accgroup") = dsrep2.Tables("GLAcccode").Rows(intReportItem)("Accgroup")
                                    drTRemain("Dabit") = 0
                                    ' In the loss case, Credit minus Dabit gives a positive
                                    ' amount, and type 3 subtracts it.
                                    drTRemain("Credit") = Math.Round(dsrep2.Tables("GLAcccode").Rows(intReportItem)("Credit") - dsrep2.Tables("GLAcccode").Rows(intReportItem)("Dabit"), 2)
                                    drTRemain("mType") = 3
                                    dsrep2.Tables("GLmain").Rows.Add(drTRemain)
                                    intMrepacc1Begin = intMrepacc1Begin + 1
                                End If
                            End If
                        End If
                    End If

                Next intReportItem
                ' Drawings are appended last, after every other row of GLmain.
                If myDrawingacc.Length > 0 Then
                    For intReportItem As Integer = 0 To dsrep2.Tables("GLAcccode").Rows.Count - 1
                        If myDrawingacc = dsrep2.Tables("GLAcccode").Rows(intReportItem)("Acccode") Then
                            If dsrep2.Tables("GLAcccode").Rows(intReportItem)("Dabit") <> dsrep2.Tables("GLAcccode").Rows(intReportItem)("Credit") Then
                                drTRemain = dsrep2.Tables("GLmain").NewRow()
                                drTRemain("Item") = intMrepacc1Begin
                                drTRemain("Acccode") = dsrep2.Tables("GLAcccode").Rows(intReportItem)("Acccode")
                                drTRemain("Accdes") = dsrep2.Tables("GLAcccode").Rows(intReportItem)("Accdes")
                                drTRemain("Accgroup") = dsrep2.Tables("GLAcccode").Rows(intReportItem)("Accgroup")
                                drTRemain("Dabit") = 0
                                drTRemain("Credit") = Math.Round(dsrep2.Tables("GLAcccode").Rows(intReportItem)("Dabit") - dsrep2.Tables("GLAcccode").Rows(intReportItem)("Credit"), 2)
                                ' Type 3 subtracts the drawings' net debit from the group-3
                                ' running total.
                                drTRemain("mType") = 3
                                dsrep2.Tables("GLmain").Rows.Add(drTRemain)
                                intMrepacc1Begin = intMrepacc1Begin + 1
                            End If
                        End If
                    Next intReportItem
                End If

                ' The running totals and flags are cleared before GLmain is laid out.
                mTotalamountBegin4 = 0
                mTotalamountBegin5 = 0
                blnRremain1 = False
                blnRremain2 = False
                ' Group-1 rows fill Amount and Sumamount from Dabit, using mTotalamountBegin4.
                ' Group-2 and group-3 rows fill the same columns from Credit, using
                ' mTotalamountBegin5. The type rules are the same as in the side-by-side layout.
                For intReportItem As Integer = 0 To dsrep2.Tables("GLmain").Rows.Count - 1
                    drTRemain = dsreport.Tables("GL").NewRow()
                    ' Group-1 rows do not look at the flags, so a pending subtotal waits for the
                    ' next group 2 or group 3 row.
                    If dsrep2.Tables("GLmain").Rows(intReportItem)("Accgroup") = "1" Then
                        drTRemain("Acccode") = dsrep2.Tables("GLmain").Rows(intReportItem)("Acccode")
                        drTRemain("Accdes") = dsrep2.Tables("GLmain").Rows(intReportItem)("Accdes")
                        drTRemain("Accgroup") = dsrep2.Tables("GLmain").Rows(intReportItem)("Accgroup")

                        If dsrep2.Tables("GLmain").Rows(intReportItem)("mType") = "0" Then
                            drTRemain("Amount") = 0
                            drTRemain("Sumamount") = dsrep2.Tables("GLmain").Rows(intReportItem)("Dabit")
                            drTRemain("Type") = "0"
                        ElseIf dsrep2.Tables("GLmain").Rows(intReportItem)("mType") = "1" Then
                            drTRemain("Amount") = dsrep2.Tables("GLmain").Rows(intReportItem)("Dabit")
                            drTRemain("Sumamount") = 0
                            ' Type 1 adds the row's Dabit to the group-1 running total.
                            mTotalamountBegin4 = mTotalamountBegin4 + dsrep2.Tables("GLmain").Rows(intReportItem)("Dabit")
                            drTRemain("Type") = "1"
                        ElseIf dsrep2.Tables("GLmain").Rows(intReportItem)("mType") = "2" Then
                            drTRemain("Amount") = dsrep2.Tables("GLmain").Rows(intReportItem)("Dabit")
                            drTRemain("Sumamount") = mTotalamountBegin4 + dsrep2.Tables("GLmain").Rows(intReportItem)("Dabit")
                            mTotalamountBegin4 = 0
                            drTRemain("Type") = "2"
                        ElseIf dsrep2.Tables("GLmain").Rows(intReportItem)("mType") = "3" Then
                            drTRemain("Amount") = dsrep2.Tables("GLmain").Rows(intReportItem)("Dabit")
                            ' Type 3 prints the running total minus its own amount and clears the
                            ' total. For example, 10,000 followed by 2,500 prints 7,500.
                            drTRemain("Sumamount") = mTotalamountBegin4 - dsrep2.Tables("GLmain").Rows(intReportItem)("Dabit")
                            mTotalamountBegin4 = 0
                            drTRemain("Type") = "3"
                        End If
                    End If

                    ' Group-2 and group-3 rows share the credit running total mTotalamountBegin5.
                    If dsrep2.Tables("GLmain").Rows(intReportItem)("Accgroup") = "2" Or dsrep2.Tables("GLmain").Rows(intReportItem)("Accgroup") = "3" Then
                        If blnRremain1 = False And blnRremain2 = False Then
                            drTRemain("Acccode") = dsrep2.Tables("GLmain").Rows(intReportItem)("Acccode")
                            drTRemain("Accdes") = dsrep2.Tables("GLmain").Rows(intReportItem)("Accdes")
                            drTRemain("Accgroup") = dsrep2.Tables("GLmain").Rows(intReportItem)("Accgroup")

                            If dsrep2.Tables("GLmain").Rows(intReportItem)("mType") = "0" Then
                                drTRemain("Amount") = 0
                                drTRemain("Sumamount") = dsrep2.Tables("GLmain").Rows(intReportItem)("Credit")
                                drTRemain("Type") = "0"
                            ElseIf dsrep2.Tables("GLmain").Rows(intReportItem)("mType") = "1" Then
                                drTRemain("Amount") = dsrep2.Tables("GLmain").Rows(intReportItem)("Credit")
                                drTRemain("Sumamount") = 0
                                ' For example, capital of 50,000 as type 1 adds 50,000 to the
                                ' running total.
                                mTotalamountBegin5 = mTotalamountBegin5 + dsrep2.Tables("GLmain").Rows(intReportItem)("Credit")
                                drTRemain("Type") = "1"
                            ElseIf dsrep2.Tables("GLmain").Rows(intReportItem)("mType") = "2" Then
                                drTRemain("Amount") = dsrep2.Tables("GLmain").Rows(intReportItem)("Credit")
                                drTRemain("Sumamount") = 0
                                ' On the last GLmain row, the running total goes straight into
                                ' Sumamount. On any earlier row it is carried to an inserted line
                                ' through the flags.
                                If intReportItem = dsrep2.Tables("GLmain").Rows.Count - 1 Then
                                    drTRemain("Sumamount") = mTotalamountBegin5 + dsrep2.Tables("GLmain").Rows(intReportItem)("Credit")
                                Else
                                    ' The total is carried, and the next pass inserts a line that
                                    ' shows it.
                                    mTotalamountBegin5 = mTotalamountBegin5 + dsrep2.Tables("GLmain").Rows(intReportItem)("Credit")
                                    blnRremain1 = True
                                End If
                                drTRemain("Type") = "2"
                            ElseIf dsrep2.Tables("GLmain").Rows(intReportItem)("mType") = "3" Then
                                drTRemain("Amount") = dsrep2.Tables("GLmain").Rows(intReportItem)("Credit")
                                drTRemain("Sumamount") = 0
                                If intReportItem = dsrep2.Tables("GLmain").Rows.Count - 1 Then
                                    drTRemain("Sumamount") = mTotalamountBegin5 - dsrep2.Tables("GLmain").Rows(intReportItem)("Credit")
                                Else
                                    blnRremain2 = True
                                    ' The subtraction is applied now, and the next pass shows the
                                    ' new total.
                                    mTotalamountBegin5 = mTotalamountBegin5 - dsrep2.Tables("GLmain").Rows(intReportItem)("Credit")
                                End If
                                drTRemain("Type") = "3"
                            End If

                        ElseIf blnRremain1 = True And blnRremain2 = False Then
                            ' The flag is cleared, so the revisited row is laid out normally on
                            ' the next pass.
                            blnRremain1 = False
                            drTRemain("Acccode") = ""
                            drTRemain("Accdes") = ""
                            ' The subtotal line is tagged as group 3 with blank code and
                            ' description.
                            drTRemain("Accgroup") = "3"
                            drTRemain("Amount") = mTotalamountBegin5
                            drTRemain("Sumamount") = 0
                            ' Type 0 on this line shows the running total in Amount, with
                            ' Sumamount left at 0.
                            drTRemain("Type") = 0
                            ' Stepping the counter back makes the next pass take the same GLmain
                            ' row again. This line carries the running total in Amount, tagged as
                            ' group 3.
                            intReportItem = intReportItem - 1

                        ElseIf blnRremain2 = True And blnRremain1 = False Then
                            blnRremain2 = False
                            drTRemain("Acccode") = ""
                            drTRemain("Accdes") = ""
                            drTRemain("Accgroup") = "3"
                            drTRemain("Amount") = mTotalamountBegin5
                            drTRemain("Sumamount") = 0
                            drTRemain("Type") = 0
                            ' This is the same step back as above, after a type 3 row.
                            intReportItem = intReportItem - 1

                        End If
                    End If

                    ' Item takes the GLmain index after any step back, so an inserted subtotal
                    ' line and the row revisited after it share a number.
                    If intReportItem = dsrep2.Tables("GLmain").Rows.Count Then
                        ' Item is the GLmain index after any step back, so a subtotal line and the
                        ' row revisited after it share a number.
                        drTRemain("Item") = intReportItem + 1
                    Else
                        drTRemain("Item") = intReportItem
                    End If

                    ' Every pass adds one line, including the inserted subtotal lines.
                    dsreport.Tables("GL").Rows.Add(drTRemain)
                Next intReportItem

                If mChkprintdata = "P" Then
                    ' Only the final report table is checked.
                    If dsreport.Tables("GL").Rows.Count = 0 Then
                        Cursor.Current = Cursors.Default
                        MessageBox.Show(mNotFoundMsg, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        myConn.Close()
                        Exit Sub
                    End If
                End If

                ' The single-list balance sheet loads its own template.
                mrtName = myReportPath & "\" & "Rep_repblmoneyreport.mrt"
                'generate report
                mySelectQuery.ScriptLanguage = Stimulsoft.Report.StiReportLanguageType.VB
                mySelectQuery.Load(mrtName)
                mySelectQuery.Compile()
                mySelectQuery("Companyname") = myCompanyName
                mySelectQuery("Companytel") = myCompanyTel
                mySelectQuery("Printname") = myUserName
                mySelectQuery("Daybegin") = myDatebegin
                mySelectQuery("Dayend") = TxtEndday.DateTime.Date
                ' Only dsreport is registered, and no "Condition" value is set in this layout.
                mySelectQuery.RegData(dsreport)
                If mChkprintdata = "P" Then
                    mySelectQuery.Show()
                Else
                    mySelectQuery.Design()
                End If


            End If
            ' Closing here and again in Finally does no harm, since Close on an already closed
            ' connection does nothing. Finally also runs after the early Exit Sub returns above.
            myConn.Close()

        Catch ex As Exception
            ' Any failure is only shown in a message box and is not rethrown, so the caller cannot
            ' tell whether the report was produced.
            MessageBox.Show(mErrorMsg & ex.Message, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Finally
            ' The cursor is restored on every path out of the Try, including errors and the early
            ' returns for an empty report.
            Cursor.Current = Cursors.Default
            ' Close is called again here, so the connection is closed even when an error skipped
            ' the Close calls above.
            myConn.Close()
        End Try
    End Sub

End Class
