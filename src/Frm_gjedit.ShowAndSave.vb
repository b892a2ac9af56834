' Loads one record, its header row from GJtemphead and its detail rows from GJtempdetail, into
' this form's editors and grid, and sends the Save button to the editing path. ShowGJ chooses the
' provider objects by myDatabasetype and reads the header through the shared form-level myConn,
' myCmd and mySqldr. It then fills a DataSet for the detail rows through myAdapter on the same
' connection. When a header is found, the caption is set through SetMode, and SaveData later
' passes that caption to ChkMode to pick its branch.
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Rendering

Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors

Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports MySql.Data.MySqlClient

Partial Public Class Frm_gjedit
    Inherits System.Windows.Forms.Form

    Public Sub ShowGJ(ByVal SeekDoc As String)
        Dim da1 As DataSet
        Dim xSql As String

        ' An empty key returns at once, before any connection objects are replaced or editors
        ' cleared.
        If SeekDoc.Length = 0 Then
            Exit Sub
        End If

        ' Values 0, 1 and 2 pick Access (OleDb), SQL Server and MySQL; any other value leaves the
        ' existing myConn and myCmd in place.
        Select Case myDatabasetype
            Case 0 'Access
                myConn = New OleDbConnection
                myCmd = New OleDbCommand

            Case 1 'SQL Server
                myConn = New SqlConnection
                myCmd = New SqlCommand

            Case 2 'My SQL Server
                myConn = New MySqlConnection
                myCmd = New MySqlCommand
        End Select

        xSql = ""

        Try
            Call ClearText()

            With myConn
                ' The connection string can only be changed on a closed connection, so an open one
                ' is closed first.
                If .State = ConnectionState.Open Then
                    .Close()
                End If
                ' set connection string and open the connection
                .ConnectionString = myStrConn
                .Open()
            End With

            ' Long.Parse turns the key into digits only before it is joined into the SQL text; a
            ' non-numeric key such as "12A" throws and ends in the Catch message box.
            xSql = "Select * From GJtemphead Where ID=" _
                    & Long.Parse(SeekDoc).ToString() & " "

            With myCmd
                .CommandType = CommandType.Text
                .CommandText = xSql
                .Connection = myConn

                mySqldr = .ExecuteReader()
            End With

            mySqldr.Read()
            ' With no matching header the editors stay as ClearText left them, and the caption and
            ' grid are not updated.
            If mySqldr.HasRows = True Then
                Me.Text = SetMode(mFormtext, "Edit")

                TxtID.Text = mySqldr.Item("ID")
                TxtDays.DateTime = mySqldr.Item("Days")
                TxtTimes.Time = mySqldr.Item("Times")
                TxtMapcode.Text = mySqldr.Item("Mapcode")
                TxtDescription1.Text = mySqldr.Item("Description1")
                TxtDescription2.Text = mySqldr.Item("Description2")
                TxtSourcedoc.Text = mySqldr.Item("Sourcedoc")
                TxtRefdoc.Text = mySqldr.Item("Refdoc")
                ' The stored code maps to a combo position, for example "A" to index 2; any other
                ' code leaves the current selection.
                If mySqldr.Item("Beginacc") = "T" Then
                    ComboBeginacc.SelectedIndex = 0
                ElseIf mySqldr.Item("Beginacc") = "B" Then
                    ComboBeginacc.SelectedIndex = 1
                ElseIf mySqldr.Item("Beginacc") = "A" Then
                    ComboBeginacc.SelectedIndex = 2
                ElseIf mySqldr.Item("Beginacc") = "C" Then
                    ComboBeginacc.SelectedIndex = 3
                End If
                TxtTotaldabit.Value = mySqldr.Item("Totaldabit")
                TxtTotalcredit.Value = mySqldr.Item("Totalcredit")
                ' The reader is closed here because the detail query below runs on the same
                ' connection.
                mySqldr.Close()

                xSql = "Select * From GJtempdetail Where ID=" _
                   & Long.Parse(SeekDoc).ToString() & " Order by Item "

                Select Case myDatabasetype
                    Case 0 'Access
                        myAdapter = New OleDbDataAdapter
                        myAdapter.SelectCommand = New OleDbCommand(xSql, myConn)
                    Case 1 'SQL Server
                        myAdapter = New SqlDataAdapter
                        myAdapter.SelectCommand = New SqlCommand(xSql, myConn)
                    Case 2 'My SQL 
                        myAdapter = New MySqlDataAdapter
                        myAdapter.SelectCommand = New MySqlCommand(xSql, myConn)
                End Select


                da1 = New DataSet
                ' Detail rows arrive ordered by Item and are bound to the grid as the table
                ' "GJtempdetail".
                myAdapter.Fill(da1, "GJtempdetail")

                GridControl.DataSource = da1.Tables("GJtempdetail")

            End If

            mySqldr.Close()
            myConn.Close()

            Timer.Stop()

        Catch ex As Exception
            MessageBox.Show(mErrorMsg & ex.Message, "Message", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            myConn.Close()

        End Try

    End Sub

    Private Sub ToolStripSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripSave.Click

        Call SaveData()

    End Sub

    Private Sub SaveData()
        ' Saving is refused only when both the add and the edit permissions are "N".
        If mCanadd = "N" And mCanedit = "N" Then
            Exit Sub
        End If

        ' ChkMode reads the mode from the form caption; its "A" branch does nothing, and every
        ' other result calls EditData.
        Select Case ChkMode(Me.Text)
            Case "A"
            Case Else
                Call EditData()
        End Select

    End Sub

End Class
