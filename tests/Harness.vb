Imports System.IO
Imports System.Threading
Imports MySql.Data.MySqlClient

''' <summary>
''' Runs the program as its start does, against a test database built from the shipped schema,
''' on one UI thread; answers the message boxes a test expects and records their texts.
''' </summary>
Public Module Harness
    Public Const TestDatabase As String = "beldelia_test"
    Private mUiThread As Thread
    Private mHost As Form
    Private ReadOnly mReady As New ManualResetEvent(False)
    ''' <summary>The texts of the message boxes shown, in order.</summary>
    Public ReadOnly Messages As New List(Of String)
    ''' <summary>The answers given to the next message boxes; OK when none is left.</summary>
    Public ReadOnly Answers As New Queue(Of DialogResult)

    ''' <summary>Runs the action on the UI thread, with the message-box answerer on.</summary>
    Public Sub Ui(ByVal action As Action)
        If mUiThread Is Nothing Then StartUi()
        Dim failure As Exception = Nothing
        Dim done As IAsyncResult = mHost.BeginInvoke(New Action(Sub()
                                                                 Try
                                                                     action()
                                                                 Catch ex As Exception
                                                                     failure = ex
                                                                 End Try
                                                             End Sub))
        If Not done.AsyncWaitHandle.WaitOne(TimeSpan.FromSeconds(60)) Then Throw New TimeoutException("the program did not come back: " &
            CStr(mHost.Invoke(New Func(Of String)(Function() String.Join("; ", Application.OpenForms.Cast(Of Form).Select(Function(x) x.GetType().Name & " " & x.Text & " " & x.Visible))))))
        If DialogFailures.Count > 0 Then failure = DialogFailures(0)
        DialogFailures.Clear()
        If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
    End Sub

    Public Function Ui(Of T)(ByVal f As Func(Of T)) As T
        Dim result As T
        Ui(Sub() result = f())
        Return result
    End Function

    Private Sub StartUi()
        mUiThread = New Thread(Sub()
                                   mHost = New Form With {.ShowInTaskbar = False, .Opacity = 0}
                                   Dim answerer As New System.Windows.Forms.Timer With {.Interval = 50}
                                   AddHandler answerer.Tick, AddressOf AnswerMessageBoxes
                                   answerer.Start()
                                   AddHandler mHost.Load, Sub() mReady.Set()
                                   Application.Run(mHost)
                               End Sub)
        mUiThread.SetApartmentState(ApartmentState.STA)
        mUiThread.IsBackground = True
        mUiThread.Start()
        mReady.WaitOne()
    End Sub

    ''' <summary>Ends the UI thread's loop, so that the process does not cut off a paint as it exits.</summary>
    Public Sub StopUi()
        If mUiThread Is Nothing Then Exit Sub
        mHost.BeginInvoke(New Action(AddressOf Application.ExitThread))
        mUiThread.Join(TimeSpan.FromSeconds(30))
    End Sub

    Public ReadOnly DialogFailures As New List(Of Exception)
    Private ReadOnly mDialogs As New List(Of KeyValuePair(Of Type, Action(Of Form)))

    ''' <summary>Runs the action on the next dialog of type T that opens (to fill it and close it).</summary>
    Public Sub OnDialog(Of T As Form)(ByVal action As Action(Of T))
        mDialogs.Add(New KeyValuePair(Of Type, Action(Of Form))(GetType(T), Sub(f) action(CType(f, T))))
    End Sub

    ''' <summary>As OnDialog, for a dialog whose class the tests cannot name (the file dialog).</summary>
    Public Sub OnDialogNamed(ByVal typeName As String, ByVal action As Action(Of Form))
        mNamedDialogs.Add(New KeyValuePair(Of String, Action(Of Form))(typeName, action))
    End Sub
    Private ReadOnly mNamedDialogs As New List(Of KeyValuePair(Of String, Action(Of Form)))

    Private Sub AnswerMessageBoxes(ByVal sender As Object, ByVal e As EventArgs)
        For Each d In mNamedDialogs.ToList()
            Dim f As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(x) x.GetType().Name = d.Key AndAlso x.Visible)
            If f Is Nothing Then Continue For
            mNamedDialogs.Remove(d)
            mHost.BeginInvoke(New Action(Sub() d.Value.Invoke(f)))
        Next
        For Each d In mDialogs.ToList()
            Dim f As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(x) x.GetType() Is d.Key AndAlso x.Visible)
            If f Is Nothing Then Continue For
            mDialogs.Remove(d)
            ' Run from the dialog's own message loop, so that this timer keeps answering the
            ' message boxes the action raises.
            mHost.BeginInvoke(New Action(Sub()
                                             Try
                                                 d.Value.Invoke(f)
                                             Catch ex As Exception
                                                 DialogFailures.Add(ex)
                                                 f.Close()
                                             End Try
                                         End Sub))
        Next
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If f.GetType().Name <> "MessageBoxForm" OrElse Not f.Visible Then Continue For
            Dim textField = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
            Messages.Add(CStr(textField.GetValue(f)))
            f.DialogResult = If(Answers.Count > 0, Answers.Dequeue(), DialogResult.OK)
        Next
    End Sub

    ''' <summary>The last message box text, or "" when none was shown.</summary>
    Public Function LastMessage() As String
        Return If(Messages.Count > 0, Messages(Messages.Count - 1), "")
    End Function

    ''' <summary>Answers the coming message boxes in order.</summary>
    Public Sub Answer(ParamArray results() As DialogResult)
        Answers.Clear()
        mDialogs.Clear()
        mNamedDialogs.Clear()
        Messages.Clear()
        For Each r As DialogResult In results
            Answers.Enqueue(r)
        Next
    End Sub

    ''' <summary>
    ''' Builds the test database afresh from src/Database/schema.sql, points DatabaseOption.txt at
    ''' it and runs the program's start.
    ''' </summary>
    Public Sub FreshStart()
        Dim dir As String = AppDomain.CurrentDomain.BaseDirectory
        Using conn As New MySqlConnection("Server=localhost;Uid=beldelia;Pwd=beldelia;CharSet=utf8mb4;SslMode=None;AllowUserVariables=True")
            conn.Open()
            Dim sql As String = "DROP DATABASE IF EXISTS " & TestDatabase & "; CREATE DATABASE " & TestDatabase &
                                " CHARACTER SET utf8mb4; USE " & TestDatabase & ";" & File.ReadAllText(Path.Combine(dir, "Database", "schema.sql"))
            Using cmd As New MySqlCommand(sql, conn)
                cmd.ExecuteNonQuery()
            End Using
        End Using
        If Directory.Exists(Path.Combine(dir, "Language")) Then Directory.Delete(Path.Combine(dir, "Language"), True)
        File.WriteAllLines(Path.Combine(dir, "DatabaseOption.txt"),
                           {"2", "", "localhost", TestDatabase, "", "beldelia", "0", "S", "beldelia"})
        Ui(Sub()
               For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                   If f IsNot mHost Then f.Close()
               Next
               StartProgram()
               LogIn("ADMIN", "admin")
           End Sub)
    End Sub

    ''' <summary>Logs in through the login dialog, as the start does; True when admitted.</summary>
    Public Function LogIn(ByVal user As String, ByVal password As String) As Boolean
        Using f As New Frm_login
            f.Show()
            f.TxtUsercode.Text = user
            f.TxtPasswords.Text = password
            f.BtnOk.PerformClick()
            Return f.DialogResult = DialogResult.OK
        End Using
    End Function

    ''' <summary>Runs SQL on the test database and returns the first column of the first row.</summary>
    Public Function Sql(ByVal text As String) As Object
        Using conn As New MySqlConnection(myStrConn)
            conn.Open()
            Using cmd As New MySqlCommand(text, conn)
                Return cmd.ExecuteScalar()
            End Using
        End Using
    End Function

    ''' <summary>The main window, as the start shows it (its default instance).</summary>
    Public Function MainWindow() As Frm_main
        Dim f As Frm_main = Global.BeldeLia.My.MyProject.Forms.Frm_main
        If Not f.Visible Then f.Show()
        Return f
    End Function

    ''' <summary>Presses the main window's entry and returns the form it opened.</summary>
    Public Function OpenFromMain(Of T As Form)(ByVal entry As Button) As T
        entry.PerformClick()
        Return Application.OpenForms.OfType(Of T)().Last()
    End Function
End Module

Public Module Gestures
    ''' <summary>The user enters the control (its Enter event).</summary>
    Public Sub EnterControl(ByVal c As Control)
        GetType(Control).GetMethod("OnEnter", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(c, {EventArgs.Empty})
    End Sub

    ''' <summary>The user leaves the control (its Leave event).</summary>
    Public Sub LeaveControl(ByVal c As Control)
        GetType(Control).GetMethod("OnLeave", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(c, {EventArgs.Empty})
    End Sub

    ''' <summary>The user presses a key on the form (KeyPreview sends it to the form first).</summary>
    Public Sub PressKey(ByVal f As Form, ByVal key As Keys)
        Raise(f, "OnKeyDown", New KeyEventArgs(key))
    End Sub

    Private Sub Raise(ByVal c As Object, ByVal method As String, ByVal args As Object)
        c.GetType().GetMethod(method, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public,
                              Nothing, {args.GetType()}, Nothing).Invoke(c, {args})
    End Sub

    ''' <summary>The grid's cells as the user sees them.</summary>
    Public Function Cells(ByVal grid As DevExpress.XtraGrid.GridControl) As DataGridView
        Return CType(grid.Controls(0), DataGridView)
    End Function

    Private Function ColumnIndex(ByVal g As DataGridView, ByVal field As String) As Integer
        For Each c As DataGridViewColumn In g.Columns
            If c.DataPropertyName = field Then Return c.Index
        Next
        Throw New ArgumentException("no column " & field)
    End Function

    ''' <summary>The user goes to the cell and types the text into it.</summary>
    Public Sub TypeInCell(ByVal grid As DevExpress.XtraGrid.GridControl, ByVal row As Integer, ByVal field As String, ByVal text As String, Optional ByVal leave As Boolean = True)
        Dim g As DataGridView = Cells(grid)
        g.CurrentCell = g.Rows(row).Cells(ColumnIndex(g, field))
        Assert.True(g.BeginEdit(True), "the cell " & field & " takes no typing")
        g.EditingControl.Text = text
        g.NotifyCurrentCellDirty(True)
        If leave Then g.EndEdit()
    End Sub

    ''' <summary>The user picks an item of the cell's list.</summary>
    Public Sub PickInCell(ByVal grid As DevExpress.XtraGrid.GridControl, ByVal row As Integer, ByVal field As String, ByVal index As Integer)
        Dim g As DataGridView = Cells(grid)
        g.CurrentCell = g.Rows(row).Cells(ColumnIndex(g, field))
        Assert.True(g.BeginEdit(True))
        CType(g.EditingControl, ComboBox).SelectedIndex = index
        g.EndEdit()
    End Sub

    ''' <summary>The user clicks the cell (for a check box, ticks or unticks it).</summary>
    Public Sub ClickCell(ByVal grid As DevExpress.XtraGrid.GridControl, ByVal row As Integer, ByVal field As String)
        Dim g As DataGridView = Cells(grid)
        Dim col As Integer = ColumnIndex(g, field)
        g.CurrentCell = g.Rows(row).Cells(col)
        Dim mouse As New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0)
        Raise(g, "OnCellMouseClick", New DataGridViewCellMouseEventArgs(col, row, 5, 5, mouse))
        Raise(g, "OnCellContentClick", New DataGridViewCellEventArgs(col, row))
        Raise(g, "OnClick", mouse)
    End Sub

    ''' <summary>The user ticks or unticks the check box in the cell.</summary>
    Public Sub TickCell(ByVal grid As DevExpress.XtraGrid.GridControl, ByVal row As Integer, ByVal field As String)
        Dim g As DataGridView = Cells(grid)
        g.CurrentCell = g.Rows(row).Cells(ColumnIndex(g, field))
        Assert.True(g.BeginEdit(True), "the cell " & field & " takes no tick")
        Dim cell As IDataGridViewEditingCell = CType(g.CurrentCell, IDataGridViewEditingCell)
        Dim column As DataGridViewCheckBoxColumn = CType(g.Columns(g.CurrentCell.ColumnIndex), DataGridViewCheckBoxColumn)
        cell.EditingCellFormattedValue = Not Object.Equals(g.CurrentCell.Value, column.TrueValue)
        g.NotifyCurrentCellDirty(True)
        g.EndEdit()
    End Sub

    ''' <summary>Lets the program run (its timers too) until the condition holds.</summary>
    Public Sub WaitFor(ByVal condition As Func(Of Boolean))
        Dim until As Date = Now.AddSeconds(10)
        Do Until condition() OrElse Now > until
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
        Assert.True(condition(), "waited in vain")
    End Sub

    ''' <summary>The user presses the button at the right of the cell.</summary>
    Public Sub PressCellButton(ByVal grid As DevExpress.XtraGrid.GridControl, ByVal row As Integer, ByVal field As String)
        Dim g As DataGridView = Cells(grid)
        Dim col As Integer = ColumnIndex(g, field)
        g.CurrentCell = g.Rows(row).Cells(col)
        Dim x As Integer = g.Columns(col).Width - 5
        Raise(g, "OnCellMouseClick", New DataGridViewCellMouseEventArgs(col, row, x, 5, New MouseEventArgs(MouseButtons.Left, 1, x, 5, 0)))
    End Sub

    ''' <summary>The user double-clicks the row.</summary>
    Public Sub DoubleClickRow(ByVal grid As DevExpress.XtraGrid.GridControl, ByVal row As Integer)
        Dim g As DataGridView = Cells(grid)
        g.CurrentCell = g.Rows(row).Cells(0)
        Raise(g, "OnDoubleClick", New MouseEventArgs(MouseButtons.Left, 2, 5, 5, 0))
    End Sub
End Module

Public Module Reports
    ''' <summary>The report of the newest report window (preview or designer).</summary>
    Public Function LastReport() As Stimulsoft.Report.StiReport
        Dim f As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(x) TypeOf x.Tag Is Stimulsoft.Report.StiReport)
        Assert.NotNull(f)
        Return CType(f.Tag, Stimulsoft.Report.StiReport)
    End Function

    Public Sub CloseReports()
        For Each f As Form In Application.OpenForms.Cast(Of Form).Where(Function(x) TypeOf x.Tag Is Stimulsoft.Report.StiReport).ToList()
            f.Close()
        Next
    End Sub
End Module

''' <summary>The UI tests share one UI thread, which stops when the last of them is done.</summary>
<CollectionDefinition("UI")>
Public Class UiCollection
    Implements ICollectionFixture(Of UiThreadStop)
End Class

Public Class UiThreadStop
    Implements IDisposable
    Public Sub Dispose() Implements IDisposable.Dispose
        StopUi()
    End Sub
End Class
