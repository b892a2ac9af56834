' Stand-in for DevExpress.Utils, DevExpress.Data and DevExpress.LookAndFeel (the real library is not
' to be had here): the enums and the appearance objects that the designers set. They only keep
' their values.
Imports System.Drawing.Drawing2D

Namespace DevExpress.Utils
    Public Enum DefaultBoolean
        [True]
        [False]
        [Default]
    End Enum

    Public Enum FormatType
        None
        Numeric
        DateTime
        Custom
    End Enum

    Public Class FormatInfo
        Public Property FormatString As String = ""
        Public Property FormatType As FormatType = FormatType.None
    End Class

    Public Class KeyShortcut
        Public Sub New(ByVal key As Keys)
            Me.Key = key
        End Sub
        Public ReadOnly Property Key As Keys
    End Class

    Public Class AppearanceOptions
        Public Property UseBackColor As Boolean
        Public Property UseBorderColor As Boolean
        Public Property UseFont As Boolean
        Public Property UseForeColor As Boolean
    End Class

    ''' <summary>
    ''' Its colours, font and gradient are only stored, and nothing here paints with them, while in
    ''' DevExpress they style the control.
    ''' </summary>
    Public Class AppearanceObject
        Public Property BackColor As Color
        Public Property BackColor2 As Color
        Public Property BorderColor As Color
        Public Property Font As Font
        Public Property ForeColor As Color
        Public Property GradientMode As LinearGradientMode
        Public ReadOnly Property Options As New AppearanceOptions
    End Class
End Namespace

Namespace DevExpress.Data
    Public Enum ColumnSortOrder
        None
        Ascending
        Descending
    End Enum

    Public Enum SummaryItemType
        Sum
        Min
        Max
        Count
        Average
        Custom
        None
    End Enum
End Namespace

Namespace DevExpress.LookAndFeel
    Public Enum LookAndFeelStyle
        Flat
        UltraFlat
        Style3D
        Office2003
        Skin
    End Enum

    Public Class UserLookAndFeel
        Public Property Style As LookAndFeelStyle
        Public Property UseWindowsXPTheme As Boolean
    End Class
End Namespace
