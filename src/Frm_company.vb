' Edits the single company settings record and pushes the saved values into the application's
' shared variables. On load, the form applies translations, reads the Permission row for the
' current user and this form, and then fills the controls from the first Company row. Every
' database routine rebuilds the shared myConn and myCmd for the provider chosen by myDatabasetype
' before it calls AddParam, because AddParam appends to whichever myCmd currently exists. The
' three lookup buttons open search dialogs and pass the code left in myFormParameterStrA to
' ShowAcccode, which accepts it only if that code exists in Acccode. Saving asks for confirmation,
' runs one transactional update, refreshes the globals and the ribbon colour, and then closes the
' form.
#Region "Imports"
Imports DevComponents.DotNetBar.Rendering
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports MySql.Data.MySqlClient
#End Region

Public Class Frm_company
#Region "Variables"
    ''' <summary>
    ''' Defaults to "Y", so full access stays in place when no Permission row matches the user and
    ''' form.
    ''' </summary>
    Private mCanopen As String = "Y"
    Private mCanadd As String = "Y"
    Private mFormtext As String = ""
    ''' <summary>
    ''' Prefix for every error box; a MSG,ERR line in the language file replaces it.
    ''' </summary>
    Private mErrorMsg As String = "ไม่สามารถจัดการข้อมูล เนื่องจาก "
    ''' <summary>
    ''' Confirmation text shown before saving; a MSG,ADD line in the language file replaces it.
    ''' </summary>
    Private mAddMsg As String = "ต้องการบันทึกข้อมูลนี้หรือไม่ ? "
#End Region

#Region "Handles"
    Private Sub Frm_company_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Order matters here: the caption is captured after translation, and permissions are
        ' checked before the company data is shown.
        CreateLanguageFileNoGrid(Me, Me.TabControl)
        SetLanguage()
        mFormtext = Me.Text
        CleckPermission()
        ShowCompany()
    End Sub

    Private Sub Frm_company_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Swallows the Enter character so it is not processed after KeyDown has already turned
        ' Enter into a Tab.
        If e.KeyChar = Chr(13) Then
            e.Handled = True
        End If
    End Sub

    Private Sub Frm_company_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter and Down move focus forward, and Up moves it back with Shift+Tab.
            SendKeys.SendWait("{Tab}")
        ElseIf e.KeyCode = Keys.Down Then
            SendKeys.SendWait("{Tab}")
        ElseIf e.KeyCode = Keys.Up Then
            SendKeys.SendWait("+{Tab}")
        ElseIf e.KeyCode = Keys.F2 Then
            SaveData()
        ElseIf e.KeyCode = Keys.F9 Then
            Me.Close()
        ElseIf e.Control And e.KeyCode = Keys.L Then
            If myVersion = "SS" Then Exit Sub
            ' The language editor reads this form's name from the shared parameter before it
            ' opens.
            myFormParameterStrA = Me.Name
            Dim mFrm_language As New Frm_language
            mFrm_language.Location = New Point(129, 101)
            mFrm_language.ShowDialog()
            mFrm_language.Dispose()
        End If
    End Sub

    Private Sub ToolStripExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripExit.Click
        Me.Close()
    End Sub

    Private Sub ToolStripSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripSave.Click
        SaveData()
    End Sub

    Private Sub BtnSeekacccode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSeekacccode.Click
        Dim mFrm_seekdrawingacc As New Frm_seekdrawingacc     'หาผังบัญชี

        mFrm_seekdrawingacc.Location = New Point(129, 101)
        ' Limits the account search to the level set in TxtLevelcalc.
        mFrm_seekdrawingacc.LbLevelcal.Text = Convert.ToInt32(TxtLevelcalc.Value)
        mFrm_seekdrawingacc.ShowDialog(Me)

        ' The chosen code is read from myFormParameterStrA after the dialog closes; blank or
        ' whitespace means nothing was picked.
        If Trim(myFormParameterStrA).Length > 0 Then
            ShowAcccode(myFormParameterStrA, "DWA")
        End If
    End Sub

    Private Sub BtnSeekprofitclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSeekprofitclose.Click
        Dim mFrm_seekowner As New Frm_seekowner     'หาเจ้าของ

        mFrm_seekowner.Location = New Point(129, 101)
        ' Opens the owner search with type "S" and validates the returned code against Acccode for
        ' the profit-closing account.
        mFrm_seekowner.Lbtype.Text = "S"
        mFrm_seekowner.ShowDialog(Me)

        If Trim(myFormParameterStrA).Length > 0 Then
            ShowAcccode(myFormParameterStrA, "PFC")
        End If
    End Sub

    Private Sub BtnSeekequityclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSeekequityclose.Click
        Dim mFrm_seekdrawingacc As New Frm_seekdrawingacc     'หาผังบัญชี

        mFrm_seekdrawingacc.Location = New Point(129, 101)
        ' Same account search as the drawing account, but the result goes into the equity-closing
        ' field.
        mFrm_seekdrawingacc.LbLevelcal.Text = Convert.ToInt32(TxtLevelcalc.Value)
        mFrm_seekdrawingacc.ShowDialog(Me)

        If Trim(myFormParameterStrA).Length > 0 Then
            ShowAcccode(myFormParameterStrA, "ETC")
        End If
    End Sub

#End Region

#Region "Procedures"
    Private Sub SetLanguage()
        Dim mFilename As String = Application.StartupPath & "\Language\" & Me.Name & ".ns"
        ' Without a language file the method returns before clearing the combos, so their
        ' design-time items remain.
        If IO.File.Exists(mFilename) = False Then Exit Sub

        ComboCleartext.Items.Clear()
        ComboSeekauto.Items.Clear()
        ComboFormcolor.Items.Clear()

        Using mStreamreader As IO.StreamReader = IO.File.OpenText(mFilename)
            Dim mText As String
            Dim mControlType As String
            Dim mArray() As String

            mText = mStreamreader.ReadLine
            Do Until mText Is Nothing
                ' Each line is comma separated, and its first field names the kind of control it
                ' translates.
                mArray = Split(mText, ",")
                mControlType = Trim(mArray(0))
                If mControlType = "LAB" Or mControlType = "BTN" Or mControlType = "CHB" _
                   Or mControlType = "TOT" Or mControlType = "GRB" Or mControlType = "TAB" Then
                    ShowLangText(Me, Me.TabControl, Me.ToolTip, mArray)
                ElseIf mControlType = "RBT" Then
                    ShowLangRadio(Me, Me.TabControl, mArray)
                ElseIf mControlType = "CMB" Then
                    ShowLangCombo(Me, Me.TabControl, mArray)
                ElseIf mControlType = "FRM" Then
                    ShowLangForm(Me, mArray)
                ElseIf mControlType = "TST" Or mControlType = "TSP" Then
                    ShowLangToolStrip(Me, mArray)
                ElseIf mControlType = "MSG" Then
                    ' MSG lines carry a key in the second field: ADD replaces the save prompt, and
                    ' ERR replaces the error prefix.
                    If mArray(1) = "ADD" Then mAddMsg = ShowLangMSG(mArray(1), mArray)
                    If mArray(1) = "ERR" Then mErrorMsg = ShowLangMSG(mArray(1), mArray)
                End If
                mText = mStreamreader.ReadLine
                ' Strings.Trim turns Nothing into an empty string, so reading stops at end of file
                ' or at the first blank line.
                If Trim(mText).Length = 0 Then Exit Do
            Loop
            mStreamreader.Close()
        End Using
    End Sub

    Private Function AddParam(ByVal ParamName As String, ByVal ParamValue As Object) As String
        Dim mParam As Object = myCmd.CreateParameter()
        mParam.ParameterName = "@" & ParamName
        mParam.Value = ParamValue
        myCmd.Parameters.Add(mParam)
        If myDatabasetype = 0 Then Return "?"
        Return "@" & ParamName
    End Function

    Private Sub CleckPermission()
        ' Each database routine builds a fresh connection and command so no parameters are left
        ' over from an earlier query.
        Select Case myDatabasetype
            Case 0
                myConn = New System.Data.OleDb.OleDbConnection
                myCmd = New System.Data.OleDb.OleDbCommand
            Case 1
                myConn = New System.Data.SqlClient.SqlConnection
                myCmd = New System.Data.SqlClient.SqlCommand
            Case 2
                myConn = New MySql.Data.MySqlClient.MySqlConnection
                myCmd = New MySql.Data.MySqlClient.MySqlCommand
        End Select

        Dim mSQl As String = ""
        Dim mStr_Form As String = Me.Name

        Try
            With myConn
                If .State = ConnectionState.Open Then .Close()
                .ConnectionString = myStrConn
                .Open()
            End With
            mSQl = "Select * From Permission Where Usercode=" & AddParam("Usercode", myUserCode) & " "
            mSQl &= "And Formname=" & AddParam("Formname", mStr_Form)

            With myCmd
                .CommandType = CommandType.Text
                .CommandText = mSQl
                .Connection = myConn
                mySqldr = .ExecuteReader
            End With
            ' Only the first matching Permission row is used; if no row exists, the "Y" defaults
            ' stand.
            mySqldr.Read()
            If mySqldr.HasRows = True Then
                ' Only "N" is acted on here; any other value, including "E", leaves the form open.
                mCanopen = mySqldr.Item("Canopen").ToString.ToUpper        'N,E,Y
                mCanadd = mySqldr.Item("Canadd").ToString.ToUpper          'N,Y
                If mCanadd = "N" Then ToolStripSave.Enabled = False
                If mCanopen = "N" Then
                    myConn.Close()
                    ' Closing is posted through BeginInvoke so it runs after Load finishes;
                    ' ShowCompany still runs first.
                    Me.BeginInvoke(New MethodInvoker(AddressOf Me.Close))
                End If
            End If
            myConn.Close()
        Catch ex As Exception
            MessageBox.Show(mErrorMsg & ex.Message, "Message", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            myConn.Close()
        End Try
    End Sub

    Private Sub ShowCompany()
        Select Case myDatabasetype
            Case 0
                myConn = New System.Data.OleDb.OleDbConnection
                myCmd = New System.Data.OleDb.OleDbCommand
            Case 1
                myConn = New System.Data.SqlClient.SqlConnection
                myCmd = New System.Data.SqlClient.SqlCommand
            Case 2
                myConn = New MySql.Data.MySqlClient.MySqlConnection
                myCmd = New MySql.Data.MySqlClient.MySqlCommand
        End Select

        Dim mSQl As String = ""

        Try
            With myConn
                If .State = ConnectionState.Open Then .Close()
                .ConnectionString = myStrConn
                .Open()
            End With
            ' Only the first row returned is shown.
            mSQl = "Select * From Company "
            With myCmd
                .CommandType = CommandType.Text
                .CommandText = mSQl
                .Connection = myConn
                mySqldr = .ExecuteReader
            End With

            mySqldr.Read()
            If mySqldr.HasRows = True Then
                ' These fields are assigned straight from the reader, so a DBNull value throws,
                ' the error box appears, and the fields after it stay unfilled.
                TxtCompanyname.Text = mySqldr.Item("Companyname")
                TxtCompanyshortname.Text = mySqldr.Item("Companyshortname")
                TxtCompanybranchcode.Text = mySqldr.Item("Companybranchcode")
                TxtCompanyaddr1.Text = mySqldr.Item("Companyaddr1")
                TxtCompanyaddr2.Text = mySqldr.Item("Companyaddr2")
                TxtCompanytel.Text = mySqldr.Item("Companytel")
                TxtCompanyfax.Text = mySqldr.Item("Companyfax")
                TxtCompanymail.Text = mySqldr.Item("Companymail")
                TxtCompanyweb.Text = mySqldr.Item("Companyweb")
                TxtCompanytax.Text = mySqldr.Item("Companytax")
                TxtCompanyreg.Text = mySqldr.Item("Companyreg")
                TxtDatebegin.DateTime = mySqldr.Item("Datebegin")
                TxtLevelcalc.Value = mySqldr.Item("Levelcalc")
                TxtDrawingacc.Text = mySqldr.Item("Drawingacc")
                TxtProfitclose.Text = mySqldr.Item("Profitclose")
                TxtEquityclose.Text = mySqldr.Item("Equityclose")

                ComboCleartext.Text = mySqldr.Item("Cleartext")
                ComboSeekauto.Text = mySqldr.Item("Seekauto")
                ' The stored colour number is one-based, so Formcolor 2 selects index 1.
                ComboFormcolor.SelectedIndex = CInt(mySqldr.Item("Formcolor")) - 1
            End If
            mySqldr.Close()
            myConn.Close()
        Catch ex As Exception
            MessageBox.Show(mErrorMsg & ex.Message, "Message", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            myConn.Close()
        End Try
    End Sub

    Private Sub SaveData()
        ' The form closes after AddData returns, including when the user answers No or the update
        ' fails.
        If mCanadd = "N" Then Exit Sub
        AddData()
        Me.Close()
    End Sub
    Private Sub AddData()
        Dim mSQl As String

        ' Checked again because AddData is reached only through SaveData but carries its own
        ' guard.
        If mCanadd = "N" Then Exit Sub
        If MessageBox.Show(mAddMsg, "Message", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub

        Select Case myDatabasetype
            Case 0
                myConn = New System.Data.OleDb.OleDbConnection
                myCmd = New System.Data.OleDb.OleDbCommand
            Case 1
                myConn = New System.Data.SqlClient.SqlConnection
                myCmd = New System.Data.SqlClient.SqlCommand
            Case 2
                myConn = New MySql.Data.MySqlClient.MySqlConnection
                myCmd = New MySql.Data.MySqlClient.MySqlCommand
        End Select

        mSQl = ""
        Try
            With myConn
                If .State = ConnectionState.Open Then .Close()
                .ConnectionString = myStrConn
                .Open()
            End With

            ' The whole update runs in one ReadCommitted transaction, so it either commits fully
            ' or is rolled back in the Catch.
            myTr = myConn.BeginTransaction(IsolationLevel.ReadCommitted)
            ' With no Where clause, the update applies to every Company row, just as ShowCompany
            ' reads only the first.
            mSQl = "Update Company Set "
            mSQl &= "Companyname=" & AddParam("Companyname", TxtCompanyname.Text) & ","
            mSQl &= "Companyshortname=" & AddParam("Companyshortname", TxtCompanyshortname.Text) & ","
            mSQl &= "Companybranchcode=" & AddParam("Companybranchcode", TxtCompanybranchcode.Text) & ","
            mSQl &= "Companyaddr1=" & AddParam("Companyaddr1", TxtCompanyaddr1.Text) & ","
            mSQl &= "Companyaddr2=" & AddParam("Companyaddr2", TxtCompanyaddr2.Text) & ","
            mSQl &= "Companytel=" & AddParam("Companytel", TxtCompanytel.Text) & ","
            mSQl &= "Companyfax=" & AddParam("Companyfax", TxtCompanyfax.Text) & ","
            mSQl &= "Companymail=" & AddParam("Companymail", TxtCompanymail.Text) & ","
            mSQl &= "Companyweb=" & AddParam("Companyweb", TxtCompanyweb.Text) & ","
            mSQl &= "Companytax=" & AddParam("Companytax", TxtCompanytax.Text) & ","
            mSQl &= "Companyreg=" & AddParam("Companyreg", TxtCompanyreg.Text) & ","
            ' The date, level, combo and colour values are written into the SQL as literals rather
            ' than placeholders, so they do not affect OleDb's positional parameter order.
            mSQl &= "Datebegin='" & CheckDate(TxtDatebegin.DateTime) & "',"
            mSQl &= "Levelcalc='" & TxtLevelcalc.Value & "',"
            mSQl &= "Drawingacc=" & AddParam("Drawingacc", TxtDrawingacc.Text) & ","
            mSQl &= "Profitclose=" & AddParam("Profitclose", TxtProfitclose.Text) & ","
            mSQl &= "Equityclose=" & AddParam("Equityclose", TxtEquityclose.Text) & ","
            mSQl &= "Cleartext='" & ComboCleartext.Text & "',"
            mSQl &= "Seekauto='" & ComboSeekauto.Text & "',"
            ' Only the first character of the combo text is stored; text beginning with "3" saves
            ' "3".
            mSQl &= "Formcolor='" & Mid(ComboFormcolor.Text, 1, 1) & "'"

            With myCmd
                .CommandType = CommandType.Text
                .CommandText = mSQl
                .Connection = myConn
                .Transaction = myTr
                .ExecuteNonQuery()
            End With
            myTr.Commit()
            ' After commit, the shared company variables are refreshed so other forms see the new
            ' values without reading the database again.
            myCompanyName = TxtCompanyname.Text
            myCompanySName = TxtCompanyshortname.Text
            myCompanyBranchcode = TxtCompanybranchcode.Text
            myCompanyAddr1 = TxtCompanyaddr1.Text
            myCompanyAddr2 = TxtCompanyaddr2.Text
            myCompanyTel = TxtCompanytel.Text
            myCompanyFax = TxtCompanyfax.Text
            myCompanyMail = TxtCompanymail.Text
            myCompanyWeb = TxtCompanyweb.Text
            myCompanyTax = TxtCompanytax.Text
            myCompanyReg = TxtCompanyreg.Text
            myDatebegin = TxtDatebegin.DateTime
            myDrawingacc = TxtDrawingacc.Text
            myProfitclose = TxtProfitclose.Text
            myEquityclose = TxtEquityclose.Text
            myLevelcalc = Convert.ToInt32(TxtLevelcalc.Value)
            myClearText = ComboCleartext.Text
            mySeekauto = ComboSeekauto.Text
            myFormcolor = Mid(ComboFormcolor.Text, 1, 1)

            myConn.Close()
            ' Colour codes map as 1 Black, 2 Silver and 3 Blue; any other first character leaves
            ' the ribbon unchanged.
            If myFormcolor = "1" Then Frm_main.MainRibbonControl.Office2007ColorTable = eOffice2007ColorScheme.Black
            If myFormcolor = "2" Then Frm_main.MainRibbonControl.Office2007ColorTable = eOffice2007ColorScheme.Silver
            If myFormcolor = "3" Then Frm_main.MainRibbonControl.Office2007ColorTable = eOffice2007ColorScheme.Blue
        Catch ex As Exception
            MessageBox.Show(mErrorMsg & ex.Message, "Message", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ' Rollback sits in its own Try because the failure may have come before
            ' BeginTransaction or after Commit, when rolling back throws.
            Try
                myTr.Rollback()
            Catch
            End Try
        Finally
            ' Finally closes the connection on every path, including after the Close already done
            ' inside the Try.
            myConn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Accepts a code only if it exists in Acccode, then writes the stored code into the field
    ''' chosen by ChkType: DWA for drawing, PFC for profit close and ETC for equity close. An
    ''' unknown code or type leaves every field unchanged.
    ''' </summary>
    Private Sub ShowAcccode(ByVal SeekCode As String, ByVal ChkType As String)
        If SeekCode.Length = 0 Then Exit Sub

        Select Case myDatabasetype
            Case 0
                myConn = New System.Data.OleDb.OleDbConnection
                myCmd = New System.Data.OleDb.OleDbCommand
            Case 1
                myConn = New System.Data.SqlClient.SqlConnection
                myCmd = New System.Data.SqlClient.SqlCommand
            Case 2
                myConn = New MySql.Data.MySqlClient.MySqlConnection
                myCmd = New MySql.Data.MySqlClient.MySqlCommand
        End Select

        Dim mSQl As String = ""

        Try
            With myConn
                If .State = ConnectionState.Open Then .Close()
                .ConnectionString = myStrConn
                .Open()
            End With
            mSQl = "Select * From Acccode Where Acccode=" & AddParam("Acccode", SeekCode)
            With myCmd
                .CommandType = CommandType.Text
                .CommandText = mSQl
                .Connection = myConn
                mySqldr = .ExecuteReader
            End With
            mySqldr.Read()
            If mySqldr.HasRows = True Then
                If ChkType = "DWA" Then
                    TxtDrawingacc.Text = mySqldr.Item("Acccode")
                ElseIf ChkType = "PFC" Then
                    TxtProfitclose.Text = mySqldr.Item("Acccode")
                ElseIf ChkType = "ETC" Then
                    TxtEquityclose.Text = mySqldr.Item("Acccode")
                End If
            End If
            mySqldr.Close()
            myConn.Close()
        Catch ex As Exception
            MessageBox.Show(mErrorMsg & ex.Message, "Message", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            myConn.Close()
        End Try
    End Sub
#End Region

End Class
