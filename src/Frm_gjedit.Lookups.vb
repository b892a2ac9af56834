' Fills the journal-entry grid of Frm_gjedit from two lookups: a map code that expands into a
' preset group of account lines, and a single account code written into the focused grid row. Each
' lookup creates a connection and command for the provider chosen by myDatabasetype, opens a new
' connection from myStrConn and passes the code as a query parameter. Dialog forms return their
' picks through shared form-level variables such as myFormParameterStrA and myFormParameterStrB.
' mChkLoop is False while a lookup runs and is set back to True in each Finally block. Each lookup
' calls UpdateSummary after it changes grid data.
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views
Imports DevExpress.XtraEditors

Partial Public Class Frm_gjedit
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Looks up a map code in Mapcodehead and, if it exists, builds one grid line for each of its
    ''' Mapcodedetail rows. If the header's Singleacc flag is "Y", one amount is first asked for and
    ''' placed on every line; otherwise every line starts at zero.
    ''' </summary>
    Private Sub ShowMapcode(ByVal SeekCode As String)
        If SeekCode.Length = 0 Then Exit Sub
        Dim TmpSTR As String
        Dim TmpTOTALAMOUNT As Decimal
        Dim mAccWorktype As String
        Dim mAccType As String
        Dim mThedr As DataRow
        Dim mParamName As String
        mChkLoop = False
        ' 0 means OleDb, 1 means SQL Server and 2 means MySQL. With any other value myConn keeps
        ' its earlier object, or stays Nothing and fails inside the Try.
        Select Case myDatabasetype
            Case 0 : myConn = New OleDb.OleDbConnection
                myCmd = New OleDb.OleDbCommand
            Case 1 : myConn = New SqlClient.SqlConnection
                myCmd = New SqlClient.SqlCommand
            Case 2 : myConn = New MySql.Data.MySqlClient.MySqlConnection
                myCmd = New MySql.Data.MySqlClient.MySqlCommand
        End Select
        ' OleDb uses positional "?" markers, while SqlClient and MySQL need a named parameter. The
        ' same name is used both in the SQL text and in AddWithValue.
        If myDatabasetype = 0 Then mParamName = "?" Else mParamName = "@SeekCode"
        Dim dr1 As Integer = Nothing
        TmpSTR = ""
        mAccWorktype = ""
        mAccType = ""
        TmpTOTALAMOUNT = 0
        Try
            With myConn
                If .State = ConnectionState.Open Then .Close()
                .ConnectionString = myStrConn
                .Open()
            End With
            TmpSTR = "Select * From Mapcodehead Where Mapcode=" & mParamName & " "
            With myCmd
                .CommandType = CommandType.Text
                .CommandText = TmpSTR
                .Connection = myConn
                .Parameters.AddWithValue(mParamName, SeekCode)
                mySqldr = .ExecuteReader
            End With
            ' Read moves to the first row only. HasRows then tells whether the code exists; an
            ' unknown code leaves the grid and text boxes unchanged.
            mySqldr.Read()
            If mySqldr.HasRows = True Then
                TxtMapcode.Text = mySqldr.Item("Mapcode")
                TxtDescription1.Text = mySqldr.Item("Description1")
                TxtDescription2.Text = mySqldr.Item("Description2")
                mAccWorktype = mySqldr.Item("Singleacc")
                ' The reader is closed before the dialog and before the adapter queries because
                ' those queries reuse myConn, and an open reader would keep the connection busy.
                mySqldr.Close()
                If mAccWorktype = "Y" Then
                    Dim frm As New Frm_moneygj
                    frm.Location = New Point(129, 101)
                    frm.ShowDialog(Me)
                    ' The dialog returns the amount as text in myFormParameterStrB. A blank result
                    ' gives 0; a non-numeric one fails the implicit Decimal conversion and goes to
                    ' the Catch.
                    If Trim(myFormParameterStrB).Length > 0 = True Then
                        TmpTOTALAMOUNT = myFormParameterStrB
                    Else
                        TmpTOTALAMOUNT = 0
                    End If
                Else
                    TmpTOTALAMOUNT = 0
                End If
                TmpSTR = "Select * From Mapcodedetail Where Mapcode=" & mParamName & " "
                ' Sorting Acctype in descending order puts "D" (debit) lines ahead of "C" lines,
                ' and lines of the same type are sorted by account code.
                TmpSTR = TmpSTR & " Order by Acctype DESC,Acccode ASC"
                Select Case myDatabasetype
                    Case 0 : myAdapter = New OleDb.OleDbDataAdapter
                        myAdapter.SelectCommand = New OleDb.OleDbCommand(TmpSTR, myConn)
                    Case 1 : myAdapter = New SqlClient.SqlDataAdapter
                        myAdapter.SelectCommand = New SqlClient.SqlCommand(TmpSTR, myConn)
                    Case 2 : myAdapter = New MySql.Data.MySqlClient.MySqlDataAdapter
                        myAdapter.SelectCommand = New MySql.Data.MySqlClient.MySqlCommand(TmpSTR, myConn)
                End Select
                ' The adapter's new command does not share myCmd's parameters, so the code is
                ' bound again under the same marker.
                myAdapter.SelectCommand.Parameters.AddWithValue(mParamName, SeekCode)
                Dim myDS As New DataSet
                myAdapter.Fill(myDS, "Mapdetail")
                ' This query filters on a fixed placeholder code so that Fill gives the
                ' GJtempdetail column layout, and the loop below appends its new rows to that
                ' table.
                TmpSTR = "Select * From GJtempdetail Where Acccode='XXXXXBLANKXXXXX' "
                Select Case myDatabasetype
                    Case 0 : myAdapter = New OleDb.OleDbDataAdapter
                        myAdapter.SelectCommand = New OleDb.OleDbCommand(TmpSTR, myConn)
                    Case 1 : myAdapter = New SqlClient.SqlDataAdapter
                        myAdapter.SelectCommand = New SqlClient.SqlCommand(TmpSTR, myConn)
                    Case 2 : myAdapter = New MySql.Data.MySqlClient.MySqlDataAdapter
                        myAdapter.SelectCommand = New MySql.Data.MySqlClient.MySqlCommand(TmpSTR, myConn)
                End Select
                myAdapter.Fill(myDS, "GJtempdetail")
                ' Item numbers start at 1. For example, three detail rows give lines numbered 1, 2
                ' and 3, each stamped with the current TxtID.Text.
                For dr1 = 0 To (myDS.Tables("Mapdetail").Rows.Count - 1)
                    mThedr = myDS.Tables("GJtempdetail").NewRow
                    mThedr.Item("ID") = TxtID.Text
                    mThedr.Item("Item") = dr1 + 1
                    mThedr.Item("Acccode") = myDS.Tables("Mapdetail").Rows(dr1).Item("Acccode")
                    mThedr.Item("Accdes") = myDS.Tables("Mapdetail").Rows(dr1).Item("Accdes")
                    mThedr.Item("Accgroup") = myDS.Tables("Mapdetail").Rows(dr1).Item("Accgroup")
                    mThedr.Item("Accmaincode") = myDS.Tables("Mapdetail").Rows(dr1).Item("Accmaincode")
                    mThedr.Item("Accmaindes") = myDS.Tables("Mapdetail").Rows(dr1).Item("Accmaindes")
                    mThedr.Item("Acctype") = myDS.Tables("Mapdetail").Rows(dr1).Item("Acctype")
                    mThedr.Item("Comments") = " "
                    ' Only Acctype "D" puts the amount in Dabit; any other type puts it in Credit.
                    ' For example, an amount of 500 with one D row and one C row gives a debit of
                    ' 500 and a credit of 500, so the entry balances.
                    If myDS.Tables("Mapdetail").Rows(dr1).Item("Acctype") = "D" Then
                        mThedr.Item("Dabit") = TmpTOTALAMOUNT
                        mThedr.Item("Credit") = 0.0
                    Else
                        mThedr.Item("Dabit") = 0.0
                        mThedr.Item("Credit") = TmpTOTALAMOUNT
                    End If
                    myDS.Tables("GJtempdetail").Rows.Add(mThedr)
                Next
                ' Binding to the new table replaces whatever lines the grid showed before.
                GridControl.DataSource = myDS.Tables("GJtempdetail")
                UpdateSummary()
            End If
            ' This closes the reader on the path where no header row was found; closing it a
            ' second time after the close above does no harm.
            mySqldr.Close()
            myConn.Close()
            mChkLoop = True
        Catch ex As Exception
            MessageBox.Show(mErrorMsg & ex.Message, "Message", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            myConn.Close()
        Finally
            mChkLoop = True
        End Try
    End Sub


    Private Sub BtnSeekrefdoc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSeekrefdoc.Click

    End Sub

    ''' <summary>
    ''' Opens the account picker. A non-blank code left in myFormParameterStrA is then loaded into
    ''' the focused row.
    ''' </summary>
    Private Sub RpAcccode_ButtonClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles RpAcccode.ButtonClick
        Dim frm As New Frm_seekaccsubcode
        frm.Location = New Point(129, 101)
        frm.ShowDialog(Me)
        If Trim(myFormParameterStrA).Length > 0 Then
            ' "Y" tells ShowAcccode that the code is not yet in the grid, so any match at all
            ' counts as a duplicate.
            myFormParameterStrC = "Y"
            ShowAcccode(myFormParameterStrA)
        End If
    End Sub

    ''' <summary>
    ''' Checks the code for duplicates across the grid, then fills the focused row from Acccode.
    ''' Only accounts with Accworktype 'S' are accepted; an unmatched code clears the row's code,
    ''' description, comment and amounts.
    ''' </summary>
    Private Sub ShowAcccode(ByVal SeekCode As String)
        If SeekCode.Length = 0 Then Exit Sub
        mChkLoop = False
        Dim TmpSTR As String
        Dim mParamName As String
        Select Case myDatabasetype
            Case 0 : myConn = New OleDb.OleDbConnection
                myCmd = New OleDb.OleDbCommand
            Case 1 : myConn = New SqlClient.SqlConnection
                myCmd = New SqlClient.SqlCommand
            Case 2 : myConn = New MySql.Data.MySqlClient.MySqlConnection
                myCmd = New MySql.Data.MySqlClient.MySqlCommand
        End Select
        If myDatabasetype = 0 Then mParamName = "?" Else mParamName = "@SeekCode"
        Dim dr1 As Integer = Nothing
        Dim dr2 As Integer = Nothing
        dr1 = 0
        TmpSTR = ""
        Try
            With myConn
                If .State = ConnectionState.Open Then .Close()
                .ConnectionString = myStrConn
                .Open()
            End With
            ' The focused handle is saved because the MoveFirst/MoveNext scans below move the
            ' focus. The SetFocusedRowCellValue calls must write to this original row afterwards.
            dr1 = GridView.FocusedRowHandle
            ' From the picker, the focused row does not hold the new code yet, so a single match
            ' rejects it and the row is left untouched.
            If myFormParameterStrC = "Y" Then
                GridView.MoveFirst()
                For dr2 = 0 To (GridView.RowCount - 1)
                    If GridView.GetFocusedRowCellValue("Acccode") = SeekCode Then
                        MessageBox.Show(mDupaccMsg, "Message", MessageBoxButtons.OK,
                                        MessageBoxIcon.Exclamation)
                        GridView.FocusedRowHandle = dr1
                        mySqldr.Close()
                        Exit Sub
                    End If
                    GridView.MoveNext()
                Next
                GridView.FocusedRowHandle = dr1
            Else
                ' When the code was typed, the focused row already holds it, so only a second
                ' occurrence is a duplicate. For example, codes A, B and A with A typed into the
                ' third row give a count of 2, and that row is cleared.
                GridView.MoveFirst()
                Dim TmpCOUNT As Integer = 0
                For dr2 = 0 To (GridView.RowCount - 1)
                    If GridView.GetFocusedRowCellValue("Acccode") = SeekCode Then TmpCOUNT = TmpCOUNT + 1
                    GridView.MoveNext()
                Next
                GridView.FocusedRowHandle = dr1
                If TmpCOUNT > 1 Then
                    MessageBox.Show(mDupaccMsg, "Message", MessageBoxButtons.OK,
                                    MessageBoxIcon.Exclamation)
                    mySqldr.Close()
                    GridView.FocusedRowHandle = dr1
                    GridView.SetFocusedRowCellValue(GridView.Columns("Acccode"), "")
                    GridView.SetFocusedRowCellValue(GridView.Columns("Accdes"), "")
                    GridView.SetFocusedRowCellValue(GridView.Columns("Comments"), "")
                    GridView.SetFocusedRowCellValue(GridView.Columns("Dabit"), 0.0)
                    GridView.SetFocusedRowCellValue(GridView.Columns("Credit"), 0.0)
                    UpdateSummary()
                    Exit Sub
                End If
            End If
            TmpSTR = "Select * From Acccode Where Acccode=" & mParamName & " And Accworktype = 'S' "
            With myCmd
                .CommandType = CommandType.Text
                .CommandText = TmpSTR
                .Connection = myConn
                .Parameters.AddWithValue(mParamName, SeekCode)
                mySqldr = .ExecuteReader
            End With
            mySqldr.Read()
            If mySqldr.HasRows = True Then
                GridView.SetFocusedRowCellValue(GridView.Columns("ID"), TxtID.Text)
                GridView.SetFocusedRowCellValue(GridView.Columns("Acccode"), mySqldr.Item("Acccode"))
                GridView.SetFocusedRowCellValue(GridView.Columns("Accdes"), mySqldr.Item("Accdes"))
                GridView.SetFocusedRowCellValue(GridView.Columns("Accgroup"), mySqldr.Item("Accgroup"))
                GridView.SetFocusedRowCellValue(GridView.Columns("Accmaincode"), mySqldr.Item("Accmaincode"))
                GridView.SetFocusedRowCellValue(GridView.Columns("Accmaindes"), mySqldr.Item("Accmaindes"))
                ' A newly chosen account starts with no debit or credit side and zero amounts, so
                ' the user enters them afterwards.
                GridView.SetFocusedRowCellValue(GridView.Columns("Acctype"), "")
                GridView.SetFocusedRowCellValue(GridView.Columns("Comments"), "")
                GridView.SetFocusedRowCellValue(GridView.Columns("Dabit"), 0.0)
                GridView.SetFocusedRowCellValue(GridView.Columns("Credit"), 0.0)
                UpdateSummary()
            Else
                GridView.SetFocusedRowCellValue(GridView.Columns("Acccode"), "")
                GridView.SetFocusedRowCellValue(GridView.Columns("Accdes"), "")
                GridView.SetFocusedRowCellValue(GridView.Columns("Comments"), "")
                GridView.SetFocusedRowCellValue(GridView.Columns("Dabit"), 0.0)
                GridView.SetFocusedRowCellValue(GridView.Columns("Credit"), 0.0)
                UpdateSummary()
            End If
            mySqldr.Close()
            myConn.Close()
            mChkLoop = True
        Catch ex As Exception
            MessageBox.Show(mErrorMsg & ex.Message, "Message", MessageBoxButtons.OK,
                            MessageBoxIcon.Exclamation)
            myConn.Close()
        Finally
            ' The connection is closed here again so that it is also released on the early Exit
            ' Sub paths from the duplicate checks.
            myConn.Close()
            mChkLoop = True
        End Try
    End Sub

    ''' <summary>
    ''' Text made only of spaces is ignored here; anything else is looked up, and on a match the box
    ''' is overwritten with the stored map code.
    ''' </summary>
    Private Sub TxtMapcode_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtMapcode.Leave
        If Trim(TxtMapcode.Text).Length > 0 Then ShowMapcode(TxtMapcode.Text)
    End Sub

End Class
