''' <summary>
''' Writes the viewer's debug lines to the debug output.
''' </summary>
Public Class clsLogging
    Public Sub LogDebug(ByVal message As String)
        Debug.WriteLine(message)
    End Sub
End Class
