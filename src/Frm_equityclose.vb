' Edits the GJdetail rows of the shared dataset myDsEquityclose in a grid and writes them back
' only when debit and credit totals match. On load the form applies its language file, then
' ClearText binds the grid to a private copy of the dataset. Each debit or credit edit tags the
' row's Acctype and refreshes the totals through UpdateSummary. SaveData (the OK button, F2 or F9)
' replaces the shared table's rows with the grid rows and closes the form. The row at index
' mRowsedit gets read-only amount cells.
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraEditors.Repository

Public Class Frm_equityclose
    ''' <summary>
    ''' Default message texts; SetLanguage replaces the ones whose MSG keys appear in the language
    ''' file.
    ''' </summary>
    Dim mErrorMsg As String = "ไม่สามารถจัดการข้อมูล เนื่องจาก "
    Dim mAddMsg As String = "ต้องการบันทึกข้อมูลนี้หรือไม่ ? "
    Dim mEditMsg As String = "ต้องการแก้ไขข้อมูลนี้หรือไม่ ? "
    Dim mDeleteMsg As String = "ต้องการลบข้อมูลนี้หรือไม่ ? "
    Dim mWarningMsg As String = "ไม่มีการป้อนข้อมูลโปรดตรวจสอบ !"
    Dim mWarningMsg1 As String = "จำนวนเงินด้านเดบิตและด้านเครดิตไม่เท่ากัน โปรดตรวจสอบ !"
    Dim mNotFoundMsg As String = "ไม่พบข้อมูล โปรดตรวจสอบ !"
    Dim mDupMsg As String = "ข้อมูลซ้ำ โปรดตรวจสอบ !"
    ''' <summary>
    ''' Re-entry guard: UpdateSummary clears it so CellValueChanged returns at once while totals are
    ''' recomputed.
    ''' </summary>
    Dim mChkLoop As Boolean = True
    Public CashConn, CashCmd As Object
    ''' <summary>
    ''' Row handle whose Dabit and Credit cells are shown read-only; callers set it before showing
    ''' the form.
    ''' </summary>
    Public mRowsedit As Integer
    '---------------------------------------------------------------------------//
    Private Sub Frm_equityclose_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Enter and Down move forward through controls and Up moves back, by sending Tab or
        ' Shift+Tab.
        If e.KeyCode = Keys.Enter Then
            SendKeys.SendWait("{Tab}")
        ElseIf e.KeyCode = Keys.Down Then
            SendKeys.SendWait("{Tab}")
        ElseIf e.KeyCode = Keys.Up Then
            SendKeys.SendWait("+{Tab}")
        ElseIf e.KeyCode = Keys.F2 Then
            SaveData()
        ElseIf e.KeyCode = Keys.F9 Then
            SaveData()
        ElseIf e.Control And e.KeyCode = Keys.L Then
            ' Ctrl+L opens the language editor for this form unless myVersion is "SS". The form's
            ' name goes through myFormParameterStrA.
            If myVersion <> "SS" Then
                myFormParameterStrA = Me.Name
                Dim myForm As New Frm_language
                myForm.Location = New Point(129, 101)
                myForm.ShowDialog()
                myForm.Dispose()
            End If
        End If
    End Sub

    '---------------------------------------------------------------------------//
    Private Sub Frm_equityclose_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Swallows the Enter character that KeyDown has already turned into a Tab.
        If e.KeyChar = Chr(13) Then
            e.Handled = True
        End If
    End Sub
    '---------------------------------------------------------------------------//
    Dim ds As DataSet

    '---------------------------------------------------------------------------//
    Private Sub Frm_equityclose_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The language file has to be created before SetLanguage reads it. ClearText runs last so
        ' the grid is bound after captions are set.
        CreateLanguageFileWithGrid(Me, TabControl, GridControl)
        SetLanguage()
        ClearText()
    End Sub

    '---------------------------------------------------------------------------//
    Private Sub ClearText()
        ' The totals are zeroed first, then filled again from the grid's summaries by
        ' UpdateSummary.
        TxtTotalcredit.Value = 0
        TxtTotaldabit.Value = 0
        ' The grid edits a copy, so myDsEquityclose stays unchanged until SaveData copies the rows
        ' back.
        ds = myDsEquityclose.Copy
        GridControl.DataSource = ds.Tables("GJdetail")
        UpdateSummary()
    End Sub

    Private Sub SetLanguage()
        ' The file sits at <startup>\Language\<form name>.ns. If it is missing, the form keeps its
        ' design-time text.
        Dim myFilename As String = Application.StartupPath & "\Language\" & Me.Name & ".ns"
        If Not System.IO.File.Exists(myFilename) Then
            Exit Sub
        End If
        Using myStream As System.IO.StreamReader = System.IO.File.OpenText(myFilename)
            Dim line As String
            Dim sp(), ComName As String

            '----- UPDATE LANGUAGE FROM FILE -----
            RpPaytype.Items.Clear()

            line = myStream.ReadLine
            Do Until line Is Nothing

                ' Each line is comma-separated. The first field is a tag that picks which helper
                ' applies the rest of the line.
                sp = Split(line, ",")
                ComName = Trim(sp(0))

                '----- FORM -----
                If ComName = "LAB" Or ComName = "BTN" Or ComName = "CHB" _
                Or ComName = "TOT" Or ComName = "GRB" Or ComName = "TAB" Then
                    ShowLangText(Me, TabControl, ToolTip, sp)

                ElseIf ComName = "RBT" Then
                    ShowLangRadio(Me, TabControl, sp)

                ElseIf ComName = "CMB" Then
                    ShowLangCombo(Me, TabControl, sp)

                ElseIf ComName = "FRM" Then
                    ShowLangForm(Me, sp)

                ElseIf ComName = "TST" Or ComName = "TSP" Then
                    ShowLangToolStrip(Me, sp)

                ElseIf ComName = "MSG" Then
                    If sp(1) = "WAN" Then mWarningMsg = ShowLangMSG(sp(1), sp)
                    If sp(1) = "WAN1" Then mWarningMsg1 = ShowLangMSG(sp(1), sp)
                    If sp(1) = "DUP" Then mDupMsg = ShowLangMSG(sp(1), sp)
                    If sp(1) = "NFD" Then mNotFoundMsg = ShowLangMSG(sp(1), sp)
                    If sp(1) = "ERR" Then mErrorMsg = ShowLangMSG(sp(1), sp)

                ElseIf ComName = "GRD" Then
                    ShowLangGrid(Me, GridView, sp)
                End If

                '----- READ NEXT LINE -----
                line = myStream.ReadLine
                ' Trim of Nothing gives an empty string, so reading stops at end of file or at the
                ' first blank line.
                If Trim(line).Length = 0 Then Exit Do
            Loop
            myStream.Close()
        End Using
    End Sub
    '-----------------------------------------------//
    Private Sub BtnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOk.Click
        SaveData()
    End Sub

    Private Sub SaveData()
        ' Commits any pending cell edit, so the totals and row values read below include it.
        GridView.PostEditor()
        GridView.UpdateCurrentRow()
        ' Saving is refused unless the totals are equal. For example, debits of 1,000 against
        ' credits of 900 show mWarningMsg1 and keep the form open.
        If TxtTotaldabit.Value <> TxtTotalcredit.Value Then
            MessageBox.Show(mWarningMsg1, "Message", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        Dim drow As DataRow
        Dim Results As Integer
        Dim i As Integer
        Try
            ' Grid rows are copied by visible index 0 to RowCount-1. With zero rows the loop never
            ' runs and the shared table is left empty.
            Results = GridView.RowCount - 1
            ' Existing rows are cleared, not merged, so the shared table ends up holding exactly
            ' the grid's rows.
            myDsEquityclose.Tables("GJdetail").Clear()
            For i = 0 To Results
                drow = myDsEquityclose.Tables("GJdetail").NewRow

                drow("ID") = GridView.GetRowCellValue(i, GridView.Columns("ID"))
                drow("Item") = GridView.GetRowCellValue(i, GridView.Columns("Item"))
                drow("Acccode") = GridView.GetRowCellValue(i, GridView.Columns("Acccode"))
                drow("Accdes") = GridView.GetRowCellValue(i, GridView.Columns("Accdes"))
                drow("Accgroup") = GridView.GetRowCellValue(i, GridView.Columns("Accgroup"))
                drow("Accmaincode") = GridView.GetRowCellValue(i, GridView.Columns("Accmaincode"))
                drow("Accmaindes") = GridView.GetRowCellValue(i, GridView.Columns("Accmaindes"))
                drow("Acctype") = GridView.GetRowCellValue(i, GridView.Columns("Acctype"))
                drow("Comments") = GridView.GetRowCellValue(i, GridView.Columns("Comments"))
                drow("Dabit") = GridView.GetRowCellValue(i, GridView.Columns("Dabit"))
                drow("Credit") = GridView.GetRowCellValue(i, GridView.Columns("Credit"))
                myDsEquityclose.Tables("GJdetail").Rows.Add(drow)
            Next
        Catch ex As Exception
            MessageBox.Show(mErrorMsg & ex.Message, "Message", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End Try
        ' The form closes only after every row has been copied. On an exception the form stays
        ' open.
        Me.Close()
    End Sub
    '-----------------------------------------------//
    Private Sub GridView_CellValueChanged(ByVal sender As Object, ByVal e As CellValueChangedEventArgs) Handles GridView.CellValueChanged
        If Not mChkLoop Then Exit Sub
        ' A row holds either a debit or a credit. Entering 300 debit on a row with credit 0 sets
        ' Acctype to "D". If that row already has credit 500, the debit is reset to 0.
        If e.Column.Name = "Dabit" Then
            If GridView.GetFocusedRowCellValue("Dabit") > 0 Then
                If GridView.GetFocusedRowCellValue("Credit") = 0 Then
                    GridView.SetFocusedRowCellValue(GridView.Columns("Acctype"), "D")
                Else
                    ' Writing 0 raises CellValueChanged for Dabit again. The value is no longer
                    ' above zero, so that pass only refreshes the totals.
                    GridView.SetFocusedRowCellValue(GridView.Columns("Dabit"), 0.0)
                End If
            End If
            UpdateSummary()
        End If
        If e.Column.Name = "Credit" Then
            If GridView.GetFocusedRowCellValue("Credit") > 0 Then
                If GridView.GetFocusedRowCellValue("Dabit") = 0 Then
                    GridView.SetFocusedRowCellValue(GridView.Columns("Acctype"), "C")
                Else
                    GridView.SetFocusedRowCellValue(GridView.Columns("Credit"), 0.0)
                End If
            End If
            UpdateSummary()
        End If
    End Sub

    Private Sub UpdateSummary()
        Try
            mChkLoop = False
            GridView.UpdateTotalSummary()
            ' Dabit and Credit are the grid columns. Their summary values become the totals that
            ' SaveData compares.
            TxtTotaldabit.Value = Dabit.SummaryItem.SummaryValue
            TxtTotalcredit.Value = Credit.SummaryItem.SummaryValue

        Catch ex As Exception
            MessageBox.Show(mErrorMsg & ex.Message, "Message", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            ' Runs even when the summary read fails, so cell-change handling is always switched
            ' back on.
            mChkLoop = True
        End Try
    End Sub

    Private Sub GridView_CustomRowCellEdit(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.CustomRowCellEditEventArgs) Handles GridView.CustomRowCellEdit
        ' A new read-only calculator editor is created on each call. It is used only for the
        ' amount cells of row mRowsedit.
        Dim RpView As New RepositoryItemCalcEdit
        RpView.ReadOnly = True
        If e.Column.Name = "Acccode" Or e.Column.Name = "Accdes" Then
            ' Account code and description can never be focused, so they cannot be edited in the
            ' grid.
            e.Column.OptionsColumn.AllowFocus = False
        End If
        ' AllowFocus is a column-wide setting. It is set here from whichever row handle the grid
        ' is currently asking about.
        If e.RowHandle = mRowsedit Then
            If e.Column.Name = "Dabit" Or e.Column.Name = "Credit" Then
                e.RepositoryItem = RpView
                e.Column.OptionsColumn.AllowFocus = False
            End If
        ElseIf e.Column.Name = "Dabit" Or e.Column.Name = "Credit" Then
            e.Column.OptionsColumn.AllowFocus = True
        End If
    End Sub
End Class
