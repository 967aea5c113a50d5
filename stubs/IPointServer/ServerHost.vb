' Stand-in for the signage server: console host (placeholder until the stand-in is written).
Namespace ValneRio.iPoint
    Public Module ServerHost
        Public Sub Main()
        End Sub
    End Module
End Namespace
