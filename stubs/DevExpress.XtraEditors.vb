' Stand-in for DevExpress.XtraEditors (the real library is not to be had here): CalcEdit, DateEdit
' and TimeEdit hand on to WinForms' TextBox and DateTimePicker; the repository items describe the
' grid's cell editors (see DevExpress.XtraGrid.vb). Designer-only members only keep their values.
Imports System.ComponentModel
Imports System.Globalization
Imports DevExpress.Utils
Imports DevExpress.LookAndFeel
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository

Namespace DevExpress.XtraEditors.Controls
    Public Enum ButtonPredefines
        Ellipsis
        Combo
        Glyph
    End Enum

    Public Enum TextEditStyles
        Standard
        DisableTextEditor
        HideTextEditor
    End Enum

    Public Class EditorButton
        Public Sub New()
            Me.New(ButtonPredefines.Ellipsis)
        End Sub
        Public Sub New(ByVal kind As ButtonPredefines)
            Me.Kind = kind
        End Sub
        Public ReadOnly Property Kind As ButtonPredefines
    End Class

    Public Class EditorButtonCollection
        Inherits System.Collections.ObjectModel.Collection(Of EditorButton)
        Public Sub AddRange(ByVal buttons As EditorButton())
            For Each b As EditorButton In buttons
                Add(b)
            Next
        End Sub
    End Class

    Public Class ButtonPressedEventArgs
        Inherits EventArgs
        Public Sub New(ByVal button As EditorButton)
            Me.Button = button
        End Sub
        Public ReadOnly Property Button As EditorButton
    End Class

    Public Delegate Sub ButtonPressedEventHandler(ByVal sender As Object, ByVal e As ButtonPressedEventArgs)

    ''' <summary>The items of a combo editor; Changed tells the grid to show the new list.</summary>
    Public Class ComboBoxItemCollection
        Inherits System.Collections.ObjectModel.Collection(Of Object)
        Public Event Changed As EventHandler
        Public Sub AddRange(ByVal items As Object())
            For Each i As Object In items
                Add(i)
            Next
        End Sub
        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As Object)
            MyBase.InsertItem(index, item)
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub
        Protected Overrides Sub RemoveItem(ByVal index As Integer)
            MyBase.RemoveItem(index)
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub
        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub
    End Class
End Namespace

Namespace DevExpress.XtraEditors.Mask
    Public Enum MaskType
        None
        Numeric
        DateTime
        RegEx
    End Enum

    ''' <summary>
    ''' The mask is only stored: typed text is never checked against EditMask here, unlike
    ''' DevExpress, whose editors enforce it.
    ''' </summary>
    Public Class MaskProperties
        Public Property EditMask As String = ""
        Public Property MaskType As MaskType
    End Class
End Namespace

Namespace DevExpress.XtraEditors.Repository
    Public Class RepositoryItem
        Inherits Component
        Implements ISupportInitialize
        Public Property Name As String = ""
        Public Property AutoHeight As Boolean = True
        Public Property [ReadOnly] As Boolean
        Public Property AllowNullInput As DefaultBoolean = DefaultBoolean.Default
        Public ReadOnly Property Appearance As New AppearanceObject
        Public ReadOnly Property LookAndFeel As New UserLookAndFeel
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class RepositoryItemTextEdit
        Inherits RepositoryItem
        Public Property CharacterCasing As CharacterCasing = CharacterCasing.Normal
        Public ReadOnly Property DisplayFormat As New FormatInfo
        Public ReadOnly Property EditFormat As New FormatInfo
        Public ReadOnly Property Mask As New Mask.MaskProperties
    End Class

    ''' <summary>A cell editor with a button; the grid raises ButtonClick when the user presses it.</summary>
    Public Class RepositoryItemButtonEdit
        Inherits RepositoryItemTextEdit
        Public ReadOnly Property Buttons As New EditorButtonCollection
        Public Property TextEditStyle As TextEditStyles = TextEditStyles.Standard
        Public Event ButtonClick As ButtonPressedEventHandler
        Friend Sub PerformButtonClick(ByVal sender As Object)
            ' The first button, or a new Ellipsis one when there is none, is passed whichever was
            ' pressed, while DevExpress passes the button the user actually pressed.
            RaiseEvent ButtonClick(sender, New ButtonPressedEventArgs(If(Buttons.Count > 0, Buttons(0), New EditorButton)))
        End Sub
    End Class

    Public Class RepositoryItemPopupBase
        Inherits RepositoryItemButtonEdit
        Public Property CloseUpKey As KeyShortcut
    End Class

    Public Class RepositoryItemCalcEdit
        Inherits RepositoryItemPopupBase
    End Class

    Public Class RepositoryItemTimeEdit
        Inherits RepositoryItemButtonEdit
    End Class

    Public Class RepositoryItemDateEdit
        Inherits RepositoryItemPopupBase
        Public ReadOnly Property VistaTimeProperties As New RepositoryItemTimeEdit
    End Class

    Public Class RepositoryItemComboBox
        Inherits RepositoryItemPopupBase
        Public ReadOnly Property Items As New ComboBoxItemCollection
    End Class

    ''' <summary>A check box cell that stores ValueChecked or ValueUnchecked.</summary>
    Public Class RepositoryItemCheckEdit
        Inherits RepositoryItem
        Public Property ValueChecked As Object = True
        Public Property ValueUnchecked As Object = False
        Public Event CheckedChanged As EventHandler
        Friend Sub PerformCheckedChanged(ByVal sender As Object)
            RaiseEvent CheckedChanged(sender, EventArgs.Empty)
        End Sub
    End Class

    Public Class RepositoryItemCollection
        Inherits System.Collections.ObjectModel.Collection(Of RepositoryItem)
        Public Sub AddRange(ByVal items As RepositoryItem())
            For Each i As RepositoryItem In items
                Add(i)
            Next
        End Sub
    End Class
End Namespace

Namespace DevExpress.XtraEditors
    ''' <summary>A numeric box: Value is the number shown, in the display format.</summary>
    Public Class CalcEdit
        Inherits TextBox
        ''' <summary>
        ''' A plain right-aligned text box with no calculator drop-down, unlike DevExpress's
        ''' CalcEdit; text that does not parse as a number reads back as 0.
        ''' </summary>
        Public Sub New()
            TextAlign = HorizontalAlignment.Right
            Text = "0"
        End Sub
        Public ReadOnly Property Properties As New RepositoryItemCalcEdit
        Public Property Value As Decimal
            Get
                Dim d As Decimal
                If Decimal.TryParse(Text, NumberStyles.Number, CultureInfo.CurrentCulture, d) Then Return d
                Return 0D
            End Get
            Set(ByVal v As Decimal)
                Dim f As String = Properties.DisplayFormat.FormatString
                Text = If(f.Length > 0, v.ToString(f, CultureInfo.CurrentCulture), v.ToString(CultureInfo.CurrentCulture))
            End Set
        End Property
    End Class

    ''' <summary>A date box over DateTimePicker; DateTime and EditValue are its date.</summary>
    Public Class DateEdit
        Inherits DateTimePicker
        Public Sub New()
            Format = DateTimePickerFormat.Short
        End Sub
        Public ReadOnly Property Properties As New RepositoryItemDateEdit
        Public Property DateTime As Date
            Get
                Return Value
            End Get
            Set(ByVal v As Date)
                Value = v
            End Set
        End Property
        Public Property EditValue As Object
            Get
                Return Value
            End Get
            Set(ByVal v As Object)
                ' A null or any other value that is not a Date is ignored here and the old date
                ' stays, while DevExpress's DateEdit shows an empty box for a null EditValue.
                If TypeOf v Is Date Then Value = CDate(v)
            End Set
        End Property
    End Class

    ''' <summary>A time box over DateTimePicker; Text is the time in the culture's long time format.</summary>
    Public Class TimeEdit
        Inherits DateTimePicker
        Public Sub New()
            Format = DateTimePickerFormat.Time
            ShowUpDown = True
        End Sub
        Public ReadOnly Property Properties As New RepositoryItemTimeEdit
        Public Property Time As Date
            Get
                Return Value
            End Get
            Set(ByVal v As Date)
                ' Only the time of day counts; a bare time (year 1) is below the picker's range.
                Value = Date.Today.Add(v.TimeOfDay)
            End Set
        End Property
        Public Property EditValue As Object
            Get
                Return Value
            End Get
            Set(ByVal v As Object)
                If TypeOf v Is Date Then Time = CDate(v)
            End Set
        End Property
        Public Overrides Property Text As String
            Get
                Return Value.ToLongTimeString()
            End Get
            Set(ByVal v As String)
                Dim d As Date
                If Date.TryParse(v, d) Then Time = d
            End Set
        End Property
    End Class
End Namespace
