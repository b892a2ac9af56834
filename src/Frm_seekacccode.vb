Imports System.IO
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports MySql.Data.MySqlClient
Imports DevExpress.XtraGrid.Columns

''' <summary>
''' Finds an account (or, in the dialogs built on it, a voucher, template or user) by name or by
''' code and hands its key back in myFormParameterStrA. The other seek dialogs inherit it and set
''' the table, the fields and the extra condition.
''' </summary>
Public Class Frm_seekacccode

    ''' <summary>
    ''' The default prefix of the error box in SeekData; an MSG line with key ERR in the language
    ''' file replaces it in SetLanguage.
    ''' </summary>
    Dim mErrorMsg As String = "ไม่สามารถจัดการข้อมูล เนื่องจาก "
    ' The table searched, its key (handed back), the name and code fields searched, the order.
    Protected mTable As String = "Acccode"
    ''' <summary>
    ''' Also the sort field of the search and the field whose value a double-click on a row hands
    ''' back in myFormParameterStrA.
    ''' </summary>
    Protected mKeyField As String = "Acccode"
    Protected mNameField As String = "Accdes"
    Protected mCodeField As String = "Acccode"

    ''' <summary>
    ''' Sets the columns for the Acccode table; the derived dialogs call SetColumns again in their
    ''' own constructors, which run after this one, so their columns replace these.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        SetColumns(New String() {"Acccode", "Accdes", "Accgroup", "Acclevel", "Accworktype", "Accmaincode"},
                   New String() {"เลขที่บัญชี", "ชื่อบัญชี", "หมวดบัญชี", "ระดับบัญชี", "ประเภทบัญชี", "เลขบัญชีคุม"})
    End Sub

    ''' <summary>Replaces the grid's columns: one per field, with its caption.</summary>
    Protected Sub SetColumns(ByVal mFields() As String, ByVal mCaptions() As String)
        ' Clearing first makes a second call replace the columns instead of adding to them.
        GridView.Columns.Clear()
        For i As Integer = 0 To mFields.Length - 1
            Dim c As New GridColumn
            c.FieldName = mFields(i)
            c.Name = mFields(i)
            c.Caption = mCaptions(i)
            c.OptionsColumn.ReadOnly = True
            ' Only the column at index 1 is made wide (250); every other column gets 90.
            c.Width = If(i = 1, 250, 90)
            GridView.Columns.Add(c)
            ' Set after Add, so the columns show in the order of the arrays.
            c.VisibleIndex = i
        Next
    End Sub

    ''' <summary>The extra condition of the rows listed, with its values; none here.</summary>
    Protected Overridable Function Condition(ByVal mValues As List(Of Object)) As String
        Return ""
    End Function

    ''' <summary>
    ''' Writes the language file from the form's current texts and grid columns if it is missing,
    ''' then applies it.
    ''' </summary>
    Private Sub Frm_seekacccode_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CreateLanguageFileWithGrid(Me, TabControl, GridControl)
        SetLanguage()
        ClearText()
        ' Cleared so that closing the dialog without a double-click hands back an empty key.
        myFormParameterStrA = ""
        ' With the automatic search, the empty search box gives the pattern "%%", which lists
        ' every row with a non-null search field that meets Condition.
        If mySeekauto = "Y" Then SeekData()
    End Sub

    Sub SetLanguage()
        Dim myfilename As String = Application.StartupPath & "\Language\" & Me.Name & ".ns"
        If Not System.IO.File.Exists(myfilename) Then Exit Sub
        Using myStreamReader As StreamReader = System.IO.File.OpenText(myfilename)
            Dim textstr As String = myStreamReader.ReadLine
            ' At end of file ReadLine gives Nothing, and Trim of Nothing gives an empty string, so
            ' the blank-line check below also ends the loop then.
            Do Until textstr Is Nothing
                Dim myCols() As String = Split(textstr, ",")
                Dim controltype As String = Trim(myCols(0))
                If controltype = "LAB" Or controltype = "BTN" Or controltype = "CKB" Or controltype = "TOT" Or _
                controltype = "GRB" Or controltype = "TAB" Then
                    ShowLangText(Me, TabControl, ToolTip, myCols)
                End If
                If controltype = "RBT" Then ShowLangRadio(Me, TabControl, myCols)
                If controltype = "FRM" Then ShowLangForm(Me, myCols)
                If controltype = "TST" Or controltype = "TSP" Then ShowLangToolStrip(Me, myCols)
                ' GRD lines rename a column by its Name, which SetColumns makes equal to the field
                ' name.
                If controltype = "GRD" Then ShowLangGrid(Me, GridView, myCols)
                If controltype = "MSG" Then
                    If myCols(1) = "ERR" Then mErrorMsg = ShowLangMSG(myCols(1), myCols)
                End If
                textstr = myStreamReader.ReadLine
                If Trim(textstr).Length = 0 Then Exit Do
            Loop
            myStreamReader.Close()
        End Using
    End Sub

    Private Sub ToolStripExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripExit.Click
        Me.Close()
    End Sub

    Private Sub BtnSeek_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSeek.Click
        SeekData()
    End Sub

    ''' <summary>
    ''' Builds one query from the class fields and Condition, binds every value as a parameter and
    ''' shows the result in the grid.
    ''' </summary>
    Private Sub SeekData()
        Select Case myDatabasetype
            Case 0
                myConn = New OleDbConnection
            Case 1
                myConn = New SqlConnection
            Case 2
                myConn = New MySqlConnection
        End Select

        ' The search text is the first value; Condition adds its own after it. OleDb binds them by
        ' position.
        Dim mValues As New List(Of Object)
        ' The search text is matched anywhere in the field: "101" becomes "%101%".
        mValues.Add("%" & TxtSeek.Text & "%")
        ' Table and field names are joined into the text, not bound, so they come only from the
        ' class fields.
        Dim StrCmd As String = "Select * From " & mTable & " Where "
        If RadioButton1.Checked = True Then
            StrCmd = StrCmd & mNameField & " Like @p0"
        Else
            StrCmd = StrCmd & mCodeField & " Like @p0"
        End If
        StrCmd = StrCmd & Condition(mValues) & " Order By " & mKeyField
        ' OleDb takes only "?" placeholders, so "@p0", "@p1" and "@p2" each become "?", and the
        ' values bind in list order.
        If myDatabasetype = 0 Then StrCmd = System.Text.RegularExpressions.Regex.Replace(StrCmd, "@p\d+", "?")

        Try
            With myConn
                If .State = ConnectionState.Open Then .Close()
                .ConnectionString = myStrConn
                .Open()
            End With
            Select Case myDatabasetype
                Case 0
                    myAdapter = New OleDbDataAdapter
                    myAdapter.SelectCommand = New OleDbCommand(StrCmd, myConn)
                Case 1
                    myAdapter = New SqlDataAdapter
                    myAdapter.SelectCommand = New SqlCommand(StrCmd, myConn)
                Case 2
                    myAdapter = New MySqlDataAdapter
                    myAdapter.SelectCommand = New MySqlCommand(StrCmd, myConn)
            End Select
            ' Each value gets the name "@p" plus its index, matching its placeholder; the
            ' placeholders in Condition's text must agree with the values it adds.
            For i As Integer = 0 To mValues.Count - 1
                myAdapter.SelectCommand.Parameters.AddWithValue("@p" & i, mValues(i))
            Next
            Dim mySet As New DataSet
            ' The DataSet table is named after mTable so the grid can bind to it by that name.
            myAdapter.Fill(mySet, mTable)
            GridControl.DataSource = mySet.Tables(mTable)
            myConn.Close()
        Catch ex As Exception
            MessageBox.Show(mErrorMsg & ex.Message, "Message", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            myConn.Close()
        End Try
    End Sub

    Private Sub ToolStripClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripClear.Click
        ClearText()
    End Sub

    ''' <summary>
    ''' Resets the dialog to a search by name.
    ''' </summary>
    Private Sub ClearText()
        TxtSeek.Text = ""
        RadioButton1.Checked = True
        TxtSeek.Focus()
    End Sub

    ''' <summary>
    ''' The dialog closes on any double-click; with no rows the key stays as Load left it, empty.
    ''' </summary>
    Private Sub GridView_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridView.DoubleClick
        If GridView.RowCount > 0 Then
            myFormParameterStrA = GridView.GetFocusedRowCellValue(mKeyField).ToString
        End If
        Me.Close()
    End Sub

    Private Sub Frm_seekacccode_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Enter Then
            SendKeys.SendWait("{Tab}")
        ElseIf e.KeyCode = Keys.Down Then
            SendKeys.SendWait("{Tab}")
        ElseIf e.KeyCode = Keys.Up Then
            SendKeys.SendWait("+{Tab}")
        End If
        ' These are separate Ifs, so the function keys are checked whatever the branch above did.
        If e.KeyCode = Keys.F4 Then ClearText()
        If e.KeyCode = Keys.F7 Then SeekData()
        If e.KeyCode = Keys.F9 Then Me.Close()
        ' The comparison binds tighter than And, so this is the Control flag and-ed with "the key
        ' is L".
        If e.Control And e.KeyCode = Keys.L Then
            If myVersion <> "SS" Then
                ' The language editor reads the form name from this shared variable, which is
                ' cleared afterwards because it also carries this dialog's result.
                myFormParameterStrA = Me.Name
                Dim childForm As New Frm_language
                childForm.Location = New Point(129, 101)
                childForm.ShowDialog()
                childForm.Dispose()
                myFormParameterStrA = ""
            End If
        End If
    End Sub

    Private Sub Frm_seekacccode_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Swallows the Enter character, which KeyDown has already turned into a Tab.
        If e.KeyChar = ChrW(Keys.Enter) Then
            e.Handled = True
        End If
    End Sub

End Class
