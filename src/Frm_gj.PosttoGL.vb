' Builds the general-ledger posting lines in GridViewGL from the journal lines in GridView, but
' only when the debit and credit totals match and are both positive. When ComboBeginacc's text
' starts with T, A or C, it opens a connection of the configured database type only to get
' GJdetail's column layout. It then sorts the grid lines into in-memory debit and credit tables
' and pairs each line with its counterpart account or accounts, according to how many lines sit on
' each side. When the text starts with B, each line is copied one-to-one with no pairing. mChkLoop
' stays False while this runs, and the Finally block sets it back to True on every exit path.
Imports System
Imports System.Data
Imports System.Math
Imports System.Drawing
Imports DevExpress.Utils
Imports System.Windows.Forms
Imports System.Drawing.Imaging
Imports DevExpress.XtraPrinting
Imports DevExpress.Data.Filtering
Imports DevExpress.XtraEditors.Repository
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports System.Management
Imports MySql.Data.MySqlClient.MySqlConnection

Partial Public Class Frm_gj
    Inherits System.Windows.Forms.Form

#Region "Post to GL"
    ''' <summary>
    ''' Appends rows to GridViewGL and never removes any. The source grid is only read, and its
    ''' focused row is put back at the end. Database access happens only in the T/A/C branch, and
    ''' there only to get an empty table shape.
    ''' </summary>
    Private Sub PosttoGL()
        Try
            ' mChkLoop stays False for the whole build. The Finally block sets it to True however
            ' the method exits, including the early Exit Sub and the Catch path.
            mChkLoop = False

            ' SetTempGL runs before the balance check, so it runs even when the totals do not
            ' balance and no posting rows are produced.
            Call SetTempGL()

            ' Balance rule: debit 500 against credit 500 goes ahead. Debit 500 against credit 450,
            ' or 0 against 0, skips everything and returns without a message. VB's And evaluates
            ' all three comparisons.
            If TxtTotaldabit.Value = TxtTotalcredit.Value And TxtTotaldabit.Value > 0 And TxtTotalcredit.Value > 0 Then

                mChkLoop = False

                ' Saves the source grid's focused row so it can be restored once all GL rows have
                ' been added.
                Dim rowHandle As Integer = GridView.FocusedRowHandle
                Dim IntRow As Integer
                Dim Strsql As String
                ' Only the first character of the combo text decides the branch. An empty text
                ' gives Mid an empty string, so neither branch runs and nothing is posted.
                If Microsoft.VisualBasic.Mid(ComboBeginacc.Text, 1, 1) = "T" Or Microsoft.VisualBasic.Mid(ComboBeginacc.Text, 1, 1) = "A" _
                    Or Microsoft.VisualBasic.Mid(ComboBeginacc.Text, 1, 1) = "C" Then
                    ' myDatabasetype picks the provider: 0 is OleDb, 1 is SqlClient and 2 is
                    ' MySQL. Any other value keeps whatever connection object myConn already
                    ' holds.
                    Select Case myDatabasetype
                        Case 0
                            myConn = New OleDb.OleDbConnection
                        Case 1
                            myConn = New SqlClient.SqlConnection
                        Case 2
                            myConn = New MySql.Data.MySqlClient.MySqlConnection

                    End Select

                    Strsql = ""

                    ' The filter uses an account code no real line is expected to carry. The fill
                    ' therefore yields GJdetail's columns with, normally, no rows, which gives a
                    ' correctly shaped empty table to copy grid lines into.
                    Strsql = "Select * From GJdetail Where Acccode='XXXXXBLANKXXXXX' "
                    With myConn

                        ' The shared connection may already be open from earlier work. Providers
                        ' such as SqlClient refuse a new ConnectionString while the connection is
                        ' open, so it is closed first.
                        If .State = ConnectionState.Open Then .Close()

                        ' myStrConn is the connection string held at form level. It must match the
                        ' provider chosen above.
                        .ConnectionString = myStrConn

                        .Open()
                    End With

                    ' The adapter type must match the connection type. Mixing them, for example an
                    ' OleDb command on a SqlConnection, throws and ends up in the Catch block.
                    If myDatabasetype = 0 Then
                        myAdapter = New OleDb.OleDbDataAdapter
                        myAdapter.SelectCommand = New OleDb.OleDbCommand(Strsql, myConn)
                    ElseIf myDatabasetype = 1 Then
                        myAdapter = New SqlClient.SqlDataAdapter
                        myAdapter.SelectCommand = New SqlClient.SqlCommand(Strsql, myConn)
                    ElseIf myDatabasetype = 2 Then
                        myAdapter = New MySql.Data.MySqlClient.MySqlDataAdapter
                        myAdapter.SelectCommand = New MySql.Data.MySqlClient.MySqlCommand(Strsql, myConn)
                    End If
                    ' One DataSet holds two tables built from the same query under different
                    ' names. They end up with identical GJdetail columns, one for debit lines and
                    ' one for credit lines.
                    Dim mydset As New DataSet
                    myAdapter.Fill(mydset, "GJdabit")

                    ' Repeats the same empty query with a fresh adapter so the credit table gets
                    ' its own copy of the schema.
                    Strsql = "Select * From GJdetail Where Acccode='XXXXXBLANKXXXXX' "
                    If myDatabasetype = 0 Then
                        myAdapter = New OleDb.OleDbDataAdapter
                        myAdapter.SelectCommand = New OleDb.OleDbCommand(Strsql, myConn)
                    ElseIf myDatabasetype = 1 Then
                        myAdapter = New SqlClient.SqlDataAdapter
                        myAdapter.SelectCommand = New SqlClient.SqlCommand(Strsql, myConn)
                    ElseIf myDatabasetype = 2 Then
                        myAdapter = New MySql.Data.MySqlClient.MySqlDataAdapter
                        myAdapter.SelectCommand = New MySql.Data.MySqlClient.MySqlCommand(Strsql, myConn)
                    End If
                    myAdapter.Fill(mydset, "GJcredit")

                    ' The connection is needed only for the two schema fills. Everything after
                    ' this point works in memory and on the grids.
                    myConn.Close()

                    Dim mydrow As DataRow

                    ' Walks the source grid by index from 0 to RowCount - 1 and uses each index as
                    ' the row handle.
                    For IntRow = 0 To GridView.RowCount - 1

                        ' A line counts only when both its account code and its description are
                        ' non-blank after trimming. Lines whose type is neither D nor C pass this
                        ' test but go into neither table.
                        If Trim(GridView.GetRowCellValue(IntRow, GridView.Columns("Acccode"))).Length > 0 And Trim(GridView.GetRowCellValue(IntRow, GridView.Columns("Accdes"))).Length > 0 Then
                            If GridView.GetRowCellValue(IntRow, GridView.Columns("Acctype")) = "D" Then
                                ' Every grid column is copied, and GJdetail must have each of
                                ' these columns or the assignment throws. Later code reads only
                                ' Acccode, Accdes and Dabit from debit rows.
                                mydrow = mydset.Tables("GJdabit").NewRow
                                mydrow("ID") = GridView.GetRowCellValue(IntRow, GridView.Columns("ID"))
                                mydrow("Item") = GridView.GetRowCellValue(IntRow, GridView.Columns("Item"))
                                mydrow("Acccode") = GridView.GetRowCellValue(IntRow, GridView.Columns("Acccode"))
                                mydrow("Accdes") = GridView.GetRowCellValue(IntRow, GridView.Columns("Accdes"))

                                mydrow("Accgroup") = GridView.GetRowCellValue(IntRow, GridView.Columns("Accgroup"))
                                mydrow("Accmaincode") = GridView.GetRowCellValue(IntRow, GridView.Columns("Accmaincode"))
                                mydrow("Accmaindes") = GridView.GetRowCellValue(IntRow, GridView.Columns("Accmaindes"))

                                mydrow("Acctype") = GridView.GetRowCellValue(IntRow, GridView.Columns("Acctype"))
                                mydrow("Comments") = GridView.GetRowCellValue(IntRow, GridView.Columns("Comments"))

                                mydrow("Dabit") = GridView.GetRowCellValue(IntRow, GridView.Columns("Dabit"))
                                mydrow("Credit") = GridView.GetRowCellValue(IntRow, GridView.Columns("Credit"))

                                ' The debit table's row count is what later picks the pairing
                                ' branch.
                                mydset.Tables("GJdabit").Rows.Add(mydrow)
                            ElseIf GridView.GetRowCellValue(IntRow, GridView.Columns("Acctype")) = "C" Then
                                ' Credit lines go to their own table. Later code reads only
                                ' Acccode, Accdes and Credit from these rows.
                                mydrow = mydset.Tables("GJcredit").NewRow
                                mydrow("ID") = GridView.GetRowCellValue(IntRow, GridView.Columns("ID"))
                                mydrow("Item") = GridView.GetRowCellValue(IntRow, GridView.Columns("Item"))
                                mydrow("Acccode") = GridView.GetRowCellValue(IntRow, GridView.Columns("Acccode"))
                                mydrow("Accdes") = GridView.GetRowCellValue(IntRow, GridView.Columns("Accdes"))

                                mydrow("Accgroup") = GridView.GetRowCellValue(IntRow, GridView.Columns("Accgroup"))
                                mydrow("Accmaincode") = GridView.GetRowCellValue(IntRow, GridView.Columns("Accmaincode"))
                                mydrow("Accmaindes") = GridView.GetRowCellValue(IntRow, GridView.Columns("Accmaindes"))

                                mydrow("Acctype") = GridView.GetRowCellValue(IntRow, GridView.Columns("Acctype"))
                                mydrow("Comments") = GridView.GetRowCellValue(IntRow, GridView.Columns("Comments"))

                                mydrow("Dabit") = GridView.GetRowCellValue(IntRow, GridView.Columns("Dabit"))
                                mydrow("Credit") = GridView.GetRowCellValue(IntRow, GridView.Columns("Credit"))

                                mydset.Tables("GJcredit").Rows.Add(mydrow)
                            End If
                        End If

                    Next

                    Dim Intdatarow As Integer
                    Dim countdr As Integer
                    Dim countcr As Integer

                    ' The number of debit and credit lines picks the branch: one-to-one, one debit
                    ' to many credits, many debits to one credit, or, for any other combination,
                    ' no pairing.
                    If mydset.Tables("GJdabit").Rows.Count = 1 And mydset.Tables("GJcredit").Rows.Count = 1 Then

                        ' One debit and one credit. Only Acccode is tested in this loop, so a line
                        ' with a code but a blank description, which the tables above left out,
                        ' still produces GL rows here.
                        For Intdatarow = 0 To GridView.RowCount - 1
                            If Trim(GridView.GetRowCellValue(Intdatarow, GridView.Columns("Acccode"))).Length > 0 Then
                                If GridView.GetRowCellValue(Intdatarow, GridView.Columns("Acctype")) = "D" Then
                                    ' The credit table has exactly one row, so each debit line
                                    ' yields one GL row against the single credit account, with
                                    ' amounts copied unchanged. Example: debit 500 to X and credit
                                    ' 500 to Y give two rows: X with Accpart Y, and Y with Accpart
                                    ' X.
                                    For countcr = 0 To mydset.Tables("GJcredit").Rows.Count - 1

                                        ' AddNewRow focuses the new row, so the
                                        ' SetFocusedRowCellValue calls that follow fill that row.
                                        ' Setting values before adding would overwrite whichever
                                        ' row was focused.
                                        GridViewGL.AddNewRow()

                                        GridViewGL.SetFocusedRowCellValue(GridViewGL.Columns("Item"), GridView.GetRowCellValue(Intdatarow, GridView.Columns("Item")))
                                        GridViewGL.SetFocusedRowCellValue(GridViewGL.Columns("Acccode"), GridView.GetRowCellValue(Intdatarow, GridView.Columns("Acccode")))
                                        GridViewGL.SetFocusedRowCellValue(GridViewGL.Columns("Accdes"), GridView.GetRowCellValue(Intdatarow, GridView.Columns("Accdes")))

                                        GridViewGL.SetFocusedRowCellValue(GridViewGL.Columns("Accgroup"), GridView.GetRowCellValue(Intdatarow, GridView.Columns("Accgroup")))
                                        GridViewGL.SetFocusedRowCellValue(GridViewGL.Columns("Accmaincode"), GridView.GetRowCellValue(Intdatarow, GridView.Columns("Accmaincode")))
                                        GridViewGL.SetFocusedRowCellValue(GridViewGL.Columns("Accmaindes"), GridView.GetRowCellValue(Intdatarow, GridView.Columns("Accmaindes")))

                                        GridViewGL.SetFocusedRowCellValue(GridViewGL.Columns("Acctype"), GridView.GetRowCellValue(Intdatarow, GridView.Columns("Acctype")))
                                        ' Accpart and Part hold the counterpart account's code and
                                        ' description, taken from the opposite-side table.
                                        GridViewGL.SetFocusedRowCellValue(GridViewGL.Columns("Accpart"), mydset.Tables("GJcredit").Rows(countcr).Item("Acccode"))
                                        GridViewGL.SetFocusedRowCellValue(GridViewGL.Columns("Part"), mydset.Tables("GJcredit").Rows(countcr).Item("Accdes"))

                                        ' In the one-to-one case both amount columns come straight
                                        ' from the source line.
                                        GridViewGL.SetFocusedRowCellValue(GridViewGL.Columns("Dabit"), GridView.GetRowCellValue(Intdatarow, GridView.Columns("Dabit")))
                                        GridViewGL.SetFocusedRowCellValue(GridViewGL.Columns("Credit"), GridView.GetRowCellValue(Intdatarow, GridView.Columns("Credit")))


                                    Next
                                ElseIf GridView.GetRowCellValue(Intdatarow, GridView.Columns("Acctype")) = "C" Then

                                    ' Mirror of the debit case: each credit line yields one GL row
                                    ' against the single debit account.
                                    For countdr = 0 To mydset.Tables("GJdabit").Rows.Count - 1

                                        GridViewGL.AddNewRow()

                                        GridViewGL.SetFocusedRowCellValue(GridViewGL.Columns("Item"), GridView.GetRowCellValue(Intdatarow, GridView.Columns("Item")))
                                        GridViewGL.SetFocusedRowCellValue(GridViewGL.Columns("Acccode"), GridView.GetRowCellValue(Intdatarow, GridView.Columns("Acccode")))
                                        GridViewGL.SetFocusedRowCellValue(GridViewGL.Columns("Accdes"), GridView.GetRowCellValue(Intdatarow, GridView.Columns("Accdes")))

                                        GridViewGL.SetFocusedRowCellValue(GridViewGL.Columns("Accgroup"), GridView.GetRowCellValue(Intdatarow, GridView.Columns("Accgroup")))
                                        GridViewGL.SetFocusedRowCellValue(GridViewGL.Columns("Accmaincode"), GridView.GetRowCellValue(Intdatarow, GridView.Columns("Accmaincode")))
                                        GridViewGL.SetFocusedRowCellValue(GridViewGL.Columns("Accmaindes"), GridView.GetRowCellValue(Intdatarow, GridView.Columns("Accmaindes")))

                                        GridViewGL.SetFocusedRowCellValue(GridViewGL.Columns("Acctype"), GridView.GetRowCellValue(Intdatarow, GridView.Columns("Acctype")))
                                        ' The counterpart of a credit line is the debit-side
                                        ' account.
                                        GridViewGL.SetFocusedRowCellValue(GridViewGL.Columns("Accpart"), mydset.Tables("GJdabit").Rows(countdr).Item("Acccode"))
                                        GridViewGL.SetFocusedRowCellValue(GridViewGL.Columns("Part"), mydset.Tables("GJdabit").Rows(countdr).Item("Accdes"))

                                        GridViewGL.SetFocusedRowCellValue(GridViewGL.Columns("Dabit"), GridView.GetRowCellValue(Intdatarow, GridView.Columns("Dabit")))
                                        GridViewGL.SetFocusedRowCellValue(GridViewGL.Columns("Credit"), GridView.GetRowCellValue(Intdatarow, GridView.Columns("Credit")))

                                    Next
                                End If
                            End If
                        Next
                    ElseIf mydset.Tables("GJdabit").Rows.Count = 1 And mydset.Tables("GJcredit").Rows.Count > 1 Then

                        ' One debit, several credits. The debit line fans out into one GL row per
                        ' credit line, and each credit line yields one row against the debit
                        ' account.
                        For Intdatarow = 0 To GridView.RowCount - 1
                            If Trim(GridView.GetRowCellValue(Intdatarow, GridView.Columns("Acccode"))).Length > 0 Then
                                If GridView.GetRowCellValue(Intdatarow, GridView.Columns("Acctype")) = "D" Then
                                    ' Loops over every credit line, so a single debit line
                                    ' produces as many GL rows as there are credit lines.
                                    For countcr = 0 To mydset.Tables("GJcredit").Rows.Count - 1

                                        GridViewGL.AddNewRow()

                                        GridViewGL.SetFocusedRowCellValue(GridViewGL.Columns("Item"), GridView.GetRowCellValue(Intdatarow, GridView.Columns("Item")))
                                        GridViewGL.SetFocusedRowCellValue(GridViewGL.Columns("Acccode"), GridView.GetRowCellValue(Intdatarow, GridView.Columns("Acccode")))
                                        GridViewGL.SetFocusedRowCellValue(GridViewGL.Columns("Accdes"), GridView.GetRowCellValue(Intdatarow, GridView.Columns("Accdes")))

                                        GridViewGL.SetFocusedRowCellValue(GridViewGL.Columns("Accgroup"), GridView.GetRowCellValue(Intdatarow, GridView.Columns("Accgroup")))
                                        GridViewGL.SetFocusedRowCellValue(GridViewGL.Columns("Accmaincode"), GridView.GetRowCellValue(Intdatarow, GridView.Columns("Accmaincode")))
                                        GridViewGL.SetFocusedRowCellValue(GridViewGL.Columns("Accmaindes"), GridView.GetRowCellValue(Intdatarow, GridView.Columns("Accmaindes")))

                                        GridViewGL.SetFocusedRowCellValue(GridViewGL.Columns("Acctype"), GridView.GetRowCellValue(Intdatarow, GridView.Columns("Acctype")))
                                        GridViewGL.SetFocusedRowCellValue(GridViewGL.Columns("Accpart"), mydset.Tables("GJcredit").Rows(countcr).Item("Acccode"))
                                        GridViewGL.SetFocusedRowCellValue(GridViewGL.Columns("Part"), mydset.Tables("GJcredit").Rows(countcr).Item("Accdes"))

                                        ' The debit amount is split to match each credit. Example:
                                        ' debit 300 against credits A 100 and B 200 gives rows
                                        ' with Dabit 100 and Accpart A, then Dabit 200 and Accpart
                                        ' B. These add back to 300 because the totals were checked
                                        ' as equal.
                                        GridViewGL.SetFocusedRowCellValue(GridViewGL.Columns("Dabit"), mydset.Tables("GJcredit").Rows(countcr).Item("Credit"))
                                        ' The Credit column is still taken from the debit line
                                        ' itself, not from the credit row.
                                        GridViewGL.SetFocusedRowCellValue(GridViewGL.Columns("Credit"), GridView.GetRowCellValue(Intdatarow, GridView.Columns("Credit")))


                                    Next
                                ElseIf GridView.GetRowCellValue(Intdatarow, GridView.Columns("Acctype")) = "C" Then

                                    ' The debit table has one row here, so each credit line gets
                                    ' exactly one GL row.
                                    For countdr = 0 To mydset.Tables("GJdabit").Rows.Count - 1

                                        GridViewGL.AddNewRow()

                                        GridViewGL.SetFocusedRowCellValue(GridViewGL.Columns("Item"), GridView.GetRowCellValue(Intdatarow, GridView.Columns("Item")))
                                        GridViewGL.SetFocusedRowCellValue(GridViewGL.Columns("Acccode"), GridView.GetRowCellValue(Intdatarow, GridView.Columns("Acccode")))
                                        GridViewGL.SetFocusedRowCellValue(GridViewGL.Columns("Accdes"), GridView.GetRowCellValue(Intdatarow, GridView.Columns("Accdes")))

                                        GridViewGL.SetFocusedRowCellValue(GridViewGL.Columns("Accgroup"), GridView.GetRowCellValue(Intdatarow, GridView.Columns("Accgroup")))
                                        GridViewGL.SetFocusedRowCellValue(GridViewGL.Columns("Accmaincode"), GridView.GetRowCellValue(Intdatarow, GridView.Columns("Accmaincode")))
                                        GridViewGL.SetFocusedRowCellValue(GridViewGL.Columns("Accmaindes"), GridView.GetRowCellValue(Intdatarow, GridView.Columns("Accmaindes")))

                                        GridViewGL.SetFocusedRowCellValue(GridViewGL.Columns("Acctype"), GridView.GetRowCellValue(Intdatarow, GridView.Columns("Acctype")))
                                        GridViewGL.SetFocusedRowCellValue(GridViewGL.Columns("Accpart"), mydset.Tables("GJdabit").Rows(countdr).Item("Acccode"))
                                        GridViewGL.SetFocusedRowCellValue(GridViewGL.Columns("Part"), mydset.Tables("GJdabit").Rows(countdr).Item("Accdes"))

                                        ' Credit lines keep their own amounts. Only the debit side
                                        ' is split in this branch.
                                        GridViewGL.SetFocusedRowCellValue(GridViewGL.Columns("Dabit"), GridView.GetRowCellValue(Intdatarow, GridView.Columns("Dabit")))
                                        GridViewGL.SetFocusedRowCellValue(GridViewGL.Columns("Credit"), GridView.GetRowCellValue(Intdatarow, GridView.Columns("Credit")))

                                    Next
                                End If
                            End If
                        Next
                    ElseIf mydset.Tables("GJdabit").Rows.Count > 1 And mydset.Tables("GJcredit").Rows.Count = 1 Then

                        ' Several debits, one credit. Each debit line gets one row against the
                        ' credit account, and the credit line fans out into one row per debit.
                        For Intdatarow = 0 To GridView.RowCount - 1
                            If Trim(GridView.GetRowCellValue(Intdatarow, GridView.Columns("Acccode"))).Length > 0 Then
                                If GridView.GetRowCellValue(Intdatarow, GridView.Columns("Acctype")) = "D" Then
                                    ' The credit table has a single row, so this inner loop runs
                                    ' once per debit line.
                                    For countcr = 0 To mydset.Tables("GJcredit").Rows.Count - 1

                                        GridViewGL.AddNewRow()

                                        GridViewGL.SetFocusedRowCellValue(GridViewGL.Columns("Item"), GridView.GetRowCellValue(Intdatarow, GridView.Columns("Item")))
                                        GridViewGL.SetFocusedRowCellValue(GridViewGL.Columns("Acccode"), GridView.GetRowCellValue(Intdatarow, GridView.Columns("Acccode")))
                                        GridViewGL.SetFocusedRowCellValue(GridViewGL.Columns("Accdes"), GridView.GetRowCellValue(Intdatarow, GridView.Columns("Accdes")))

                                        GridViewGL.SetFocusedRowCellValue(GridViewGL.Columns("Accgroup"), GridView.GetRowCellValue(Intdatarow, GridView.Columns("Accgroup")))
                                        GridViewGL.SetFocusedRowCellValue(GridViewGL.Columns("Accmaincode"), GridView.GetRowCellValue(Intdatarow, GridView.Columns("Accmaincode")))
                                        GridViewGL.SetFocusedRowCellValue(GridViewGL.Columns("Accmaindes"), GridView.GetRowCellValue(Intdatarow, GridView.Columns("Accmaindes")))

                                        GridViewGL.SetFocusedRowCellValue(GridViewGL.Columns("Acctype"), GridView.GetRowCellValue(Intdatarow, GridView.Columns("Acctype")))
                                        GridViewGL.SetFocusedRowCellValue(GridViewGL.Columns("Accpart"), mydset.Tables("GJcredit").Rows(countcr).Item("Acccode"))
                                        GridViewGL.SetFocusedRowCellValue(GridViewGL.Columns("Part"), mydset.Tables("GJcredit").Rows(countcr).Item("Accdes"))

                                        GridViewGL.SetFocusedRowCellValue(GridViewGL.Columns("Dabit"), GridView.GetRowCellValue(Intdatarow, GridView.Columns("Dabit")))
                                        GridViewGL.SetFocusedRowCellValue(GridViewGL.Columns("Credit"), GridView.GetRowCellValue(Intdatarow, GridView.Columns("Credit")))


                                    Next
                                ElseIf GridView.GetRowCellValue(Intdatarow, GridView.Columns("Acctype")) = "C" Then

                                    ' The credit line loops over every debit line and produces one
                                    ' GL row per debit account.
                                    For countdr = 0 To mydset.Tables("GJdabit").Rows.Count - 1

                                        GridViewGL.AddNewRow()

                                        GridViewGL.SetFocusedRowCellValue(GridViewGL.Columns("Item"), GridView.GetRowCellValue(Intdatarow, GridView.Columns("Item")))
                                        GridViewGL.SetFocusedRowCellValue(GridViewGL.Columns("Acccode"), GridView.GetRowCellValue(Intdatarow, GridView.Columns("Acccode")))
                                        GridViewGL.SetFocusedRowCellValue(GridViewGL.Columns("Accdes"), GridView.GetRowCellValue(Intdatarow, GridView.Columns("Accdes")))

                                        GridViewGL.SetFocusedRowCellValue(GridViewGL.Columns("Accgroup"), GridView.GetRowCellValue(Intdatarow, GridView.Columns("Accgroup")))
                                        GridViewGL.SetFocusedRowCellValue(GridViewGL.Columns("Accmaincode"), GridView.GetRowCellValue(Intdatarow, GridView.Columns("Accmaincode")))
                                        GridViewGL.SetFocusedRowCellValue(GridViewGL.Columns("Accmaindes"), GridView.GetRowCellValue(Intdatarow, GridView.Columns("Accmaindes")))


                                        GridViewGL.SetFocusedRowCellValue(GridViewGL.Columns("Acctype"), GridView.GetRowCellValue(Intdatarow, GridView.Columns("Acctype")))
                                        GridViewGL.SetFocusedRowCellValue(GridViewGL.Columns("Accpart"), mydset.Tables("GJdabit").Rows(countdr).Item("Acccode"))
                                        GridViewGL.SetFocusedRowCellValue(GridViewGL.Columns("Part"), mydset.Tables("GJdabit").Rows(countdr).Item("Accdes"))

                                        GridViewGL.SetFocusedRowCellValue(GridViewGL.Columns("Dabit"), GridView.GetRowCellValue(Intdatarow, GridView.Columns("Dabit")))
                                        ' The credit amount is split by each debit's amount.
                                        ' Example: debits P 120 and Q 80 against credit R 200 give
                                        ' two R rows: Credit 120 with Accpart P, and Credit 80
                                        ' with Accpart Q.
                                        GridViewGL.SetFocusedRowCellValue(GridViewGL.Columns("Credit"), mydset.Tables("GJdabit").Rows(countdr).Item("Dabit"))

                                    Next
                                End If
                            End If
                        Next
                    Else

                        ' Reached when both sides have several lines, or when either side has
                        ' none, for example when every line is D. Each line with a code gets one
                        ' row and no counterpart is matched. Acctype is not checked here.
                        For Intdatarow = 0 To GridView.RowCount - 1
                            If Trim(GridView.GetRowCellValue(Intdatarow, GridView.Columns("Acccode"))).Length > 0 Then
                                GridViewGL.AddNewRow()


                                GridViewGL.SetFocusedRowCellValue(GridViewGL.Columns("Item"), GridView.GetRowCellValue(Intdatarow, GridView.Columns("Item")))
                                GridViewGL.SetFocusedRowCellValue(GridViewGL.Columns("Acccode"), GridView.GetRowCellValue(Intdatarow, GridView.Columns("Acccode")))
                                GridViewGL.SetFocusedRowCellValue(GridViewGL.Columns("Accdes"), GridView.GetRowCellValue(Intdatarow, GridView.Columns("Accdes")))

                                GridViewGL.SetFocusedRowCellValue(GridViewGL.Columns("Accgroup"), GridView.GetRowCellValue(Intdatarow, GridView.Columns("Accgroup")))
                                GridViewGL.SetFocusedRowCellValue(GridViewGL.Columns("Accmaincode"), GridView.GetRowCellValue(Intdatarow, GridView.Columns("Accmaincode")))
                                GridViewGL.SetFocusedRowCellValue(GridViewGL.Columns("Accmaindes"), GridView.GetRowCellValue(Intdatarow, GridView.Columns("Accmaindes")))

                                GridViewGL.SetFocusedRowCellValue(GridViewGL.Columns("Acctype"), GridView.GetRowCellValue(Intdatarow, GridView.Columns("Acctype")))

                                ' With no pairing possible, the line's own account code fills
                                ' Accpart.
                                GridViewGL.SetFocusedRowCellValue(GridViewGL.Columns("Accpart"), GridView.GetRowCellValue(Intdatarow, GridView.Columns("Acccode")))
                                ' mPart is form-level state, and this method does not set it, so
                                ' every unpaired row gets the same Part text.
                                GridViewGL.SetFocusedRowCellValue(GridViewGL.Columns("Part"), mPart)

                                GridViewGL.SetFocusedRowCellValue(GridViewGL.Columns("Dabit"), GridView.GetRowCellValue(Intdatarow, GridView.Columns("Dabit")))
                                GridViewGL.SetFocusedRowCellValue(GridViewGL.Columns("Credit"), GridView.GetRowCellValue(Intdatarow, GridView.Columns("Credit")))


                            End If
                        Next
                    End If

                ElseIf Microsoft.VisualBasic.Mid(ComboBeginacc.Text, 1, 1) = "B" Then
                    ' B accounts skip the database and all pairing. Each line with a code is
                    ' copied one-to-one, in the same way as the unpaired fallback above.
                    For Intrpt As Integer = 0 To GridView.RowCount - 1

                        If Trim(GridView.GetRowCellValue(Intrpt, GridView.Columns("Acccode"))).Length > 0 Then
                            GridViewGL.AddNewRow()
                            GridViewGL.SetFocusedRowCellValue(GridViewGL.Columns("Item"), GridView.GetRowCellValue(Intrpt, GridView.Columns("Item")))
                            GridViewGL.SetFocusedRowCellValue(GridViewGL.Columns("Acccode"), GridView.GetRowCellValue(Intrpt, GridView.Columns("Acccode")))
                            GridViewGL.SetFocusedRowCellValue(GridViewGL.Columns("Accdes"), GridView.GetRowCellValue(Intrpt, GridView.Columns("Accdes")))
                            GridViewGL.SetFocusedRowCellValue(GridViewGL.Columns("Accgroup"), GridView.GetRowCellValue(Intrpt, GridView.Columns("Accgroup")))
                            GridViewGL.SetFocusedRowCellValue(GridViewGL.Columns("Accmaincode"), GridView.GetRowCellValue(Intrpt, GridView.Columns("Accmaincode")))
                            GridViewGL.SetFocusedRowCellValue(GridViewGL.Columns("Accmaindes"), GridView.GetRowCellValue(Intrpt, GridView.Columns("Accmaindes")))

                            GridViewGL.SetFocusedRowCellValue(GridViewGL.Columns("Acctype"), GridView.GetRowCellValue(Intrpt, GridView.Columns("Acctype")))

                            ' As in the fallback branch, the counterpart code is the line's own
                            ' account code.
                            GridViewGL.SetFocusedRowCellValue(GridViewGL.Columns("Accpart"), GridView.GetRowCellValue(Intrpt, GridView.Columns("Acccode")))
                            GridViewGL.SetFocusedRowCellValue(GridViewGL.Columns("Part"), mPart)

                            GridViewGL.SetFocusedRowCellValue(GridViewGL.Columns("Dabit"), GridView.GetRowCellValue(Intrpt, GridView.Columns("Dabit")))
                            GridViewGL.SetFocusedRowCellValue(GridViewGL.Columns("Credit"), GridView.GetRowCellValue(Intrpt, GridView.Columns("Credit")))
                        End If
                    Next
                End If

                ' Moves GridViewGL's focus to its first row once every row has been added.
                GridViewGL.MoveFirst()

                ' Puts the source grid's focus back on the row saved at entry.
                GridView.FocusedRowHandle = rowHandle

            End If
            ' Leaves the Try block after a normal run. The Finally block still runs and sets
            ' mChkLoop.
            Exit Sub
        Catch ex As Exception
            ' Any failure lands here, whether a connection error, a column GJdetail lacks or a
            ' type conversion. GL rows added before the failure remain in GridViewGL.
            MessageBox.Show(mErrorMsg & ex.Message, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            ' Closes the connection in case the failure happened between Open and the explicit
            ' Close. Closing an already closed ADO.NET connection has no effect.
            myConn.Close()
        Finally
            ' Runs on success, on the early exit and after an exception, so mChkLoop is always
            ' back to True when the method returns.
            mChkLoop = True
        End Try

    End Sub


#End Region


End Class
