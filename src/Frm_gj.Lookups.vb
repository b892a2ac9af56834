' Looks up a map code or an account code and fills the journal detail grid from the result, using
' the database client that myDatabasetype selects (0 OleDb, 1 SqlClient, 2 MySQL). ShowMapcode
' reads a Mapcodehead header into the text boxes, may ask for one amount through Frm_moneygj, and
' builds a fresh GJdetail table from the Mapcodedetail lines. RpAcccode_ButtonClick opens
' Frm_seekaccsubcode and hands the picked code to ShowAcccode, which rejects codes already in the
' grid and then fills the focused row from the Acccode table. Both lookups reuse the form's shared
' connection, command, reader and adapter fields, read values that the dialogs leave in the
' myFormParameterStr fields, and hold mChkLoop False while they run.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Partial Public Class Frm_gj
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Loads a map code template into the journal: header text first, then one grid line per detail
    ''' row, each carrying the same amount. An empty code returns at once without touching the grid
    ''' or mChkLoop.
    ''' </summary>
    Private Sub ShowMapcode(ByVal SeekCode As String)
        If SeekCode.Length = 0 Then Return
        Dim myDs As DataSet
        Dim myStrSql As String
        Dim myMapcode As String
        Dim myAmt As Decimal
        Dim myMapsingleacc As String
        Dim myDRow As DataRow
        Dim myParam As String

        ' mChkLoop stays False while the lookup runs. The Finally block sets it back to True on
        ' every path, including errors.
        mChkLoop = False
        Select Case myDatabasetype
            Case 0
                myConn = New OleDbConnection
                myCmd = New OleDbCommand
            Case 1
                myConn = New SqlConnection
                myCmd = New SqlCommand
            Case 2
                myConn = New MySql.Data.MySqlClient.MySqlConnection
                myCmd = New MySql.Data.MySqlClient.MySqlCommand
        End Select

        myStrSql = ""
        myMapsingleacc = ""
        myMapcode = ""
        myAmt = 0
        ' OleDb binds parameters by position through "?", so the name given to AddWithValue only
        ' matters for the SqlClient and MySQL clients, which bind by "@SeekCode".
        If myDatabasetype = 0 Then myParam = "?" Else myParam = "@SeekCode"

        Try
            With myConn
                ' Closes the connection if it is still open, because the ConnectionString cannot
                ' be changed on an open connection.
                If .State = ConnectionState.Open Then .Close()
                .ConnectionString = myStrConn
                .Open()
            End With
            myStrSql = "Select * From Mapcodehead Where Mapcode=" & myParam & " "
            With myCmd
                .CommandType = CommandType.Text
                .CommandText = myStrSql
                .Connection = myConn
                .Parameters.AddWithValue("@SeekCode", SeekCode)
                mySqldr = .ExecuteReader
            End With
            ' Only the first matching header row is used. If there is no match, the grid and text
            ' boxes keep their previous contents.
            mySqldr.Read()
            If mySqldr.HasRows = True Then
                TxtMapcode.Text = mySqldr.Item("Mapcode")
                TxtDescription1.Text = mySqldr.Item("Description1")
                TxtDescription2.Text = mySqldr.Item("Description2")
                myMapsingleacc = mySqldr.Item("Singleacc")
                ' The reader is closed here so the connection is free for the adapter fills below.
                ' The second Close after the If block covers the case where no row matched.
                mySqldr.Close()

                ' Only a header with Singleacc "Y" asks for an amount. The value entered in
                ' Frm_moneygj comes back through myFormParameterStrB; for example, "1500" gives
                ' myAmt = 1500. A blank value gives 0, and a value that is not numeric makes CDec
                ' throw into the Catch block.
                If myMapsingleacc = "Y" Then
                    Dim myForm As New Frm_moneygj
                    myForm.Location = New Point(129, 101)
                    myForm.ShowDialog(Me)
                    If Trim(myFormParameterStrB).Length > 0 Then
                        myAmt = CDec(myFormParameterStrB)
                    Else
                        myAmt = 0
                    End If
                Else
                    myAmt = 0
                End If


                myStrSql = "Select * From Mapcodedetail Where Mapcode=" & myParam & " "
                ' The sort order sets the Item numbers given below: lines are numbered 1, 2, 3… by
                ' descending Acctype, then ascending Acccode.
                myStrSql &= " Order by Acctype DESC,Acccode ASC"

                Select Case myDatabasetype
                    Case 0
                        myAdapter = New OleDbDataAdapter
                        myAdapter.SelectCommand = New OleDbCommand(myStrSql, myConn)
                    Case 1
                        myAdapter = New SqlDataAdapter
                        myAdapter.SelectCommand = New SqlCommand(myStrSql, myConn)
                    Case 2
                        myAdapter = New MySql.Data.MySqlClient.MySqlDataAdapter
                        myAdapter.SelectCommand = New MySql.Data.MySqlClient.MySqlCommand(myStrSql, myConn)
                End Select
                ' The adapter gets a new command, so the parameter has to be added again even
                ' though the same SeekCode was bound above.
                myAdapter.SelectCommand.Parameters.AddWithValue("@SeekCode", SeekCode)

                myDs = New DataSet
                myAdapter.Fill(myDs, "Mapdetail")
                ' This fill supplies GJdetail's column layout. When no row holds that constant
                ' code, the table starts empty, and NewRow then yields rows with matching columns.
                myStrSql = "Select * From GJdetail Where Acccode='" & "XXXXXBLANKXXXXX" & "' "
                Select Case myDatabasetype
                    Case 0
                        myAdapter = New OleDbDataAdapter
                        myAdapter.SelectCommand = New OleDbCommand(myStrSql, myConn)
                    Case 1
                        myAdapter = New SqlDataAdapter
                        myAdapter.SelectCommand = New SqlCommand(myStrSql, myConn)
                    Case 2
                        myAdapter = New MySql.Data.MySqlClient.MySqlDataAdapter
                        myAdapter.SelectCommand = New MySql.Data.MySqlClient.MySqlCommand(myStrSql, myConn)
                End Select
                myAdapter.Fill(myDs, "GJdetail")

                For i As Integer = 0 To myDs.Tables("Mapdetail").Rows.Count - 1
                    myDRow = myDs.Tables("GJdetail").NewRow()
                    myDRow.Item("ID") = TxtID.Text
                    myDRow.Item("Item") = i + 1
                    myDRow.Item("Acccode") = myDs.Tables("Mapdetail").Rows(i).Item("Acccode")
                    myDRow.Item("Accdes") = myDs.Tables("Mapdetail").Rows(i).Item("Accdes")
                    myDRow.Item("Accgroup") = myDs.Tables("Mapdetail").Rows(i).Item("Accgroup")
                    myDRow.Item("Accmaincode") = myDs.Tables("Mapdetail").Rows(i).Item("Accmaincode")
                    myDRow.Item("Accmaindes") = myDs.Tables("Mapdetail").Rows(i).Item("Accmaindes")
                    myDRow.Item("Acctype") = myDs.Tables("Mapdetail").Rows(i).Item("Acctype")
                    myDRow.Item("Comments") = " "
                    ' Every line gets the same amount. An Acctype of "D" puts it in Dabit, and any
                    ' other type puts it in Credit. For example, with myAmt = 1500, a "D" line
                    ' gets Dabit 1500 / Credit 0, and the other lines get Dabit 0 / Credit 1500.
                    If myDs.Tables("Mapdetail").Rows(i).Item("Acctype") = "D" Then
                        myDRow.Item("Dabit") = myAmt
                        myDRow.Item("Credit") = 0.0
                    Else
                        myDRow.Item("Dabit") = 0.0
                        myDRow.Item("Credit") = myAmt
                    End If
                    myDs.Tables("GJdetail").Rows.Add(myDRow)
                Next
                ' Binding the new table replaces whatever lines the grid held before.
                ' UpdateSummary is then called for the new lines.
                GridControl.DataSource = myDs.Tables("GJdetail")
                UpdateSummary()

            End If

            mySqldr.Close()
            myConn.Close()

            mChkLoop = True
        Catch myException As Exception
            ' On any failure, the message prefixed with mErrorMsg is shown and the connection is
            ' closed. Grid changes made before the failure are kept.
            MessageBox.Show(mErrorMsg & myException.Message, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            myConn.Close()
        Finally
            mChkLoop = True
        End Try
    End Sub
    Private Sub BtnSeekrefdoc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSeekrefdoc.Click

    End Sub
    ''' <summary>
    ''' Opens the account picker. A non-blank myFormParameterStrA means a code was chosen. In that
    ''' case StrC is set to "Y", so ShowAcccode treats the code as a new pick rather than an edit
    ''' already in the grid.
    ''' </summary>
    Private Sub RpAcccode_ButtonClick(ByVal sender As Object, ByVal e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles RpAcccode.ButtonClick
        Dim myForm As New Frm_seekaccsubcode
        myForm.Location = New Point(129, 101)
        myForm.ShowDialog(Me)
        If Trim(myFormParameterStrA).Length > 0 Then
            myFormParameterStrC = "Y"
            ShowAcccode(myFormParameterStrA)
        End If
    End Sub
    ''' <summary>
    ''' Validates an account code against the grid lines and the Acccode table, then writes its
    ''' details into the focused grid row. The duplicate check runs before the database query, so a
    ''' duplicate never reaches the query.
    ''' </summary>
    Private Sub ShowAcccode(ByVal SeekCode As String)
        If SeekCode.Length = 0 Then Return
        Dim myStrSql As String
        Dim myDupcodeCount As Integer
        Dim myRowIndex As Integer
        Dim myCtrlRow As Integer
        Dim myParam As String

        mChkLoop = False
        Select Case myDatabasetype
            Case 0
                myConn = New OleDbConnection
                myCmd = New OleDbCommand
            Case 1
                myConn = New SqlConnection
                myCmd = New SqlCommand
            Case 2
                myConn = New MySql.Data.MySqlClient.MySqlConnection
                myCmd = New MySql.Data.MySqlClient.MySqlCommand
        End Select

        myStrSql = ""
        If myDatabasetype = 0 Then myParam = "?" Else myParam = "@SeekCode"
        Try
            With myConn
                If .State = ConnectionState.Open Then .Close()
                .ConnectionString = myStrConn
                .Open()
            End With
            ' The row walk below moves the grid focus. The original row handle is saved here so
            ' focus can be restored before any cell of the target row is written.
            myCtrlRow = Me.GridView.FocusedRowHandle
            ' A picked code ("Y") is rejected if any row already holds it. A code typed into a
            ' cell is already present in the focused row, so it only counts as a duplicate when it
            ' appears more than once. For example, with rows A100, B200 and the edited row set to
            ' A100, the count is 2 and the edited row is cleared.
            If myFormParameterStrC = "Y" Then
                Me.GridView.MoveFirst()
                For myRowIndex = 0 To Me.GridView.RowCount - 1
                    If Me.GridView.GetFocusedRowCellValue("Acccode") = SeekCode Then
                        MessageBox.Show(mDupaccMsg, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Me.GridView.FocusedRowHandle = myCtrlRow
                        mySqldr.Close()
                        myConn.Close()
                        Return
                    Else
                        Me.GridView.MoveNext()
                    End If
                Next
                Me.GridView.FocusedRowHandle = myCtrlRow
            Else
                Me.GridView.MoveFirst()
                myDupcodeCount = 0
                For myRowIndex = 0 To Me.GridView.RowCount - 1
                    If Me.GridView.GetFocusedRowCellValue("Acccode") = SeekCode Then
                        myDupcodeCount += 1
                    End If
                    Me.GridView.MoveNext()
                Next
                Me.GridView.FocusedRowHandle = myCtrlRow
                If myDupcodeCount > 1 Then
                    MessageBox.Show(mDupaccMsg, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    mySqldr.Close()
                    myConn.Close()
                    Me.GridView.FocusedRowHandle = myCtrlRow
                    ' Clearing Acccode, Accdes, Comments and both amounts resets the duplicated
                    ' line. Accgroup and the main-code columns keep their old values.
                    Me.GridView.SetFocusedRowCellValue(Me.GridView.Columns("Acccode"), "")
                    Me.GridView.SetFocusedRowCellValue(Me.GridView.Columns("Accdes"), "")
                    Me.GridView.SetFocusedRowCellValue(Me.GridView.Columns("Comments"), "")
                    Me.GridView.SetFocusedRowCellValue(Me.GridView.Columns("Dabit"), 0.0)
                    Me.GridView.SetFocusedRowCellValue(Me.GridView.Columns("Credit"), 0.0)
                    UpdateSummary()
                    Return
                End If
            End If

            ' Only accounts with Accworktype 'S' are accepted. A code that exists with another
            ' work type falls into the Else branch and is cleared like an unknown code.
            myStrSql = "Select * From Acccode Where Acccode=" & myParam & " And Accworktype = 'S' "
            With myCmd
                .CommandType = CommandType.Text
                .CommandText = myStrSql
                .Connection = myConn
                .Parameters.AddWithValue("@SeekCode", SeekCode)
                mySqldr = .ExecuteReader
            End With
            mySqldr.Read()
            If mySqldr.HasRows = True Then
                Me.GridView.SetFocusedRowCellValue(Me.GridView.Columns("ID"), TxtID.Text)
                Me.GridView.SetFocusedRowCellValue(Me.GridView.Columns("Acccode"), mySqldr.Item("Acccode"))
                Me.GridView.SetFocusedRowCellValue(Me.GridView.Columns("Accdes"), mySqldr.Item("Accdes"))
                Me.GridView.SetFocusedRowCellValue(Me.GridView.Columns("Accgroup"), mySqldr.Item("Accgroup"))
                Me.GridView.SetFocusedRowCellValue(Me.GridView.Columns("Accmaincode"), mySqldr.Item("Accmaincode"))
                Me.GridView.SetFocusedRowCellValue(Me.GridView.Columns("Accmaindes"), mySqldr.Item("Accmaindes"))
                ' Acctype is left blank and both amounts are zeroed, so a newly picked account
                ' never carries over the previous line's debit or credit.
                Me.GridView.SetFocusedRowCellValue(Me.GridView.Columns("Acctype"), "")
                Me.GridView.SetFocusedRowCellValue(Me.GridView.Columns("Comments"), "")
                Me.GridView.SetFocusedRowCellValue(Me.GridView.Columns("Dabit"), 0.0)
                Me.GridView.SetFocusedRowCellValue(Me.GridView.Columns("Credit"), 0.0)
                UpdateSummary()
            Else
                ' A code that was not found blanks the same five cells as a duplicate and calls
                ' UpdateSummary, so the line keeps no amount.
                Me.GridView.SetFocusedRowCellValue(Me.GridView.Columns("Acccode"), "")
                Me.GridView.SetFocusedRowCellValue(Me.GridView.Columns("Accdes"), "")
                Me.GridView.SetFocusedRowCellValue(Me.GridView.Columns("Comments"), "")
                Me.GridView.SetFocusedRowCellValue(Me.GridView.Columns("Dabit"), 0.0)
                Me.GridView.SetFocusedRowCellValue(Me.GridView.Columns("Credit"), 0.0)
                UpdateSummary()
            End If

            mySqldr.Close()
            myConn.Close()

            mChkLoop = True
        Catch myException As Exception
            ' Errors are reported the same way as in ShowMapcode. The Finally block still restores
            ' mChkLoop.
            MessageBox.Show(mErrorMsg & myException.Message, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            myConn.Close()
        Finally
            mChkLoop = True
        End Try
    End Sub
End Class
