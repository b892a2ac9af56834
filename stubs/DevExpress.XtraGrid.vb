' Stand-in for DevExpress.XtraGrid (the real library is not to be had here). GridControl shows its
' main GridView over the DataTable in DataSource through a WinForms DataGridView. Row handles are
' the positions of the rows as shown (sorted); the view reads and writes the DataTable itself.
Imports System.ComponentModel
Imports System.Globalization
Imports DevExpress.Data
Imports DevExpress.Utils
Imports DevExpress.LookAndFeel
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid

Namespace DevExpress.XtraGrid
    Public Class GridControl
        Inherits UserControl
        Implements ISupportInitialize

        Friend ReadOnly Grid As New DataGridView
        Private mMainView As BaseView
        Private mDataSource As Object

        Public Sub New()
            Grid.Dock = DockStyle.Fill
            Grid.AutoGenerateColumns = False
            Grid.AllowUserToAddRows = False
            Grid.AllowUserToDeleteRows = False
            Grid.RowHeadersVisible = False
            Grid.SelectionMode = DataGridViewSelectionMode.CellSelect
            Controls.Add(Grid)
        End Sub

        Public ReadOnly Property LookAndFeel As New UserLookAndFeel
        Public ReadOnly Property RepositoryItems As New RepositoryItemCollection
        Public ReadOnly Property ViewCollection As New ViewRepositoryCollection

        Public Property MainView As BaseView
            Get
                Return mMainView
            End Get
            Set(ByVal v As BaseView)
                mMainView = v
                If v IsNot Nothing Then v.GridControl = Me
            End Set
        End Property

        Public Property DataSource As Object
            Get
                Return mDataSource
            End Get
            Set(ByVal v As Object)
                mDataSource = v
                Dim view As GridView = TryCast(mMainView, GridView)
                If view IsNot Nothing Then view.Bind(TryCast(v, DataTable))
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class GridSummaryItem
        Public Sub New()
        End Sub
        Public Sub New(ByVal summaryType As SummaryItemType)
            Me.SummaryType = summaryType
        End Sub
        Public Sub New(ByVal summaryType As SummaryItemType, ByVal fieldName As String, ByVal displayFormat As String)
            Me.SummaryType = summaryType
            Me.FieldName = fieldName
            Me.DisplayFormat = displayFormat
        End Sub
        Public Property SummaryType As SummaryItemType = SummaryItemType.None
        Public Property FieldName As String = ""
        Public Property DisplayFormat As String = ""
        Friend Column As GridColumn

        ''' <summary>The total over the rows shown, worked out when it is read.</summary>
        Public ReadOnly Property SummaryValue As Object
            Get
                If Column Is Nothing OrElse Column.View Is Nothing Then Return 0D
                Dim field As String = If(FieldName.Length > 0, FieldName, Column.FieldName)
                Dim view As GridView = Column.View
                Dim total As Decimal = 0D, count As Integer = 0
                For i As Integer = 0 To view.RowCount - 1
                    Dim v As Object = view.GetRowCellValue(i, field)
                    If v Is Nothing OrElse IsDBNull(v) Then Continue For
                    count += 1
                    If SummaryType = SummaryItemType.Sum Then total += Convert.ToDecimal(v, CultureInfo.CurrentCulture)
                Next
                ' Only Sum and Count are worked out; Min, Max and Average give 0 here, while
                ' DevExpress computes them.
                If SummaryType = SummaryItemType.Count Then Return count
                Return total
            End Get
        End Property
    End Class

    Public Class GridColumnSummaryItem
        Inherits GridSummaryItem
        Public Sub New()
        End Sub
        Public Sub New(ByVal summaryType As SummaryItemType)
            MyBase.New(summaryType)
        End Sub
        Public Sub New(ByVal summaryType As SummaryItemType, ByVal fieldName As String, ByVal displayFormat As String)
            MyBase.New(summaryType, fieldName, displayFormat)
        End Sub
    End Class

    Public Class GridColumnSummaryItemCollection
        Inherits System.Collections.ObjectModel.Collection(Of GridSummaryItem)
        Private ReadOnly mColumn As GridColumn
        Friend Sub New(ByVal column As GridColumn)
            mColumn = column
        End Sub
        Public Sub AddRange(ByVal items As GridSummaryItem())
            For Each i As GridSummaryItem In items
                Add(i)
            Next
        End Sub
        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As GridSummaryItem)
            item.Column = mColumn
            MyBase.InsertItem(index, item)
        End Sub
    End Class

    ''' <summary>
    ''' Views added here are only kept, and the grid shows its MainView alone, with none of the
    ''' detail views DevExpress can show.
    ''' </summary>
    Public Class ViewRepositoryCollection
        Inherits System.Collections.ObjectModel.Collection(Of BaseView)
        Public Sub AddRange(ByVal views As BaseView())
            For Each v As BaseView In views
                Add(v)
            Next
        End Sub
    End Class
End Namespace

Namespace DevExpress.XtraGrid.Columns
    Public Class OptionsColumn
        Public Property AllowEdit As Boolean = True
        Public Property AllowFocus As Boolean = True
        Public Property AllowSort As DefaultBoolean = DefaultBoolean.Default
        Public Property [ReadOnly] As Boolean
    End Class

    ''' <summary>
    ''' Only kept: the grid has no filter row or column filter menus here, unlike DevExpress.
    ''' </summary>
    Public Class OptionsColumnFilter
        Public Property AllowAutoFilter As Boolean = True
        Public Property AllowFilter As Boolean = True
    End Class

    Public Class GridColumn
        Inherits Component
        Private mVisible As Boolean
        Private mVisibleIndex As Integer = -1
        Private mSortOrder As ColumnSortOrder = ColumnSortOrder.None
        Friend View As GridView

        Public Sub New()
            Summary = New GridColumnSummaryItemCollection(Me)
        End Sub

        Private mCaption As String = ""
        Public Property Caption As String
            Get
                Return mCaption
            End Get
            Set(ByVal v As String)
                mCaption = v
                If View IsNot Nothing Then View.LayoutColumns()
            End Set
        End Property
        Public Property FieldName As String = ""
        Public Property Name As String = ""
        Public Property ColumnEdit As RepositoryItem
        Public Property Width As Integer = 75
        Public ReadOnly Property DisplayFormat As New FormatInfo
        Public ReadOnly Property OptionsColumn As New OptionsColumn
        Public ReadOnly Property OptionsFilter As New OptionsColumnFilter
        Public ReadOnly Property Summary As GridColumnSummaryItemCollection

        ''' <summary>The first summary of the column (a new, empty one when it has none).</summary>
        Public ReadOnly Property SummaryItem As GridColumnSummaryItem
            Get
                For Each i As GridSummaryItem In Summary
                    If TypeOf i Is GridColumnSummaryItem Then Return i
                Next
                Dim s As New GridColumnSummaryItem
                Summary.Add(s)
                Return s
            End Get
        End Property

        Public Property Visible As Boolean
            Get
                Return mVisible
            End Get
            Set(ByVal v As Boolean)
                mVisible = v
                If View IsNot Nothing Then View.LayoutColumns()
            End Set
        End Property

        Public Property VisibleIndex As Integer
            Get
                Return mVisibleIndex
            End Get
            Set(ByVal v As Integer)
                mVisibleIndex = v
                mVisible = v >= 0
                If View IsNot Nothing Then View.LayoutColumns()
            End Set
        End Property

        ''' <summary>Sorting the column reorders the rows, and so the row handles.</summary>
        Public Property SortOrder As ColumnSortOrder
            Get
                Return mSortOrder
            End Get
            Set(ByVal v As ColumnSortOrder)
                mSortOrder = v
                If View IsNot Nothing Then View.ApplySort()
            End Set
        End Property
    End Class

    Public Class GridColumnCollection
        Inherits System.Collections.ObjectModel.Collection(Of GridColumn)
        Private ReadOnly mView As GridView
        Friend Sub New(ByVal view As GridView)
            mView = view
        End Sub
        Public Sub AddRange(ByVal columns As GridColumn())
            For Each c As GridColumn In columns
                Add(c)
            Next
        End Sub
        ''' <summary>The column bound to the field, or Nothing.</summary>
        Default Public Overloads ReadOnly Property Item(ByVal fieldName As String) As GridColumn
            Get
                For Each c As GridColumn In Me
                    If String.Equals(c.FieldName, fieldName, StringComparison.OrdinalIgnoreCase) Then Return c
                Next
                Return Nothing
            End Get
        End Property
        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As GridColumn)
            item.View = mView
            MyBase.InsertItem(index, item)
            mView.LayoutColumns()
        End Sub
        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            mView.LayoutColumns()
        End Sub
    End Class
End Namespace

Namespace DevExpress.XtraGrid.Views.Base
    Public Class BaseView
        Inherits Component
        Implements ISupportInitialize
        Private mGridControl As GridControl
        Public Property Name As String = ""
        Public Property PaintStyleName As String = ""
        Public Property GridControl As GridControl
            Get
                Return mGridControl
            End Get
            Set(ByVal v As GridControl)
                If mGridControl Is v Then Return
                mGridControl = v
                OnGridControlChanged()
            End Set
        End Property
        Protected Overridable Sub OnGridControlChanged()
        End Sub
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class ColumnView
        Inherits BaseView
    End Class

    Public Class CellValueChangedEventArgs
        Inherits EventArgs
        Public Sub New(ByVal rowHandle As Integer, ByVal column As GridColumn, ByVal value As Object)
            Me.RowHandle = rowHandle
            Me.Column = column
            Me.Value = value
        End Sub
        Public ReadOnly Property RowHandle As Integer
        Public ReadOnly Property Column As GridColumn
        Public ReadOnly Property Value As Object
    End Class

    Public Delegate Sub CellValueChangedEventHandler(ByVal sender As Object, ByVal e As CellValueChangedEventArgs)
End Namespace

Namespace DevExpress.XtraGrid.Views.Grid
    Public Class GridOptionsBehavior
        Public Property AutoPopulateColumns As Boolean = True
    End Class
    Public Class GridOptionsCustomization
        Public Property AllowColumnMoving As Boolean = True
        Public Property AllowGroup As Boolean = True
    End Class
    Public Class GridOptionsNavigation
        Public Property AutoFocusNewRow As Boolean
    End Class
    ''' <summary>
    ''' These flags are only kept. The row headers are switched off when the grid is built, and no
    ''' group panel or alternating row colours are drawn, whereas DevExpress shows its indicator
    ''' column when ShowIndicator is true.
    ''' </summary>
    Public Class GridOptionsView
        Public Property EnableAppearanceEvenRow As Boolean
        Public Property EnableAppearanceOddRow As Boolean
        Public Property ShowGroupPanel As Boolean = True
        Public Property ShowIndicator As Boolean = True
    End Class

    Public Class GridViewAppearances
        Public ReadOnly Property ColumnFilterButton As New AppearanceObject
        Public ReadOnly Property ColumnFilterButtonActive As New AppearanceObject
        Public ReadOnly Property Empty As New AppearanceObject
        Public ReadOnly Property EvenRow As New AppearanceObject
        Public ReadOnly Property FilterCloseButton As New AppearanceObject
        Public ReadOnly Property FilterPanel As New AppearanceObject
        Public ReadOnly Property FixedLine As New AppearanceObject
        Public ReadOnly Property FocusedCell As New AppearanceObject
        Public ReadOnly Property FocusedRow As New AppearanceObject
        Public ReadOnly Property FooterPanel As New AppearanceObject
        Public ReadOnly Property GroupButton As New AppearanceObject
        Public ReadOnly Property GroupFooter As New AppearanceObject
        Public ReadOnly Property GroupPanel As New AppearanceObject
        Public ReadOnly Property GroupRow As New AppearanceObject
        Public ReadOnly Property HeaderPanel As New AppearanceObject
        Public ReadOnly Property HideSelectionRow As New AppearanceObject
        Public ReadOnly Property HorzLine As New AppearanceObject
        Public ReadOnly Property OddRow As New AppearanceObject
        Public ReadOnly Property Preview As New AppearanceObject
        Public ReadOnly Property Row As New AppearanceObject
        Public ReadOnly Property RowSeparator As New AppearanceObject
        Public ReadOnly Property SelectedRow As New AppearanceObject
        Public ReadOnly Property VertLine As New AppearanceObject
    End Class

    Public Class CustomRowCellEditEventArgs
        Inherits EventArgs
        Public Sub New(ByVal rowHandle As Integer, ByVal column As GridColumn, ByVal repositoryItem As RepositoryItem)
            Me.RowHandle = rowHandle
            Me.Column = column
            Me.RepositoryItem = repositoryItem
        End Sub
        Public ReadOnly Property RowHandle As Integer
        Public ReadOnly Property Column As GridColumn
        Public Property RepositoryItem As RepositoryItem
    End Class

    Public Delegate Sub CustomRowCellEditEventHandler(ByVal sender As Object, ByVal e As CustomRowCellEditEventArgs)

    Public Class GridView
        Inherits ColumnView

        Private mTable As DataTable
        Private mRows As DataView
        Private mFocused As Integer = -1
        Private mLayingOut As Boolean

        Public Sub New()
            Columns = New GridColumnCollection(Me)
        End Sub

        Public ReadOnly Property Columns As GridColumnCollection
        Public ReadOnly Property Appearance As New GridViewAppearances
        Public ReadOnly Property OptionsBehavior As New GridOptionsBehavior
        Public ReadOnly Property OptionsCustomization As New GridOptionsCustomization
        Public ReadOnly Property OptionsNavigation As New GridOptionsNavigation
        Public ReadOnly Property OptionsView As New GridOptionsView

        Public Event CellValueChanged As CellValueChangedEventHandler
        Public Event CustomRowCellEdit As CustomRowCellEditEventHandler
        Public Shadows Event Click As EventHandler
        Public Event DoubleClick As EventHandler
        Public Event KeyDown As KeyEventHandler
        Public Event GotFocus As EventHandler
        Public Event LostFocus As EventHandler

        Private ReadOnly Property Grid As DataGridView
            Get
                If GridControl Is Nothing OrElse GridControl.MainView IsNot Me Then Return Nothing
                Return GridControl.Grid
            End Get
        End Property

        Protected Overrides Sub OnGridControlChanged()
            Dim g As DataGridView = GridControl.Grid
            AddHandler g.CellValueChanged, AddressOf Grid_CellValueChanged
            AddHandler g.CurrentCellChanged, AddressOf Grid_CurrentCellChanged
            AddHandler g.CellBeginEdit, AddressOf Grid_CellBeginEdit
            AddHandler g.CellMouseClick, AddressOf Grid_CellMouseClick
            AddHandler g.CellPainting, AddressOf Grid_CellPainting
            AddHandler g.CurrentCellDirtyStateChanged, AddressOf Grid_DirtyStateChanged
            AddHandler g.CellContentClick, AddressOf Grid_CellContentClick
            AddHandler g.DataError, Sub(s, e) e.ThrowException = False
            AddHandler g.Click, Sub(s, e) If GridControl.MainView Is Me Then RaiseEvent Click(Me, e)
            AddHandler g.DoubleClick, Sub(s, e) If GridControl.MainView Is Me Then RaiseEvent DoubleClick(Me, e)
            AddHandler g.KeyDown, Sub(s, e) If GridControl.MainView Is Me Then RaiseEvent KeyDown(Me, e)
            AddHandler g.Enter, Sub(s, e) If GridControl.MainView Is Me Then RaiseEvent GotFocus(Me, e)
            AddHandler g.Leave, Sub(s, e) If GridControl.MainView Is Me Then RaiseEvent LostFocus(Me, e)
            LayoutColumns()
        End Sub

        ''' <summary>Shows the table given to GridControl.DataSource.</summary>
        Friend Sub Bind(ByVal table As DataTable)
            mTable = table
            mRows = If(table Is Nothing, Nothing, New DataView(table))
            ApplySort()
            If Grid IsNot Nothing Then Grid.DataSource = mRows
            mFocused = If(RowCount > 0, 0, -1)
        End Sub

        Friend Sub ApplySort()
            If mRows Is Nothing Then Return
            ' Sort keys follow the order of Columns, so the earliest sorted column in the
            ' collection ranks first; DevExpress ranks sorted columns by their SortIndex.
            Dim keys As New List(Of String)
            For Each c As GridColumn In Columns
                If c.SortOrder = ColumnSortOrder.Ascending Then keys.Add("[" & c.FieldName & "] ASC")
                If c.SortOrder = ColumnSortOrder.Descending Then keys.Add("[" & c.FieldName & "] DESC")
            Next
            mRows.Sort = String.Join(",", keys)
        End Sub

        ''' <summary>Builds the grid's columns from the visible GridColumns, in VisibleIndex order.</summary>
        Friend Sub LayoutColumns()
            Dim g As DataGridView = Grid
            If g Is Nothing OrElse mLayingOut Then Return
            mLayingOut = True
            Try
                g.Columns.Clear()
                Dim shown As New List(Of GridColumn)
                For Each c As GridColumn In Columns
                    If c.Visible Then shown.Add(c)
                Next
                shown.Sort(Function(a, b) a.VisibleIndex.CompareTo(b.VisibleIndex))
                For Each c As GridColumn In shown
                    g.Columns.Add(MakeColumn(c))
                Next
            Finally
                mLayingOut = False
            End Try
        End Sub

        Private Function MakeColumn(ByVal c As GridColumn) As DataGridViewColumn
            Dim col As DataGridViewColumn
            If TypeOf c.ColumnEdit Is RepositoryItemCheckEdit Then
                Dim chk As RepositoryItemCheckEdit = c.ColumnEdit
                col = New DataGridViewCheckBoxColumn With {.TrueValue = chk.ValueChecked, .FalseValue = chk.ValueUnchecked}
            ElseIf TypeOf c.ColumnEdit Is RepositoryItemComboBox Then
                Dim items As DevExpress.XtraEditors.Controls.ComboBoxItemCollection = CType(c.ColumnEdit, RepositoryItemComboBox).Items
                Dim cmb As New DataGridViewComboBoxColumn With {.FlatStyle = FlatStyle.Flat}
                cmb.Items.AddRange(items.ToArray())
                AddHandler items.Changed, Sub()
                                               cmb.Items.Clear()
                                               cmb.Items.AddRange(items.ToArray())
                                           End Sub
                col = cmb
            Else
                col = New DataGridViewTextBoxColumn
            End If
            col.Name = c.Name
            col.DataPropertyName = c.FieldName
            col.HeaderText = c.Caption
            col.Width = c.Width
            ' A header click never sorts here; rows are reordered only when SortOrder is set,
            ' while DevExpress sorts on a header click unless AllowSort forbids it.
            col.SortMode = DataGridViewColumnSortMode.NotSortable
            col.Tag = c
            Dim fmt As String = c.DisplayFormat.FormatString
            Dim te As RepositoryItemTextEdit = TryCast(c.ColumnEdit, RepositoryItemTextEdit)
            If fmt.Length = 0 AndAlso te IsNot Nothing Then fmt = te.DisplayFormat.FormatString
            If fmt.Length > 0 Then col.DefaultCellStyle.Format = fmt
            If TypeOf c.ColumnEdit Is RepositoryItemCalcEdit Then col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Return col
        End Function

        Private Function ColumnOf(ByVal index As Integer) As GridColumn
            If Grid Is Nothing OrElse index < 0 OrElse index >= Grid.Columns.Count Then Return Nothing
            Return TryCast(Grid.Columns(index).Tag, GridColumn)
        End Function

        ''' <summary>
        ''' Only columns whose editor is exactly RepositoryItemButtonEdit get the painted "..."
        ''' button and ButtonClick; calc, date, time and combo items, which DevExpress draws with
        ''' their own buttons, get none here.
        ''' </summary>
        Private Shared Function IsButtonEdit(ByVal c As GridColumn) As Boolean
            Return c IsNot Nothing AndAlso c.ColumnEdit IsNot Nothing AndAlso c.ColumnEdit.GetType() Is GetType(RepositoryItemButtonEdit)
        End Function

        Public ReadOnly Property RowCount As Integer
            Get
                Return If(mRows Is Nothing, 0, mRows.Count)
            End Get
        End Property

        Public Property FocusedRowHandle As Integer
            Get
                Return mFocused
            End Get
            Set(ByVal v As Integer)
                ' Row handles here are plain positions from 0 to RowCount - 1 in the sorted view,
                ' and a handle outside that range is ignored. DevExpress also uses negative
                ' handles for group rows and the new item row.
                If v < 0 OrElse v >= RowCount Then Return
                mFocused = v
                Dim g As DataGridView = Grid
                If g Is Nothing OrElse g.Columns.Count = 0 OrElse v >= g.Rows.Count Then Return
                Try
                    Dim col As Integer = If(g.CurrentCell IsNot Nothing, g.CurrentCell.ColumnIndex, 0)
                    If g.CurrentCell Is Nothing OrElse g.CurrentCell.RowIndex <> v Then g.CurrentCell = g.Rows(v).Cells(col)
                Catch ex As InvalidOperationException
                End Try
            End Set
        End Property

        Public Sub MoveFirst()
            FocusedRowHandle = 0
        End Sub

        Public Sub MoveNext()
            FocusedRowHandle = mFocused + 1
        End Sub

        ''' <summary>Adds an empty row at the end and focuses it.</summary>
        Public Sub AddNewRow()
            ' The row goes into the DataTable at once and gets an ordinary handle, while
            ' DevExpress focuses its new item row (GridControl.NewItemRowHandle) until that row is
            ' ended.
            If mTable Is Nothing Then Return
            Dim r As DataRow = mTable.NewRow()
            mTable.Rows.Add(r)
            For i As Integer = 0 To mRows.Count - 1
                If mRows(i).Row Is r Then FocusedRowHandle = i
            Next
        End Sub

        Public Sub DeleteRow(ByVal rowHandle As Integer)
            If rowHandle < 0 OrElse rowHandle >= RowCount Then Return
            mRows(rowHandle).Row.Delete()
            If mFocused >= RowCount Then mFocused = RowCount - 1
            FocusedRowHandle = mFocused
        End Sub

        ''' <summary>Takes the value in the open cell editor into the row.</summary>
        Public Sub PostEditor()
            If Grid IsNot Nothing Then Grid.EndEdit()
        End Sub

        ''' <summary>Ends the focused row's edit, so its values stand in the data table.</summary>
        Public Sub UpdateCurrentRow()
            If mFocused >= 0 AndAlso mFocused < RowCount Then mRows(mFocused).EndEdit()
        End Sub

        Public Sub UpdateTotalSummary()
            If GridControl IsNot Nothing Then GridControl.Invalidate(True)
        End Sub

        Public Function GetRowCellValue(ByVal rowHandle As Integer, ByVal column As GridColumn) As Object
            If column Is Nothing Then Return Nothing
            Return GetRowCellValue(rowHandle, column.FieldName)
        End Function

        Public Function GetRowCellValue(ByVal rowHandle As Integer, ByVal fieldName As String) As Object
            If rowHandle < 0 OrElse rowHandle >= RowCount OrElse Not mTable.Columns.Contains(fieldName) Then Return Nothing
            Return mRows(rowHandle).Row(fieldName)
        End Function

        Public Function GetFocusedRowCellValue(ByVal fieldName As String) As Object
            Return GetRowCellValue(mFocused, fieldName)
        End Function

        Public Function GetFocusedRowCellValue(ByVal column As GridColumn) As Object
            Return GetRowCellValue(mFocused, column)
        End Function

        ''' <summary>Writes the value into the row and raises CellValueChanged, as a user's edit does.</summary>
        Public Sub SetRowCellValue(ByVal rowHandle As Integer, ByVal column As GridColumn, ByVal value As Object)
            If column Is Nothing OrElse rowHandle < 0 OrElse rowHandle >= RowCount Then Return
            Dim row As DataRow = mRows(rowHandle).Row
            row(column.FieldName) = If(value Is Nothing, DBNull.Value, value)
            Dim handle As Integer = rowHandle
            For i As Integer = 0 To mRows.Count - 1
                If mRows(i).Row Is row Then handle = i
            Next
            If rowHandle = mFocused Then mFocused = handle
            RaiseEvent CellValueChanged(Me, New CellValueChangedEventArgs(handle, column, value))
        End Sub

        Public Sub SetFocusedRowCellValue(ByVal column As GridColumn, ByVal value As Object)
            SetRowCellValue(mFocused, column, value)
        End Sub

        Public Sub SetFocusedRowCellValue(ByVal fieldName As String, ByVal value As Object)
            SetRowCellValue(mFocused, Columns(fieldName), value)
        End Sub

        Private Sub Grid_CurrentCellChanged(ByVal sender As Object, ByVal e As EventArgs)
            If Grid Is Nothing OrElse Grid.CurrentCell Is Nothing Then Return
            mFocused = Grid.CurrentCell.RowIndex
        End Sub

        Private Sub Grid_DirtyStateChanged(ByVal sender As Object, ByVal e As EventArgs)
            ' A check box or a list pick is taken at once, as the user makes it.
            If Grid Is Nothing OrElse Grid.CurrentCell Is Nothing Then Return
            If TypeOf Grid.CurrentCell Is DataGridViewCheckBoxCell OrElse TypeOf Grid.CurrentCell Is DataGridViewComboBoxCell Then
                Grid.CommitEdit(DataGridViewDataErrorContexts.Commit)
            End If
        End Sub

        Private Sub Grid_CellValueChanged(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs)
            Dim c As GridColumn = ColumnOf(e.ColumnIndex)
            If c Is Nothing OrElse e.RowIndex < 0 Then Return
            mFocused = e.RowIndex
            Dim chk As RepositoryItemCheckEdit = TryCast(c.ColumnEdit, RepositoryItemCheckEdit)
            If chk IsNot Nothing Then
                ' The check box hands back True or False; the row keeps ValueChecked or ValueUnchecked.
                Dim row As DataRow = mRows(e.RowIndex).Row
                Dim ticked As Boolean
                If Boolean.TryParse(Convert.ToString(row(c.FieldName)), ticked) Then row(c.FieldName) = If(ticked, chk.ValueChecked, chk.ValueUnchecked)
                chk.PerformCheckedChanged(Me)
            End If
            RaiseEvent CellValueChanged(Me, New CellValueChangedEventArgs(e.RowIndex, c, GetRowCellValue(e.RowIndex, c)))
        End Sub

        ' A click on a check box turns the row's value and is taken at once, as the real grid does.
        Private Sub Grid_CellContentClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs)
            Dim c As GridColumn = ColumnOf(e.ColumnIndex)
            Dim chk As RepositoryItemCheckEdit = If(c Is Nothing, Nothing, TryCast(c.ColumnEdit, RepositoryItemCheckEdit))
            If chk Is Nothing OrElse e.RowIndex < 0 OrElse Not Grid.IsCurrentCellInEditMode Then Return
            CType(Grid.CurrentCell, IDataGridViewEditingCell).EditingCellFormattedValue = Not Object.Equals(GetRowCellValue(e.RowIndex, c), chk.ValueChecked)
            Grid.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End Sub

        Private Sub Grid_CellBeginEdit(ByVal sender As Object, ByVal e As DataGridViewCellCancelEventArgs)
            Dim c As GridColumn = ColumnOf(e.ColumnIndex)
            If c Is Nothing Then Return
            ' In DevExpress, CustomRowCellEdit picks the editor each cell uses. Here it fires only
            ' when an edit begins, and a RepositoryItem set by a handler is read only for its
            ' ReadOnly flag and is never used as the cell's editor.
            Dim args As New CustomRowCellEditEventArgs(e.RowIndex, c, c.ColumnEdit)
            RaiseEvent CustomRowCellEdit(Me, args)
            ' The column's options are read as they are now: the code changes them as it goes.
            If c.OptionsColumn.ReadOnly OrElse Not c.OptionsColumn.AllowEdit OrElse Not c.OptionsColumn.AllowFocus Then e.Cancel = True
            If args.RepositoryItem IsNot Nothing AndAlso args.RepositoryItem.ReadOnly Then e.Cancel = True
        End Sub

        Private Const ButtonWidth As Integer = 18

        Private Sub Grid_CellPainting(ByVal sender As Object, ByVal e As DataGridViewCellPaintingEventArgs)
            Dim c As GridColumn = ColumnOf(e.ColumnIndex)
            Dim chk As RepositoryItemCheckEdit = If(c Is Nothing, Nothing, TryCast(c.ColumnEdit, RepositoryItemCheckEdit))
            If e.RowIndex >= 0 AndAlso chk IsNot Nothing Then
                ' A check box shows ticked for ValueChecked (Mono's cell draws a tick for True alone).
                e.Paint(e.CellBounds, DataGridViewPaintParts.All And Not DataGridViewPaintParts.ContentForeground)
                Dim box As New Point(e.CellBounds.X + (e.CellBounds.Width - 13) \ 2, e.CellBounds.Y + (e.CellBounds.Height - 13) \ 2)
                CheckBoxRenderer.DrawCheckBox(e.Graphics, box, If(Object.Equals(e.Value, chk.ValueChecked), VisualStyles.CheckBoxState.CheckedNormal, VisualStyles.CheckBoxState.UncheckedNormal))
                e.Handled = True
            End If
            If e.RowIndex < 0 OrElse Not IsButtonEdit(c) Then Return
            e.Paint(e.CellBounds, DataGridViewPaintParts.All)
            Dim r As New Rectangle(e.CellBounds.Right - ButtonWidth - 1, e.CellBounds.Top + 1, ButtonWidth, e.CellBounds.Height - 3)
            ButtonRenderer.DrawButton(e.Graphics, r, "...", Grid.Font, False, VisualStyles.PushButtonState.Normal)
            e.Handled = True
        End Sub

        Private Sub Grid_CellMouseClick(ByVal sender As Object, ByVal e As DataGridViewCellMouseEventArgs)
            Dim c As GridColumn = ColumnOf(e.ColumnIndex)
            If e.RowIndex < 0 OrElse Not IsButtonEdit(c) Then Return
            If e.X < Grid.Columns(e.ColumnIndex).Width - ButtonWidth - 1 Then Return
            mFocused = e.RowIndex
            CType(c.ColumnEdit, RepositoryItemButtonEdit).PerformButtonClick(Me)
        End Sub
    End Class
End Namespace
