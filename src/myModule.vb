Imports System.IO
Imports System.Globalization
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports MySql.Data.MySqlClient
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Grid

''' <summary>
''' The program's shared state and helpers. The data-access globals hold OleDb, SqlClient or MySql
''' objects, chosen by myDatabasetype (0 Access, 1 SQL Server, 2 MySQL), and are used late-bound.
''' </summary>
Public Module myModule
    ''' <summary>
    ''' Typed Object so the same late-bound calls work on the objects of whichever provider each
    ''' form assigns.
    ''' </summary>
    Public myConn As Object
    Public myCmd As Object
    Public myTr As Object
    Public mySqldr As Object
    Public myAdapter As Object
    Public myDbType As Object

    ''' <summary>
    ''' MySQL until ReadDatabaseOption sets the type read from the options file.
    ''' </summary>
    Public myDatabasetype As Integer = 2
    Public myStrConn As String = ""
    Public myReportPath As String = ""
    ' The edition flag; nothing grants an edition, so it stays empty.
    Public myVersion As String = ""
    Public myLanguage As String = "TH"
    Public myMaincurrency As String = "Baht"
    Public mySubcurrency As String = "Satang"
    Public myUserCode As String = ""
    Public myUserName As String = ""

    Public myCompanyName As String = ""
    Public myCompanySName As String = ""
    Public myCompanyBranchcode As String = ""
    Public myCompanyAddr1 As String = ""
    Public myCompanyAddr2 As String = ""
    Public myCompanyTel As String = ""
    Public myCompanyFax As String = ""
    Public myCompanyMail As String = ""
    Public myCompanyWeb As String = ""
    Public myCompanyTax As String = ""
    Public myCompanyReg As String = ""
    ''' <summary>
    ''' These keep their defaults until LoadCompany finds a Company row.
    ''' </summary>
    Public myDatebegin As Date = Today
    Public myLevelcalc As Integer = 1
    Public myDrawingacc As String = ""
    Public myProfitclose As String = ""
    Public myEquityclose As String = ""
    Public myClearText As String = "Y"
    ''' <summary>
    ''' The seek dialogs search automatically on opening when this is "Y".
    ''' </summary>
    Public mySeekauto As String = "Y"
    Public myFormcolor As String = "3"

    ''' <summary>
    ''' Carries values between forms: a seek dialog hands back its chosen key here, and Ctrl+L
    ''' passes the form name to the language editor; B and C carry the level and category that
    ''' Frm_seekaccmaincode filters on.
    ''' </summary>
    Public myFormParameterStrA As String = ""
    Public myFormParameterStrB As String = ""
    Public myFormParameterStrC As String = ""
    Public myDsEquityclose As DataSet

    ''' <summary>
    ''' The start, before the main window opens: the database settings beside the program, the
    ''' report folder and the company row.
    ''' </summary>
    Public Sub StartProgram()
        ' Must come before LoadCompany, which needs the myDatabasetype and myStrConn set here.
        ReadDatabaseOption(Application.StartupPath & "\DatabaseOption.txt")
        myReportPath = Application.StartupPath & "\Reports"
        LoadCompany()
    End Sub

    ''' <summary>
    ''' Reads the nine lines of DatabaseOption.txt (the order Frm_closeacc.ChangeData writes them):
    ''' type, folder, server, database (file) name, data file, user, Windows authentication, express
    ''' flag, password; and builds myStrConn for that type.
    ''' </summary>
    Public Sub ReadDatabaseOption(ByVal mFilename As String)
        Dim mLines() As String = File.ReadAllLines(mFilename)
        ' Pads or cuts the array to nine entries: in a six-line file, entries 6 to 8 are Nothing.
        ReDim Preserve mLines(8)
        For i As Integer = 0 To 8
            ' Appending "" turns a missing line into an empty string before it is trimmed.
            mLines(i) = Trim(mLines(i) & "")
        Next
        ' Val reads the leading number, so text that is not a number gives 0, the OleDb type.
        myDatabasetype = Val(mLines(0))
        Select Case myDatabasetype
            Case 0
                ' The Access file is the folder and file name joined by a backslash; the password
                ' goes in as the Jet database password.
                myStrConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & mLines(1) & "\" & mLines(3) & ";Jet OLEDB:Database Password=" & mLines(8)
            Case 1
                myStrConn = "Data Source=" & mLines(2) & ";Initial Catalog=" & mLines(3)
                ' Only "1" selects Windows authentication; any other value uses the user and
                ' password lines.
                If mLines(6) = "1" Then
                    myStrConn = myStrConn & ";Integrated Security=True"
                Else
                    myStrConn = myStrConn & ";User ID=" & mLines(5) & ";Password=" & mLines(8)
                End If
            Case 2
                ' With Convert Zero Datetime, a zero date is read as DateTime.MinValue instead of
                ' raising an error.
                myStrConn = "Server=" & mLines(2) & ";Database=" & mLines(3) & ";Uid=" & mLines(5) & ";Pwd=" & mLines(8) &
                            ";CharSet=utf8mb4;Convert Zero Datetime=True;SslMode=None"
        End Select
    End Sub

    ''' <summary>Loads the Company row into the company globals, as Frm_company's save sets them.</summary>
    Public Sub LoadCompany()
        Dim mTable As New DataTable
        Select Case myDatabasetype
            Case 0
                ' An adapter built from a connection string makes its own connection, which Fill
                ' opens and closes.
                Using mAdapter As New OleDbDataAdapter("Select * From Company", myStrConn)
                    mAdapter.Fill(mTable)
                End Using
            Case 1
                Using mAdapter As New SqlDataAdapter("Select * From Company", myStrConn)
                    mAdapter.Fill(mTable)
                End Using
            Case 2
                Using mAdapter As New MySqlDataAdapter("Select * From Company", myStrConn)
                    mAdapter.Fill(mTable)
                End Using
        End Select
        ' Without a Company row, every company global keeps its default.
        If mTable.Rows.Count = 0 Then Exit Sub
        With mTable.Rows(0)
            ' Each field is converted implicitly to the global's type, so each must hold a value
            ' of that type; a null cannot be converted and raises an error.
            myCompanyName = .Item("Companyname")
            myCompanySName = .Item("Companyshortname")
            myCompanyBranchcode = .Item("Companybranchcode")
            myCompanyAddr1 = .Item("Companyaddr1")
            myCompanyAddr2 = .Item("Companyaddr2")
            myCompanyTel = .Item("Companytel")
            myCompanyFax = .Item("Companyfax")
            myCompanyMail = .Item("Companymail")
            myCompanyWeb = .Item("Companyweb")
            myCompanyTax = .Item("Companytax")
            myCompanyReg = .Item("Companyreg")
            myDatebegin = .Item("Datebegin")
            myLevelcalc = .Item("Levelcalc")
            myDrawingacc = .Item("Drawingacc")
            myProfitclose = .Item("Profitclose")
            myEquityclose = .Item("Equityclose")
            myClearText = .Item("Cleartext")
            mySeekauto = .Item("Seekauto")
            myFormcolor = .Item("Formcolor")
        End With
    End Sub

    '----------------------------------------------------------
    '--------    Add/Edit mode kept in the window title   ------
    '----------------------------------------------------------
    Private Const mModeOpen As String = " ["

    ''' <summary>
    ''' Removes a trailing " [...]" before adding the new one: "Accounts [Add]" with "Edit" gives
    ''' "Accounts [Edit]", and "Accounts" gives "Accounts [Edit]".
    ''' </summary>
    Public Function SetMode(ByVal mFormtext As String, ByVal mMode As String) As String
        Dim i As Integer = mFormtext.LastIndexOf(mModeOpen)
        If i >= 0 AndAlso mFormtext.EndsWith("]") Then mFormtext = mFormtext.Substring(0, i)
        Return mFormtext & mModeOpen & mMode & "]"
    End Function

    ''' <summary>"A" in Add mode, "E" otherwise.</summary>
    Public Function ChkMode(ByVal mFormtext As String) As String
        ' Only the suffix " [Add]" counts, so a title with no mode at all is taken as Edit.
        If mFormtext.EndsWith(mModeOpen & "Add]") Then Return "A"
        Return "E"
    End Function

    ''' <summary>
    ''' A title with no mode becomes "[Add]", because ChkMode reports it as Edit.
    ''' </summary>
    Public Function SwitchMode(ByVal mFormtext As String) As String
        If ChkMode(mFormtext) = "A" Then Return SetMode(mFormtext, "Edit")
        Return SetMode(mFormtext, "Add")
    End Function

    '----------------------------------------------------------
    '--------    Dates and times for SQL   ---------------------
    '----------------------------------------------------------
    ''' <summary>The date as Gregorian yyyy-MM-dd, whatever the culture; callers quote it.</summary>
    Public Function CheckDate(ByVal mDate As Date) As String
        ' The invariant culture keeps a culture's own calendar, such as the Thai Buddhist one, out
        ' of the year.
        Return mDate.ToString("yyyy-MM-dd", CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' Doubles single quotes so the value stays inside a quoted SQL literal. Nothing and DBNull
    ''' become an empty string.
    ''' </summary>
    Public Function QuoteSql(ByVal value As Object) As String
        ' CStr turns any other value into text using the current culture.
        Dim s As String = If(value Is Nothing OrElse IsDBNull(value), "", CStr(value))
        ' O'Brien becomes O''Brien.
        s = s.Replace("'", "''")
        ' MySQL treats backslash as an escape character in string literals, so it is doubled only
        ' for that database type.
        If myDatabasetype = 2 Then s = s.Replace("\", "\\")
        Return s
    End Function

    ''' <summary>A complete date literal for the current database type.</summary>
    Public Function SeekDate(ByVal mDate As Date) As String
        ' Access takes a #MM/dd/yyyy# literal, and the other types a quoted 'yyyy-MM-dd' one.
        If myDatabasetype = 0 Then Return "#" & mDate.ToString("MM/dd/yyyy", CultureInfo.InvariantCulture) & "#"
        Return "'" & CheckDate(mDate) & "'"
    End Function

    Public Function Timenow() As Date
        Return Now
    End Function

    '----------------------------------------------------------
    '--------    The log: one row per call, in the caller's transaction
    '----------------------------------------------------------
    Private Sub SaveLog(ByVal mConn As IDbConnection, ByVal mTr As IDbTransaction, ByVal mFormtext As String, ByVal mFormname As String,
                        ByVal mKey As String, ByVal mAction As String, ByVal mDetail As String)
        ' Needs the caller's open connection; with mTr set, the log row commits or rolls back with
        ' the caller's work, and with Nothing it is written on its own.
        Using mCommand As IDbCommand = mConn.CreateCommand()
            mCommand.Transaction = mTr
            mCommand.CommandText = "Insert Into Logdata (Logdate,Usercode,Formtext,Formname,Keydata,Action,Detail) " &
                                   "Values (@Logdate,@Usercode,@Formtext,@Formname,@Keydata,@Action,@Detail)"
            ' Appending "" turns Nothing into an empty string, so no text column gets a null; the
            ' values follow the placeholder order, which OleDb binds by position.
            Dim mValues() As Object = {Now, myUserCode & "", mFormtext & "", mFormname & "", mKey & "", mAction & "", mDetail & ""}
            Dim mNames() As String = {"@Logdate", "@Usercode", "@Formtext", "@Formname", "@Keydata", "@Action", "@Detail"}
            For i As Integer = 0 To mNames.Length - 1
                ' CreateParameter gives the provider's own parameter type, so one loop serves all
                ' three databases.
                Dim mParam As IDbDataParameter = mCommand.CreateParameter()
                mParam.ParameterName = mNames(i)
                mParam.Value = mValues(i)
                mCommand.Parameters.Add(mParam)
            Next
            mCommand.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>
    ''' Each wrapper passes its typed connection and transaction to SaveLog through the common
    ''' interfaces.
    ''' </summary>
    Public Sub SaveLogAccess(ByVal mFormtext As String, ByVal mFormname As String, ByVal mKey As String, ByVal mAction As String,
                             Optional ByVal mDetail As String = "", Optional ByVal mConn As OleDbConnection = Nothing,
                             Optional ByVal mCmd As OleDbCommand = Nothing, Optional ByVal mTr As OleDbTransaction = Nothing)
        SaveLog(mConn, mTr, mFormtext, mFormname, mKey, mAction, mDetail)
    End Sub

    Public Sub SaveLogSQLServer(ByVal mFormtext As String, ByVal mFormname As String, ByVal mKey As String, ByVal mAction As String,
                                Optional ByVal mDetail As String = "", Optional ByVal mConn As SqlConnection = Nothing,
                                Optional ByVal mCmd As SqlCommand = Nothing, Optional ByVal mTr As SqlTransaction = Nothing)
        SaveLog(mConn, mTr, mFormtext, mFormname, mKey, mAction, mDetail)
    End Sub

    Public Sub SaveLogMySQL(ByVal mFormtext As String, ByVal mFormname As String, ByVal mKey As String, ByVal mAction As String,
                            Optional ByVal mDetail As String = "", Optional ByVal mConn As MySqlConnection = Nothing,
                            Optional ByVal mCmd As MySqlCommand = Nothing, Optional ByVal mTr As MySqlTransaction = Nothing)
        SaveLog(mConn, mTr, mFormtext, mFormname, mKey, mAction, mDetail)
    End Sub

    '----------------------------------------------------------
    '--------    Amounts in words   ----------------------------
    '----------------------------------------------------------
    Private ReadOnly mThaiDigit() As String = {"ศูนย์", "หนึ่ง", "สอง", "สาม", "สี่", "ห้า", "หก", "เจ็ด", "แปด", "เก้า"}
    ''' <summary>
    ''' One entry per place in a six-digit group, the first empty for units, which is why ThaiNumber
    ''' splits numbers at a million.
    ''' </summary>
    Private ReadOnly mThaiPlace() As String = {"", "สิบ", "ร้อย", "พัน", "หมื่น", "แสน"}

    ''' <summary>A whole number in Thai words, in groups of six digits joined by ล้าน.</summary>
    Private Function ThaiNumber(ByVal mNumber As Long) As String
        ' 2,500,000 gives the words for 2, the million word, then the words for 500,000; a zero
        ' remainder adds nothing.
        If mNumber >= 1000000 Then
            Return ThaiNumber(mNumber \ 1000000) & "ล้าน" & If(mNumber Mod 1000000 = 0, "", ThaiNumber(mNumber Mod 1000000))
        End If
        Dim mDigits As String = mNumber.ToString(CultureInfo.InvariantCulture)
        Dim mText As String = ""
        For i As Integer = 0 To mDigits.Length - 1
            ' Converts the digit character to its value: '7' minus 48 gives 7.
            Dim d As Integer = AscW(mDigits(i)) - 48
            Dim p As Integer = mDigits.Length - 1 - i
            ' A zero digit adds no words, so 105 gives only the hundreds and the units.
            If d = 0 Then Continue For
            ' A 1 or 2 in the tens place and a 1 in the units place after other digits take
            ' special forms. The units check looks at the length of this group only, so in
            ' 1,000,001 the last group is "1" alone and gets the plain word for one.
            If p = 1 AndAlso d = 1 Then
                mText &= "สิบ"
            ElseIf p = 1 AndAlso d = 2 Then
                mText &= "ยี่สิบ"
            ElseIf p = 0 AndAlso d = 1 AndAlso mDigits.Length > 1 Then
                mText &= "เอ็ด"
            Else
                mText &= mThaiDigit(d) & mThaiPlace(p)
            End If
        Next
        Return mText
    End Function

    Public Function ThaiBaht(ByVal mAmount As Decimal) As String
        ' Negative amounts get the words of their absolute value with no sign; Math.Round on a
        ' Decimal rounds halves to even, so 10.005 becomes 10.00.
        mAmount = Math.Round(Math.Abs(mAmount), 2)
        Dim mBaht As Long = Decimal.Truncate(mAmount)
        ' 1234.50 gives 1234 baht and 50 satang.
        Dim mSatang As Long = (mAmount - mBaht) * 100
        Dim mText As String = ""
        If mBaht > 0 Then mText = ThaiNumber(mBaht) & "บาท"
        ' An amount with no satang ends with ถ้วน, and zero gives ศูนย์บาทถ้วน.
        If mSatang = 0 Then Return If(mBaht = 0, "ศูนย์บาท", mText) & "ถ้วน"
        ' Under one baht the baht words are left out: 0.75 gives only the words for 75 satang.
        Return mText & ThaiNumber(mSatang) & "สตางค์"
    End Function

    ''' <summary>
    ''' Index 0 is empty so a zero adds nothing, and the words run to 19 because the teens are
    ''' single words.
    ''' </summary>
    Private ReadOnly mEngOnes() As String = {"", "One", "Two", "Three", "Four", "Five", "Six", "Seven", "Eight", "Nine", "Ten",
        "Eleven", "Twelve", "Thirteen", "Fourteen", "Fifteen", "Sixteen", "Seventeen", "Eighteen", "Nineteen"}
    Private ReadOnly mEngTens() As String = {"", "", "Twenty", "Thirty", "Forty", "Fifty", "Sixty", "Seventy", "Eighty", "Ninety"}
    ''' <summary>
    ''' One name per group of three digits, so amounts up to one short of a quadrillion fit; a fifth
    ''' group would index past the end.
    ''' </summary>
    Private ReadOnly mEngGroups() As String = {"", " Thousand", " Million", " Billion", " Trillion"}

    Private Function EngHundreds(ByVal mNumber As Integer) As String
        Dim mText As String = ""
        ' 345 gives "Three Hundred", then 45 adds " Forty-Five".
        If mNumber >= 100 Then mText = mEngOnes(mNumber \ 100) & " Hundred"
        mNumber = mNumber Mod 100
        If mNumber = 0 Then Return mText
        If mText.Length > 0 Then mText &= " "
        If mNumber < 20 Then Return mText & mEngOnes(mNumber)
        Return mText & mEngTens(mNumber \ 10) & If(mNumber Mod 10 > 0, "-" & mEngOnes(mNumber Mod 10), "")
    End Function

    Private Function EngNumber(ByVal mNumber As Long) As String
        If mNumber = 0 Then Return "Zero"
        Dim mText As String = ""
        Dim g As Integer = 0
        Do While mNumber > 0
            Dim mPart As Integer = mNumber Mod 1000
            ' Groups are built from the lowest up, each put in front of the text so far, and empty
            ' groups are skipped: 1,000,005 gives "One Million Five".
            If mPart > 0 Then mText = EngHundreds(mPart) & mEngGroups(g) & If(mText.Length > 0, " " & mText, "")
            mNumber \= 1000
            g += 1
        Loop
        Return mText
    End Function

    Public Function EngBaht(ByVal mAmount As Decimal, ByVal mMain As String, ByVal mSub As String) As String
        mAmount = Math.Round(Math.Abs(mAmount), 2)
        Dim mWhole As Long = Decimal.Truncate(mAmount)
        ' 12.50 with "Baht" and "Satang" gives "Twelve Baht and Fifty Satang"; 0.50 gives "Zero
        ' Baht and Fifty Satang".
        Dim mCents As Long = (mAmount - mWhole) * 100
        If mCents = 0 Then Return EngNumber(mWhole) & " " & mMain & " Only"
        Return EngNumber(mWhole) & " " & mMain & " and " & EngNumber(mCents) & " " & mSub
    End Function

    '----------------------------------------------------------
    '--------    Language files: Language\<form name>.ns beside the program
    '----------------------------------------------------------
    ' One line per text: a tag, the control's name, then the text (which may hold commas). CMB
    ' lines carry the item's position before its text, since the forms empty their lists first.
    ' MSG lines (MSG,<key>,<text>) are the user's own: each form's SetLanguage names its keys.

    Private Function LanguageFile(ByVal frm As Form) As String
        Return Path.Combine(Application.StartupPath, "Language", frm.Name & ".ns")
    End Function

    ''' <summary>
    ''' Walks every nested container; a grid is skipped with all its children, since AddGridLines
    ''' writes its columns.
    ''' </summary>
    Private Sub AddControlLines(ByVal mLines As List(Of String), ByVal mParent As Control)
        For Each c As Control In mParent.Controls
            If TypeOf c Is GridControl Then Continue For
            If TypeOf c Is Label Then mLines.Add("LAB," & c.Name & "," & c.Text)
            If TypeOf c Is Button Then mLines.Add("BTN," & c.Name & "," & c.Text)
            If TypeOf c Is CheckBox Then mLines.Add("CKB," & c.Name & "," & c.Text)
            If TypeOf c Is GroupBox Then mLines.Add("GRB," & c.Name & "," & c.Text)
            If TypeOf c Is TabPage Then mLines.Add("TAB," & c.Name & "," & c.Text)
            If TypeOf c Is RadioButton Then mLines.Add("RBT," & c.Name & "," & c.Text)
            If TypeOf c Is ComboBox Then
                Dim mCombo As ComboBox = c
                For i As Integer = 0 To mCombo.Items.Count - 1
                    ' The item's position comes before its text, so ShowLangCombo can put each
                    ' text back in its place.
                    mLines.Add("CMB," & c.Name & "," & i & "," & mCombo.GetItemText(mCombo.Items(i)))
                Next
            End If
            If TypeOf c Is ToolStrip Then
                For Each mItem As ToolStripItem In CType(c, ToolStrip).Items
                    If Not TypeOf mItem Is ToolStripSeparator Then mLines.Add("TST," & mItem.Name & "," & mItem.Text)
                Next
            End If
            ' Recursing after each control reaches, for example, the controls inside each tab
            ' page.
            AddControlLines(mLines, c)
        Next
    End Sub

    Private Sub AddGridLines(ByVal mLines As List(Of String), ByVal mParent As Control, ByVal grid As GridControl)
        For Each c As Control In mParent.Controls
            Dim mGrid As GridControl = TryCast(c, GridControl)
            If mGrid Is Nothing Then
                AddGridLines(mLines, c, grid)
                Continue For
            End If
            ' The main grid is GRD; another one takes the rest of its name, GridControlGL giving GRDGL.
            Dim mTag As String = "GRD" & If(mGrid Is grid, "", mGrid.Name.Replace("GridControl", ""))
            Dim mView As GridView = TryCast(mGrid.MainView, GridView)
            ' Only grids whose main view is a GridView get column lines.
            If mView Is Nothing Then Continue For
            For Each mColumn As DevExpress.XtraGrid.Columns.GridColumn In mView.Columns
                mLines.Add(mTag & "," & mColumn.Name & "," & mColumn.Caption)
            Next
        Next
    End Sub

    ''' <summary>Writes the form's language file from its own texts when the file is missing.</summary>
    Public Sub CreateLanguageFileNoGrid(ByVal frm As Form, ByVal tab As TabControl)
        ' Passing no grid writes no GRD lines.
        CreateLanguageFileWithGrid(frm, tab, Nothing)
    End Sub

    Public Sub CreateLanguageFileWithGrid(ByVal frm As Form, ByVal tab As TabControl, ByVal grid As GridControl)
        Dim mFilename As String = LanguageFile(frm)
        ' An existing file is never overwritten, so edits made to it are kept; controls added to
        ' the form later are not added to it.
        If File.Exists(mFilename) Then Exit Sub
        Dim mLines As New List(Of String)
        mLines.Add("FRM," & frm.Name & "," & frm.Text)
        AddControlLines(mLines, frm)
        If grid IsNot Nothing Then AddGridLines(mLines, frm, grid)
        ' Makes the Language folder if it is missing, and does nothing if it exists.
        Directory.CreateDirectory(Path.GetDirectoryName(mFilename))
        ' Line breaks in a text become spaces, since each entry must stay on the one line the
        ' readers split.
        File.WriteAllLines(mFilename, mLines.ConvertAll(Function(x) x.Replace(vbCr, " ").Replace(vbLf, " ")))
    End Sub

    ''' <summary>The text of a line: every field from the given one on, commas kept.</summary>
    Private Function LineText(ByVal mWords() As String, ByVal mFirst As Integer) As String
        ' "LAB,LbName,Name, first" splits into four fields, and from field 2 on this gives "Name,
        ' first"; a line with too few fields gives "".
        If mWords.Length <= mFirst Then Return ""
        Return String.Join(",", mWords, mFirst, mWords.Length - mFirst)
    End Function

    Private Function FindControl(ByVal frm As Form, ByVal mName As String) As Control
        ' Searches every nested level and takes the first control with that name.
        Dim mFound() As Control = frm.Controls.Find(mName, True)
        Return If(mFound.Length > 0, mFound(0), Nothing)
    End Function

    Public Sub ShowLangText(ByVal frm As Form, ByVal tab As TabControl, ByVal tip As ToolTip, ByVal mWords() As String)
        Dim c As Control = FindControl(frm, mWords(1))
        ' A line whose name matches no control is ignored.
        If c IsNot Nothing Then c.Text = LineText(mWords, 2)
    End Sub

    Public Sub ShowLangRadio(ByVal frm As Form, ByVal tab As TabControl, ByVal mWords() As String)
        ShowLangText(frm, tab, Nothing, mWords)
    End Sub

    Public Sub ShowLangCombo(ByVal frm As Form, ByVal tab As TabControl, ByVal mWords() As String)
        Dim mCombo As ComboBox = TryCast(FindControl(frm, mWords(1)), ComboBox)
        If mCombo Is Nothing OrElse mWords.Length < 3 Then Exit Sub
        Dim i As Integer = Val(mWords(2))
        Dim mText As String = LineText(mWords, 3)
        If i < mCombo.Items.Count Then
            mCombo.Items(i) = mText
        Else
            mCombo.Items.Add(mText)
        End If
    End Sub

    Public Sub ShowLangForm(ByVal frm As Form, ByVal mWords() As String)
        ' The FRM line sets the title whatever name it carries.
        frm.Text = LineText(mWords, 2)
    End Sub

    Public Sub ShowLangToolStrip(ByVal frm As Form, ByVal mWords() As String)
        ShowLangToolStripIn(frm, mWords)
    End Sub

    ''' <summary>
    ''' Looks in every nested container and changes the item with that Name in each tool strip that
    ''' has one.
    ''' </summary>
    Private Sub ShowLangToolStripIn(ByVal mParent As Control, ByVal mWords() As String)
        For Each c As Control In mParent.Controls
            Dim mStrip As ToolStrip = TryCast(c, ToolStrip)
            If mStrip IsNot Nothing AndAlso mStrip.Items.ContainsKey(mWords(1)) Then mStrip.Items(mWords(1)).Text = LineText(mWords, 2)
            ShowLangToolStripIn(c, mWords)
        Next
    End Sub

    Public Sub ShowLangGrid(ByVal frm As Form, ByVal view As GridView, ByVal mWords() As String)
        ' Matches the column's Name, which SetColumns sets to the field name.
        For Each mColumn As DevExpress.XtraGrid.Columns.GridColumn In view.Columns
            If mColumn.Name = mWords(1) Then mColumn.Caption = LineText(mWords, 2)
        Next
    End Sub

    ''' <summary>
    ''' Returns only the text; the caller chooses which variable gets it by the key.
    ''' </summary>
    Public Function ShowLangMSG(ByVal mKey As String, ByVal mWords() As String) As String
        Return LineText(mWords, 2)
    End Function
End Module
