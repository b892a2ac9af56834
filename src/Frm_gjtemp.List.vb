' Lists GJtemphead rows in GridView and shows the detail lines of the focused row in GridViewD,
' using whichever of three providers myDatabasetype selects (0 OLE DB, 1 SqlClient, 2 MySQL).
' ShowGjtemp builds the header query from ComboPostdata and the date range, binds it, and then
' binds a detail table filtered on a placeholder Acccode, so the lower grid gets its columns
' before any row is clicked. GridView_Click refills the lower grid from View_gjtemp for the
' focused ID. The edit handlers pass the focused ID to Frm_gjedit through the shared
' myFormParameterStrA and call ShowGjtemp again after the dialog closes.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports MySql.Data.MySqlClient
Partial Public Class Frm_gjtemp
    Inherits System.Windows.Forms.Form

    Public Sub ShowGjtemp()

        ' Each call replaces the shared myConn and myCmd with new objects of the selected
        ' provider. The same three-way switch is repeated for every adapter below, so adding a
        ' provider means extending each Select Case.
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
        Dim MyDs As DataSet
        Dim sqlstr As String = ""
        Try
            With myConn
                ' The connection is closed first because ADO.NET does not allow ConnectionString
                ' to change while a connection is open.
                If .State = ConnectionState.Open Then .Close()
                .ConnectionString = myStrConn
                .Open()
            End With
            ' Unchecking this box fires ChkAllTrans_CheckedChanged, and that handler writes "N"
            ' into Postdata on the rows still shown, unless index 1 is selected, before the grid
            ' is rebound.
            ChkAllTrans.Checked = False
            ' Beginacc is aliased as Status only to get a writable column; the loop after the fill
            ' overwrites every value, so Beginacc's own data is never shown.
            sqlstr = " Select GJtemphead.*,Beginacc As Status From GJtemphead "

            ' Indexes 0 and 1 filter by the date range and by the first character of the combo
            ' text, with any quote doubled; for example, a text starting with N gives Postdata
            ' ='N'. Index 2 ignores the dates and keeps only 'N' rows. Any other index adds no
            ' Where clause, so all rows are listed.
            If ComboPostdata.SelectedIndex = 0 Then
                sqlstr = sqlstr & " Where Days Between " & SeekDate(TxtBeginday.DateTime) & " And  " & SeekDate(TxtEndday.DateTime) & " "
                sqlstr = sqlstr & " And Postdata ='" & Replace(Mid(ComboPostdata.Text, 1, 1), "'", "''") & "' "

            ElseIf (ComboPostdata.SelectedIndex = 1) Then
                sqlstr = sqlstr & " Where Days Between " & SeekDate(TxtBeginday.DateTime) & " And  " & SeekDate(TxtEndday.DateTime) & " "
                sqlstr = sqlstr & " And Postdata ='" & Replace(Mid(ComboPostdata.Text, 1, 1), "'", "''") & "' "

            ElseIf (ComboPostdata.SelectedIndex = 2) Then
                sqlstr = sqlstr & " Where Postdata ='N' "
            End If
            ' Sorting by Days and then ID keeps the row order the same across the reloads that
            ' follow each edit.
            sqlstr = sqlstr & " Order by Days,ID "

            ' The adapter type must match the provider of myConn, or Fill fails when it runs the
            ' command on that connection.
            Select Case myDatabasetype
                Case 0
                    myAdapter = New OleDbDataAdapter
                    With myAdapter
                        ' This is important - don't forget
                        .SelectCommand = New OleDbCommand(sqlstr, myConn)
                    End With
                Case 1
                    myAdapter = New SqlDataAdapter
                    With myAdapter
                        ' This is important - don't forget
                        .SelectCommand = New SqlCommand(sqlstr, myConn)
                    End With
                Case 2
                    myAdapter = New MySqlDataAdapter
                    With myAdapter
                        ' This is important - don't forget
                        .SelectCommand = New MySqlCommand(sqlstr, myConn)
                    End With
            End Select
            MyDs = New DataSet
            ' Open connection and load data
            myAdapter.Fill(MyDs, "GJtemphead")
            Dim i As System.Int32
            ' Status is blanked on every row and becomes "OK" only when index 1 is selected.
            For i = 0 To MyDs.Tables("GJtemphead").Rows.Count - 1
                MyDs.Tables("GJtemphead").Rows(i)("Status") = ""
                If ComboPostdata.SelectedIndex = 1 Then
                    MyDs.Tables("GJtemphead").Rows(i)("Status") = "OK"
                End If
            Next
            'Bind to Grid

            GridControl.DataSource = MyDs.Tables("GJtemphead")

            ' Under index 1 the Postdata column is locked, so ChkAllTrans and the check editor
            ' cannot change those rows; the other filters leave it editable.
            If ComboPostdata.SelectedIndex = 1 Then
                GridView.Columns("Postdata").OptionsColumn.ReadOnly = True
            Else
                GridView.Columns("Postdata").OptionsColumn.ReadOnly = False
            End If


            '---------- Display Detail ----------
            sqlstr = "Select * From GJtempdetail Where Acccode='XXXXXBLANKXXXXX' "
            ' The placeholder Acccode normally matches nothing, so GridControlD receives the
            ' GJtempdetail schema with no rows, which clears any detail shown for the previous
            ' selection.
            Select Case myDatabasetype
                Case 0
                    myAdapter = New OleDbDataAdapter
                    With myAdapter
                        ' This is important - don't forget
                        .SelectCommand = New OleDbCommand(sqlstr, myConn)
                    End With
                Case 1
                    myAdapter = New SqlDataAdapter
                    With myAdapter
                        ' This is important - don't forget
                        .SelectCommand = New SqlCommand(sqlstr, myConn)
                    End With
                Case 2
                    myAdapter = New MySqlDataAdapter
                    With myAdapter
                        ' This is important - don't forget
                        .SelectCommand = New MySqlCommand(sqlstr, myConn)
                    End With
            End Select
            MyDs = New DataSet
            ' Open connection and load data
            myAdapter.Fill(MyDs, "GJtempdetail")
            GridControlD.DataSource = MyDs.Tables("GJtempdetail")

            ' The timer is stopped only after a successful load, because the Catch branch skips
            ' this line.
            myConn.Close()
            Timer.Stop()
        Catch myerror As Exception
            ' Both branches close the connection themselves, since there is no Finally block.
            MessageBox.Show(mErrorMsg & myerror.Message, "Message", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            myConn.Close()
        End Try

    End Sub
    Private Sub ToolStripExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripExit.Click
        Close()
    End Sub

    Private Sub GridView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GridView.Click
        ' With no rows there is no focused ID to read, so the detail query is skipped.
        If GridView.RowCount = 0 Then Exit Sub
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
        Dim MyDs As DataSet
        Dim sqlstr As String = ""
        Try
            With myConn
                If .State = ConnectionState.Open Then .Close()
                .ConnectionString = myStrConn
                .Open()
            End With
            '---------- Display Detail ----------
            sqlstr = " Select * From View_gjtemp "
            ' These filters repeat ShowGjtemp's filters and add the focused row's ID, so only that
            ' header's lines come back. CLng raises an error if the ID cell is empty or not
            ' numeric, and the Catch below reports it. With an index outside 0 to 2, only the
            ' Order by is appended and every row of the view is listed.
            If ComboPostdata.SelectedIndex = 0 Then
                sqlstr = sqlstr & " Where Days Between " & SeekDate(TxtBeginday.DateTime) & " And  " & SeekDate(TxtEndday.DateTime) & " "
                sqlstr = sqlstr & " And Postdata ='" & Replace(Mid(ComboPostdata.Text, 1, 1), "'", "''") & "' "
                sqlstr = sqlstr & " And ID=" & CLng(GridView.GetFocusedRowCellValue("ID")) & " "
            ElseIf ComboPostdata.SelectedIndex = 1 Then
                sqlstr = sqlstr & " Where Days Between " & SeekDate(TxtBeginday.DateTime) & " And  " & SeekDate(TxtEndday.DateTime) & " "
                sqlstr = sqlstr & " And Postdata ='" & Replace(Mid(ComboPostdata.Text, 1, 1), "'", "''") & "' "
                sqlstr = sqlstr & " And ID=" & CLng(GridView.GetFocusedRowCellValue("ID")) & " "
            ElseIf ComboPostdata.SelectedIndex = 2 Then
                sqlstr = sqlstr & " Where Postdata ='N' "
                sqlstr = sqlstr & " And ID=" & CLng(GridView.GetFocusedRowCellValue("ID")) & " "
            End If
            sqlstr = sqlstr & " Order by Item,Acccode "
            ' The adapter type must match the provider of myConn; this is the same switch as in
            ' ShowGjtemp.
            Select Case myDatabasetype
                Case 0
                    myAdapter = New OleDbDataAdapter
                    With myAdapter
                        ' This is important - don't forget
                        .SelectCommand = New OleDbCommand(sqlstr, myConn)
                    End With
                Case 1
                    myAdapter = New SqlDataAdapter
                    With myAdapter
                        ' This is important - don't forget
                        .SelectCommand = New SqlCommand(sqlstr, myConn)
                    End With
                Case 2
                    myAdapter = New MySqlDataAdapter
                    With myAdapter
                        ' This is important - don't forget
                        .SelectCommand = New MySqlCommand(sqlstr, myConn)
                    End With
            End Select
            MyDs = New DataSet
            ' Open connection and load data
            myAdapter.Fill(MyDs, "View_gjtemp")
            GridControlD.DataSource = MyDs.Tables("View_gjtemp")

            myConn.Close()
        Catch myerror As Exception
            MessageBox.Show(mErrorMsg & myerror.Message, "Message", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            myConn.Close()
        End Try
    End Sub

    Private Sub ChkAllTrans_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkAllTrans.CheckedChanged
        Dim i, Limit As System.Int32
        Limit = 0
        ' With an empty grid, Limit is -1 and neither loop runs.
        Limit = GridView.RowCount - 1
        ' Checking the box marks every listed row "Y". Unchecking it resets them to "N", except
        ' under index 1, where the column is read-only and the values are left unchanged.
        If ChkAllTrans.Checked = True Then
            For i = 0 To Limit
                GridView.SetRowCellValue(i, GridView.Columns("Postdata"), "Y")
            Next
        ElseIf ComboPostdata.SelectedIndex <> 1 Then
            For i = 0 To Limit
                GridView.SetRowCellValue(i, GridView.Columns("Postdata"), "N")
            Next
        End If
    End Sub
    ''' <summary>
    ''' This handler and BtnAdj_Click do the same thing, so a change to one should also be made in
    ''' the other.
    ''' </summary>
    Private Sub GridView_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GridView.DoubleClick
        If GridView.RowCount = 0 Then Exit Sub
        Dim FrmBTransBalance As Frm_gjedit
        Dim RowIndex As Integer
        RowIndex = GridView.FocusedRowHandle
        ' Rows listed under index 1 cannot be edited from here.
        If ComboPostdata.SelectedIndex = 1 Then Exit Sub
        FrmBTransBalance = New Frm_gjedit
        FrmBTransBalance.Location = New System.Drawing.Point(129, 101)
        ' Frm_gjedit reads the header ID from the shared myFormParameterStrA, so it must be set
        ' before ShowDialog.
        myFormParameterStrA = GridView.GetRowCellValue(RowIndex, GridView.Columns("ID"))
        FrmBTransBalance.ShowDialog(Me)
        FrmBTransBalance.Dispose()
        ' The reload runs whether or not anything changed in the dialog. It also unchecks
        ' ChkAllTrans and empties the detail grid.
        ShowGjtemp()
    End Sub

    Private Sub BtnAdj_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAdj.Click
        If GridView.RowCount = 0 Then Exit Sub
        Dim FrmBTransBalance As Frm_gjedit
        Dim RowIndex As Integer
        RowIndex = GridView.FocusedRowHandle

        ' Under index 1 the button does nothing, the same as a double-click.
        If ComboPostdata.SelectedIndex = 1 Then Exit Sub

        FrmBTransBalance = New Frm_gjedit
        FrmBTransBalance.Location = New System.Drawing.Point(129, 101)
        myFormParameterStrA = GridView.GetRowCellValue(RowIndex, GridView.Columns("ID"))
        FrmBTransBalance.ShowDialog(Me)
        FrmBTransBalance.Dispose()

        ' The reload refreshes the header list after the edit dialog closes.
        ShowGjtemp()
    End Sub

    Private Sub GridViewD_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GridViewD.DoubleClick
        ' Double-clicking the detail grid still edits the header focused in GridView, and the
        ' guard checks GridView's row count, not GridViewD's.
        If GridView.RowCount = 0 Then Exit Sub
        Dim FrmBTransBalance As Frm_gjedit
        Dim RowIndex As Integer
        RowIndex = GridView.FocusedRowHandle

        If ComboPostdata.SelectedIndex = 1 Then Exit Sub

        FrmBTransBalance = New Frm_gjedit
        FrmBTransBalance.Location = New System.Drawing.Point(129, 101)
        myFormParameterStrA = GridView.GetRowCellValue(RowIndex, GridView.Columns("ID"))
        FrmBTransBalance.ShowDialog(Me)
        FrmBTransBalance.Dispose()

        ShowGjtemp()
    End Sub

    ''' <summary>
    ''' Moving focus off the row and back closes the cell editor, so the checkbox value is written
    ''' into the row straight away instead of when the user leaves the row.
    ''' </summary>
    Private Sub RpChkPost_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RpChkPost.CheckedChanged
        Dim SelectRecord As Integer = 0
        SelectRecord = GridView.FocusedRowHandle
        GridView.FocusedRowHandle = -1
        GridView.FocusedRowHandle = SelectRecord
    End Sub

    ''' <summary>
    ''' Ticks do nothing; ShowGjtemp only stops the timer.
    ''' </summary>
    Private Sub Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer.Tick
    End Sub

    ''' <summary>
    ''' F2 saves, F4 clears, F9 closes the form, and F12 replaces the caption with SwitchMode's
    ''' result. Ctrl+L opens Frm_language with this form's name in myFormParameterStrA, except when
    ''' myVersion is "SS".
    ''' </summary>
    Private Sub GridView_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles GridView.KeyDown
        If e.KeyCode = Keys.F2 Then
            SaveData()
        End If
        If e.KeyCode = Keys.F4 Then
            ClearText()
        End If
        If e.KeyCode = Keys.F9 Then
            Close()
        End If
        If e.KeyCode = Keys.F12 Then
            Me.Text = SwitchMode(Me.Text)
        End If
        ' In VB, = binds tighter than And, so this reads as Control held And (KeyCode = L).
        If e.Control And e.KeyCode = Keys.L Then
            If myVersion <> "SS" Then
                myFormParameterStrA = Me.Name
                Dim FrmLanguage As New Frm_language
                FrmLanguage.Location = New System.Drawing.Point(129, 101)
                FrmLanguage.ShowDialog()
                FrmLanguage.Dispose()
            End If
        End If
    End Sub

    ''' <summary>
    ''' KeyPreview is turned off while the grid has focus, so the form does not receive these keys
    ''' before the grid's own KeyDown handler does.
    ''' </summary>
    Private Sub GridView_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GridView.GotFocus
        Me.KeyPreview = False
    End Sub

    Private Sub GridView_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GridView.LostFocus
        ' Form-level key handling comes back once focus leaves the grid.
        Me.KeyPreview = True
    End Sub

    ''' <summary>
    ''' This is a copy of GridView_KeyDown for the detail grid, so shortcut changes must be made in
    ''' both handlers.
    ''' </summary>
    Private Sub GridViewD_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles GridViewD.KeyDown
        If e.KeyCode = Keys.F2 Then
            SaveData()
        End If
        If e.KeyCode = Keys.F4 Then
            ClearText()
        End If
        If e.KeyCode = Keys.F9 Then
            Close()
        End If
        If e.KeyCode = Keys.F12 Then
            Me.Text = SwitchMode(Me.Text)
        End If
        If e.Control And e.KeyCode = Keys.L Then
            If myVersion <> "SS" Then
                myFormParameterStrA = Me.Name
                Dim FrmLanguage As New Frm_language
                FrmLanguage.Location = New System.Drawing.Point(129, 101)
                FrmLanguage.ShowDialog()
                FrmLanguage.Dispose()
            End If
        End If
    End Sub

    ''' <summary>
    ''' This follows the same KeyPreview rule as the header grid: off while the grid is focused.
    ''' </summary>
    Private Sub GridViewD_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GridViewD.GotFocus
        Me.KeyPreview = False
    End Sub

    ''' <summary>
    ''' KeyPreview is turned back on when the detail grid loses focus.
    ''' </summary>
    Private Sub GridViewD_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GridViewD.LostFocus
        Me.KeyPreview = True
    End Sub


End Class
