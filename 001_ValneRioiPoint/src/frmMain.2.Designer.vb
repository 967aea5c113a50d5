Partial Class frmMain
    Inherits System.Windows.Forms.Form


    Friend WithEvents TabControlMain As System.Windows.Forms.TabControl
    Friend WithEvents PropertyGrid1 As System.Windows.Forms.PropertyGrid
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemSize1x As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemSize2x As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemSize3x As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemSize4x As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemSize5x As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AllPlayersToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ActivePlayersOnlyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Ribbon1 As Janus.Windows.Ribbon.Ribbon
    Friend WithEvents RibbonTab1 As Janus.Windows.Ribbon.RibbonTab
    Friend WithEvents RibbonGroup1 As Janus.Windows.Ribbon.RibbonGroup
    Friend WithEvents ButtonCommandFileConnect As Janus.Windows.Ribbon.ButtonCommand
    Friend WithEvents ButtonCommandFileDisconnect As Janus.Windows.Ribbon.ButtonCommand
    Friend WithEvents ButtonCommandServerOptions As Janus.Windows.Ribbon.ButtonCommand
    Friend WithEvents ButtonCommandTelevisionOptions As Janus.Windows.Ribbon.ButtonCommand
    Friend WithEvents ButtonCommandLicenses As Janus.Windows.Ribbon.ButtonCommand
    Friend WithEvents ButtonCommandDistributeNewSoftware As Janus.Windows.Ribbon.ButtonCommand
    Friend WithEvents RibbonGroup3 As Janus.Windows.Ribbon.RibbonGroup
    Friend WithEvents ButtonCommandWebsite As Janus.Windows.Ribbon.ButtonCommand
    Friend WithEvents ButtonCommandHelp As Janus.Windows.Ribbon.ButtonCommand
    Friend WithEvents RibbonGroup5 As Janus.Windows.Ribbon.RibbonGroup
    Friend WithEvents ButtonCommandCheckForUpdates As Janus.Windows.Ribbon.ButtonCommand
    Friend WithEvents ButtonCommandAbout As Janus.Windows.Ribbon.ButtonCommand
    Friend WithEvents DropDownCommandExit As Janus.Windows.Ribbon.DropDownCommand
    Friend WithEvents DropDownCommandServerConnection As Janus.Windows.Ribbon.DropDownCommand
    Friend WithEvents DropDownCommandNew As Janus.Windows.Ribbon.DropDownCommand
    Friend WithEvents DropDownCommandOpen As Janus.Windows.Ribbon.DropDownCommand
    Friend WithEvents DropDownCommandSave As Janus.Windows.Ribbon.DropDownCommand
    Friend WithEvents SeparatorCommand2 As Janus.Windows.Ribbon.SeparatorCommand
    Friend WithEvents DropDownCommandClose As Janus.Windows.Ribbon.DropDownCommand
    Friend WithEvents RibbonGroup6 As Janus.Windows.Ribbon.RibbonGroup
    Friend WithEvents RibbonGroup7 As Janus.Windows.Ribbon.RibbonGroup
    Friend WithEvents RibbonGroup2 As Janus.Windows.Ribbon.RibbonGroup
    Friend WithEvents ButtonCommandViewPlayers As Janus.Windows.Ribbon.ButtonCommand
    Friend WithEvents ButtonCommandViewPlaylists As Janus.Windows.Ribbon.ButtonCommand
    Friend WithEvents RibbonGroup4 As Janus.Windows.Ribbon.RibbonGroup
End Class
