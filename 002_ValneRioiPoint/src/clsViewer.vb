''' <summary>
''' The running viewer: the presentation program it drives and whether it is shutting down.
''' </summary>
Public Class clsViewer
    Public myPowerPoint As Microsoft.Office.Interop.PowerPoint.Application
    Public Stopping As Boolean
End Class
