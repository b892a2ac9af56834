Imports MySql.Data.MySqlClient

Partial Public Class Frm_gj
    Inherits System.Windows.Forms.Form

#Region "Multi Language"


#End Region

#Region "Main"

    ''' <summary>
    ''' Each load step depends on the one before: the language file and grid captions are prepared
    ''' first, then texts are applied, then the title is stored, then permissions are checked, and
    ''' only then are the fields reset.
    ''' </summary>
    Private Sub Frm_gj_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CreateLanguageFileWithGrid(Me, TabControl, GridControl)

        ' The title is captured only after SetLanguage runs, so mFormtext holds the translated
        ' title, and SetMode rebuilds the Add or Edit caption from it.
        SetLanguage()
        mFormtext = Me.Text
        mFormname = Me.Text

        ' The permission check runs before ClearText, so a form closed for lack of open rights is
        ' still reset once before it goes away.
        CleckPermission()

        ClearText()
    End Sub
    Private Sub SetLanguage()
        Dim mysr As IO.StreamReader
        Dim myLine As String
        Dim myPath As String
        Dim myValue() As String
        Dim myPart As String

        ' The language file is named after the form, not its title, so every instance of this form
        ' reads the same file.
        myPath = Application.StartupPath & "\Language\" & Me.Name & ".ns"
        ' With no language file, the combos keep their designer items and all messages keep their
        ' current values.
        If Not IO.File.Exists(myPath) Then Exit Sub

        ' The combos are emptied only when a file exists, and ClearText then sets SelectedIndex 0
        ' on each, which needs at least one item to be added while the file is read.
        ComboBeginacc.Items.Clear()
        ComboPrinttype.Items.Clear()

        mysr = IO.File.OpenText(myPath)

        Try
            myLine = mysr.ReadLine
            Do Until myLine Is Nothing
                ' Each line is split on commas with no quoting, and the first field is the tag
                ' that chooses the handler; for example, "MSG,ERR,..." sets mErrorMsg.
                myValue = Split(myLine, ",")
                myPart = Trim(myValue(0))
                If myPart = "LAB" Or myPart = "BTN" Or myPart = "CKB" Or myPart = "TOT" Or myPart = "GRB" Or myPart = "TAB" Then
                    ShowLangText(Me, TabControl, ToolTip, myValue)
                End If
                If myPart = "RBT" Then ShowLangRadio(Me, TabControl, myValue)
                If myPart = "CMB" Then ShowLangCombo(Me, TabControl, myValue)
                If myPart = "FRM" Then ShowLangForm(Me, myValue)
                If myPart = "TST" Or myPart = "TSP" Then ShowLangToolStrip(Me, myValue)
                If myPart = "GRD" Then ShowLangGrid(Me, GridView, myValue)
                If myPart = "GRDGL" Then ShowLangGrid(Me, GridViewGL, myValue)
                ' For MSG lines, the second field chooses which message variable receives the
                ' text, and codes not listed here are ignored.
                If myPart = "MSG" Then

                    If myValue(1) = "ADD" Then mAddMsg = ShowLangMSG(myValue(1), myValue)
                    If myValue(1) = "EDT" Then mEditMsg = ShowLangMSG(myValue(1), myValue)
                    If myValue(1) = "DEL" Then mDeleteMsg = ShowLangMSG(myValue(1), myValue)
                    If myValue(1) = "WAN1" Then mWarningMsg1 = ShowLangMSG(myValue(1), myValue)
                    If myValue(1) = "WAN2" Then mWarningMsg2 = ShowLangMSG(myValue(1), myValue)
                    If myValue(1) = "WAN3" Then mWarningMsg3 = ShowLangMSG(myValue(1), myValue)
                    If myValue(1) = "WAN4" Then mWarningMsg4 = ShowLangMSG(myValue(1), myValue)
                    If myValue(1) = "WAN5" Then mWarningMsg5 = ShowLangMSG(myValue(1), myValue)
                    If myValue(1) = "DUP" Then mDupMsg = ShowLangMSG(myValue(1), myValue)
                    If myValue(1) = "DUPA" Then mDupaccMsg = ShowLangMSG(myValue(1), myValue)
                    If myValue(1) = "SPM" Then mSplitMsg = ShowLangMSG(myValue(1), myValue)
                    If myValue(1) = "SLM" Then mSingleaccMsg = ShowLangMSG(myValue(1), myValue)
                    If myValue(1) = "NFD" Then mNotFoundMsg = ShowLangMSG(myValue(1), myValue)
                    If myValue(1) = "ERR" Then mErrorMsg = ShowLangMSG(myValue(1), myValue)
                    If myValue(1) = "PRT" Then mPart = ShowLangMSG(myValue(1), myValue)

                End If

                myLine = mysr.ReadLine
                ' Reading stops at the first blank line as well as at end of file, so any lines
                ' after a blank line are never applied.
                If Trim(myLine).Length = 0 Then Exit Do
            Loop
            mysr.Close()

        Finally
            If Not mysr Is Nothing Then mysr.Dispose()
        End Try
    End Sub


    Private Sub CleckPermission()
        ' The three values pick matching connection and command classes; any other value leaves
        ' the earlier myConn and myCmd in place.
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

        Dim mySqlStr As String = ""
        Dim myForm As String = Me.Name
        Dim myParam As Object

        Try
            With myConn

                If .State = ConnectionState.Open Then .Close()
                .ConnectionString = myStrConn
                .Open()

            End With

            ' OleDb gets positional "?" markers, so the two parameters must be added in the same
            ' order they appear in the SQL, Usercode first and then Formname.
            mySqlStr = "Select * From Permission Where Usercode=" & If(myDatabasetype = 0, "?", "@Usercode") & " "
            mySqlStr = mySqlStr & "And Formname=" & If(myDatabasetype = 0, "?", "@Formname")
            With myCmd
                .CommandType = CommandType.Text
                .CommandText = mySqlStr
                .Connection = myConn
                .Parameters.Clear()
                myParam = .CreateParameter()
                myParam.ParameterName = "@Usercode"
                ' Appending an empty string turns a Nothing user code into empty text.
                myParam.Value = myUserCode & ""
                .Parameters.Add(myParam)
                myParam = .CreateParameter()
                myParam.ParameterName = "@Formname"
                myParam.Value = myForm
                .Parameters.Add(myParam)
                mySqldr = .ExecuteReader
            End With
            ' Read is called before HasRows; if no permission row exists, no button is disabled
            ' and the m flags keep their earlier values.
            mySqldr.Read()
            If mySqldr.HasRows = True Then
                ' Values are upper-cased, so a stored "n" is treated the same as "N".
                mCanopen = mySqldr.Item("Canopen").ToString.ToUpper
                mCanadd = mySqldr.Item("Canadd").ToString.ToUpper
                mCanedit = mySqldr.Item("Canedit").ToString.ToUpper
                mCandelete = mySqldr.Item("Candelete").ToString.ToUpper
                mCanprint = mySqldr.Item("Canprint").ToString.ToUpper
                mCandesign = mySqldr.Item("Candesign").ToString.ToUpper

                ' Save is disabled only when both add and edit are denied, matching the test at
                ' the top of SaveData.
                If mCanadd = "N" And mCanedit = "N" Then
                    ToolStripSave.Enabled = False
                End If

                If mCandelete = "N" Then
                    ToolStripDel.Enabled = False
                End If

                If mCanprint = "N" Then
                    ToolStripPrint.Enabled = False
                End If

                If mCandesign = "N" Then
                    ToolStripDesign.Enabled = False
                End If

                ' The close is posted with BeginInvoke, so it runs after the Load handler has
                ' finished and not in the middle of it.
                If mCanopen = "N" Then
                    myConn.Close()
                    Me.BeginInvoke(New MethodInvoker(AddressOf Me.Close))
                End If

            End If
            myConn.Close()
        Catch ex As Exception
            ' The error prefix comes from the ERR message in the language file; it is blank if
            ' that message was never loaded.
            MessageBox.Show(mErrorMsg & ex.Message, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            myConn.Close()
        End Try

    End Sub

    Private Sub Frm_gj_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Enter and Down both send Tab to move forward, and Up sends Shift+Tab, since "+" stands
        ' for Shift in SendKeys.
        If e.KeyCode = Keys.Enter Then
            SendKeys.SendWait("{Tab}")
        ElseIf e.KeyCode = Keys.Down Then
            SendKeys.SendWait("{Tab}")
        ElseIf e.KeyCode = Keys.Up Then
            SendKeys.SendWait("+{Tab}")
        End If

        If e.KeyCode = Keys.F2 Then SaveData()
        If e.KeyCode = Keys.F3 Then DeleteData()
        If e.KeyCode = Keys.F4 Then ClearText()
        If e.KeyCode = Keys.F5 Then PrintData("P")
        If e.KeyCode = Keys.F6 Then PrintData("D")
        If e.KeyCode = Keys.F9 Then Me.Close()
        ' F12 replaces the title with the result of SwitchMode, and SaveData later reads that
        ' title to choose between adding and editing.
        If e.KeyCode = Keys.F12 Then Me.Text = SwitchMode(Me.Text)


        ' Because "=" binds tighter than And, this checks that Ctrl is held and that the key is L.
        If e.Control And e.KeyCode = Keys.L Then
            If myVersion <> "SS" Then
                ' The language editor receives the form name through the shared
                ' myFormParameterStrA.
                myFormParameterStrA = Me.Name
                Dim frm As New Frm_language
                With frm
                    .Location = New Point(129, 101)
                    .ShowDialog()
                    .Dispose()
                End With
            End If
        End If


    End Sub

    Private Sub Frm_gj_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Enter is already turned into Tab in KeyDown, so marking its character as handled stops
        ' the focused control from also acting on it.
        If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Enter) Then
            e.Handled = True
        End If
    End Sub

    Private Sub ToolStripClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripClear.Click
        ClearText()
    End Sub

    Private Sub ClearText()
        ' mChkLoop is False for the whole reset and becomes True only after Rundoc and SetTemp
        ' have finished.
        mChkLoop = False
        ' The title goes back to Add mode, so the next save inserts a new voucher instead of
        ' editing the one last shown.
        Me.Text = SetMode(mFormtext, "Add")

        TxtID.Text = ""
        TxtDays.DateTime = Date.Now
        TxtTimes.Time = Timenow()
        TxtMapcode.Text = ""
        TxtRefdoc.Text = ""
        TxtSourcedoc.Text = ""
        TxtDescription1.Text = ""
        TxtDescription2.Text = ""
        TxtTotaldabit.Value = 0
        TxtTotalcredit.Value = 0
        ComboBeginacc.SelectedIndex = 0
        ComboPrinttype.SelectedIndex = 0

        Rundoc()
        SetTemp()
        ' The first tab is selected before focus moves, so TxtMapcode is on the visible page when
        ' it takes focus.
        TabControl.SelectedIndex = 0
        mChkLoop = True
        TxtMapcode.Focus()
    End Sub

#End Region


End Class
