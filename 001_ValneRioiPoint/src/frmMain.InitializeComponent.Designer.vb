Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim TreeNode1 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Audio playlists")
        Dim TreeNode2 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Video playlists")
        Me.Ribbon1 = New Janus.Windows.Ribbon.Ribbon()
        Me.DropDownCommandNew = New Janus.Windows.Ribbon.DropDownCommand()
        Me.DropDownCommandNewPlayer = New Janus.Windows.Ribbon.DropDownCommand()
        Me.DropDownCommandNewGroup = New Janus.Windows.Ribbon.DropDownCommand()
        Me.DropDownCommandNewPlaylist = New Janus.Windows.Ribbon.DropDownCommand()
        Me.DropDownCommandNewAssignment = New Janus.Windows.Ribbon.DropDownCommand()
        Me.DropDownCommandOpen = New Janus.Windows.Ribbon.DropDownCommand()
        Me.DropDownCommandOpenPlayers = New Janus.Windows.Ribbon.DropDownCommand()
        Me.DropDownCommandOpenGroups = New Janus.Windows.Ribbon.DropDownCommand()
        Me.DropDownCommandOpenPlaylists = New Janus.Windows.Ribbon.DropDownCommand()
        Me.DropDownCommandSave = New Janus.Windows.Ribbon.DropDownCommand()
        Me.SeparatorCommand2 = New Janus.Windows.Ribbon.SeparatorCommand()
        Me.DropDownCommandClose = New Janus.Windows.Ribbon.DropDownCommand()
        Me.DropDownCommandServerConnection = New Janus.Windows.Ribbon.DropDownCommand()
        Me.DropDownCommandExit = New Janus.Windows.Ribbon.DropDownCommand()
        Me.RibbonTab1 = New Janus.Windows.Ribbon.RibbonTab()
        Me.RibbonGroup1 = New Janus.Windows.Ribbon.RibbonGroup()
        Me.ButtonCommandFileConnect = New Janus.Windows.Ribbon.ButtonCommand()
        Me.ButtonCommandFileDisconnect = New Janus.Windows.Ribbon.ButtonCommand()
        Me.RibbonGroup2 = New Janus.Windows.Ribbon.RibbonGroup()
        Me.ButtonCommandViewPlayers = New Janus.Windows.Ribbon.ButtonCommand()
        Me.ButtonCommandViewPlaylists = New Janus.Windows.Ribbon.ButtonCommand()
        Me.ButtonCommandViewTickers = New Janus.Windows.Ribbon.ButtonCommand()
        Me.RibbonGroup6 = New Janus.Windows.Ribbon.RibbonGroup()
        Me.ButtonCommandServerOptions = New Janus.Windows.Ribbon.ButtonCommand()
        Me.ButtonCommandTelevisionOptions = New Janus.Windows.Ribbon.ButtonCommand()
        Me.RibbonGroup7 = New Janus.Windows.Ribbon.RibbonGroup()
        Me.ButtonCommandLicenses = New Janus.Windows.Ribbon.ButtonCommand()
        Me.ButtonCommandDistributeNewSoftware = New Janus.Windows.Ribbon.ButtonCommand()
        Me.RibbonGroup10 = New Janus.Windows.Ribbon.RibbonGroup()
        Me.ButtonCommandUsage = New Janus.Windows.Ribbon.ButtonCommand()
        Me.ButtonCommandMailAlerts = New Janus.Windows.Ribbon.ButtonCommand()
        Me.RibbonGroup4 = New Janus.Windows.Ribbon.RibbonGroup()
        Me.RibbonGroup3 = New Janus.Windows.Ribbon.RibbonGroup()
        Me.ButtonCommandWebsite = New Janus.Windows.Ribbon.ButtonCommand()
        Me.ButtonCommandHelp = New Janus.Windows.Ribbon.ButtonCommand()
        Me.RibbonGroup5 = New Janus.Windows.Ribbon.RibbonGroup()
        Me.ButtonCommandCheckForUpdates = New Janus.Windows.Ribbon.ButtonCommand()
        Me.ButtonCommandAbout = New Janus.Windows.Ribbon.ButtonCommand()
        Me.RibbonTab4 = New Janus.Windows.Ribbon.RibbonTab()
        Me.RibbonGroup9 = New Janus.Windows.Ribbon.RibbonGroup()
        Me.ButtonCommandNewPlayer = New Janus.Windows.Ribbon.ButtonCommand()
        Me.ButtonCommandNewGroup = New Janus.Windows.Ribbon.ButtonCommand()
        Me.ButtonCommandNewPlaylist = New Janus.Windows.Ribbon.ButtonCommand()
        Me.ButtonCommandNewTicker = New Janus.Windows.Ribbon.ButtonCommand()
        Me.StatusStrip = New System.Windows.Forms.StatusStrip()
        Me.tssServer = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tssServerInfo = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripProgressBar = New System.Windows.Forms.ToolStripProgressBar()
        Me.PanelMain = New System.Windows.Forms.Panel()
        Me.SplitContainerMain = New System.Windows.Forms.SplitContainer()
        Me.SplitContainerTop = New System.Windows.Forms.SplitContainer()
        Me.TabControlExplorer = New System.Windows.Forms.TabControl()
        Me.TabPlayers = New System.Windows.Forms.TabPage()
        Me.tvPlayers = New System.Windows.Forms.TreeView()
        Me.ContextMenuPlayers = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripPlayerNewPlayer = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripPlayersNewGroup = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripPlayersOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemAssignments = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemPlayersLogging = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItemPlayersSpecialActions = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemPlayersReboot = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemPlayersShutdown = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemPlayersRestartSoftware = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItemPlayersStartViewer = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemPlayersStopViewer = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemSynchronizeFolder = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemDisplayAs = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemDisplayAsComputerName = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemDisplayAsComputerDescription = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemDisplayAsComputerNameAndDescription = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemDisplayAsDescriptionAndComputername = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripPlayersDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImageListIcons = New System.Windows.Forms.ImageList(Me.components)
        Me.TabPlaylists = New System.Windows.Forms.TabPage()
        Me.tvPlaylists = New System.Windows.Forms.TreeView()
        Me.ContextMenuPlaylists = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripPlaylistsNewPlaylist = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripPlaylistsOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripPlaylistsDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.TabTickers = New System.Windows.Forms.TabPage()
        Me.tvTickers = New System.Windows.Forms.TreeView()
        Me.ContextMenuTickers = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripTickersNewticker = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripTickersOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripTickersDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.SplitContainerMiddleRight = New System.Windows.Forms.SplitContainer()
        Me.TabControlMain = New System.Windows.Forms.TabControl()
        Me.ContextMenuStripMain = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ContextMenuStripMainSave = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuStripMainClose = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.ContextMenuStripMainCloseAllBut = New System.Windows.Forms.ToolStripMenuItem()
        Me.TabPageStart = New System.Windows.Forms.TabPage()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.FlowLayoutPanel2 = New System.Windows.Forms.FlowLayoutPanel()
        Me.LinkLabelAddANewPlayer = New System.Windows.Forms.LinkLabel()
        Me.LinkLabelCreateAPlaylist = New System.Windows.Forms.LinkLabel()
        Me.LinkLabelAddAudioAssignment = New System.Windows.Forms.LinkLabel()
        Me.LinkLabelAddVideoAssignment = New System.Windows.Forms.LinkLabel()
        Me.LinkLabelAddNewTicker = New System.Windows.Forms.LinkLabel()
        Me.LinkLabelAssignTicker = New System.Windows.Forms.LinkLabel()
        Me.LinkLabelAssignVideoSignal = New System.Windows.Forms.LinkLabel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.ContextMenuStripFlowPanel = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemSize1x = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemSize2x = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemSize3x = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemSize4x = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemSize5x = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.AllPlayersToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ActivePlayersOnlyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PropertyGrid1 = New System.Windows.Forms.PropertyGrid()
        Me.TabControlOutputs = New System.Windows.Forms.TabControl()
        Me.TabSchedulerOutput = New System.Windows.Forms.TabPage()
        Me.OutputWindowApplication = New ValneRio.IPoint.OutputWindow()
        Me.TabServerOutput = New System.Windows.Forms.TabPage()
        Me.OutputServerApplication = New ValneRio.IPoint.OutputWindow()
        Me.TabErrors = New System.Windows.Forms.TabPage()
        Me.OutputWindowErrors = New ValneRio.IPoint.OutputWindow()
        Me.ContextMenuStripOutputTabs = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripOutputTabsClose = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmrUpdateThumbnails = New System.Windows.Forms.Timer(Me.components)
        Me.StatusStrip.SuspendLayout()
        Me.PanelMain.SuspendLayout()
        CType(Me.SplitContainerMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerMain.Panel1.SuspendLayout()
        Me.SplitContainerMain.Panel2.SuspendLayout()
        Me.SplitContainerMain.SuspendLayout()
        CType(Me.SplitContainerTop, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerTop.Panel1.SuspendLayout()
        Me.SplitContainerTop.Panel2.SuspendLayout()
        Me.SplitContainerTop.SuspendLayout()
        Me.TabControlExplorer.SuspendLayout()
        Me.TabPlayers.SuspendLayout()
        Me.ContextMenuPlayers.SuspendLayout()
        Me.TabPlaylists.SuspendLayout()
        Me.ContextMenuPlaylists.SuspendLayout()
        Me.TabTickers.SuspendLayout()
        Me.ContextMenuTickers.SuspendLayout()
        CType(Me.SplitContainerMiddleRight, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerMiddleRight.Panel1.SuspendLayout()
        Me.SplitContainerMiddleRight.Panel2.SuspendLayout()
        Me.SplitContainerMiddleRight.SuspendLayout()
        Me.TabControlMain.SuspendLayout()
        Me.ContextMenuStripMain.SuspendLayout()
        Me.TabPageStart.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.FlowLayoutPanel2.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.ContextMenuStripFlowPanel.SuspendLayout()
        Me.TabControlOutputs.SuspendLayout()
        Me.TabSchedulerOutput.SuspendLayout()
        Me.TabServerOutput.SuspendLayout()
        Me.TabErrors.SuspendLayout()
        Me.ContextMenuStripOutputTabs.SuspendLayout()
        Me.SuspendLayout()
        '
        'Ribbon1
        '
        Me.Ribbon1.ApplicationCommands.AddRange(New Janus.Windows.Ribbon.CommandBase() {Me.DropDownCommandNew, Me.DropDownCommandOpen, Me.DropDownCommandSave, Me.SeparatorCommand2, Me.DropDownCommandClose, Me.DropDownCommandServerConnection, Me.DropDownCommandExit})
        Me.Ribbon1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Ribbon1.Location = New System.Drawing.Point(0, 0)
        Me.Ribbon1.Name = "Ribbon1"
        Me.Ribbon1.Tabs.AddRange(New Janus.Windows.Ribbon.RibbonTab() {Me.RibbonTab1, Me.RibbonTab4})
        Me.Ribbon1.TabIndex = 0
        '
        'DropDownCommandNew
        '
        Me.DropDownCommandNew.Commands.AddRange(New Janus.Windows.Ribbon.CommandBase() {Me.DropDownCommandNewPlayer, Me.DropDownCommandNewGroup, Me.DropDownCommandNewPlaylist, Me.DropDownCommandNewAssignment})
        Me.DropDownCommandNew.Enabled = False
        Me.DropDownCommandNew.Key = "DropDownCommandNew"
        Me.DropDownCommandNew.Text = "New"
        '
        'DropDownCommandNewPlayer
        '
        Me.DropDownCommandNewPlayer.Key = "DropDownCommandNewPlayer"
        Me.DropDownCommandNewPlayer.Text = "New player"
        '
        'DropDownCommandNewGroup
        '
        Me.DropDownCommandNewGroup.Key = "DropDownCommandNewGroup"
        Me.DropDownCommandNewGroup.Text = "New group"
        '
        'DropDownCommandNewPlaylist
        '
        Me.DropDownCommandNewPlaylist.Key = "DropDownCommandNewPlaylist"
        Me.DropDownCommandNewPlaylist.Text = "New playlist"
        '
        'DropDownCommandNewAssignment
        '
        Me.DropDownCommandNewAssignment.Enabled = False
        Me.DropDownCommandNewAssignment.Key = "DropDownCommandNewAssignment"
        Me.DropDownCommandNewAssignment.Text = "New assignment"
        '
        'DropDownCommandOpen
        '
        Me.DropDownCommandOpen.Commands.AddRange(New Janus.Windows.Ribbon.CommandBase() {Me.DropDownCommandOpenPlayers, Me.DropDownCommandOpenGroups, Me.DropDownCommandOpenPlaylists})
        Me.DropDownCommandOpen.Enabled = False
        Me.DropDownCommandOpen.Key = "DropDownCommandOpen"
        Me.DropDownCommandOpen.Text = "Open"
        '
        'DropDownCommandOpenPlayers
        '
        Me.DropDownCommandOpenPlayers.Enabled = False
        Me.DropDownCommandOpenPlayers.Key = "DropDownCommandOpenPlayers"
        Me.DropDownCommandOpenPlayers.Text = "Players"
        '
        'DropDownCommandOpenGroups
        '
        Me.DropDownCommandOpenGroups.Enabled = False
        Me.DropDownCommandOpenGroups.Key = "DropDownCommandOpenGroups"
        Me.DropDownCommandOpenGroups.Text = "Groups"
        '
        'DropDownCommandOpenPlaylists
        '
        Me.DropDownCommandOpenPlaylists.Enabled = False
        Me.DropDownCommandOpenPlaylists.Key = "DropDownCommandOpenPlaylists"
        Me.DropDownCommandOpenPlaylists.Text = "Playlists"
        '
        'DropDownCommandSave
        '
        Me.DropDownCommandSave.Enabled = False
        Me.DropDownCommandSave.Key = "DropDownCommandSave"
        Me.DropDownCommandSave.Text = "Save"
        '
        'SeparatorCommand2
        '
        Me.SeparatorCommand2.Key = "SeparatorCommand2"
        '
        'DropDownCommandClose
        '
        Me.DropDownCommandClose.Enabled = False
        Me.DropDownCommandClose.Key = "DropDownCommandClose"
        Me.DropDownCommandClose.Text = "Close"
        '
        'DropDownCommandServerConnection
        '
        Me.DropDownCommandServerConnection.Key = "DropDownCommandServerConnection"
        Me.DropDownCommandServerConnection.Text = "Server connection"
        '
        'DropDownCommandExit
        '
        Me.DropDownCommandExit.Key = "DropDownCommandExit"
        Me.DropDownCommandExit.Text = "Exit"
        '
        'RibbonTab1
        '
        Me.RibbonTab1.Groups.AddRange(New Janus.Windows.Ribbon.RibbonGroup() {Me.RibbonGroup1, Me.RibbonGroup2, Me.RibbonGroup6, Me.RibbonGroup7, Me.RibbonGroup10, Me.RibbonGroup4, Me.RibbonGroup3, Me.RibbonGroup5})
        Me.RibbonTab1.Key = "RibbonTab1"
        Me.RibbonTab1.Text = "Home"
        '
        'RibbonGroup1
        '
        Me.RibbonGroup1.Commands.AddRange(New Janus.Windows.Ribbon.CommandBase() {Me.ButtonCommandFileConnect, Me.ButtonCommandFileDisconnect})
        Me.RibbonGroup1.Key = "RibbonGroup1"
        Me.RibbonGroup1.Text = "Server"
        '
        'ButtonCommandFileConnect
        '
        Me.ButtonCommandFileConnect.Key = "ButtonCommandFileConnect"
        Me.ButtonCommandFileConnect.Text = "Connect"
        '
        'ButtonCommandFileDisconnect
        '
        Me.ButtonCommandFileDisconnect.Enabled = False
        Me.ButtonCommandFileDisconnect.Key = "ButtonCommandFileDisconnect"
        Me.ButtonCommandFileDisconnect.Text = "Disconnect"
        '
        'RibbonGroup2
        '
        Me.RibbonGroup2.Commands.AddRange(New Janus.Windows.Ribbon.CommandBase() {Me.ButtonCommandViewPlayers, Me.ButtonCommandViewPlaylists, Me.ButtonCommandViewTickers})
        Me.RibbonGroup2.Key = "RibbonGroup2"
        Me.RibbonGroup2.Text = "View"
        '
        'ButtonCommandViewPlayers
        '
        Me.ButtonCommandViewPlayers.Enabled = False
        Me.ButtonCommandViewPlayers.Key = "ButtonCommandViewPlayers"
        Me.ButtonCommandViewPlayers.Text = "Players"
        '
        'ButtonCommandViewPlaylists
        '
        Me.ButtonCommandViewPlaylists.Enabled = False
        Me.ButtonCommandViewPlaylists.Key = "ButtonCommandViewPlaylists"
        Me.ButtonCommandViewPlaylists.Text = "Playlists"
        '
        'ButtonCommandViewTickers
        '
        Me.ButtonCommandViewTickers.Enabled = False
        Me.ButtonCommandViewTickers.Key = "ButtonCommandViewTickers"
        Me.ButtonCommandViewTickers.Text = "Tickers"
        '
        'RibbonGroup6
        '
        Me.RibbonGroup6.Commands.AddRange(New Janus.Windows.Ribbon.CommandBase() {Me.ButtonCommandServerOptions, Me.ButtonCommandTelevisionOptions})
        Me.RibbonGroup6.Key = "RibbonGroup6"
        Me.RibbonGroup6.Text = "Options"
        '
        'ButtonCommandServerOptions
        '
        Me.ButtonCommandServerOptions.Enabled = False
        Me.ButtonCommandServerOptions.Key = "ButtonCommandServerOptions"
        Me.ButtonCommandServerOptions.Text = "Server options"
        '
        'ButtonCommandTelevisionOptions
        '
        Me.ButtonCommandTelevisionOptions.Enabled = False
        Me.ButtonCommandTelevisionOptions.Key = "ButtonCommandTelevisionOptions"
        Me.ButtonCommandTelevisionOptions.Text = "Television options"
        '
        'RibbonGroup7
        '
        Me.RibbonGroup7.Commands.AddRange(New Janus.Windows.Ribbon.CommandBase() {Me.ButtonCommandLicenses, Me.ButtonCommandDistributeNewSoftware})
        Me.RibbonGroup7.Key = "RibbonGroup7"
        Me.RibbonGroup7.Text = "Licenses and software"
        '
        'ButtonCommandLicenses
        '
        Me.ButtonCommandLicenses.Enabled = False
        Me.ButtonCommandLicenses.Key = "ButtonCommandLicenses"
        Me.ButtonCommandLicenses.Text = "Licenses"
        '
        'ButtonCommandDistributeNewSoftware
        '
        Me.ButtonCommandDistributeNewSoftware.Enabled = False
        Me.ButtonCommandDistributeNewSoftware.Key = "ButtonCommandDistributeNewSoftware"
        Me.ButtonCommandDistributeNewSoftware.Text = "Distribute new software"
        '
        'RibbonGroup10
        '
        Me.RibbonGroup10.Commands.AddRange(New Janus.Windows.Ribbon.CommandBase() {Me.ButtonCommandUsage, Me.ButtonCommandMailAlerts})
        Me.RibbonGroup10.Key = "RibbonGroup10"
        Me.RibbonGroup10.Text = "Usage and alerts"
        '
        'ButtonCommandUsage
        '
        Me.ButtonCommandUsage.Enabled = False
        Me.ButtonCommandUsage.Key = "ButtonCommandUsage"
        Me.ButtonCommandUsage.Text = "Usage"
        '
        'ButtonCommandMailAlerts
        '
        Me.ButtonCommandMailAlerts.Enabled = False
        Me.ButtonCommandMailAlerts.Key = "ButtonCommandMailAlerts"
        Me.ButtonCommandMailAlerts.Text = "Mail alerts"
        '
        'RibbonGroup4
        '
        Me.RibbonGroup4.Key = "RibbonGroup4"
        '
        'RibbonGroup3
        '
        Me.RibbonGroup3.Commands.AddRange(New Janus.Windows.Ribbon.CommandBase() {Me.ButtonCommandWebsite, Me.ButtonCommandHelp})
        Me.RibbonGroup3.Key = "RibbonGroup3"
        Me.RibbonGroup3.Text = "Online"
        '
        'ButtonCommandWebsite
        '
        Me.ButtonCommandWebsite.Key = "ButtonCommandWebsite"
        Me.ButtonCommandWebsite.Text = "Website"
        '
        'ButtonCommandHelp
        '
        Me.ButtonCommandHelp.Key = "ButtonCommandHelp"
        Me.ButtonCommandHelp.Text = "Help"
        '
        'RibbonGroup5
        '
        Me.RibbonGroup5.Commands.AddRange(New Janus.Windows.Ribbon.CommandBase() {Me.ButtonCommandCheckForUpdates, Me.ButtonCommandAbout})
        Me.RibbonGroup5.Key = "RibbonGroup5"
        Me.RibbonGroup5.Text = "Information"
        '
        'ButtonCommandCheckForUpdates
        '
        Me.ButtonCommandCheckForUpdates.Key = "ButtonCommandCheckForUpdates"
        Me.ButtonCommandCheckForUpdates.Text = "Check for updates"
        '
        'ButtonCommandAbout
        '
        Me.ButtonCommandAbout.Key = "ButtonCommandAbout"
        Me.ButtonCommandAbout.Text = "About"
        '
        'RibbonTab4
        '
        Me.RibbonTab4.Groups.AddRange(New Janus.Windows.Ribbon.RibbonGroup() {Me.RibbonGroup9})
        Me.RibbonTab4.Key = "RibbonTab4"
        Me.RibbonTab4.Text = "Create"
        '
        'RibbonGroup9
        '
        Me.RibbonGroup9.Commands.AddRange(New Janus.Windows.Ribbon.CommandBase() {Me.ButtonCommandNewPlayer, Me.ButtonCommandNewGroup, Me.ButtonCommandNewPlaylist, Me.ButtonCommandNewTicker})
        Me.RibbonGroup9.Key = "RibbonGroup9"
        Me.RibbonGroup9.Text = "New"
        '
        'ButtonCommandNewPlayer
        '
        Me.ButtonCommandNewPlayer.Enabled = False
        Me.ButtonCommandNewPlayer.Key = "ButtonCommandNewPlayer"
        Me.ButtonCommandNewPlayer.Text = "New player"
        '
        'ButtonCommandNewGroup
        '
        Me.ButtonCommandNewGroup.Enabled = False
        Me.ButtonCommandNewGroup.Key = "ButtonCommandNewGroup"
        Me.ButtonCommandNewGroup.Text = "New group"
        '
        'ButtonCommandNewPlaylist
        '
        Me.ButtonCommandNewPlaylist.Enabled = False
        Me.ButtonCommandNewPlaylist.Key = "ButtonCommandNewPlaylist"
        Me.ButtonCommandNewPlaylist.Text = "New playlist"
        '
        'ButtonCommandNewTicker
        '
        Me.ButtonCommandNewTicker.Enabled = False
        Me.ButtonCommandNewTicker.Key = "ButtonCommandNewTicker"
        Me.ButtonCommandNewTicker.Text = "New ticker"
        '
        'StatusStrip
        '
        Me.StatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tssServer, Me.tssServerInfo, Me.ToolStripProgressBar})
        Me.StatusStrip.Location = New System.Drawing.Point(0, 739)
        Me.StatusStrip.Name = "StatusStrip"
        Me.StatusStrip.Size = New System.Drawing.Size(1008, 22)
        Me.StatusStrip.TabIndex = 2
        '
        'tssServer
        '
        Me.tssServer.Name = "tssServer"
        Me.tssServer.Size = New System.Drawing.Size(144, 17)
        Me.tssServer.Text = "Disconnected from server"
        '
        'tssServerInfo
        '
        Me.tssServerInfo.Name = "tssServerInfo"
        Me.tssServerInfo.Size = New System.Drawing.Size(0, 17)
        '
        'ToolStripProgressBar
        '
        Me.ToolStripProgressBar.Name = "ToolStripProgressBar"
        Me.ToolStripProgressBar.Size = New System.Drawing.Size(100, 16)
        Me.ToolStripProgressBar.Visible = False
        '
        'PanelMain
        '
        Me.PanelMain.Controls.Add(Me.SplitContainerMain)
        Me.PanelMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelMain.Location = New System.Drawing.Point(0, 110)
        Me.PanelMain.Name = "PanelMain"
        Me.PanelMain.Size = New System.Drawing.Size(1008, 629)
        Me.PanelMain.TabIndex = 1
        '
        'SplitContainerMain
        '
        Me.SplitContainerMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainerMain.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainerMain.Name = "SplitContainerMain"
        Me.SplitContainerMain.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainerMain.Panel1
        '
        Me.SplitContainerMain.Panel1.Controls.Add(Me.SplitContainerTop)
        '
        'SplitContainerMain.Panel2
        '
        Me.SplitContainerMain.Panel2.Controls.Add(Me.TabControlOutputs)
        Me.SplitContainerMain.Size = New System.Drawing.Size(1008, 629)
        Me.SplitContainerMain.SplitterDistance = 470
        Me.SplitContainerMain.TabIndex = 0
        '
        'SplitContainerTop
        '
        Me.SplitContainerTop.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainerTop.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainerTop.Name = "SplitContainerTop"
        '
        'SplitContainerTop.Panel1
        '
        Me.SplitContainerTop.Panel1.Controls.Add(Me.TabControlExplorer)
        '
        'SplitContainerTop.Panel2
        '
        Me.SplitContainerTop.Panel2.Controls.Add(Me.SplitContainerMiddleRight)
        Me.SplitContainerTop.Size = New System.Drawing.Size(1008, 470)
        Me.SplitContainerTop.SplitterDistance = 250
        Me.SplitContainerTop.TabIndex = 0
        '
        'TabControlExplorer
        '
        Me.TabControlExplorer.Controls.Add(Me.TabPlayers)
        Me.TabControlExplorer.Controls.Add(Me.TabPlaylists)
        Me.TabControlExplorer.Controls.Add(Me.TabTickers)
        Me.TabControlExplorer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlExplorer.Enabled = False
        Me.TabControlExplorer.Location = New System.Drawing.Point(0, 0)
        Me.TabControlExplorer.Name = "TabControlExplorer"
        Me.TabControlExplorer.SelectedIndex = 0
        Me.TabControlExplorer.Size = New System.Drawing.Size(250, 470)
        Me.TabControlExplorer.TabIndex = 0
        '
        'TabPlayers
        '
        Me.TabPlayers.Controls.Add(Me.tvPlayers)
        Me.TabPlayers.Location = New System.Drawing.Point(4, 22)
        Me.TabPlayers.Name = "TabPlayers"
        Me.TabPlayers.Size = New System.Drawing.Size(242, 444)
        Me.TabPlayers.TabIndex = 0
        Me.TabPlayers.Text = "Players"
        Me.TabPlayers.UseVisualStyleBackColor = True
        '
        'tvPlayers
        '
        Me.tvPlayers.ContextMenuStrip = Me.ContextMenuPlayers
        Me.tvPlayers.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvPlayers.HideSelection = False
        Me.tvPlayers.ImageList = Me.ImageListIcons
        Me.tvPlayers.Location = New System.Drawing.Point(0, 0)
        Me.tvPlayers.Name = "tvPlayers"
        Me.tvPlayers.PathSeparator = "\"
        Me.tvPlayers.Size = New System.Drawing.Size(242, 444)
        Me.tvPlayers.TabIndex = 0
        '
        'ContextMenuPlayers
        '
        Me.ContextMenuPlayers.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripPlayerNewPlayer, Me.ToolStripPlayersNewGroup, Me.ToolStripSeparator1, Me.ToolStripPlayersOpen, Me.ToolStripMenuItemAssignments, Me.ToolStripMenuItemPlayersLogging, Me.ToolStripSeparator2, Me.ToolStripMenuItemPlayersSpecialActions, Me.ToolStripMenuItemDisplayAs, Me.ToolStripSeparator3, Me.ToolStripPlayersDelete})
        Me.ContextMenuPlayers.Name = "ContextMenuPlayers"
        Me.ContextMenuPlayers.Size = New System.Drawing.Size(181, 198)
        '
        'ToolStripPlayerNewPlayer
        '
        Me.ToolStripPlayerNewPlayer.Name = "ToolStripPlayerNewPlayer"
        Me.ToolStripPlayerNewPlayer.Size = New System.Drawing.Size(180, 22)
        Me.ToolStripPlayerNewPlayer.Text = "New player"
        '
        'ToolStripPlayersNewGroup
        '
        Me.ToolStripPlayersNewGroup.Name = "ToolStripPlayersNewGroup"
        Me.ToolStripPlayersNewGroup.Size = New System.Drawing.Size(180, 22)
        Me.ToolStripPlayersNewGroup.Text = "New group"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(177, 6)
        '
        'ToolStripPlayersOpen
        '
        Me.ToolStripPlayersOpen.Name = "ToolStripPlayersOpen"
        Me.ToolStripPlayersOpen.Size = New System.Drawing.Size(180, 22)
        Me.ToolStripPlayersOpen.Text = "Open"
        '
        'ToolStripMenuItemAssignments
        '
        Me.ToolStripMenuItemAssignments.Name = "ToolStripMenuItemAssignments"
        Me.ToolStripMenuItemAssignments.Size = New System.Drawing.Size(180, 22)
        Me.ToolStripMenuItemAssignments.Text = "Assignments"
        '
        'ToolStripMenuItemPlayersLogging
        '
        Me.ToolStripMenuItemPlayersLogging.Name = "ToolStripMenuItemPlayersLogging"
        Me.ToolStripMenuItemPlayersLogging.Size = New System.Drawing.Size(180, 22)
        Me.ToolStripMenuItemPlayersLogging.Text = "Logging"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(177, 6)
        '
        'ToolStripMenuItemPlayersSpecialActions
        '
        Me.ToolStripMenuItemPlayersSpecialActions.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItemPlayersReboot, Me.ToolStripMenuItemPlayersShutdown, Me.ToolStripMenuItemPlayersRestartSoftware, Me.ToolStripSeparator5, Me.ToolStripMenuItemPlayersStartViewer, Me.ToolStripMenuItemPlayersStopViewer, Me.ToolStripMenuItemSynchronizeFolder})
        Me.ToolStripMenuItemPlayersSpecialActions.Name = "ToolStripMenuItemPlayersSpecialActions"
        Me.ToolStripMenuItemPlayersSpecialActions.Size = New System.Drawing.Size(180, 22)
        Me.ToolStripMenuItemPlayersSpecialActions.Text = "Special actions"
        '
        'ToolStripMenuItemPlayersReboot
        '
        Me.ToolStripMenuItemPlayersReboot.Name = "ToolStripMenuItemPlayersReboot"
        Me.ToolStripMenuItemPlayersReboot.Size = New System.Drawing.Size(180, 22)
        Me.ToolStripMenuItemPlayersReboot.Text = "Reboot"
        '
        'ToolStripMenuItemPlayersShutdown
        '
        Me.ToolStripMenuItemPlayersShutdown.Name = "ToolStripMenuItemPlayersShutdown"
        Me.ToolStripMenuItemPlayersShutdown.Size = New System.Drawing.Size(180, 22)
        Me.ToolStripMenuItemPlayersShutdown.Text = "Shutdown"
        '
        'ToolStripMenuItemPlayersRestartSoftware
        '
        Me.ToolStripMenuItemPlayersRestartSoftware.Name = "ToolStripMenuItemPlayersRestartSoftware"
        Me.ToolStripMenuItemPlayersRestartSoftware.Size = New System.Drawing.Size(180, 22)
        Me.ToolStripMenuItemPlayersRestartSoftware.Text = "Restart software"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(177, 6)
        '
        'ToolStripMenuItemPlayersStartViewer
        '
        Me.ToolStripMenuItemPlayersStartViewer.Name = "ToolStripMenuItemPlayersStartViewer"
        Me.ToolStripMenuItemPlayersStartViewer.Size = New System.Drawing.Size(180, 22)
        Me.ToolStripMenuItemPlayersStartViewer.Text = "Start viewer"
        '
        'ToolStripMenuItemPlayersStopViewer
        '
        Me.ToolStripMenuItemPlayersStopViewer.Name = "ToolStripMenuItemPlayersStopViewer"
        Me.ToolStripMenuItemPlayersStopViewer.Size = New System.Drawing.Size(180, 22)
        Me.ToolStripMenuItemPlayersStopViewer.Text = "Stop viewer"
        '
        'ToolStripMenuItemSynchronizeFolder
        '
        Me.ToolStripMenuItemSynchronizeFolder.Name = "ToolStripMenuItemSynchronizeFolder"
        Me.ToolStripMenuItemSynchronizeFolder.Size = New System.Drawing.Size(180, 22)
        Me.ToolStripMenuItemSynchronizeFolder.Text = "Synchronize folder"
        '
        'ToolStripMenuItemDisplayAs
        '
        Me.ToolStripMenuItemDisplayAs.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItemDisplayAsComputerName, Me.ToolStripMenuItemDisplayAsComputerDescription, Me.ToolStripMenuItemDisplayAsComputerNameAndDescription, Me.ToolStripMenuItemDisplayAsDescriptionAndComputername})
        Me.ToolStripMenuItemDisplayAs.Name = "ToolStripMenuItemDisplayAs"
        Me.ToolStripMenuItemDisplayAs.Size = New System.Drawing.Size(180, 22)
        Me.ToolStripMenuItemDisplayAs.Text = "Display as"
        '
        'ToolStripMenuItemDisplayAsComputerName
        '
        Me.ToolStripMenuItemDisplayAsComputerName.Name = "ToolStripMenuItemDisplayAsComputerName"
        Me.ToolStripMenuItemDisplayAsComputerName.Size = New System.Drawing.Size(250, 22)
        Me.ToolStripMenuItemDisplayAsComputerName.Text = "Computer name"
        '
        'ToolStripMenuItemDisplayAsComputerDescription
        '
        Me.ToolStripMenuItemDisplayAsComputerDescription.Name = "ToolStripMenuItemDisplayAsComputerDescription"
        Me.ToolStripMenuItemDisplayAsComputerDescription.Size = New System.Drawing.Size(250, 22)
        Me.ToolStripMenuItemDisplayAsComputerDescription.Text = "Computer description"
        '
        'ToolStripMenuItemDisplayAsComputerNameAndDescription
        '
        Me.ToolStripMenuItemDisplayAsComputerNameAndDescription.Name = "ToolStripMenuItemDisplayAsComputerNameAndDescription"
        Me.ToolStripMenuItemDisplayAsComputerNameAndDescription.Size = New System.Drawing.Size(250, 22)
        Me.ToolStripMenuItemDisplayAsComputerNameAndDescription.Text = "Computer name and description"
        '
        'ToolStripMenuItemDisplayAsDescriptionAndComputername
        '
        Me.ToolStripMenuItemDisplayAsDescriptionAndComputername.Name = "ToolStripMenuItemDisplayAsDescriptionAndComputername"
        Me.ToolStripMenuItemDisplayAsDescriptionAndComputername.Size = New System.Drawing.Size(250, 22)
        Me.ToolStripMenuItemDisplayAsDescriptionAndComputername.Text = "Description and computer name"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(177, 6)
        '
        'ToolStripPlayersDelete
        '
        Me.ToolStripPlayersDelete.Name = "ToolStripPlayersDelete"
        Me.ToolStripPlayersDelete.Size = New System.Drawing.Size(180, 22)
        Me.ToolStripPlayersDelete.Text = "Delete"
        '
        'ImageListIcons
        '
        ' Blank placeholder images under the keys the trees use.
        Me.ImageListIcons.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ImageListIcons.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageListIcons.Images.Add("Player", New System.Drawing.Bitmap(16, 16))
        Me.ImageListIcons.Images.Add("Group", New System.Drawing.Bitmap(16, 16))
        Me.ImageListIcons.Images.Add("Audio", New System.Drawing.Bitmap(16, 16))
        Me.ImageListIcons.Images.Add("Video", New System.Drawing.Bitmap(16, 16))
        Me.ImageListIcons.Images.Add("Ticker", New System.Drawing.Bitmap(16, 16))
        '
        'TabPlaylists
        '
        Me.TabPlaylists.Controls.Add(Me.tvPlaylists)
        Me.TabPlaylists.Location = New System.Drawing.Point(4, 22)
        Me.TabPlaylists.Name = "TabPlaylists"
        Me.TabPlaylists.Size = New System.Drawing.Size(242, 444)
        Me.TabPlaylists.TabIndex = 1
        Me.TabPlaylists.Text = "Playlists"
        Me.TabPlaylists.UseVisualStyleBackColor = True
        '
        'tvPlaylists
        '
        Me.tvPlaylists.ContextMenuStrip = Me.ContextMenuPlaylists
        Me.tvPlaylists.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvPlaylists.HideSelection = False
        Me.tvPlaylists.ImageList = Me.ImageListIcons
        Me.tvPlaylists.Location = New System.Drawing.Point(0, 0)
        Me.tvPlaylists.Name = "tvPlaylists"
        ' Root 0 holds the audio playlists and root 1 the video playlists; the texts keep that order
        ' when the tree is sorted.
        TreeNode1.ImageKey = "Audio"
        TreeNode1.Name = "NodeAudio"
        TreeNode1.SelectedImageKey = "Audio"
        TreeNode1.Text = "Audio playlists"
        TreeNode2.ImageKey = "Video"
        TreeNode2.Name = "NodeVideo"
        TreeNode2.SelectedImageKey = "Video"
        TreeNode2.Text = "Video playlists"
        Me.tvPlaylists.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode1, TreeNode2})
        Me.tvPlaylists.Size = New System.Drawing.Size(242, 444)
        Me.tvPlaylists.TabIndex = 0
        '
        'ContextMenuPlaylists
        '
        Me.ContextMenuPlaylists.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripPlaylistsNewPlaylist, Me.ToolStripPlaylistsOpen, Me.ToolStripPlaylistsDelete})
        Me.ContextMenuPlaylists.Name = "ContextMenuPlaylists"
        Me.ContextMenuPlaylists.Size = New System.Drawing.Size(181, 70)
        '
        'ToolStripPlaylistsNewPlaylist
        '
        Me.ToolStripPlaylistsNewPlaylist.Name = "ToolStripPlaylistsNewPlaylist"
        Me.ToolStripPlaylistsNewPlaylist.Size = New System.Drawing.Size(180, 22)
        Me.ToolStripPlaylistsNewPlaylist.Text = "New playlist"
        '
        'ToolStripPlaylistsOpen
        '
        Me.ToolStripPlaylistsOpen.Name = "ToolStripPlaylistsOpen"
        Me.ToolStripPlaylistsOpen.Size = New System.Drawing.Size(180, 22)
        Me.ToolStripPlaylistsOpen.Text = "Open"
        '
        'ToolStripPlaylistsDelete
        '
        Me.ToolStripPlaylistsDelete.Name = "ToolStripPlaylistsDelete"
        Me.ToolStripPlaylistsDelete.Size = New System.Drawing.Size(180, 22)
        Me.ToolStripPlaylistsDelete.Text = "Delete"
        '
        'TabTickers
        '
        Me.TabTickers.Controls.Add(Me.tvTickers)
        Me.TabTickers.Location = New System.Drawing.Point(4, 22)
        Me.TabTickers.Name = "TabTickers"
        Me.TabTickers.Size = New System.Drawing.Size(242, 444)
        Me.TabTickers.TabIndex = 2
        Me.TabTickers.Text = "Tickers"
        Me.TabTickers.UseVisualStyleBackColor = True
        '
        'tvTickers
        '
        Me.tvTickers.ContextMenuStrip = Me.ContextMenuTickers
        Me.tvTickers.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvTickers.HideSelection = False
        Me.tvTickers.ImageList = Me.ImageListIcons
        Me.tvTickers.Location = New System.Drawing.Point(0, 0)
        Me.tvTickers.Name = "tvTickers"
        Me.tvTickers.Size = New System.Drawing.Size(242, 444)
        Me.tvTickers.TabIndex = 0
        '
        'ContextMenuTickers
        '
        Me.ContextMenuTickers.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripTickersNewticker, Me.ToolStripTickersOpen, Me.ToolStripTickersDelete})
        Me.ContextMenuTickers.Name = "ContextMenuTickers"
        Me.ContextMenuTickers.Size = New System.Drawing.Size(181, 70)
        '
        'ToolStripTickersNewticker
        '
        Me.ToolStripTickersNewticker.Name = "ToolStripTickersNewticker"
        Me.ToolStripTickersNewticker.Size = New System.Drawing.Size(180, 22)
        Me.ToolStripTickersNewticker.Text = "New ticker"
        '
        'ToolStripTickersOpen
        '
        Me.ToolStripTickersOpen.Name = "ToolStripTickersOpen"
        Me.ToolStripTickersOpen.Size = New System.Drawing.Size(180, 22)
        Me.ToolStripTickersOpen.Text = "Open"
        '
        'ToolStripTickersDelete
        '
        Me.ToolStripTickersDelete.Name = "ToolStripTickersDelete"
        Me.ToolStripTickersDelete.Size = New System.Drawing.Size(180, 22)
        Me.ToolStripTickersDelete.Text = "Delete"
        '
        'SplitContainerMiddleRight
        '
        Me.SplitContainerMiddleRight.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainerMiddleRight.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainerMiddleRight.Name = "SplitContainerMiddleRight"
        '
        'SplitContainerMiddleRight.Panel1
        '
        Me.SplitContainerMiddleRight.Panel1.Controls.Add(Me.TabControlMain)
        '
        'SplitContainerMiddleRight.Panel2
        '
        Me.SplitContainerMiddleRight.Panel2.Controls.Add(Me.PropertyGrid1)
        Me.SplitContainerMiddleRight.Size = New System.Drawing.Size(754, 470)
        Me.SplitContainerMiddleRight.SplitterDistance = 474
        Me.SplitContainerMiddleRight.TabIndex = 0
        '
        'TabControlMain
        '
        Me.TabControlMain.ContextMenuStrip = Me.ContextMenuStripMain
        Me.TabControlMain.Controls.Add(Me.TabPageStart)
        Me.TabControlMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlMain.Enabled = False
        Me.TabControlMain.Location = New System.Drawing.Point(0, 0)
        Me.TabControlMain.Name = "TabControlMain"
        Me.TabControlMain.SelectedIndex = 0
        Me.TabControlMain.Size = New System.Drawing.Size(474, 470)
        Me.TabControlMain.TabIndex = 0
        '
        'ContextMenuStripMain
        '
        Me.ContextMenuStripMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ContextMenuStripMainSave, Me.ContextMenuStripMainClose, Me.ToolStripSeparator6, Me.ContextMenuStripMainCloseAllBut})
        Me.ContextMenuStripMain.Name = "ContextMenuStripMain"
        Me.ContextMenuStripMain.Size = New System.Drawing.Size(181, 76)
        '
        'ContextMenuStripMainSave
        '
        Me.ContextMenuStripMainSave.Enabled = False
        Me.ContextMenuStripMainSave.Name = "ContextMenuStripMainSave"
        Me.ContextMenuStripMainSave.Size = New System.Drawing.Size(180, 22)
        Me.ContextMenuStripMainSave.Text = "Save"
        '
        'ContextMenuStripMainClose
        '
        Me.ContextMenuStripMainClose.Enabled = False
        Me.ContextMenuStripMainClose.Name = "ContextMenuStripMainClose"
        Me.ContextMenuStripMainClose.Size = New System.Drawing.Size(180, 22)
        Me.ContextMenuStripMainClose.Text = "Close"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(177, 6)
        '
        'ContextMenuStripMainCloseAllBut
        '
        Me.ContextMenuStripMainCloseAllBut.Name = "ContextMenuStripMainCloseAllBut"
        Me.ContextMenuStripMainCloseAllBut.Size = New System.Drawing.Size(180, 22)
        Me.ContextMenuStripMainCloseAllBut.Text = "Close all but this"
        '
        'TabPageStart
        '
        Me.TabPageStart.Controls.Add(Me.SplitContainer1)
        Me.TabPageStart.Location = New System.Drawing.Point(4, 22)
        Me.TabPageStart.Name = "TabPageStart"
        Me.TabPageStart.Size = New System.Drawing.Size(466, 444)
        Me.TabPageStart.TabIndex = 0
        Me.TabPageStart.Text = "Start"
        Me.TabPageStart.UseVisualStyleBackColor = True
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.FlowLayoutPanel2)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label1)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.Panel2)
        Me.SplitContainer1.Size = New System.Drawing.Size(466, 444)
        Me.SplitContainer1.SplitterDistance = 90
        Me.SplitContainer1.TabIndex = 0
        '
        'FlowLayoutPanel2
        '
        Me.FlowLayoutPanel2.Controls.Add(Me.LinkLabelAddANewPlayer)
        Me.FlowLayoutPanel2.Controls.Add(Me.LinkLabelCreateAPlaylist)
        Me.FlowLayoutPanel2.Controls.Add(Me.LinkLabelAddAudioAssignment)
        Me.FlowLayoutPanel2.Controls.Add(Me.LinkLabelAddVideoAssignment)
        Me.FlowLayoutPanel2.Controls.Add(Me.LinkLabelAddNewTicker)
        Me.FlowLayoutPanel2.Controls.Add(Me.LinkLabelAssignTicker)
        Me.FlowLayoutPanel2.Controls.Add(Me.LinkLabelAssignVideoSignal)
        Me.FlowLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanel2.Location = New System.Drawing.Point(0, 24)
        Me.FlowLayoutPanel2.Name = "FlowLayoutPanel2"
        Me.FlowLayoutPanel2.Padding = New System.Windows.Forms.Padding(6)
        Me.FlowLayoutPanel2.Size = New System.Drawing.Size(466, 66)
        Me.FlowLayoutPanel2.TabIndex = 1
        '
        'LinkLabelAddANewPlayer
        '
        Me.LinkLabelAddANewPlayer.AutoSize = True
        Me.LinkLabelAddANewPlayer.Enabled = False
        Me.LinkLabelAddANewPlayer.Name = "LinkLabelAddANewPlayer"
        Me.LinkLabelAddANewPlayer.TabIndex = 0
        Me.LinkLabelAddANewPlayer.TabStop = True
        Me.LinkLabelAddANewPlayer.Text = "Add a new player"
        '
        'LinkLabelCreateAPlaylist
        '
        Me.LinkLabelCreateAPlaylist.AutoSize = True
        Me.LinkLabelCreateAPlaylist.Enabled = False
        Me.LinkLabelCreateAPlaylist.Name = "LinkLabelCreateAPlaylist"
        Me.LinkLabelCreateAPlaylist.TabIndex = 1
        Me.LinkLabelCreateAPlaylist.TabStop = True
        Me.LinkLabelCreateAPlaylist.Text = "Create a playlist"
        '
        'LinkLabelAddAudioAssignment
        '
        Me.LinkLabelAddAudioAssignment.AutoSize = True
        Me.LinkLabelAddAudioAssignment.Enabled = False
        Me.LinkLabelAddAudioAssignment.Name = "LinkLabelAddAudioAssignment"
        Me.LinkLabelAddAudioAssignment.TabIndex = 2
        Me.LinkLabelAddAudioAssignment.TabStop = True
        Me.LinkLabelAddAudioAssignment.Text = "Add an audio assignment"
        '
        'LinkLabelAddVideoAssignment
        '
        Me.LinkLabelAddVideoAssignment.AutoSize = True
        Me.LinkLabelAddVideoAssignment.Enabled = False
        Me.LinkLabelAddVideoAssignment.Name = "LinkLabelAddVideoAssignment"
        Me.LinkLabelAddVideoAssignment.TabIndex = 3
        Me.LinkLabelAddVideoAssignment.TabStop = True
        Me.LinkLabelAddVideoAssignment.Text = "Add a video assignment"
        '
        'LinkLabelAddNewTicker
        '
        Me.LinkLabelAddNewTicker.AutoSize = True
        Me.LinkLabelAddNewTicker.Enabled = False
        Me.LinkLabelAddNewTicker.Name = "LinkLabelAddNewTicker"
        Me.LinkLabelAddNewTicker.TabIndex = 4
        Me.LinkLabelAddNewTicker.TabStop = True
        Me.LinkLabelAddNewTicker.Text = "Add a new ticker"
        '
        'LinkLabelAssignTicker
        '
        Me.LinkLabelAssignTicker.AutoSize = True
        Me.LinkLabelAssignTicker.Enabled = False
        Me.LinkLabelAssignTicker.Name = "LinkLabelAssignTicker"
        Me.LinkLabelAssignTicker.TabIndex = 5
        Me.LinkLabelAssignTicker.TabStop = True
        Me.LinkLabelAssignTicker.Text = "Assign a ticker"
        '
        'LinkLabelAssignVideoSignal
        '
        Me.LinkLabelAssignVideoSignal.AutoSize = True
        Me.LinkLabelAssignVideoSignal.Enabled = False
        Me.LinkLabelAssignVideoSignal.Name = "LinkLabelAssignVideoSignal"
        Me.LinkLabelAssignVideoSignal.TabIndex = 6
        Me.LinkLabelAssignVideoSignal.TabStop = True
        Me.LinkLabelAssignVideoSignal.Text = "Assign a video signal"
        '
        'Label1
        '
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Padding = New System.Windows.Forms.Padding(6, 6, 0, 0)
        Me.Label1.Size = New System.Drawing.Size(466, 24)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "What do you want to do?"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.FlowLayoutPanel1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(466, 350)
        Me.Panel2.TabIndex = 0
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.AutoScroll = True
        Me.FlowLayoutPanel1.ContextMenuStrip = Me.ContextMenuStripFlowPanel
        Me.FlowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(466, 350)
        Me.FlowLayoutPanel1.TabIndex = 0
        '
        'ContextMenuStripFlowPanel
        '
        Me.ContextMenuStripFlowPanel.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1, Me.ToolStripMenuItem2, Me.ToolStripMenuItem3})
        Me.ContextMenuStripFlowPanel.Name = "ContextMenuStripFlowPanel"
        Me.ContextMenuStripFlowPanel.Size = New System.Drawing.Size(181, 70)
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItemSize1x, Me.ToolStripMenuItemSize2x, Me.ToolStripMenuItemSize3x, Me.ToolStripMenuItemSize4x, Me.ToolStripMenuItemSize5x})
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(180, 22)
        Me.ToolStripMenuItem1.Text = "Size"
        '
        'ToolStripMenuItemSize1x
        '
        Me.ToolStripMenuItemSize1x.Name = "ToolStripMenuItemSize1x"
        Me.ToolStripMenuItemSize1x.Size = New System.Drawing.Size(180, 22)
        Me.ToolStripMenuItemSize1x.Text = "1x"
        '
        'ToolStripMenuItemSize2x
        '
        Me.ToolStripMenuItemSize2x.Name = "ToolStripMenuItemSize2x"
        Me.ToolStripMenuItemSize2x.Size = New System.Drawing.Size(180, 22)
        Me.ToolStripMenuItemSize2x.Text = "2x"
        '
        'ToolStripMenuItemSize3x
        '
        Me.ToolStripMenuItemSize3x.Name = "ToolStripMenuItemSize3x"
        Me.ToolStripMenuItemSize3x.Size = New System.Drawing.Size(180, 22)
        Me.ToolStripMenuItemSize3x.Text = "3x"
        '
        'ToolStripMenuItemSize4x
        '
        Me.ToolStripMenuItemSize4x.Name = "ToolStripMenuItemSize4x"
        Me.ToolStripMenuItemSize4x.Size = New System.Drawing.Size(180, 22)
        Me.ToolStripMenuItemSize4x.Text = "4x"
        '
        'ToolStripMenuItemSize5x
        '
        Me.ToolStripMenuItemSize5x.Name = "ToolStripMenuItemSize5x"
        Me.ToolStripMenuItemSize5x.Size = New System.Drawing.Size(180, 22)
        Me.ToolStripMenuItemSize5x.Text = "5x"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AllPlayersToolStripMenuItem, Me.ActivePlayersOnlyToolStripMenuItem})
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(180, 22)
        Me.ToolStripMenuItem2.Text = "Show"
        '
        'AllPlayersToolStripMenuItem
        '
        Me.AllPlayersToolStripMenuItem.Checked = True
        Me.AllPlayersToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.AllPlayersToolStripMenuItem.Name = "AllPlayersToolStripMenuItem"
        Me.AllPlayersToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.AllPlayersToolStripMenuItem.Text = "All players"
        '
        'ActivePlayersOnlyToolStripMenuItem
        '
        Me.ActivePlayersOnlyToolStripMenuItem.Name = "ActivePlayersOnlyToolStripMenuItem"
        Me.ActivePlayersOnlyToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.ActivePlayersOnlyToolStripMenuItem.Text = "Active players only"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(180, 22)
        Me.ToolStripMenuItem3.Text = "Refresh"
        '
        'PropertyGrid1
        '
        Me.PropertyGrid1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PropertyGrid1.Enabled = False
        Me.PropertyGrid1.Location = New System.Drawing.Point(0, 0)
        Me.PropertyGrid1.Name = "PropertyGrid1"
        Me.PropertyGrid1.Size = New System.Drawing.Size(276, 470)
        Me.PropertyGrid1.TabIndex = 0
        '
        'TabControlOutputs
        '
        Me.TabControlOutputs.Controls.Add(Me.TabSchedulerOutput)
        Me.TabControlOutputs.Controls.Add(Me.TabServerOutput)
        Me.TabControlOutputs.Controls.Add(Me.TabErrors)
        Me.TabControlOutputs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlOutputs.Location = New System.Drawing.Point(0, 0)
        Me.TabControlOutputs.Name = "TabControlOutputs"
        Me.TabControlOutputs.SelectedIndex = 0
        Me.TabControlOutputs.Size = New System.Drawing.Size(1008, 155)
        Me.TabControlOutputs.TabIndex = 0
        '
        'TabSchedulerOutput
        '
        Me.TabSchedulerOutput.Controls.Add(Me.OutputWindowApplication)
        Me.TabSchedulerOutput.Location = New System.Drawing.Point(4, 22)
        Me.TabSchedulerOutput.Name = "TabSchedulerOutput"
        Me.TabSchedulerOutput.Size = New System.Drawing.Size(1000, 129)
        Me.TabSchedulerOutput.TabIndex = 0
        Me.TabSchedulerOutput.Text = "Scheduler"
        Me.TabSchedulerOutput.UseVisualStyleBackColor = True
        '
        'OutputWindowApplication
        '
        Me.OutputWindowApplication.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OutputWindowApplication.Location = New System.Drawing.Point(0, 0)
        Me.OutputWindowApplication.Name = "OutputWindowApplication"
        Me.OutputWindowApplication.OutputType = ValneRio.IPoint.OutputWindow.LoggingType.Scheduler
        Me.OutputWindowApplication.Size = New System.Drawing.Size(1000, 129)
        Me.OutputWindowApplication.TabIndex = 0
        '
        'TabServerOutput
        '
        Me.TabServerOutput.Controls.Add(Me.OutputServerApplication)
        Me.TabServerOutput.Location = New System.Drawing.Point(4, 22)
        Me.TabServerOutput.Name = "TabServerOutput"
        Me.TabServerOutput.Size = New System.Drawing.Size(1000, 129)
        Me.TabServerOutput.TabIndex = 1
        Me.TabServerOutput.Text = "Server"
        Me.TabServerOutput.UseVisualStyleBackColor = True
        '
        'OutputServerApplication
        '
        Me.OutputServerApplication.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OutputServerApplication.Location = New System.Drawing.Point(0, 0)
        Me.OutputServerApplication.Name = "OutputServerApplication"
        Me.OutputServerApplication.OutputType = ValneRio.IPoint.OutputWindow.LoggingType.Server
        Me.OutputServerApplication.Size = New System.Drawing.Size(1000, 129)
        Me.OutputServerApplication.TabIndex = 0
        '
        'TabErrors
        '
        Me.TabErrors.Controls.Add(Me.OutputWindowErrors)
        Me.TabErrors.Location = New System.Drawing.Point(4, 22)
        Me.TabErrors.Name = "TabErrors"
        Me.TabErrors.Size = New System.Drawing.Size(1000, 129)
        Me.TabErrors.TabIndex = 2
        Me.TabErrors.Text = "Errors"
        Me.TabErrors.UseVisualStyleBackColor = True
        '
        'OutputWindowErrors
        '
        Me.OutputWindowErrors.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OutputWindowErrors.Location = New System.Drawing.Point(0, 0)
        Me.OutputWindowErrors.Name = "OutputWindowErrors"
        Me.OutputWindowErrors.OutputType = ValneRio.IPoint.OutputWindow.LoggingType.Errors
        Me.OutputWindowErrors.Size = New System.Drawing.Size(1000, 129)
        Me.OutputWindowErrors.TabIndex = 0
        '
        'ContextMenuStripOutputTabs
        '
        Me.ContextMenuStripOutputTabs.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripOutputTabsClose})
        Me.ContextMenuStripOutputTabs.Name = "ContextMenuStripOutputTabs"
        Me.ContextMenuStripOutputTabs.Size = New System.Drawing.Size(181, 26)
        '
        'ToolStripOutputTabsClose
        '
        Me.ToolStripOutputTabsClose.Name = "ToolStripOutputTabsClose"
        Me.ToolStripOutputTabsClose.Size = New System.Drawing.Size(180, 22)
        Me.ToolStripOutputTabsClose.Text = "Close"
        '
        'tmrUpdateThumbnails
        '
        Me.tmrUpdateThumbnails.Enabled = True
        Me.tmrUpdateThumbnails.Interval = 1000
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1008, 761)
        Me.Controls.Add(Me.PanelMain)
        Me.Controls.Add(Me.StatusStrip)
        Me.Controls.Add(Me.Ribbon1)
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.StatusStrip.ResumeLayout(False)
        Me.StatusStrip.PerformLayout()
        Me.PanelMain.ResumeLayout(False)
        Me.SplitContainerMain.Panel1.ResumeLayout(False)
        Me.SplitContainerMain.Panel2.ResumeLayout(False)
        CType(Me.SplitContainerMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerMain.ResumeLayout(False)
        Me.SplitContainerTop.Panel1.ResumeLayout(False)
        Me.SplitContainerTop.Panel2.ResumeLayout(False)
        CType(Me.SplitContainerTop, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerTop.ResumeLayout(False)
        Me.TabControlExplorer.ResumeLayout(False)
        Me.TabPlayers.ResumeLayout(False)
        Me.ContextMenuPlayers.ResumeLayout(False)
        Me.TabPlaylists.ResumeLayout(False)
        Me.ContextMenuPlaylists.ResumeLayout(False)
        Me.TabTickers.ResumeLayout(False)
        Me.ContextMenuTickers.ResumeLayout(False)
        Me.SplitContainerMiddleRight.Panel1.ResumeLayout(False)
        Me.SplitContainerMiddleRight.Panel2.ResumeLayout(False)
        CType(Me.SplitContainerMiddleRight, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerMiddleRight.ResumeLayout(False)
        Me.TabControlMain.ResumeLayout(False)
        Me.ContextMenuStripMain.ResumeLayout(False)
        Me.TabPageStart.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.FlowLayoutPanel2.ResumeLayout(False)
        Me.FlowLayoutPanel2.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.ContextMenuStripFlowPanel.ResumeLayout(False)
        Me.TabControlOutputs.ResumeLayout(False)
        Me.TabSchedulerOutput.ResumeLayout(False)
        Me.TabServerOutput.ResumeLayout(False)
        Me.TabErrors.ResumeLayout(False)
        Me.ContextMenuStripOutputTabs.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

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
