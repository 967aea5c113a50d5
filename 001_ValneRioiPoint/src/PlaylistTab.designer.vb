Partial Class PlaylistTab
    Inherits System.Windows.Forms.TabPage

    Friend WithEvents PlaylistDetails1 As PlaylistDetails

    Private Sub InitializeComponent()
        Me.SuspendLayout()
        '
        'PlaylistTab
        '
        Me.ResumeLayout(False)

    End Sub
End Class
