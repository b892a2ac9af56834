' Lets the user find drawing-map rows by searching descriptions or codes, show them in a grid, and
' return the ID of the chosen row to the caller through the shared myFormParameterStrA slot. Load
' applies the language file, resets the inputs and clears that slot, then may search at once when
' mySeekauto is "Y". SeekData builds one query for whichever of three database kinds
' myDatabasetype selects, using the shared myConn and myAdapter. A double-click on a row writes
' its ID and closes the form, so the caller reads the slot after this form closes.
Imports System.IO
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports MySql.Data
Imports MySql.Data.MySqlClient
Imports System.math

Public Class Frm_seekmapdrawing

    ''' <summary>
    ''' Prefix for every error message box; a MSG row with ERR in the language file replaces it.
    ''' </summary>
    Dim mErrorMsg As String = "ไม่สามารถจัดการข้อมูล เนื่องจาก "

    Private Sub Frm_seekmapdrawing_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        CreateLanguageFileWithGrid(Me, TabControl, GridControl)
        SetLanguage()

        ClearText()
        ' Emptied before any search so a caller that closes without picking a row reads an empty
        ' string, not an older value.
        myFormParameterStrA = ""

        If mySeekauto = "Y" Then SeekData()

    End Sub
    ''' <summary>
    ''' Reads the per-form .ns file row by row and hands each comma-split row to the helper for its
    ''' control type in the first column; a missing file leaves the default texts.
    ''' </summary>
    Sub SetLanguage()
        Dim myfilename As String = Application.StartupPath & "\Language\" & Me.Name & ".ns"

        If Not System.IO.File.Exists(myfilename) Then
            Exit Sub
        End If

        Using myStreamReader As StreamReader = System.IO.File.OpenText(myfilename)
            Dim textstr As String
            textstr = myStreamReader.ReadLine
            Do Until textstr Is Nothing
                Dim myCols() As String = Split(textstr, ",")
                Dim controltype As String = Trim(myCols(0))

                If controltype = "LAB" Or controltype = "BTN" Or controltype = "CKB" Or controltype = "TOT" Or _
                controltype = "GRB" Or controltype = "TAB" Then
                    ShowLangText(Me, TabControl, ToolTip, myCols)
                End If
                If controltype = "RBT" Then ShowLangRadio(Me, TabControl, myCols)
                If controltype = "CMB" Then ShowLangCombo(Me, TabControl, myCols)
                If controltype = "FRM" Then ShowLangForm(Me, myCols)
                If controltype = "TST" Or controltype = "TSP" Then ShowLangToolStrip(Me, myCols)
                If controltype = "GRD" Then ShowLangGrid(Me, GridView, myCols)
                If controltype = "MSG" Then
                    If myCols(1) = "ERR" Then mErrorMsg = ShowLangMSG(myCols(1), myCols)
                End If

                textstr = myStreamReader.ReadLine
                ' Trim of Nothing gives an empty string, so this stops at end of file as well as
                ' at the first blank row.
                If Trim(textstr).Length = 0 Then Exit Do
            Loop
            myStreamReader.Close()
        End Using
    End Sub
    Private Sub ToolStripExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripExit.Click
        Me.Close()
    End Sub
    Private Sub BtnSeek_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSeek.Click
        SeekData()
    End Sub
    ''' <summary>
    ''' Any search failure, from opening the connection to filling the grid, is shown in a message
    ''' box and the connection is closed; the grid keeps its old rows.
    ''' </summary>
    Private Sub SeekData()

        Select Case myDatabasetype
            Case 0
                myConn = New OleDb.OleDbConnection
            Case 1
                myConn = New SqlClient.SqlConnection
            Case 2
                myConn = New MySqlClient.MySqlConnection
        End Select

        Dim StrCmd As String = ""
        ' Wraps the text for a contains-match, e.g. "101" becomes "%101%"; an empty box gives
        ' "%%", which matches every row with a non-null value in either column.
        Dim mySeekText As String = "%" & TxtSeek.Text & "%"
        Dim mySeekParam1 As String = "@SeekText1"
        Dim mySeekParam2 As String = "@SeekText2"
        ' OleDb binds "?" markers by position, so the two values added below fill them in order
        ' and their names are not used; the other providers bind by the @ names.
        If myDatabasetype = 0 Then
            mySeekParam1 = "?"
            mySeekParam2 = "?"
        End If
        StrCmd = "Select * From Mapdrawing Where "
        ' Option 1 searches the source and target descriptions, option 2 the source and target
        ' codes; both sort by source code.
        If RadioButton1.Checked = True Then
            StrCmd = StrCmd & " Srcaccdes Like " & mySeekParam1 & _
            "  Or Desaccdes Like " & mySeekParam2 & " Order By Srcacccode"
        End If
        If RadioButton2.Checked = True Then
            StrCmd = StrCmd & " Srcacccode Like " & mySeekParam1 & _
            "  Or Desacccode Like " & mySeekParam2 & " Order By Srcacccode"
        End If

        Try

            With myConn
                ' The shared connection may still be open from another form, so it is closed
                ' before taking the current connection string.
                If .State = ConnectionState.Open Then .Close()
                .ConnectionString = myStrConn
                .Open()
            End With

            Select Case myDatabasetype
                Case 0
                    myAdapter = New OleDb.OleDbDataAdapter
                    Dim myOleDbCmd As New OleDbCommand(StrCmd, myConn)
                    ' The same pattern goes in twice because the query tests two columns.
                    myOleDbCmd.Parameters.AddWithValue("@SeekText1", mySeekText)
                    myOleDbCmd.Parameters.AddWithValue("@SeekText2", mySeekText)
                    myAdapter.SelectCommand = myOleDbCmd
                Case 1
                    myAdapter = New SqlClient.SqlDataAdapter
                    Dim mySqlCmd As New SqlClient.SqlCommand(StrCmd, myConn)
                    mySqlCmd.Parameters.AddWithValue("@SeekText1", mySeekText)
                    mySqlCmd.Parameters.AddWithValue("@SeekText2", mySeekText)
                    myAdapter.SelectCommand = mySqlCmd
                Case 2
                    myAdapter = New MySqlClient.MySqlDataAdapter
                    Dim myMySqlCmd As New MySqlClient.MySqlCommand(StrCmd, myConn)
                    myMySqlCmd.Parameters.AddWithValue("@SeekText1", mySeekText)
                    myMySqlCmd.Parameters.AddWithValue("@SeekText2", mySeekText)
                    myAdapter.SelectCommand = myMySqlCmd
            End Select

            Dim mySet As New DataSet

            myAdapter.Fill(mySet, "Mapdrawing")
            ' The grid binds to the table filled under the name "Mapdrawing", which the ID column
            ' read on double-click comes from.
            GridControl.DataSource = mySet.Tables("Mapdrawing")
            myConn.Close()

        Catch ex As Exception
            MessageBox.Show(mErrorMsg & ex.Message, "Message", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            myConn.Close()
        End Try

    End Sub

    Private Sub ToolStripClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripClear.Click
        ClearText()
    End Sub
    Private Sub ClearText()
        TxtSeek.Text = ""
        ' Restores the description search so one of the two search options is always selected
        ' after a clear.
        RadioButton1.Checked = True
        TxtSeek.Focus()
    End Sub

    Private Sub GridView_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridView.DoubleClick
        If GridView.RowCount > 0 Then
            ' Takes the ID of the focused row; with an empty grid the slot stays as Load left it
            ' and the form still closes.
            myFormParameterStrA = GridView.GetFocusedRowCellValue("ID")
        End If
        Me.Close()
    End Sub

    Private Sub Frm_seekmapdrawing_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Enter and Down move focus forward and Up moves it back, so the search box and buttons
        ' can be used from the keyboard.
        If e.KeyCode = Keys.Enter Then
            SendKeys.SendWait("{Tab}")
        ElseIf e.KeyCode = Keys.Down Then
            SendKeys.SendWait("{Tab}")
        ElseIf e.KeyCode = Keys.Up Then
            SendKeys.SendWait("+{Tab}")
        End If
        If e.KeyCode = Keys.F4 Then ClearText()
        If e.KeyCode = Keys.F7 Then SeekData()
        If e.KeyCode = Keys.F9 Then Me.Close()
        If e.Control And e.KeyCode = Keys.L Then
            If myVersion = "NS" Then
                ' The same shared slot carries the form name to Frm_language, so it holds that
                ' name while the dialog is open and is emptied again when it closes.
                myFormParameterStrA = Me.Name
                Dim childForm As New Frm_language
                childForm.Location = New Point(129, 101)
                childForm.ShowDialog()
                childForm.Dispose()
                myFormParameterStrA = ""
            End If
        End If
    End Sub

    Private Sub Frm_seekmapdrawing_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' KeyDown has already turned Enter into a Tab, so the Enter character is marked handled
        ' here and is not passed on to the focused control.
        If e.KeyChar = ChrW(Keys.Enter) Then
            e.Handled = True
        End If
    End Sub

End Class
