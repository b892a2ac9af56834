' Saves edits to an existing map code, made of a header row and the account lines shown in the
' grid. EditData checks the grid first, then asks for confirmation and opens a connection for the
' provider that myDatabasetype selects. Inside one transaction it updates the header, deletes the
' detail rows, inserts them again from the grid and writes an edit log entry, so either all of
' these are committed or none are. The delete button handler only hands off to DeleteData.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports MySql.Data
Imports MySql.Data.MySqlClient
Imports System.Data

Partial Public Class Frm_mapcode
    Inherits System.Windows.Forms.Form

    Private Sub EditData()
        ' Editing is skipped without any message when the edit permission flag is "N".
        If mCanedit = "N" Then Exit Sub

        If Trim(TxtMapcode.Text).Length = 0 Then
            MessageBox.Show(mWarningMsg1, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        ' Check  Line  ถ้าไม่ถูกต้อง ให้แก้ไม่ได้
        Dim i As Integer = 0
        ' The grid is walked by moving the focused row, so every loop starts with MoveFirst and
        ' each pass ends with MoveNext.
        GridView.MoveFirst()
        Dim ss As Integer
        ' i counts leading rows with an empty Acccode and is reset to 0 at the first filled row.
        ' It stays above zero only when every row is blank: "", "", "1100" ends with 0, while "",
        ' "" ends with 2.
        For ss = 0 To GridView.RowCount - 1
            If GridView.GetFocusedRowCellValue("Acccode") = "" Then
                i = i + 1
            Else
                i = 0
                Exit For
            End If
            GridView.MoveNext()
        Next

        GridView.MoveFirst()
        Dim Cntd, Cntc As Integer
        Cntd = 0
        Cntc = 0
        GridView.MoveFirst()
        Dim S As Integer
        ' Counts debit and credit lines by the first letter of Acctype, counting only rows that
        ' have an account code. A map needs at least one of each before it can be saved.
        For S = 0 To GridView.RowCount - 1
            If Mid(GridView.GetFocusedRowCellValue("Acctype"), 1, 1) = "D" AndAlso Trim(GridView.GetFocusedRowCellValue("Acccode")).Length > 0 Then
                Cntd = Cntd + 1
            Else
                If Mid(GridView.GetFocusedRowCellValue("Acctype"), 1, 1) = "C" AndAlso Trim(GridView.GetFocusedRowCellValue("Acccode")).Length > 0 Then
                    Cntc = Cntc + 1
                End If
            End If
            GridView.MoveNext()
        Next
        GridView.MoveFirst()
        If i > 0 Then
            MessageBox.Show(mWarningMsg3, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        If Cntd = 0 Then
            MessageBox.Show(mWarningMsg4, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        If Cntc = 0 Then
            MessageBox.Show(mWarningMsg5, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        If GridView.RowCount = 0 Then
            MessageBox.Show(mWarningMsg3, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        If MessageBox.Show(mEditMsg, "Message", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub

        ' Values 0, 1 and 2 pick OleDb, SQL Server or MySQL objects. The same command object is
        ' then reused for every statement below.
        Select Case myDatabasetype
            Case 0
                myConn = New OleDbConnection
                myCmd = New OleDbCommand
            Case 1
                myConn = New SqlClient.SqlConnection
                myCmd = New SqlClient.SqlCommand
            Case 2
                myConn = New MySqlClient.MySqlConnection
                myCmd = New MySqlClient.MySqlCommand
        End Select
        Dim strSql As String = ""
        Try
            With myConn
                ' The connection is closed first if still open, because the connection string
                ' cannot be changed while it is open.
                If .State = ConnectionState.Open Then .Close()
                .ConnectionString = myStrConn
                .Open()
            End With

            myTr = myConn.BeginTransaction(IsolationLevel.ReadCommitted)

            strSql = "Select * From  Mapcodehead Where Mapcode='" & QuoteSql(TxtMapcode.Text) & "' "

            With myCmd
                .CommandType = CommandType.Text
                .CommandText = strSql
                .Connection = myConn
                .Transaction = myTr
                mySqldr = .ExecuteReader
            End With
            ' The reader must be closed before the same connection runs another command. Exit Sub
            ' still runs the Finally block.
            mySqldr.Read()
            If mySqldr.HasRows = False Then
                MessageBox.Show(mNotFoundMsg, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                mySqldr.Close()
                myConn.Close()
                Exit Sub
            Else
                mySqldr.Close()
            End If
            Dim mSinggleAcc As String = "Y"
            ' Any grid with more than two rows is marked as not single-account. Blank rows count
            ' too, so 3 rows give "N" and 2 rows give "Y".
            If GridView.RowCount > 2 Then mSinggleAcc = "N"
            strSql = "Update Mapcodehead Set "
            strSql = strSql & "Description1='" & QuoteSql(TxtDescription1.Text) & "',"
            strSql = strSql & "Description2='" & QuoteSql(TxtDescription2.Text) & "',"
            strSql = strSql & "Singleacc='" & mSinggleAcc & "' "
            strSql = strSql & " Where Mapcode ='" & QuoteSql(TxtMapcode.Text) & "'"
            With myCmd
                .CommandType = CommandType.Text
                .CommandText = strSql
                .Connection = myConn
                .Transaction = myTr
                .ExecuteNonQuery()
            End With

            ' Detail lines are replaced rather than matched. All old rows for the map code are
            ' deleted, then each grid row with an account code is inserted again.
            strSql = "Delete From Mapcodedetail "
            strSql = strSql & "Where Mapcode='" & QuoteSql(TxtMapcode.Text) & "'"
            With myCmd
                .CommandType = CommandType.Text
                .CommandText = strSql
                .Connection = myConn
                .Transaction = myTr
                .ExecuteNonQuery()
            End With

            Dim k As Integer = 0
            Dim row As Integer
            GridView.MoveFirst()
            For row = 0 To GridView.RowCount - 1
                If Trim(GridView.GetFocusedRowCellValue("Acccode")).Length > 0 Then
                    strSql = "Insert Into Mapcodedetail (Mapcode,Acccode,Accdes,Accgroup,Accmaincode,Accmaindes,Acctype)"
                    strSql = strSql & " Values ('" & QuoteSql(TxtMapcode.Text) & "',"
                    strSql = strSql & ("'" & QuoteSql(GridView.GetFocusedRowCellValue("Acccode")) & "',")
                    strSql = strSql & ("'" & QuoteSql(GridView.GetFocusedRowCellValue("Accdes")) & "',")
                    strSql = strSql & ("'" & QuoteSql(GridView.GetFocusedRowCellValue("Accgroup")) & "',")
                    strSql = strSql & ("'" & QuoteSql(GridView.GetFocusedRowCellValue("Accmaincode")) & "',")
                    strSql = strSql & ("'" & QuoteSql(GridView.GetFocusedRowCellValue("Accmaindes")) & "',")
                    ' Only the first character of Acctype is stored, which matches the D/C test
                    ' used in the validation above.
                    strSql = strSql & "'" & QuoteSql(Mid(GridView.GetFocusedRowCellValue("Acctype"), 1, 1)) & "')"
                    With myCmd
                        .CommandType = CommandType.Text
                        .CommandText = strSql
                        .Connection = myConn
                        .Transaction = myTr
                        .ExecuteNonQuery()
                    End With
                End If
                GridView.MoveNext()
            Next

            ' The log entry with action "E" uses the open transaction, so it is committed or
            ' rolled back together with the data changes.
            Select Case myDatabasetype
                Case 0
                    SaveLogAccess(Me.Text, Me.Name, TxtMapcode.Text, "E", "", myConn, myCmd, myTr)
                Case 1
                    SaveLogSQLServer(Me.Text, Me.Name, TxtMapcode.Text, "E", "", myConn, myCmd, myTr)
                Case 2
                    SaveLogMySQL(Me.Text, Me.Name, TxtMapcode.Text, "E", "", myConn, myCmd, myTr)
            End Select
            myTr.Commit()
            myConn.Close()

            GridView.MoveFirst()
            ' After a save, the form is cleared only when the clear-text setting is "Y".
            If myClearText = "Y" Then ClearText()
            mChkrundoc = "N"
        Catch ex As Exception
            MessageBox.Show(mErrorMsg & ex.Message, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            ' Rollback is wrapped in its own Try because the error may have happened before the
            ' transaction existed or after the connection failed. Any rollback error is ignored so
            ' the first message stays the one shown.
            Try
                myTr.Rollback()
            Catch

            End Try
        Finally
            ' Runs on every path, including success, failure and the not-found exit. It sets the
            ' form title back to Add mode and closes the connection.
            Text = SetMode(mFormtext, "Add")
            myConn.Close()
        End Try
    End Sub

    Private Sub ToolStripDel_Click(sender As Object, e As EventArgs) Handles ToolStripDel.Click
        DeleteData()
    End Sub
End Class
