''' <summary>
''' Asks for the name of a new ticker: the new-player dialog with its own captions. The caller reads
''' txtName when the dialog returns OK.
''' </summary>
Public Class AddTicker
    Inherits AddPlayer

    Public Sub New()
        Me.Text = "New ticker"
        Me.lblName.Text = "Ticker name:"
    End Sub

End Class
