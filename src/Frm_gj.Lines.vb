' Sets up and edits a document of debit and credit lines held in a DevExpress grid bound to
' GJdetail, with a second grid bound to GL. Each database step picks the OleDb, SQL Server or
' MySQL classes from myDatabasetype, opens myConn with myStrConn, reads its data and closes the
' connection. The shared flag mChkLoop gates GridView_CellValueChanged: methods that write cells
' in code set it False first and True afterwards, so their own writes do not trigger the
' debit/credit rules. Amount edits and line removal go through UpdateSummary, which refreshes the
' footer totals, copies them into the total boxes and calls PosttoGL. Rundoc puts the next
' document number in TxtID, and SetTemp and BtnAddItem copy that number onto each new line.
Imports System

Imports System.Data
Imports System.Data.SqlClient
Imports MySql.Data
Imports MySql.Data.MySqlClient

Imports System.Data.OleDb
Imports DevExpress.XtraGrid
Imports DevExpress.Utils

Partial Public Class Frm_gj
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Gives both grids their starting rows: two blank lines in GridView and 26 numbered blank rows
    ''' in GridViewGL. All writes happen with mChkLoop False, so CellValueChanged ignores them.
    ''' mChkLoop is set back to True only when every step succeeds; after an exception it stays
    ''' False.
    ''' </summary>
    Private Sub SetTemp()
        mChkLoop = False
        ' 0 selects OleDb, 1 SQL Server and 2 MySQL; any other value leaves myConn as it already
        ' was.
        Select Case myDatabasetype
            Case 0
                myConn = New OleDbConnection
            Case 1
                myConn = New SqlConnection
            Case 2
                myConn = New MySqlConnection
        End Select

        Dim mssql As String = ""
        ' Fill uses this filter to bring in the GJdetail column layout. When no stored row has
        ' this account code, the table starts empty and holds only the lines added below.
        mssql = "Select * From GJdetail Where Acccode='XXXXXBLANKXXXXX' "
        Try
            With myConn
                ' Closing first is needed because ADO.NET does not allow ConnectionString to be
                ' changed while the connection is open.
                If .State = ConnectionState.Open Then .Close()
                .ConnectionString = myStrConn
                .Open()
            End With

            Dim myDS As DataSet
            Select Case myDatabasetype
                Case 0
                    myAdapter = New OleDbDataAdapter
                    myAdapter.SelectCommand = New OleDbCommand(mssql, myConn)
                Case 1
                    myAdapter = New SqlDataAdapter
                    myAdapter.SelectCommand = New SqlCommand(mssql, myConn)
                Case 2
                    myAdapter = New MySqlDataAdapter
                    myAdapter.SelectCommand = New MySqlCommand(mssql, myConn)
            End Select

            myDS = New DataSet

            myAdapter.Fill(myDS, "GJdetail")

            ' Binding the filled DataTable gives GridView its columns. Each AddNewRow below then
            ' adds a row to this table.
            GridControl.DataSource = myDS.Tables("GJdetail")

            Dim i As Integer
            ' Each pass adds a row, which becomes the focused row, and fills it. Item is set to 1
            ' and then 2, ID copies TxtID, Acctype starts as D and both amounts start at 0.0.
            For i = 1 To 2
                GridView.AddNewRow()
                GridView.SetFocusedRowCellValue(GridView.Columns("ID"), TxtID.Text)
                GridView.SetFocusedRowCellValue(GridView.Columns("Item"), i)

                GridView.SetFocusedRowCellValue(GridView.Columns("Acccode"), "")
                GridView.SetFocusedRowCellValue(GridView.Columns("Accdes"), "")
                GridView.SetFocusedRowCellValue(GridView.Columns("Accgroup"), "")
                GridView.SetFocusedRowCellValue(GridView.Columns("Accmaincode"), "")
                GridView.SetFocusedRowCellValue(GridView.Columns("Accmaindes"), "")
                GridView.SetFocusedRowCellValue(GridView.Columns("Acctype"), "D")
                GridView.SetFocusedRowCellValue(GridView.Columns("Comments"), "")
                GridView.SetFocusedRowCellValue(GridView.Columns("Dabit"), 0.0)
                GridView.SetFocusedRowCellValue(GridView.Columns("Credit"), 0.0)
            Next
            ' Focus returns to the top line so the user starts editing at Item 1.
            GridView.MoveFirst()

            mssql = "Select * From GL Where Acccode='XXXXXBLANKXXXXX' "
            Select Case myDatabasetype
                Case 0
                    myAdapter = New OleDbDataAdapter
                    myAdapter.SelectCommand = New OleDbCommand(mssql, myConn)
                Case 1
                    myAdapter = New SqlDataAdapter
                    myAdapter.SelectCommand = New SqlCommand(mssql, myConn)
                Case 2
                    myAdapter = New MySqlDataAdapter
                    myAdapter.SelectCommand = New MySqlCommand(mssql, myConn)
            End Select

            myDS = New DataSet
            myAdapter.Fill(myDS, "GL")

            GridControlGL.DataSource = myDS.Tables("GL")

            ' The GL grid gets 26 rows numbered by Item 1 to 26. Unlike the GJdetail lines, these
            ' rows have an empty Acctype and also carry Accpart and Part.
            For i = 1 To 26
                GridViewGL.AddNewRow()
                GridViewGL.SetFocusedRowCellValue(GridViewGL.Columns("Item"), i)

                GridViewGL.SetFocusedRowCellValue(GridViewGL.Columns("Acccode"), "")
                GridViewGL.SetFocusedRowCellValue(GridViewGL.Columns("Accdes"), "")
                GridViewGL.SetFocusedRowCellValue(GridViewGL.Columns("Accgroup"), "")
                GridViewGL.SetFocusedRowCellValue(GridViewGL.Columns("Accmaincode"), "")
                GridViewGL.SetFocusedRowCellValue(GridViewGL.Columns("Accmaindes"), "")
                GridViewGL.SetFocusedRowCellValue(GridViewGL.Columns("Acctype"), "")
                GridViewGL.SetFocusedRowCellValue(GridViewGL.Columns("Accpart"), "")
                GridViewGL.SetFocusedRowCellValue(GridViewGL.Columns("Part"), "")
                GridViewGL.SetFocusedRowCellValue(GridViewGL.Columns("Dabit"), 0.0)
                GridViewGL.SetFocusedRowCellValue(GridViewGL.Columns("Credit"), 0.0)
            Next
            GridViewGL.MoveFirst()

            ' The connection is closed here and again in Finally. Calling Close on a connection
            ' that is already closed is allowed.
            myConn.Close()
            mChkLoop = True
        Catch ex As Exception
            MessageBox.Show(mErrorMsg & ex.Message, "Message", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            myConn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Rebinds GridControlGL to a freshly read GL table, which discards any rows the grid held.
    ''' Unlike SetTemp, it adds no blank rows.
    ''' </summary>
    Private Sub SetTempGL()
        mChkLoop = False
        Select Case myDatabasetype
            Case 0
                myConn = New OleDbConnection
            Case 1
                myConn = New SqlConnection
            Case 2
                myConn = New MySqlConnection
        End Select

        Dim mssql As String = ""
        mssql = "Select * From GL Where Acccode='XXXXXBLANKXXXXX' "
        Try
            With myConn
                If .State = ConnectionState.Open Then .Close()
                .ConnectionString = myStrConn
                .Open()
            End With

            Select Case myDatabasetype
                Case 0
                    myAdapter = New OleDbDataAdapter
                    myAdapter.SelectCommand = New OleDbCommand(mssql, myConn)
                Case 1
                    myAdapter = New SqlDataAdapter
                    myAdapter.SelectCommand = New SqlCommand(mssql, myConn)
                Case 2
                    myAdapter = New MySqlDataAdapter
                    myAdapter.SelectCommand = New MySqlCommand(mssql, myConn)
            End Select

            Dim myDS As DataSet = New DataSet
            myAdapter.Fill(myDS, "GL")
            GridControlGL.DataSource = myDS.Tables("GL")

            myConn.Close()
            mChkLoop = True
        Catch ex As Exception
            MessageBox.Show(mErrorMsg & ex.Message, "Message", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            myConn.Close()
        End Try
    End Sub

    Private Sub ToolStripExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripExit.Click
        Me.Close()
    End Sub

    Private Sub BtnAddItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAddItem.Click
        mChkLoop = False
        Dim mMaxItem As Integer = 0
        ' Finds the highest Item among current rows, skipping Nothing and DBNull. For example,
        ' with lines numbered 1 and 4, mMaxItem becomes 4, so the new line gets at least 5.
        For r As Integer = 0 To GridView.RowCount - 1
            Dim v As Object = GridView.GetRowCellValue(r, "Item")
            If v IsNot Nothing AndAlso Not IsDBNull(v) AndAlso CInt(v) > mMaxItem Then mMaxItem = CInt(v)
        Next
        GridView.AddNewRow()
        GridView.SetFocusedRowCellValue(GridView.Columns("ID"), TxtID.Text)
        ' The Item number is one above both the highest existing Item and the row count, so existing lines keep their numbers.
        GridView.SetFocusedRowCellValue(GridView.Columns("Item"), Math.Max(mMaxItem, GridView.RowCount) + 1)
        GridView.SetFocusedRowCellValue(GridView.Columns("Acccode"), "")
        GridView.SetFocusedRowCellValue(GridView.Columns("Accdes"), "")
        GridView.SetFocusedRowCellValue(GridView.Columns("Accgroup"), "")
        GridView.SetFocusedRowCellValue(GridView.Columns("Accmaincode"), "")
        GridView.SetFocusedRowCellValue(GridView.Columns("Accmaindes"), "")
        ' Acctype starts empty here, unlike the D that SetTemp writes. CellValueChanged sets it
        ' once a debit or credit is entered.
        GridView.SetFocusedRowCellValue(GridView.Columns("Acctype"), "")
        GridView.SetFocusedRowCellValue(GridView.Columns("Comments"), "")
        GridView.SetFocusedRowCellValue(GridView.Columns("Dabit"), 0.0)
        GridView.SetFocusedRowCellValue(GridView.Columns("Credit"), 0.0)

        ' The extra AddNewRow moves focus off the line just filled. The empty row it creates is
        ' deleted at once, so only the filled line remains.
        GridView.AddNewRow()
        GridView.DeleteRow(GridView.FocusedRowHandle)
        mChkLoop = True
    End Sub

    Private Sub BtnRemoveItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRemoveItem.Click
        mChkLoop = False
        ' The focused line is removed, and the totals are then recalculated from the rows that
        ' remain.
        GridView.DeleteRow(GridView.FocusedRowHandle)
        UpdateSummary()
        mChkLoop = True
    End Sub

    Private Sub GridView_CellValueChanged(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.CellValueChangedEventArgs) Handles GridView.CellValueChanged
        ' When a method is writing cells in code, mChkLoop is False and these rules are skipped.
        If mChkLoop = True Then
            Select Case e.Column.Name
                Case "Dabit"
                    ' A line may hold only one side. For example, if Credit is 100 and the user
                    ' enters a Dabit of 50, Dabit is reset to 0.0 and Acctype stays C. If Credit
                    ' is 0, Acctype becomes D.
                    If GridView.GetFocusedRowCellValue("Dabit") > 0 Then
                        If GridView.GetFocusedRowCellValue("Credit") = 0 Then
                            GridView.SetFocusedRowCellValue(GridView.Columns("Acctype"), "D")
                        Else
                            ' Because mChkLoop is still True, resetting Dabit raises this event
                            ' again. On that second pass Dabit is 0, so only UpdateSummary runs.
                            GridView.SetFocusedRowCellValue(GridView.Columns("Dabit"), 0.0)
                        End If
                    End If
                    UpdateSummary()

                Case "Credit"
                    If GridView.GetFocusedRowCellValue("Credit") > 0 Then
                        If GridView.GetFocusedRowCellValue("Dabit") = 0 Then
                            GridView.SetFocusedRowCellValue(GridView.Columns("Acctype"), "C")
                        Else
                            GridView.SetFocusedRowCellValue(GridView.Columns("Credit"), 0.0)
                        End If
                    End If
                    UpdateSummary()

                ' A non-blank account code sets myFormParameterStrC to N before ShowAcccode
                ' receives the typed code.
                Case "Acccode"
                    Dim mAcccode As String
                    mAcccode = GridView.GetFocusedRowCellValue("Acccode")
                    If Trim(mAcccode).Length > 0 Then
                        myFormParameterStrC = "N"
                        ShowAcccode(mAcccode)
                    End If
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Recalculates the footer sums of the Dabit and Credit columns and copies them into
    ''' TxtTotaldabit and TxtTotalcredit. mChkLoop is False during this work, so cell writes made
    ''' inside PosttoGL do not re-enter CellValueChanged.
    ''' </summary>
    Private Sub UpdateSummary()
        Try
            mChkLoop = False
            GridView.UpdateTotalSummary()
            TxtTotaldabit.Value = CDec(Dabit.SummaryItem.SummaryValue)
            TxtTotalcredit.Value = CDec(Credit.SummaryItem.SummaryValue)
            PosttoGL()
        Catch ex As Exception
            MessageBox.Show(mErrorMsg & ex.Message, "Message", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            ' Finally always leaves mChkLoop True, even when it was False before the call and even
            ' after an error.
            mChkLoop = True
        End Try
    End Sub

    Private Sub GridView_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridView.GotFocus
        ' Turning KeyPreview off while the grid has focus keeps form-level key handling from
        ' seeing keys typed into grid cells. LostFocus turns it back on.
        KeyPreview = False
    End Sub

    Private Sub GridView_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridView.LostFocus
        KeyPreview = True
    End Sub

    ''' <summary>
    ''' Reads the highest ID in GJhead and writes one more than that into TxtID, which is then used
    ''' as the ID of new lines.
    ''' </summary>
    Private Sub Rundoc()
        mChkLoop = False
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

        Dim mssql = ""
        Dim DocNo As Integer = 0
        Try
            With myConn
                If .State = ConnectionState.Open Then .Close()
                .ConnectionString = myStrConn
                .Open()
            End With

            mssql = "Select Max(ID) As MaxID From GJhead"
            With myCmd
                .CommandType = CommandType.Text
                .CommandText = mssql
                .Connection = myConn
                mySqldr = .ExecuteReader
            End With
            ' Max returns exactly one row. On an empty GJhead the value is NULL, so DocNo stays 0.
            mySqldr.Read()
            If mySqldr.HasRows = True Then
                If Not IsDBNull(mySqldr.Item("MaxID")) Then
                    DocNo = CInt(mySqldr.Item("MaxID"))
                End If
            End If
            ' For example, a MaxID of 41 gives 42, and an empty table gives 1.
            TxtID.Text = CStr(DocNo + 1)

            mySqldr.Close()
            myConn.Close()
            mChkLoop = True
        Catch ex As Exception
            ' On error TxtID keeps its old text and mChkLoop stays False. The reader is not closed
            ' on this path.
            MessageBox.Show(mErrorMsg & ex.Message, "Message", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            myConn.Close()
        End Try
    End Sub
End Class
