' Handles the mapping-code entry form's grid and keyboard actions, and saves a new mapping code
' with its account rows. Function keys pressed in the grid are routed to save, delete, clear,
' print, close or mode switching. SaveData picks AddData or EditData from the mode held in the
' form caption. AddData checks the grid rows, then inside one transaction checks for a duplicate
' code and inserts a Mapcodehead row, one Mapcodedetail row per filled grid row and a log entry
' before committing. Every statement's parameters go through AddSqlParam on the shared myCmd,
' which must be cleared between statements.
Imports System.Windows.Forms
Imports DevExpress.XtraGrid
Imports DevExpress.XtraEditors
Imports MySql.Data.MySqlClient
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.Utils
Imports System.Data.SqlClient

Partial Public Class Frm_mapcode
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' mChkLoop is held False only while the focused row is deleted, so any handler that tests it
    ''' during the removal sees False.
    ''' </summary>
    Private Sub BtnRemoveItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRemoveItem.Click
        mChkLoop = False
        GridView.DeleteRow(GridView.FocusedRowHandle)
        mChkLoop = True
    End Sub

    ''' <summary>
    ''' While the grid has focus the form stops previewing keys, so function keys reach
    ''' GridView_KeyDown instead of the form's own key handling; LostFocus turns preview back on.
    ''' </summary>
    Private Sub GridView_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridView.GotFocus
        Me.KeyPreview = False
    End Sub

    Private Sub GridView_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridView.LostFocus
        Me.KeyPreview = True
    End Sub

    ''' <summary>
    ''' Each key is tested separately, but a key code matches at most one branch: F2 saves, F3
    ''' deletes, F4 clears, F5 and F6 call PrintData with P or D, F9 closes and F12 flips the
    ''' caption mode.
    ''' </summary>
    Private Sub GridView_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles GridView.KeyDown
        If e.KeyCode = Keys.F2 Then
            SaveData()
        End If
        If e.KeyCode = Keys.F3 Then
            DeleteData()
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
            Me.Text = SwitchMode(Me.Text)
        End If
        ' The comparison binds tighter than And, so this reads as Control held and L pressed. The
        ' language form opens only when myVersion is NS, and it gets this form's name through
        ' myFormParameterStrA.
        If e.Control And e.KeyCode = Keys.L Then
            If myVersion = "NS" Then
                myFormParameterStrA = Me.Name
                Dim objfrmLanguage As Frm_language = New Frm_language
                objfrmLanguage.Location = New Point(129, 101)
                objfrmLanguage.ShowDialog()
                objfrmLanguage.Dispose()
            End If
        End If
    End Sub

    Private Sub ToolStripSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripSave.Click
        SaveData()
    End Sub

    Private Sub SaveData()
        ' Saving is blocked only when the user may neither add nor edit; AddData also checks
        ' mCanadd itself.
        If mCanadd = "N" And mCanedit = "N" Then
            Exit Sub
        End If
        ' The add or edit mode is read from the form caption, which F12 and SetMode change.
        If ChkMode(Me.Text) = "A" Then
            AddData()
        Else
            EditData()
        End If
    End Sub

    Private Function AddSqlParam(ByVal mValue As Object) As String
        Dim mParam As Object = myCmd.CreateParameter()
        Dim mName As String = "@p" & CStr(myCmd.Parameters.Count)
        mParam.ParameterName = mName
        ' Concatenating with an empty string turns Nothing into an empty string, and every value
        ' is sent as text.
        mParam.Value = CStr("" & mValue)
        myCmd.Parameters.Add(mParam)
        If myDatabasetype = 0 Then Return "?"
        Return mName
    End Function

    Private Sub AddData()
        Dim mSingleacc As String
        Dim mDataExist, intRow As Integer
        Dim mSQL As String
        Dim myrowaccdebit As Integer = 0
        Dim myrowacccredit As Integer = 0
        If mCanadd = "N" Then
            Exit Sub
        End If
        If Trim(TxtMapcode.Text).Length = 0 Then
            MessageBox.Show(mWarningMsg1, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If


        ' mDataExist counts blank Acccode rows from the top until the first filled row, where it
        ' drops to 0 and the loop stops. It stays above 0 only when every row is blank: three
        ' blank rows give 3, while blank, filled, blank gives 0.
        mDataExist = 0
        ' The loops walk the grid by moving the focused row, so each read uses the focused row,
        ' and the focus is put back on the first row afterwards.
        GridView.MoveFirst()
        For intRow = 0 To GridView.RowCount - 1
            If GridView.GetFocusedRowCellValue("Acccode") = "" Then
                mDataExist = mDataExist + 1
            Else
                mDataExist = 0
                Exit For
            End If

            GridView.MoveNext()
        Next

        GridView.MoveFirst()
        myrowaccdebit = 0
        myrowacccredit = 0

        GridView.MoveFirst()
        For intRow = 0 To GridView.RowCount - 1
            ' Only the first character of Acctype is compared. Rows that start with neither D nor
            ' C count as neither debit nor credit.
            ' Rows with a blank Acccode are not inserted, so they are not counted either.
            If Trim(GridView.GetFocusedRowCellValue("Acccode")).Length = 0 Then
            ElseIf Mid(GridView.GetFocusedRowCellValue("Acctype"), 1, 1) = "D" Then
                myrowaccdebit = myrowaccdebit + 1
            ElseIf Mid(GridView.GetFocusedRowCellValue("Acctype"), 1, 1) = "C" Then
                myrowacccredit = myrowacccredit + 1
            End If

            GridView.MoveNext()
        Next

        GridView.MoveFirst()
        If mDataExist > 0 Then
            MessageBox.Show(mWarningMsg3, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' An empty grid skips the first loop and leaves mDataExist at 0, so it needs this separate
        ' check.
        If GridView.RowCount = 0 Then
            MessageBox.Show(mWarningMsg3, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' At least one debit row and one credit row with an account code are required.
        If myrowaccdebit = 0 Then
            MessageBox.Show(mWarningMsg4, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        If myrowacccredit = 0 Then
            MessageBox.Show(mWarningMsg5, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        If MessageBox.Show(mAddMsg, "Message", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If

        ' Connection and command objects are built for the configured provider: 0 is OleDb, 1 is
        ' SQL Server and 2 is MySQL.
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

        mSQL = ""
        Try
            If myConn.State = ConnectionState.Open Then myConn.Close()
            myConn.ConnectionString = myStrConn
            myConn.Open()
            ' All inserts and the log entry share this transaction, so they are committed or
            ' rolled back together.
            myTr = myConn.BeginTransaction(IsolationLevel.ReadCommitted)

            ' Parameters are cleared before and after each statement, so placeholder names restart
            ' at @p0 and no old values are bound to the next command.
            myCmd.Parameters.Clear()
            mSQL = "Select * From  Mapcodehead Where Mapcode=" & AddSqlParam(TxtMapcode.Text) & " "
            With myCmd
                .CommandType = CommandType.Text
                .CommandText = mSQL
                .Connection = myConn
                .Transaction = myTr
                mySqldr = .ExecuteReader
            End With
            ' Any row with the same Mapcode means a duplicate. The early Exit Sub still passes
            ' through Finally, which resets the caption and closes the connection again.
            mySqldr.Read()
            If mySqldr.HasRows = True Then
                MessageBox.Show(mDupMsg, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                mySqldr.Close()
                myConn.Close()
                Exit Sub
            End If
            mySqldr.Close()
            myCmd.Parameters.Clear()

            mSQL = ""
            mSingleacc = "Y"
            ' Singleacc counts all grid rows, blank ones included: two rows give Y, and three give
            ' N even if one has no account code.
            If GridView.RowCount > 2 Then
                mSingleacc = "N"
            End If
            mSQL = "Insert Into Mapcodehead (Mapcode,Description1,Description2,Singleacc) "
            mSQL = mSQL & "Values (" & AddSqlParam(TxtMapcode.Text) & ","
            mSQL = mSQL & AddSqlParam(TxtDescription1.Text) & ","
            mSQL = mSQL & AddSqlParam(TxtDescription2.Text) & ","
            mSQL = mSQL & AddSqlParam(mSingleacc) & ")"
            With myCmd
                .CommandType = CommandType.Text
                .CommandText = mSQL
                .Connection = myConn
                .Transaction = myTr
                .ExecuteNonQuery()
                .Parameters.Clear()
            End With


            Dim mNo As Integer = 1
            Dim mCountChk As Integer = 0


            GridView.MoveFirst()
            For intRow = 0 To GridView.RowCount - 1

                ' Blank-code rows are skipped here just as in the validation counts, and only the
                ' first character of Acctype is stored.
                If Trim(GridView.GetFocusedRowCellValue("Acccode")).Length > 0 Then
                    mSQL = "Insert Into Mapcodedetail (Mapcode,Acccode,Accdes,Accgroup,Accmaincode,Accmaindes,Acctype)"
                    mSQL = mSQL & " Values (" & AddSqlParam(TxtMapcode.Text) & ","
                    mSQL = mSQL & AddSqlParam(GridView.GetFocusedRowCellValue("Acccode")) & ","
                    mSQL = mSQL & AddSqlParam(GridView.GetFocusedRowCellValue("Accdes")) & ","
                    mSQL = mSQL & AddSqlParam(GridView.GetFocusedRowCellValue("Accgroup")) & ","
                    mSQL = mSQL & AddSqlParam(GridView.GetFocusedRowCellValue("Accmaincode")) & ","
                    mSQL = mSQL & AddSqlParam(GridView.GetFocusedRowCellValue("Accmaindes")) & ","
                    mSQL = mSQL & AddSqlParam(Mid(GridView.GetFocusedRowCellValue("Acctype"), 1, 1)) & ")"

                    With myCmd
                        .CommandType = CommandType.Text
                        .CommandText = mSQL
                        .Connection = myConn
                        .Transaction = myTr
                        .ExecuteNonQuery()
                        .Parameters.Clear()
                    End With

                End If
                GridView.MoveNext()
            Next

            ' The log is written through the provider-specific routine with action A, inside the
            ' same transaction.
            Select Case myDatabasetype
                Case 0
                    SaveLogAccess(Me.Text, Me.Name, TxtMapcode.Text, "A", "", myConn, myCmd, myTr)
                Case 1
                    SaveLogSQLServer(Me.Text, Me.Name, TxtMapcode.Text, "A", "", myConn, myCmd, myTr)
                Case 2
                    SaveLogMySQL(Me.Text, Me.Name, TxtMapcode.Text, "A", "", myConn, myCmd, myTr)
            End Select

            myTr.Commit()
            myConn.Close()

            GridView.MoveFirst()

            ' After a commit the fields are cleared only when myClearText is Y.
            If myClearText = "Y" Then ClearText()
            mChkrundoc = "N"

        Catch ex As Exception
            MessageBox.Show(mErrorMsg & ex.Message, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            ' Any exception from the rollback itself is swallowed, so only the first error is
            ' reported.
            Try
                myTr.Rollback()
            Catch
            End Try
            Exit Sub
        Finally
            ' Finally runs on every exit from the Try, including the duplicate exit and errors, so
            ' the caption returns to Add mode each time.
            Me.Text = SetMode(mFormtext, "Add")
            myConn.Close()
        End Try
    End Sub


End Class
