''' <summary>
''' The shared state of the viewer program that clsPowerPointSpecific uses.
''' </summary>
Public Module modVars
    Public myViewer As clsViewer
    Public myLogging As New clsLogging
End Module
