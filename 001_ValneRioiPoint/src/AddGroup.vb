''' <summary>
''' Asks for the name of a new group: the new-player dialog with its own captions. The caller reads
''' txtName when the dialog returns OK.
''' </summary>
Public Class AddGroup
    Inherits AddPlayer

    Public Sub New()
        Me.Text = "New group"
        Me.lblName.Text = "Group name:"
    End Sub

End Class
