' Stand-in for DevComponents.DotNetBar (the real library is not to be had here): the main window's
' ribbon, a plain panel that takes the three Office 2007 colour schemes.
Namespace DevComponents.DotNetBar.Rendering
    Public Enum eOffice2007ColorScheme
        Blue
        Black
        Silver
        VistaGlass
    End Enum
End Namespace

Namespace DevComponents.DotNetBar
    Public Class RibbonControl
        Inherits FlowLayoutPanel
        Private mScheme As Rendering.eOffice2007ColorScheme = Rendering.eOffice2007ColorScheme.Blue

        Public Sub New()
            Office2007ColorTable = Rendering.eOffice2007ColorScheme.Blue
        End Sub

        Public Property Office2007ColorTable As Rendering.eOffice2007ColorScheme
            Get
                Return mScheme
            End Get
            Set(ByVal v As Rendering.eOffice2007ColorScheme)
                mScheme = v
                Select Case v
                    Case Rendering.eOffice2007ColorScheme.Black
                        BackColor = Color.FromArgb(83, 83, 83)
                    Case Rendering.eOffice2007ColorScheme.Silver
                        BackColor = Color.FromArgb(208, 212, 221)
                    Case Else
                        BackColor = Color.FromArgb(191, 219, 255)
                End Select
            End Set
        End Property
    End Class
End Namespace
