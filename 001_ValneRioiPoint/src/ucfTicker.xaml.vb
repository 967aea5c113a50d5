' Code-behind for the WPF ticker element: setting yForeground converts a System.Drawing colour
' into a WPF SolidColorBrush with the same ARGB channels and assigns it as the element's
' Foreground.
Imports System.Windows.Threading
Public Class ucTicker
    Private Delegate Sub DummyDelegate()
    Private _timer As New System.Timers.Timer(1000)
    Public Property yForeground As Drawing.Color
        Get

        End Get
        Set(value As Drawing.Color)
            Me.Foreground = ConvertToBrush(value)
        End Set

    End Property
    Public xForeground As System.Drawing.Color

    Function ConvertToBrush(ByVal c As System.Drawing.Color) As System.Windows.Media.Brush
        On Error Resume Next
        Dim b As New System.Windows.Media.SolidColorBrush
        b.Color = System.Windows.Media.Color.FromArgb(c.A, c.R, c.G, c.B)
        Return b
    End Function


End Class
