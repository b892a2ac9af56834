' Runs the account-closing form: on load it builds the language file, applies translated captions
' and messages from a per-form ".ns" file, reads the user's permission row to enable toolbar
' buttons or close the form, and then resets the inputs. SetLanguage must run before mFormtext is
' captured, so that the stored base title is the translated one that ClearText and the mode
' helpers build on. CleckPermission opens a provider-specific connection chosen by myDatabasetype.
' The same value decides which database-location controls ClearText shows. Keyboard shortcuts
' route function keys to the closing, clearing, printing and mode actions.
Partial Public Class Frm_closeacc
    Inherits System.Windows.Forms.Form

    Private Sub Frm_closeacc_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CreateLanguageFileNoGrid(Me, TabControl)
        SetLanguage()
        mFormtext = Me.Text
        CleckPermission()
        ClearText()
    End Sub
#Region " Language "
    Private Sub SetLanguage()
        ' The path is the startup folder plus "\Language\" plus the form name plus ".ns", for
        ' example ...\Language\Frm_closeacc.ns. If the file is absent, the designer captions and
        ' the message fields keep their current values.
        Dim Path As String = Application.StartupPath & "\Language\" & Me.Name & ".ns"
        If System.IO.File.Exists(Path) = False Then
            Exit Sub
        End If
        Using textreader As System.IO.StreamReader = System.IO.File.OpenText(Path)
            Dim rowline As String
            Dim rowdata() As String
            Dim command As String
            rowline = textreader.ReadLine
            ComboMonth.Items.Clear()
            Do Until rowline Is Nothing
                ' Each line is comma-separated, and its first field is a command code that decides
                ' which handler receives the whole row. Rows with an unrecognised code are
                ' skipped.
                rowdata = Split(rowline, ",")
                command = Trim(rowdata(0))
                If command = "LAB" Or command = "BTN" Or command = "CKB" Or command = "TOT" Or command = "GRB" Or command = "TAB" Then
                    ShowLangText(Me, TabControl, ToolTip, rowdata)
                End If
                If command = "RBT" Then
                    ShowLangRadio(Me, TabControl, rowdata)
                End If
                If command = "CMB" Then
                    ShowLangCombo(Me, TabControl, rowdata)
                End If
                If command = "FRM" Then
                    ShowLangForm(Me, rowdata)
                End If
                If command = "TST" Or command = "TSP" Then
                    ShowLangToolStrip(Me, rowdata)
                End If
                ' MSG rows use their second field as a key, so they need at least two fields. Each
                ' key fills one message field, and a repeated key overwrites the earlier value.
                If command = "MSG" Then
                    If rowdata(1) = "ADD" Then
                        mAddMsg = ShowLangMSG(rowdata(1), rowdata)
                    End If
                    If rowdata(1) = "EDT" Then
                        mEditMsg = ShowLangMSG(rowdata(1), rowdata)
                    End If
                    If rowdata(1) = "DEL" Then
                        mDeleteMsg = ShowLangMSG(rowdata(1), rowdata)
                    End If
                    If rowdata(1) = "WAN" Then
                        mWarningMsg = ShowLangMSG(rowdata(1), rowdata)
                    End If
                    If rowdata(1) = "DUP" Then
                        mDupMsg = ShowLangMSG(rowdata(1), rowdata)
                    End If
                    If rowdata(1) = "NFD" Then
                        mNotFoundMsg = ShowLangMSG(rowdata(1), rowdata)
                    End If
                    If rowdata(1) = "ERR" Then
                        mErrorMsg = ShowLangMSG(rowdata(1), rowdata)
                    End If
                    If rowdata(1) = "CER" Then
                        mCarry = ShowLangMSG(rowdata(1), rowdata)
                    End If
                    If rowdata(1) = "BRI" Then
                        mBring = ShowLangMSG(rowdata(1), rowdata)
                    End If
                    If rowdata(1) = "INC" Then
                        mIncomeMsg = ShowLangMSG(rowdata(1), rowdata)
                    End If
                    If rowdata(1) = "EXP" Then
                        mExpenseMsg = ShowLangMSG(rowdata(1), rowdata)
                    End If
                    If rowdata(1) = "PRO" Then
                        mProfitMsg = ShowLangMSG(rowdata(1), rowdata)
                    End If
                    If rowdata(1) = "DRA" Then
                        mDrawaccMsg = ShowLangMSG(rowdata(1), rowdata)
                    End If
                    If rowdata(1) = "NPC" Then
                        mNotprofitcodeMsg = ShowLangMSG(rowdata(1), rowdata)
                    End If
                    If rowdata(1) = "NEC" Then
                        mNotEquitycloseMsg = ShowLangMSG(rowdata(1), rowdata)
                    End If
                    If rowdata(1) = "NLT" Then
                        mNotlocationMsg = ShowLangMSG(rowdata(1), rowdata)
                    End If
                    If rowdata(1) = "OPN" Then
                        mOpenaccMsg = ShowLangMSG(rowdata(1), rowdata)
                    End If
                    If rowdata(1) = "PCS" Then
                        mProcesssuccessMsg = ShowLangMSG(rowdata(1), rowdata)
                    End If
                    If rowdata(1) = "NPS" Then
                        mNotprocesssuccessMsg = ShowLangMSG(rowdata(1), rowdata)
                    End If
                    If rowdata(1) = "NMD" Then
                        mNotmapdrawingMsg = ShowLangMSG(rowdata(1), rowdata)
                    End If
                    If rowdata(1) = "SCM" Then
                        mSuccessMsg = ShowLangMSG(rowdata(1), rowdata)
                    End If
                End If
                rowline = textreader.ReadLine
                ' VB's Trim returns an empty string for Nothing, so this test ends the loop both
                ' at end of file and at the first blank or whitespace-only line. Any rows after a
                ' blank line are never applied.
                If Trim(rowline).Length = 0 Then
                    Exit Do
                End If
            Loop
            textreader.Close()
        End Using
    End Sub
#End Region
#Region " Checking Permission "
    Private Sub CleckPermission()
        ' Value 0 selects OleDb, 1 selects SQL Server and 2 selects MySQL. Any other value leaves
        ' myConn and myCmd as they already were.
        Select Case myDatabasetype
            Case 0
                myConn = New OleDb.OleDbConnection ' ADO
                myCmd = New OleDb.OleDbCommand ' ADO
            Case 1
                myConn = New SqlClient.SqlConnection ' ADO
                myCmd = New SqlClient.SqlCommand ' ADO
            Case 2
                myConn = New MySql.Data.MySqlClient.MySqlConnection ' ADO
                myCmd = New MySql.Data.MySqlClient.MySqlCommand ' ADO
        End Select
        Dim Strsql As String = ""
        Dim myFormname As String
        myFormname = Me.Name
        Try
            With myConn
                If .State = ConnectionState.Open Then .Close()
                .ConnectionString = myStrConn
                .Open()
            End With
            ' OleDb binds the "?" markers by position, so the parameters below must be added in
            ' marker order (user code, then form name). The names only matter for the
            ' named-parameter providers.
            If myDatabasetype = 0 Then
                Strsql = "Select * From Permission Where Usercode=? "
                Strsql = Strsql + "And Formname=?"
            Else
                Strsql = "Select * From Permission Where Usercode=@Usercode "
                Strsql = Strsql + "And Formname=@Formname"
            End If
            With myCmd
                .CommandType = CommandType.Text
                .CommandText = Strsql
                .Connection = myConn
                AddCommandParameter(myCmd, "@Usercode", myUserCode)
                AddCommandParameter(myCmd, "@Formname", myFormname)
                mySqldr = .ExecuteReader
                ' Parameters are cleared after execution so the shared myCmd carries no stale
                ' values into its next use.
                .Parameters.Clear()
            End With
            ' Only the first matching row is read. If there is no row, the permission fields keep
            ' their previous values and no toolbar button is disabled.
            mySqldr.Read()
            If mySqldr.HasRows = True Then
                ' Values are upper-cased so that "n" also denies. Only an exact "N" denies a
                ' right; anything else, including an empty value, allows it.
                mCanopen = mySqldr.Item("Canopen").ToString.ToUpper
                mCanadd = mySqldr.Item("Canadd").ToString.ToUpper
                mCanedit = mySqldr.Item("Canedit").ToString.ToUpper
                mCandelete = mySqldr.Item("Candelete").ToString.ToUpper
                mCanprint = mySqldr.Item("Canprint").ToString.ToUpper
                mCandesign = mySqldr.Item("Candesign").ToString.ToUpper
                ' Calc is disabled only when both adding and editing are denied.
                If mCanadd = "N" And mCanedit = "N" Then
                    ToolStripCalc.Enabled = False
                End If
                If mCanprint = "N" Then
                    ToolStripPrint.Enabled = False
                End If
                If mCandesign = "N" Then
                    ToolStripDesign.Enabled = False
                End If
                ' The form is still inside its Load handler here, so Close is posted through
                ' BeginInvoke and runs once the message loop processes it.
                If mCanopen = "N" Then
                    myConn.Close()
                    Me.BeginInvoke(New MethodInvoker(AddressOf Me.Close))
                End If
            End If
            myConn.Close()
        Catch ex As Exception
            ' The message prefix comes from the language file's ERR row, or is whatever mErrorMsg
            ' already held if that row is missing.
            MessageBox.Show(mErrorMsg & ex.Message, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            myConn.Close()
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Working through IDbCommand lets one routine add parameters for all three providers. A
    ''' Nothing value is sent as an empty string.
    ''' </summary>
    Private Sub AddCommandParameter(ByVal cmd As Object, ByVal name As String, ByVal value As Object)
        Dim dbCmd As IDbCommand = CType(cmd, IDbCommand)
        Dim prm As IDbDataParameter = dbCmd.CreateParameter()
        prm.ParameterName = name
        If value Is Nothing Then value = ""
        prm.Value = value
        dbCmd.Parameters.Add(prm)
    End Sub
#End Region
    Private Sub Frm_closeacc_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Enter and Down move focus forward by simulating Tab, and Up moves back with Shift+Tab.
        ' F5 and F6 call PrintData with "P" and "D" respectively.
        If e.KeyCode = Keys.Enter Then
            SendKeys.SendWait("{Tab}")
        ElseIf e.KeyCode = Keys.Down Then
            SendKeys.SendWait("{Tab}")
        ElseIf e.KeyCode = Keys.Up Then
            SendKeys.SendWait("+{Tab}")
        Else
            If e.KeyCode = Keys.F2 Then
                Closeacc()
            End If
            If e.KeyCode = Keys.F4 Then
                ClearText()
            End If
            If e.KeyCode = Keys.F5 Then
                PrintData("P")
            End If
            If e.KeyCode = Keys.F6 Then
                PrintData("D")
            End If
            If e.KeyCode = Keys.F9 Then
                Me.Close()
            End If
            If e.KeyCode = Keys.F12 Then
                Me.Text = SwitchMode(Me.Text) 'ChangeMode
            End If
            ' The language editor opens only when myVersion is "NS". The form name is handed over
            ' through myFormParameterStrA before the dialog is shown.
            If e.Control And e.KeyCode = Keys.L Then
                If myVersion = "NS" Then
                    myFormParameterStrA = Me.Name
                    Dim FrmLang As New Frm_language
                    FrmLang.Location = New Point(129, 101)
                    FrmLang.ShowDialog()
                    FrmLang.Dispose()
                End If
            End If
        End If
    End Sub
    Private Sub Frm_closeacc_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' The Enter character is already turned into a Tab in KeyDown, so it is marked handled
        ' here and not passed on as a keystroke.
        If e.KeyChar = Chr(13) Then
            e.Handled = True
        End If
    End Sub
    Private Sub ToolStripClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripClear.Click
        ClearText()
    End Sub
    Private Sub ClearText()
        ' The title is rebuilt from the stored base title in Add mode. ToolStripCalc_Click depends
        ' on this to allow closing.
        Me.Text = SetMode(mFormtext, "Add") 'ChangeMode
        ' The index is the month number minus one, so March selects index 2; this relies on the
        ' list starting with the first month. The year box gets the current year.
        ComboMonth.SelectedIndex = Month(System.DateTime.Now) - 1
        TxtYear.Text = Year(System.DateTime.Now)
        TxtDBName.Text = "" : TxtDBPath.Text = ""
        ProgressBar.Minimum = 0
        ProgressBar.Value = 0
        ' SQL Server (type 1) shows the location fields and fills them through
        ' SetSQLServerdatapath. MySQL (type 2) hides them. Any other type shows them with the
        ' startup folder plus "\Data".
        If myDatabasetype = 1 Then
            TxtDBPath.Visible = True : LbLocation.Visible = True : BtnOpenfile.Visible = True
            SetSQLServerdatapath()
        ElseIf myDatabasetype = 2 Then
            TxtDBPath.Visible = False : LbLocation.Visible = False : BtnOpenfile.Visible = False
        Else
            TxtDBPath.Text = Application.StartupPath & "\Data" : TxtDBPath.Visible = True : LbLocation.Visible = True : BtnOpenfile.Visible = True

        End If
        TxtDBName.Focus()
    End Sub
    Private Sub ToolStripCalc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripCalc.Click
        ' The button does nothing when adding is denied. Otherwise Closeacc runs only when ChkMode
        ' reports "A" for the current title.
        If mCanadd = "N" Then
            Exit Sub
        End If
        If ChkMode(Me.Text) = "A" Then
            Closeacc()
        End If
    End Sub
End Class
