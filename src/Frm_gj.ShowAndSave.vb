' Loads one general journal document by its numeric ID into the form's header fields and two
' grids, and sends saving to either an add or an edit routine. The search dialog leaves the chosen
' ID in myFormParameterStrA, which the search button handler passes to ShowGJ. ShowGJ picks the
' connection, command and adapter classes from myDatabasetype. It reads the header through a data
' reader, then fills the detail and GL rows into one DataSet over the same connection. The caption
' mode set here ("Edit") is what SaveData later reads through ChkMode to choose between AddData
' and EditData.
Imports MySql.Data.MySqlClient
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns

Partial Public Class Frm_gj
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The dialog is modal, so myFormParameterStrA is read only after it closes.
    ''' </summary>
    Private Sub BtnSeek_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSeek.Click
        Dim objForm As New Frm_seekgj
        objForm.Location = New Point(129, 101)
        objForm.ShowDialog(Me)

        ' Trim means a value made only of spaces does not trigger a load.
        If Trim(myFormParameterStrA).Length > 0 Then
            ShowGJ(myFormParameterStrA)
        End If
    End Sub

    Private Sub TxtDocno_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtID.Leave
        If TxtID.Text.Length > 0 Then

        End If
    End Sub

    Private Sub ShowGJ(ByVal SeekDoc As String)
        Dim myDs As DataSet
        Dim myStrSQL As String

        ' Empty or non-numeric input returns before any query, so the ID text goes into the SQL as
        ' a bare number.
        If SeekDoc.Length = 0 Then
            Exit Sub
        End If

        If Not IsNumeric(SeekDoc) Then
            Exit Sub
        End If

        ' 0 selects OleDb, 1 the SQL Server client and 2 MySQL; any other value leaves myConn and
        ' myCmd as they already were.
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

        myStrSQL = ""
        Try

            ' The form is cleared before querying, so an ID with no header row leaves it blank.
            ClearText()

            With myConn
                ' The connection is closed first because ConnectionString can only be reassigned
                ' on a closed connection.
                If .State = ConnectionState.Open Then .Close()
                .ConnectionString = myStrConn
                .Open()

            End With

            'Header

            myStrSQL = "Select * From GJhead Where ID=" & SeekDoc & " "

            With myCmd
                .CommandType = CommandType.Text
                .CommandText = myStrSQL
                .Connection = myConn
                mySqldr = .ExecuteReader

            End With


            ' Read moves to the first row; HasRows then shows whether the ID matched a header.
            mySqldr.Read()
            If mySqldr.HasRows = True Then
                ' The "Edit" mode in the caption later makes SaveData call EditData.
                Me.Text = SetMode(mFormtext, "Edit")

                TxtID.Text = mySqldr.Item("ID")

                TxtDays.DateTime = mySqldr.Item("Days")
                TxtTimes.Time = mySqldr.Item("Times")

                TxtMapcode.Text = mySqldr.Item("Mapcode")
                TxtDescription1.Text = mySqldr.Item("Description1")
                TxtDescription2.Text = mySqldr.Item("Description2")

                TxtSourcedoc.Text = mySqldr.Item("Sourcedoc")
                TxtRefdoc.Text = mySqldr.Item("Refdoc")

                ' Beginacc codes map to combo positions T→0, B→1, A→2, C→3; any other code leaves
                ' the selection unchanged.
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

                ' The reader is closed before the adapters reuse the same connection, since an
                ' open reader generally blocks other commands on it.
                mySqldr.Close()

                'Detail

                myStrSQL = "Select * From GJdetail Where ID=" & SeekDoc & " Order by Item"
                Select Case myDatabasetype
                    Case 0
                        myAdapter = New OleDb.OleDbDataAdapter
                        myAdapter.SelectCommand = New OleDb.OleDbCommand(myStrSQL, myConn)
                    Case 1
                        myAdapter = New SqlClient.SqlDataAdapter
                        myAdapter.SelectCommand = New SqlClient.SqlCommand(myStrSQL, myConn)
                    Case 2
                        myAdapter = New MySql.Data.MySqlClient.MySqlDataAdapter
                        myAdapter.SelectCommand = New MySql.Data.MySqlClient.MySqlCommand(myStrSQL, myConn)
                End Select

                myDs = New DataSet
                ' Both result tables live in myDs under their own names, and each grid binds to
                ' one of them.
                myAdapter.Fill(myDs, "GJdetail")
                GridControl.DataSource = myDs.Tables("GJdetail")

                'GL
                myStrSQL = "Select * From GL Where ID=" & SeekDoc & "  Order by Item,Accpart"
                Select Case myDatabasetype
                    Case 0
                        myAdapter = New OleDb.OleDbDataAdapter
                        myAdapter.SelectCommand = New OleDb.OleDbCommand(myStrSQL, myConn)
                    Case 1
                        myAdapter = New SqlClient.SqlDataAdapter
                        myAdapter.SelectCommand = New SqlClient.SqlCommand(myStrSQL, myConn)
                    Case 2
                        myAdapter = New MySql.Data.MySqlClient.MySqlDataAdapter
                        myAdapter.SelectCommand = New MySql.Data.MySqlClient.MySqlCommand(myStrSQL, myConn)
                End Select
                myAdapter.Fill(myDs, "GL")
                GridControlGL.DataSource = myDs.Tables("GL")

            End If

            mySqldr.Close()
            myConn.Close()

        Catch ex As Exception
            ' Any failure is shown after the mErrorMsg prefix, and the form may stay partly
            ' filled.
            MessageBox.Show(mErrorMsg & ex.Message, "Message", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            myConn.Close()

        End Try


    End Sub


    Private Sub ToolStripSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripSave.Click

        SaveData()


    End Sub

    Private Sub SaveData()
        ' The method returns only when both rights are "N"; with either one allowed, the mode
        ' alone picks the routine.
        If mCanadd = "N" And mCanedit = "N" Then
            Exit Sub
        End If

        ' A mode of "A" means adding; every other mode goes to EditData.
        If ChkMode(Me.Text) = "A" Then
            AddData()
        Else
            EditData()

        End If


    End Sub

End Class
