Partial Class PlayerTab
    Inherits System.Windows.Forms.TabPage

    Dim components As System.ComponentModel.IContainer

    Friend WithEvents PlayerDetails1 As ValneRio.IPoint.PlayerDetails

    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.PlayerDetails1 = New ValneRio.IPoint.PlayerDetails()
        Me.SuspendLayout()
        '
        'PlayerDetails1
        '
        Me.PlayerDetails1.BackColor = System.Drawing.SystemColors.Window
        Me.PlayerDetails1.Location = New System.Drawing.Point(0, 0)
        Me.PlayerDetails1.Name = "PlayerDetails1"
        Me.PlayerDetails1.Size = New System.Drawing.Size(209, 207)
        Me.PlayerDetails1.TabIndex = 0
        Me.ResumeLayout(False)

    End Sub

End Class
