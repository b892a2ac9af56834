' Prepares a journal entry in a window: it assigns the next header ID, binds the line grid to an
' empty detail table with two starter lines, keeps each line's debit and credit mutually exclusive
' and mirrors the column totals into two header boxes. The methods share the form fields myConn,
' myCmd, myAdapter and mySqldr, which each database method rebuilds for the provider chosen by
' myDatabasetype (0 OleDb, 1 SqlClient, 2 MySql). The mChkLoop flag is turned off around
' programmatic grid edits so the cell-change handler reacts only to user edits. ClearText must
' call Rundoc before SetTemp, because SetTemp stamps TxtID into every new line.
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports Stimulsoft.Report

Partial Public Class Frm_gjedit
    Inherits System.Windows.Forms.Form

#Region "Method"

    ''' <summary>
    ''' Reads the current user's Permission row for this form, stores each flag as an uppercase
    ''' string, and acts on two of them. If no row is found, the permission fields and the Save
    ''' button keep whatever state they already had.
    ''' </summary>
    Private Sub CleckPermission()
        Select Case myDatabasetype
            Case 0
                myConn = New OleDb.OleDbConnection
                myCmd = New OleDb.OleDbCommand
            Case 1
                myConn = New SqlClient.SqlConnection
                myCmd = New SqlClient.SqlCommand
            Case 2
                myConn = New MySql.Data.MySqlClient.MySqlConnection
                myCmd = New MySql.Data.MySqlClient.MySqlCommand
        End Select


        Dim mStrSql As String = ""
        Dim mFormname As String = Me.Name

        Try
            With myConn
                If .State = ConnectionState.Open Then .Close()
                .ConnectionString = myStrConn
                .Open()
            End With

            ' OleDb uses positional "?" markers, so its parameter names are ignored and the order
            ' they are added matters: Usercode first, then Formname. SqlClient and MySql match the
            ' "@" names instead.
            If myDatabasetype = 0 Then
                mStrSql = "Select * From Permission Where Usercode=? "
                mStrSql = mStrSql & "And Formname=?"
            Else
                mStrSql = "Select * From Permission Where Usercode=@Usercode "
                mStrSql = mStrSql & "And Formname=@Formname"
            End If
            With myCmd
                .CommandType = CommandType.Text
                .CommandText = mStrSql
                .Connection = myConn
                ' Appending "" turns a Nothing user code into an empty string, so the parameter
                ' always gets a value.
                .Parameters.AddWithValue("@Usercode", myUserCode & "")
                .Parameters.AddWithValue("@Formname", mFormname)
                mySqldr = .ExecuteReader
            End With

            mySqldr.Read()

            If mySqldr.HasRows = True Then
                mCanopen = mySqldr.Item("Canopen").ToString.ToUpper
                mCanadd = mySqldr.Item("Canadd").ToString.ToUpper
                mCanedit = mySqldr.Item("Canedit").ToString.ToUpper
                mCandelete = mySqldr.Item("Candelete").ToString.ToUpper
                mCanprint = mySqldr.Item("Canprint").ToString.ToUpper
                mCandesign = mySqldr.Item("Candesign").ToString.ToUpper


                ' Saving is blocked only when both adding and editing are denied. If either one is
                ' allowed, Save stays enabled.
                If mCanadd = "N" And mCanedit = "N" Then
                    ToolStripSave.Enabled = False
                End If


                If mCanopen = "N" Then
                    myConn.Close()
                    ' Close is posted through BeginInvoke, so it runs after the current call chain
                    ' returns rather than in the middle of it.
                    Me.BeginInvoke(New MethodInvoker(AddressOf Me.Close))
                End If
            End If

            myConn.Close()
        Catch ex As Exception
            MessageBox.Show(mErrorMsg & ex.Message, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            myConn.Close()
        End Try
    End Sub

#End Region

#Region "Standard Form"

    ''' <summary>
    ''' Form-level shortcuts fire only while KeyPreview is True. The grid's focus handlers turn it
    ''' off, so these keys reach the grid while it has focus.
    ''' </summary>
    Private Sub Frm_gjedit_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Enter Then
            SendKeys.SendWait("{Tab}")
        ElseIf e.KeyCode = Keys.Down Then
            SendKeys.SendWait("{Tab}")
        ElseIf e.KeyCode = Keys.Up Then
            ' In SendKeys "+" means Shift, so Up moves focus back one field, while Enter and Down
            ' move forward.
            SendKeys.SendWait("+{Tab}")
        ElseIf e.KeyCode = Keys.F2 Then
            SaveData()

        ElseIf e.KeyCode = Keys.F4 Then
            ClearText()

        ElseIf e.KeyCode = Keys.F9 Then
            Me.Close()

        ElseIf e.KeyCode = Keys.F12 Then
            Me.Text = SwitchMode(Me.Text)

        ElseIf e.Control And e.KeyCode = Keys.L Then
            If myVersion <> "SS" Then
                ' The shared parameter is set to this form's name for the language dialog, then
                ' put back, so any caller's value survives.
                Dim oldParameterStrA As String = myFormParameterStrA
                myFormParameterStrA = Me.Name
                Dim objfrmchange As New Frm_language
                objfrmchange.Location = New Point(129, 101)
                objfrmchange.ShowDialog()
                objfrmchange.Dispose()
                myFormParameterStrA = oldParameterStrA
            End If
        End If

    End Sub

    Private Sub Frm_gjedit_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        ' Enter is swallowed here after KeyDown has already turned it into a Tab, so it does not
        ' also act as a keystroke in the focused control.
        If e.KeyChar = Chr(13) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Resets the header to a blank new entry and rebuilds the lines. Rundoc and SetTemp each
    ''' toggle mChkLoop themselves, so the final assignment only makes sure it ends up on.
    ''' </summary>
    Private Sub ClearText()
        'Empty text
        mChkLoop = False

        Me.Text = SetMode(mFormtext, "Add")
        TxtID.Text = ""
        TxtDays.DateTime = Date.Now
        TxtTimes.Time = Timenow()
        TxtMapcode.Text = ""
        TxtRefdoc.Text = ""
        TxtSourcedoc.Text = ""
        TxtDescription1.Text = ""
        TxtDescription2.Text = ""
        TxtTotaldabit.Value = 0.00
        TxtTotalcredit.Value = 0.00
        ComboBeginacc.SelectedIndex = 0

        ' Must come before SetTemp, which copies TxtID.Text into the ID column of each starter
        ' line.
        Rundoc()

        SetTemp()

        TabControl.SelectedIndex = 0
        Timer.Start()

        mChkLoop = True

        TxtMapcode.Focus()


    End Sub

    ''' <summary>
    ''' Binds the grid to GJtempdetail filtered on a literal account code. The grid gets the table's
    ''' columns and only rows that carry that exact code.
    ''' </summary>
    Private Sub SetTemp()
        mChkLoop = False

        Dim ds As New DataSet
        Dim mCount As Integer

        Dim mStrSql As String
        Const mTable As String = "GJtempdetail"
        Dim myErr As Exception

        Select Case myDatabasetype
            Case 0
                myConn = New OleDb.OleDbConnection
            Case 1
                myConn = New SqlClient.SqlConnection
            Case 2
                myConn = New MySql.Data.MySqlClient.MySqlConnection
        End Select

        mStrSql = ""
        mStrSql = "Select * From " & mTable & " Where Acccode='XXXXXBLANKXXXXX' "
        Try


            With myConn
                If .State = ConnectionState.Open Then .Close()
                .ConnectionString = myStrConn
                .Open()
            End With

            Select Case myDatabasetype
                Case 0
                    myAdapter = New OleDb.OleDbDataAdapter
                    myAdapter.SelectCommand = New OleDb.OleDbCommand(mStrSql, myConn)
                Case 1
                    myAdapter = New SqlClient.SqlDataAdapter
                    myAdapter.SelectCommand = New SqlClient.SqlCommand(mStrSql, myConn)
                Case 2
                    myAdapter = New MySql.Data.MySqlClient.MySqlDataAdapter
                    myAdapter.SelectCommand = New MySql.Data.MySqlClient.MySqlCommand(mStrSql, myConn)
            End Select


            myAdapter.Fill(ds, mTable)


            GridControl.DataSource = ds.Tables(mTable)

            ' Adds two starter lines numbered 1 and 2, both typed "D" with zero amounts. mChkLoop
            ' is False here, so these assignments do not trigger the cell-change handler.
            For mCount = 1 To 2
                GridView.AddNewRow()
                GridView.SetFocusedRowCellValue(GridView.Columns("ID"), TxtID.Text)
                GridView.SetFocusedRowCellValue(GridView.Columns("Item"), mCount)
                GridView.SetFocusedRowCellValue(GridView.Columns("Acccode"), "")
                GridView.SetFocusedRowCellValue(GridView.Columns("Accdes"), "")
                GridView.SetFocusedRowCellValue(GridView.Columns("Accgroup"), "")
                GridView.SetFocusedRowCellValue(GridView.Columns("Accmaincode"), "")
                GridView.SetFocusedRowCellValue(GridView.Columns("Accmaindes"), "")
                GridView.SetFocusedRowCellValue(GridView.Columns("Acctype"), "D")
                GridView.SetFocusedRowCellValue(GridView.Columns("Comments"), "")
                GridView.SetFocusedRowCellValue(GridView.Columns("Dabit"), 0.00)
                GridView.SetFocusedRowCellValue(GridView.Columns("Credit"), 0.00)


            Next

            GridView.MoveFirst()

            myConn.Close()

            mChkLoop = True

        Catch myErr
            MessageBox.Show(mErrorMsg & myErr.Message, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Finally
            myConn.Close()
        End Try

    End Sub

    Private Sub ToolStripExit_Click(sender As Object, e As EventArgs) Handles ToolStripExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Fills a new line numbered from the current row count. Its Acctype is left blank until the
    ''' user enters an amount.
    ''' </summary>
    Private Sub BtnAddItem_Click(sender As Object, e As EventArgs) Handles BtnAddItem.Click
        mChkLoop = False

        GridView.AddNewRow()
        GridView.SetFocusedRowCellValue(GridView.Columns("ID"), TxtID.Text)
        GridView.SetFocusedRowCellValue(GridView.Columns("Item"), GridView.RowCount + 1)
        GridView.SetFocusedRowCellValue(GridView.Columns("Acccode"), "")
        GridView.SetFocusedRowCellValue(GridView.Columns("Accdes"), "")
        GridView.SetFocusedRowCellValue(GridView.Columns("Accgroup"), "")
        GridView.SetFocusedRowCellValue(GridView.Columns("Accmaincode"), "")
        GridView.SetFocusedRowCellValue(GridView.Columns("Accmaindes"), "")
        GridView.SetFocusedRowCellValue(GridView.Columns("Acctype"), "")
        GridView.SetFocusedRowCellValue(GridView.Columns("Comments"), "")
        GridView.SetFocusedRowCellValue(GridView.Columns("Dabit"), 0.00)
        GridView.SetFocusedRowCellValue(GridView.Columns("Credit"), 0.00)
        ' A second new row is started and then deleted as the focused row. This ends editing of
        ' the filled line and leaves only that line.
        GridView.AddNewRow()

        GridView.DeleteRow(GridView.FocusedRowHandle)

        mChkLoop = True

    End Sub

    ''' <summary>
    ''' The remaining lines keep their Item numbers, and the totals are recomputed.
    ''' </summary>
    Private Sub BtnRemoveItem_Click(sender As Object, e As EventArgs) Handles BtnRemoveItem.Click
        mChkLoop = False

        GridView.DeleteRow(GridView.FocusedRowHandle)
        UpdateSummary()

        mChkLoop = True
    End Sub

    ''' <summary>
    ''' Runs only when mChkLoop is True, so programmatic edits made elsewhere are ignored.
    ''' </summary>
    Private Sub GridView_CellValueChanged(sender As Object, e As CellValueChangedEventArgs) Handles GridView.CellValueChanged
        Dim mAcccode As String

        If mChkLoop = False Then Exit Sub

        ' An amount entered on one side is kept only if the other side is zero. Example: if Credit
        ' is 100 and the user types Dabit 50, Dabit is reset to 0 and Acctype stays "C". That
        ' reset fires this handler again, and the zero value only refreshes the totals.
        If e.Column.Name = "Dabit" Then
            If GridView.GetFocusedRowCellValue("Dabit") > 0 Then
                If GridView.GetFocusedRowCellValue("Credit") = 0 Then
                    GridView.SetFocusedRowCellValue(GridView.Columns("Acctype"), "D")
                Else
                    GridView.SetFocusedRowCellValue(GridView.Columns("Dabit"), 0.00)
                End If
            End If
            UpdateSummary()
        End If

        If e.Column.Name = "Credit" Then
            If GridView.GetFocusedRowCellValue("Credit") > 0 Then
                If GridView.GetFocusedRowCellValue("Dabit") = 0 Then
                    GridView.SetFocusedRowCellValue(GridView.Columns("Acctype"), "C")
                Else
                    GridView.SetFocusedRowCellValue(GridView.Columns("Credit"), 0.00)
                End If
            End If
            UpdateSummary()
        End If

        ' A non-blank account code, after trimming, sets the shared flag to "N" and then calls
        ' ShowAcccode with that code.
        If e.Column.Name = "Acccode" Then
            mAcccode = (GridView.GetFocusedRowCellValue("Acccode"))
            If Trim(mAcccode).Length > 0 Then
                myFormParameterStrC = "N"
                Call ShowAcccode(mAcccode)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Recalculates the grid footer sums and copies the Dabit and Credit column summaries into the
    ''' total boxes. The Finally block always leaves mChkLoop True, even if it was False before the
    ''' call.
    ''' </summary>
    Private Sub UpdateSummary()

        Try
            mChkLoop = False

            GridView.UpdateTotalSummary()

            TxtTotaldabit.Value = Dabit.SummaryItem.SummaryValue
            TxtTotalcredit.Value = Credit.SummaryItem.SummaryValue
        Catch ex As Exception
            MessageBox.Show(mErrorMsg & ex.Message, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)

        Finally
            mChkLoop = True
        End Try
    End Sub

    ''' <summary>
    ''' While the grid has focus, KeyPreview is off, so Enter, the arrow keys and the F-keys drive
    ''' grid navigation instead of the form's KeyDown. It is turned back on when the grid loses
    ''' focus.
    ''' </summary>
    Private Sub GridView_GotFocus(sender As Object, e As EventArgs) Handles GridView.GotFocus
        Me.KeyPreview = False
    End Sub

    Private Sub GridView_LostFocus(sender As Object, e As EventArgs) Handles GridView.LostFocus
        Me.KeyPreview = True
    End Sub

    ''' <summary>
    ''' Proposes the next header ID as the highest ID in GJtemphead plus one. The number is only
    ''' computed here and nothing is written to the table.
    ''' </summary>
    Private Sub Rundoc()
        mChkLoop = False

        Select Case myDatabasetype
            Case 0
                myConn = New OleDb.OleDbConnection
                myCmd = New OleDb.OleDbCommand
            Case 1
                myConn = New SqlClient.SqlConnection
                myCmd = New SqlClient.SqlCommand
            Case 2
                myConn = New MySql.Data.MySqlClient.MySqlConnection
                myCmd = New MySql.Data.MySqlClient.MySqlCommand
        End Select


        Dim myMaxid As Integer
        Dim mStrSql As String = ""
        myMaxid = 0
        Dim myErr As Exception

        Try
            With myConn
                If .State = ConnectionState.Open Then .Close()
                .ConnectionString = myStrConn
                .Open()
            End With

            mStrSql = "Select Max(ID) As MaxID From GJtemphead"
            With myCmd
                .CommandType = CommandType.Text
                .CommandText = mStrSql
                .Connection = myConn
                mySqldr = .ExecuteReader
            End With

            mySqldr.Read()

            If mySqldr.HasRows = True Then
                ' MAX over an empty table returns NULL, so myMaxid stays 0 and the first ID
                ' becomes 1. A maximum of 41 gives 42.
                If Not IsDBNull(mySqldr.Item("MaxID")) Then myMaxid = mySqldr.Item("MaxID")
            End If

            TxtID.Text = myMaxid + 1

            mySqldr.Close()
            myConn.Close()


            mChkLoop = True

        Catch myErr
            MessageBox.Show(mErrorMsg & myErr.Message, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            myConn.Close()
        End Try
    End Sub

#End Region

End Class
