' Looks up an account by code and copies its description, group and main-account fields into the
' grid's focused row, unless that code is already in the grid. The connection, command and reader
' are shared form fields, and the connection and command are rebuilt for the configured database
' type on each call.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports MySql.Data.MySqlClient


Partial Public Class Frm_mapcode
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' An empty code returns before any connection is opened.
    ''' </summary>
    Private Sub ShowAccsubcode(ByVal SeekCode As String)
        If SeekCode.Length = 0 Then Exit Sub

        'Check Database type
        Select Case myDatabasetype
            ' Type 0 uses OLE DB, 1 SQL Server and 2 MySQL; any other value leaves the existing
            ' connection and command objects in place.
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

        Dim myselectstring As String = ""
        Try
            With myConn
                If .State = ConnectionState.Open Then .Close()
                .ConnectionString = myStrConn
                .Open()
            End With

            ' The scan below moves focus from row to row, so the user's row is saved here and
            ' restored afterwards.
            Dim CurrentRow As Integer = GridView.FocusedRowHandle

            GridView.MoveFirst()
            For i = 0 To GridView.RowCount - 1
                ' Any row whose code equals SeekCode, including the focused row, shows the warning
                ' and ends the lookup without querying.
                If GridView.GetFocusedRowCellValue("Acccode") = SeekCode Then
                    MessageBox.Show(mWarningMsg2, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    GridView.FocusedRowHandle = CurrentRow
                    myConn.Close()
                    mySqldr.Close()
                    Exit Sub
                End If
                GridView.MoveNext()
            Next
            GridView.FocusedRowHandle = CurrentRow

            ' OLE DB binds parameters by position with "?", so the parameter name only matters for
            ' the other two providers.
            Dim myParamMarker As String = If(myDatabasetype = 0, "?", "@Acccode")
            myselectstring = "Select * From Acccode Where Acccode=" & myParamMarker
            With myCmd
                .CommandType = CommandType.Text
                .CommandText = myselectstring
                .Connection = myConn
                .Parameters.Clear()
                .Parameters.AddWithValue("@Acccode", SeekCode)
                mySqldr = .ExecuteReader
            End With

            ' Only the first matching record is copied; if nothing matches, the focused row is
            ' left unchanged.
            mySqldr.Read()
            If mySqldr.HasRows = True Then
                Me.GridView.SetFocusedRowCellValue(GridView.Columns.Item("Acccode"), mySqldr.Item("Acccode"))
                Me.GridView.SetFocusedRowCellValue(GridView.Columns.Item("Accdes"), mySqldr.Item("Accdes"))
                Me.GridView.SetFocusedRowCellValue(GridView.Columns.Item("Accgroup"), mySqldr.Item("Accgroup"))
                Me.GridView.SetFocusedRowCellValue(GridView.Columns.Item("Accmaincode"), mySqldr.Item("Accmaincode"))
                Me.GridView.SetFocusedRowCellValue(GridView.Columns.Item("Accmaindes"), mySqldr.Item("Accmaindes"))
            End If
            mySqldr.Close()

            myConn.Close()
        Catch ex As Exception
            ' Errors are reported to the user and the connection is closed instead of the
            ' exception being rethrown.
            MessageBox.Show(mErrorMsg & ex.Message, "Message", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            myConn.Close()
        End Try
    End Sub


End Class
