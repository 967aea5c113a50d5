<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GroupDetails
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.PanelPlayers = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.CheckedListBoxPlayers = New System.Windows.Forms.CheckedListBox()
        Me.PanelPlaylists = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.CheckedListBox1 = New System.Windows.Forms.CheckedListBox()
        Me.ContextMenuStripView = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItemPlayers = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemPlayLists = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuStripMain = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItemAssignments = New System.Windows.Forms.ToolStripMenuItem()
        Me.PanelPlayers.SuspendLayout()
        Me.PanelPlaylists.SuspendLayout()
        Me.ContextMenuStripView.SuspendLayout()
        Me.ContextMenuStripMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelPlayers
        '
        Me.PanelPlayers.BackColor = System.Drawing.SystemColors.Window
        Me.PanelPlayers.Controls.Add(Me.Label1)
        Me.PanelPlayers.Controls.Add(Me.CheckedListBoxPlayers)
        Me.PanelPlayers.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelPlayers.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.PanelPlayers.Location = New System.Drawing.Point(0, 0)
        Me.PanelPlayers.Name = "PanelPlayers"
        Me.PanelPlayers.Size = New System.Drawing.Size(290, 147)
        Me.PanelPlayers.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label1.Location = New System.Drawing.Point(6, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(47, 15)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Players:"
        '
        'CheckedListBoxPlayers
        '
        Me.CheckedListBoxPlayers.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckedListBoxPlayers.CheckOnClick = True
        Me.CheckedListBoxPlayers.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.CheckedListBoxPlayers.FormattingEnabled = True
        Me.CheckedListBoxPlayers.Location = New System.Drawing.Point(10, 28)
        Me.CheckedListBoxPlayers.Name = "CheckedListBoxPlayers"
        Me.CheckedListBoxPlayers.Size = New System.Drawing.Size(270, 94)
        Me.CheckedListBoxPlayers.Sorted = True
        Me.CheckedListBoxPlayers.TabIndex = 1
        '
        'PanelPlaylists
        '
        Me.PanelPlaylists.BackColor = System.Drawing.SystemColors.Window
        Me.PanelPlaylists.Controls.Add(Me.Label2)
        Me.PanelPlaylists.Controls.Add(Me.CheckedListBox1)
        Me.PanelPlaylists.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelPlaylists.Location = New System.Drawing.Point(0, 0)
        Me.PanelPlaylists.Name = "PanelPlaylists"
        Me.PanelPlaylists.Size = New System.Drawing.Size(290, 147)
        Me.PanelPlaylists.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 6)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(47, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Playlists:"
        '
        'CheckedListBox1
        '
        Me.CheckedListBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckedListBox1.FormattingEnabled = True
        Me.CheckedListBox1.Location = New System.Drawing.Point(10, 28)
        Me.CheckedListBox1.Name = "CheckedListBox1"
        Me.CheckedListBox1.Size = New System.Drawing.Size(270, 109)
        Me.CheckedListBox1.Sorted = True
        Me.CheckedListBox1.TabIndex = 1
        '
        'ContextMenuStripView
        '
        Me.ContextMenuStripView.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItemPlayers, Me.ToolStripMenuItemPlayLists})
        Me.ContextMenuStripView.Name = "ContextMenuStripView"
        Me.ContextMenuStripView.Size = New System.Drawing.Size(145, 48)
        '
        'ToolStripMenuItemPlayers
        '
        Me.ToolStripMenuItemPlayers.Name = "ToolStripMenuItemPlayers"
        Me.ToolStripMenuItemPlayers.Size = New System.Drawing.Size(144, 22)
        Me.ToolStripMenuItemPlayers.Text = "View players"
        '
        'ToolStripMenuItemPlayLists
        '
        Me.ToolStripMenuItemPlayLists.Name = "ToolStripMenuItemPlayLists"
        Me.ToolStripMenuItemPlayLists.Size = New System.Drawing.Size(144, 22)
        Me.ToolStripMenuItemPlayLists.Text = "View playlists"
        '
        'ContextMenuStripMain
        '
        Me.ContextMenuStripMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItemAssignments})
        Me.ContextMenuStripMain.Name = "ContextMenuStripMain"
        Me.ContextMenuStripMain.Size = New System.Drawing.Size(143, 26)
        '
        'ToolStripMenuItemAssignments
        '
        Me.ToolStripMenuItemAssignments.Name = "ToolStripMenuItemAssignments"
        Me.ToolStripMenuItemAssignments.Size = New System.Drawing.Size(142, 22)
        Me.ToolStripMenuItemAssignments.Text = "Assignments"
        '
        'GroupDetails
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ContextMenuStrip = Me.ContextMenuStripMain
        Me.Controls.Add(Me.PanelPlayers)
        Me.Controls.Add(Me.PanelPlaylists)
        Me.Name = "GroupDetails"
        Me.Size = New System.Drawing.Size(290, 147)
        Me.PanelPlayers.ResumeLayout(False)
        Me.PanelPlayers.PerformLayout()
        Me.PanelPlaylists.ResumeLayout(False)
        Me.PanelPlaylists.PerformLayout()
        Me.ContextMenuStripView.ResumeLayout(False)
        Me.ContextMenuStripMain.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PanelPlayers As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents CheckedListBoxPlayers As System.Windows.Forms.CheckedListBox
    Friend WithEvents PanelPlaylists As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents CheckedListBox1 As System.Windows.Forms.CheckedListBox
    Friend WithEvents ContextMenuStripView As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItemPlayers As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemPlayLists As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStripMain As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItemAssignments As System.Windows.Forms.ToolStripMenuItem
End Class
