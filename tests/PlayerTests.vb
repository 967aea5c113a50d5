Imports System.IO
Imports System.Reflection

''' <summary>Players, the player overview, player commands, the activity log and groups.</summary>
Public Class PlayerTests

    ' New player (ribbon) → its tab opens with its settings in the grid; edits warn once and
    ' mark the tab; Save sends EditPlayer and the tree and tile follow the new name; Delete asks and
    ' removes it.
    <Fact>
    Public Sub NewPlayerOpensItsTabThenSaveAndDeleteReachTheServer()
        Dim f As frmMain = Start()
        Try
            Answer(Of AddPlayer)(Sub(d)
                                     d.txtName.Text = "P1"
                                     d.DialogResult = DialogResult.OK
                                 End Sub)
            f.ButtonCommandNewPlayer.PerformClick()
            Assert.True(WaitFor(Function() TypeOf f.TabControlMain.SelectedTab Is PlayerTab))
            Dim pt As PlayerTab = f.TabControlMain.SelectedTab
            Dim grid As PlayerProperties = f.PropertyGrid1.SelectedObject
            Assert.Equal("P1", grid.Name)

            Dim warnings As Integer = 0
            Answer(Of frmWarningPlayerModified)(Sub(d)
                                                    warnings += 1
                                                    d.DialogResult = DialogResult.OK
                                                End Sub)
            grid.Description = "Hall"
            grid.Name = "P9"
            Assert.Equal(1, warnings)
            Assert.Equal("Player P1 *", pt.Text)
            f.DropDownCommandSave.PerformClick()
            Assert.Equal("Hall", Stored(f, "P9").Description)
            Assert.Equal("Player P9", pt.Text)
            Assert.True(WaitFor(Function() f.tvPlayers.Nodes(0).Text = "P9" AndAlso Tile(f, "P9").DisplayAs = "P9"))

            f.tvPlayers.SelectedNode = f.tvPlayers.Nodes(0)
            Dim question = AnswerMessage(DialogResult.Yes)
            f.ToolStripPlayersDelete.PerformClick()
            Assert.Equal("Are you sure to delete player P9?", question(0))
            Assert.True(WaitFor(Function() f.tvPlayers.Nodes.Count = 0 AndAlso f.TabControlMain.TabPages.Count = 1))
            Assert.Equal(0, f._server.Players(_clientid).Count)
        Finally
            f.Close()
        End Try
    End Sub

    ' A tile per player (a player added while running takes the tile path outside
    ' PopulatePlayers), live on an alive signal, the stand-in's thumbnail on tile and tab, sound
    ' button and volume bar saved, size from the menu.
    <Fact>
    Public Sub OverviewTileShowsThePlayerLiveWithItsThumbnailAndSavesSound()
        Dim f As frmMain = Start()
        Try
            Dim tile As PlayerThumbnail = NewPlayer(f, "P1")
            Assert.Equal("P1", tile.DisplayAs)
            ServerHost.Execute("alive P1")
            Assert.True(WaitFor(Function() tile.IsAlive))
            Assert.Equal(Color.Green, tile.lblComputerName.ForeColor)

            Invoke(tile, "OnDoubleClick", EventArgs.Empty)
            Dim pt As PlayerTab = f.TabControlMain.SelectedTab
            ServerHost.Execute("thumbnail P1 " & ThumbnailFile())
            Assert.True(WaitFor(Function() tile.pbThumbnail.Image IsNot Nothing AndAlso Details(Of PlayerDetails)(pt).PictureBoxThumbnail.Image IsNot Nothing))

            Invoke(tile.pbSoundEnabled, "OnClick", EventArgs.Empty)
            Assert.True(WaitFor(Function() Not Stored(f, "P1").SoundEnabled))
            Pump() ' the server's change notice reaches the tile before the drag
            tile.tbVolume.Value = 40
            Assert.True(WaitFor(Function() Stored(f, "P1").SoundVolume = 40))

            f.ToolStripMenuItemSize3x.PerformClick()
            Assert.Equal(New Size(320, 240), tile.Size)
        Finally
            f.ThumbnailSize = 1
            f.Close()
        End Try
    End Sub

    ' Each command from the tree menu, the tile menu and the tab menu reaches the stand-in
    ' for that player, which reports it in the server output.
    <Fact>
    Public Sub PlayerCommandsFromTreeTileAndTabReachTheServer()
        Dim f As frmMain = Start()
        Try
            Dim tile As PlayerThumbnail = NewPlayer(f, "P1", folderSynchronization:=True)
            ServerHost.Execute("alive P1")
            Assert.True(WaitFor(Function() tile.IsAlive))

            f.tvPlayers.SelectedNode = f.tvPlayers.Nodes(0)
            AnswerMessage(DialogResult.Yes)
            f.ToolStripMenuItemPlayersReboot.PerformClick()
            AnswerMessage(DialogResult.Yes)
            f.ToolStripMenuItemPlayersShutdown.PerformClick()

            OpenMenu(tile.ContextMenuStrip1, tile)
            AnswerMessage(DialogResult.Yes)
            tile.RestartSoftwareToolStripMenuItem.PerformClick()
            OpenMenu(tile.ContextMenuStrip1, tile)
            tile.StartViewerToolStripMenuItem.PerformClick()

            f.ToolStripPlayersOpen.PerformClick()
            ServerHost.Execute("alive P1")
            Dim pd As PlayerDetails = Details(Of PlayerDetails)(f.TabControlMain.SelectedTab)
            Assert.True(WaitFor(Function() pd.IsAlive))
            OpenMenu(pd.ContextMenuStripMain, pd)
            pd.ContextMenuStripMainStopViewer.PerformClick()
            OpenMenu(pd.ContextMenuStripMain, pd)
            pd.ContextMenuStripMainSynchronizeFolder.PerformClick()

            For Each sent In {"Reboot", "Shutdown", "Restart of the software", "Start viewer", "Stop viewer", "Synchronize folder"}
                Assert.True(WaitFor(Function() f.OutputServerApplication.TextBox1.Text.Contains(sent & " sent to player P1.")), sent)
            Next
        Finally
            f.Close()
        End Try
    End Sub

    ' "View activity" opens the player's log tab (once) and that player's log lines show in it.
    <Fact>
    Public Sub ViewActivityShowsThatPlayersLogLines()
        Dim f As frmMain = Start()
        Try
            Dim tile As PlayerThumbnail = NewPlayer(f, "P1")
            NewPlayer(f, "P2")
            Dim outputs As Integer = f.TabControlOutputs.TabPages.Count
            tile.LoggingToolStripMenuItem.PerformClick()
            tile.LoggingToolStripMenuItem.PerformClick()
            Assert.Equal(outputs + 1, f.TabControlOutputs.TabPages.Count)
            Assert.Equal("P1", f.TabControlOutputs.SelectedTab.Text)

            ServerHost.Execute("log P2 Information other player")
            ServerHost.Execute("log P1 Warning disk almost full")
            Dim log As OutputWindow = f.TabControlOutputs.SelectedTab.Controls(0)
            Assert.True(WaitFor(Function() log.TextBox1.Text.Contains("disk almost full")))
            Assert.DoesNotContain("other player", log.TextBox1.Text)
        Finally
            f.Close()
        End Try
    End Sub

    ' New group → its tab lists all players; ticking and renaming mark it; Save sends
    ' EditGroup and SaveGroupPlayers; Delete removes it.
    <Fact>
    Public Sub NewGroupTicksMembersSavesAndDeletes()
        Dim f As frmMain = Start()
        Try
            NewPlayer(f, "P1")
            NewPlayer(f, "P2")
            Answer(Of AddGroup)(Sub(d)
                                    d.txtName.Text = "G1"
                                    d.DialogResult = DialogResult.OK
                                End Sub)
            f.ButtonCommandNewGroup.PerformClick()
            Assert.True(WaitFor(Function() TypeOf f.TabControlMain.SelectedTab Is GroupTab))
            Dim gt As GroupTab = f.TabControlMain.SelectedTab
            Dim list As CheckedListBox = Details(Of GroupDetails)(gt).CheckedListBoxPlayers
            Assert.Equal({"P1", "P2"}, list.Items.Cast(Of String))

            list.SetItemChecked(1, True)
            CType(f.PropertyGrid1.SelectedObject, GroupProperties).Name = "G2"
            Assert.Equal("Group G1 *", gt.Text)
            f.DropDownCommandSave.PerformClick()
            Dim g As IServer.Group = f._server.Groups(_clientid)(1)
            Assert.Equal("G2", g.Name)
            Assert.Equal({"P2"}, f._server.GroupPlayers(_clientid, g.DBID).Cast(Of IServer.GroupPlayer).Select(Function(x) x.Player))
            Assert.False(gt.Modified)

            f.tvPlayers.SelectedNode = f.tvPlayers.Nodes.Cast(Of TreeNode).First(Function(n) TypeOf n.Tag Is IServer.Group)
            AnswerMessage(DialogResult.Yes)
            f.ToolStripPlayersDelete.PerformClick()
            Assert.True(WaitFor(Function() f.tvPlayers.Nodes.Count = 2 AndAlso f.TabControlMain.TabPages.Count = 1))
            Assert.Equal(0, f._server.Groups(_clientid).Count)
        Finally
            f.Close()
        End Try
    End Sub

    ' Once "Do not show again" is ticked, the modified warning does not come for another tab.
    <Fact>
    Public Sub ModifiedWarningStaysOffOnceTurnedOff()
        Dim f As frmMain = Start()
        Dim watcher As System.Windows.Forms.Timer = Nothing
        Try
            NewPlayer(f, "P1")
            NewPlayer(f, "P2")
            Dim warnings As Integer = 0
            watcher = AnswerAll(Of frmWarningPlayerModified)(Sub(d)
                                                                 warnings += 1
                                                                 d.chbDoNotShow.Checked = True
                                                                 d.DialogResult = DialogResult.OK
                                                             End Sub)
            f.OpenPlayerInfo("P1")
            Dim first As PlayerTab = f.TabControlMain.SelectedTab
            first._properties.Description = "a"
            f.OpenPlayerInfo("P2")
            Dim second As PlayerTab = f.TabControlMain.SelectedTab
            second._properties.Description = "c"
            Pump(200)
            Assert.Equal(1, warnings)
            Assert.False(_ShowWarningPlayerModified)
            first.Modified = False : second.Modified = False
        Finally
            watcher?.Stop()
            _ShowWarningPlayerModified = True
            f.Close()
        End Try
    End Sub

    ' Liveness: a tile turns dead once the dead-after time plus a second passes without a signal
    ' (and says so), and comes back on the next signal; a tab is alive while its last signal is
    ' within the send interval plus the dead-after time.
    <Fact>
    Public Sub TileAndTabFollowTheirLivenessDeadlines()
        Dim f As frmMain = Start()
        Try
            Dim tile As PlayerThumbnail = NewPlayer(f, "P1")
            _PlayerDeadAfter = 0
            ServerHost.Execute("alive P1")
            Assert.True(WaitFor(Function() f.OutputWindowApplication.TextBox1.Text.Contains("Communication with player P1 is dead."), 5))
            Assert.Equal(Color.Red, tile.lblComputerName.ForeColor)
            ServerHost.Execute("alive P1")
            Assert.True(WaitFor(Function() f.OutputWindowApplication.TextBox1.Text.Contains("Communication with player P1 re-established.")))

            _PlayerDeadAfter = 60
            f.OpenPlayerInfo("P1")
            Dim pt As PlayerTab = f.TabControlMain.SelectedTab
            Control.CheckForIllegalCrossThreadCalls = True
            pt.AliveTimestamp = Date.UtcNow.AddSeconds(-(_PlayerSendAliveInterval + _PlayerDeadAfter + 1))
            Assert.False(Details(Of PlayerDetails)(pt).IsAlive)
            ' The tab's sweep then shows it offline (on the window's thread).
            Assert.True(WaitFor(Function() Details(Of PlayerDetails)(pt).lblPlaylistInfo1.Text = "Current playlist: None"))
        Finally
            Control.CheckForIllegalCrossThreadCalls = False
            _PlayerDeadAfter = 60
            f.Close()
        End Try
    End Sub

    ' Special actions are offered only while the player is alive; synchronise folder only when the
    ' player has folder synchronisation.
    <Fact>
    Public Sub SpecialActionsAreOfferedOnlyWhileThePlayerIsAlive()
        Dim f As frmMain = Start()
        Try
            Dim tile As PlayerThumbnail = NewPlayer(f, "P1")
            OpenMenu(tile.ContextMenuStrip1, tile)
            Assert.False(tile.RebootToolStripMenuItem.Enabled)
            ServerHost.Execute("alive P1")
            Assert.True(WaitFor(Function() tile.IsAlive))
            OpenMenu(tile.ContextMenuStrip1, tile)
            Assert.True(tile.RebootToolStripMenuItem.Enabled)
            Assert.False(tile.SynchronizeFolderToolStripMenuItem.Enabled)
        Finally
            f.Close()
        End Try
    End Sub

    ' "Display as": name, description (or the name without one), "name (description)" and
    ' "description (name)", in the tree and on the tiles.
    <Fact>
    Public Sub DisplayAsNamesTreeNodesAndTiles()
        Dim f As frmMain = Start()
        Try
            NewPlayer(f, "P1", "Hall")
            NewPlayer(f, "P2")
            Dim modes As New Dictionary(Of ToolStripMenuItem, String) From {
                {f.ToolStripMenuItemDisplayAsComputerDescription, "Hall|P2"},
                {f.ToolStripMenuItemDisplayAsComputerNameAndDescription, "P1 (Hall)|P2"},
                {f.ToolStripMenuItemDisplayAsDescriptionAndComputername, "Hall (P1)|P2"},
                {f.ToolStripMenuItemDisplayAsComputerName, "P1|P2"}}
            For Each m In modes
                m.Key.PerformClick()
                Pump()
                Assert.Equal(m.Value, String.Join("|", f.tvPlayers.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text)))
                Assert.Equal(m.Value, String.Join("|", f.FlowLayoutPanel1.Controls.Cast(Of PlayerThumbnail).Select(Function(t) t.DisplayAs)))
            Next
        Finally
            Global.ValneRio.iPoint.My.MySettings.Default.DisplayPlayerNameAs = DisplayPlayerNameAs.ComputerName
            f.Close()
        End Try
    End Sub

    ' Active players only keeps the live tiles, adds a tile on a signal and drops one that turns
    ' inactive; All players and Refresh rebuild every tile with its name.
    <Fact>
    Public Sub ActiveOnlyShowsLivePlayersAndRefreshRebuildsAllTiles()
        Dim f As frmMain = Start()
        Try
            NewPlayer(f, "P1")
            NewPlayer(f, "P2")
            ServerHost.Execute("alive P1")
            Assert.True(WaitFor(Function() Tile(f, "P1").IsAlive))
            f.ActivePlayersOnlyToolStripMenuItem.PerformClick()
            Assert.Equal({"P1"}, Tiles(f))
            ServerHost.Execute("alive P2")
            Assert.True(WaitFor(Function() Tiles(f).Length = 2))
            f.IsAliveChanged(Stored(f, "P1"), False)
            Assert.Equal({"P2"}, Tiles(f))
            f.AllPlayersToolStripMenuItem.PerformClick()
            f.ToolStripMenuItem3.PerformClick()
            Assert.True(WaitFor(Function() Tiles(f).Length = 2))
            Assert.Equal({"P1", "P2"}, f.FlowLayoutPanel1.Controls.Cast(Of PlayerThumbnail).Select(Function(t) t.DisplayAs).OrderBy(Function(s) s))
        Finally
            f.ShowPlayers = frmMain.ShowPlayersMode.ShowAll
            f.Close()
        End Try
    End Sub

    ' Group member lists: members are ticked on opening, ticks survive a player being added, and
    ' Save sends exactly the ticked names.
    <Fact>
    Public Sub GroupTicksMembersAndKeepsTicksWhenAPlayerIsAdded()
        Dim f As frmMain = Start()
        Try
            NewPlayer(f, "P1")
            NewPlayer(f, "P2")
            f._server.AddGroup(_clientid, New IServer.Group With {.Name = "G1"})
            Assert.True(WaitFor(Function() f.tvPlayers.Nodes.Count = 3))
            Dim g As IServer.Group = f._server.Groups(_clientid)(1)
            Dim members As New Collection From {"P1"}
            f._server.SaveGroupPlayers(_clientid, g, members)

            f.tvPlayers.SelectedNode = f.tvPlayers.Nodes.Cast(Of TreeNode).First(Function(n) TypeOf n.Tag Is IServer.Group)
            f.ToolStripPlayersOpen.PerformClick()
            Dim gt As GroupTab = f.TabControlMain.SelectedTab
            Dim list As CheckedListBox = Details(Of GroupDetails)(gt).CheckedListBoxPlayers
            Assert.Equal({"P1"}, list.CheckedItems.Cast(Of String))
            Assert.False(gt.Modified)

            list.SetItemChecked(1, True)
            NewPlayer(f, "P0")
            Assert.True(WaitFor(Function() list.Items.Count = 3))
            Assert.Equal({"P1", "P2"}, list.CheckedItems.Cast(Of String))
            gt.Save()
            Assert.Equal({"P1", "P2"}, f._server.GroupPlayers(_clientid, g.DBID).Cast(Of IServer.GroupPlayer).Select(Function(x) x.Player).OrderBy(Function(s) s))
        Finally
            f.Close()
        End Try
    End Sub

    ' Assignment edits belong to their tab: opening or saving another player's or group's tab
    ' neither drops nor takes them, and the tab's Changed listener already reads the new list.
    <Fact>
    Public Sub AssignmentEditsAreSavedByTheirOwnTab()
        Dim f As frmMain = Start()
        Try
            _ShowWarningPlayerModified = False
            NewPlayer(f, "P1")
            NewPlayer(f, "P2")
            f._server.AddPlaylist(_clientid, New IServer.Playlist With {.Name = "A1", .Type = IServer.PlaylistType.Audio})
            f._server.AddGroup(_clientid, New IServer.Group With {.Name = "G1"})
            f._server.AddGroup(_clientid, New IServer.Group With {.Name = "G2"})
            Assert.True(WaitFor(Function() f.tvPlayers.Nodes.Count = 4))
            Dim addAudio = Sub(ed As AssignmentEditor)
                               Answer(Of PlaylistAssignment)(Sub(d) d.btnOK.PerformClick())
                               ed.NewAudioPlaylistToolStripMenuItem.PerformClick()
                               ed.btnOK.PerformClick()
                           End Sub
            Dim owners = Function() String.Join(" ", f._server.Assignments(_clientid).Cast(Of IServer.Assignment).Select(Function(a) a.Player & a.Group))

            f.OpenPlayerInfo("P1")
            Dim first As PlayerTab = f.TabControlMain.SelectedTab
            Dim seen As Integer = -1
            AddHandler first._properties.Changed, Sub() seen = first._properties.Assignments.Count
            Answer(addAudio)
            Details(Of PlayerDetails)(first).ToolStripMenuItemAssignments.PerformClick()
            Assert.Equal(1, seen)
            f.OpenPlayerInfo("P2")
            Dim second As PlayerTab = f.TabControlMain.SelectedTab
            second._properties.Description = "b"
            second.Save()
            first.Save()
            Assert.Equal("P1", owners())

            Dim groups = f.tvPlayers.Nodes.Cast(Of TreeNode).Where(Function(n) TypeOf n.Tag Is IServer.Group).OrderBy(Function(n) n.Text).ToList
            f.tvPlayers.SelectedNode = groups(0)
            f.ToolStripPlayersOpen.PerformClick()
            Dim gt As GroupTab = f.TabControlMain.SelectedTab
            Answer(addAudio)
            Details(Of GroupDetails)(gt).ToolStripMenuItemAssignments.PerformClick()
            f.tvPlayers.SelectedNode = groups(1)
            f.ToolStripPlayersOpen.PerformClick()
            gt.Save()
            Assert.Equal("P1 G1", owners())
        Finally
            _ShowWarningPlayerModified = True
            f.TabControlMain.TabPages.Clear() ' no save question on a failed run
            f.Close()
        End Try
    End Sub

    ' --- helpers ---

    ''' <summary>Loaded, with the saved view settings (shared by every run on this machine) at their defaults.</summary>
    Private Shared Function Start() As frmMain
        Dim f As frmMain = Loaded()
        f.ShowPlayers = frmMain.ShowPlayersMode.ShowAll
        Global.ValneRio.iPoint.My.MySettings.Default.DisplayPlayerNameAs = DisplayPlayerNameAs.ComputerName
        _ShowWarningPlayerModified = True
        Return f
    End Function

    ''' <summary>Adds a player on the server and waits for its tile.</summary>
    Private Shared Function NewPlayer(f As frmMain, name As String, Optional description As String = Nothing, Optional folderSynchronization As Boolean = False) As PlayerThumbnail
        f._server.AddPlayer(_clientid, New IServer.Player With {.Name = name, .Description = description, .FolderSynchronization = folderSynchronization, .SoundEnabled = True, .SoundVolume = 100})
        Assert.True(WaitFor(Function() f.FlowLayoutPanel1.Controls.Cast(Of PlayerThumbnail).Any(Function(t) t.PlayerName = name)))
        Return Tile(f, name)
    End Function

    Private Shared Function Tile(f As frmMain, name As String) As PlayerThumbnail
        Return f.FlowLayoutPanel1.Controls.Cast(Of PlayerThumbnail).First(Function(t) t.PlayerName = name)
    End Function

    Private Shared Function Tiles(f As frmMain) As String()
        Return f.FlowLayoutPanel1.Controls.Cast(Of PlayerThumbnail).Select(Function(t) t.PlayerName).OrderBy(Function(s) s).ToArray
    End Function

    ''' <summary>The player as the server stand-in keeps it.</summary>
    Private Shared Function Stored(f As frmMain, name As String) As IServer.Player
        Return f._server.Players(_clientid).Cast(Of IServer.Player).First(Function(p) p.Name = name)
    End Function

    ''' <summary>The details control of a player or group tab (a WithEvents field).</summary>
    Private Shared Function Details(Of T)(tab As TabPage) As T
        Return tab.GetType().GetProperty("_details", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(tab)
    End Function

    ''' <summary>Opens a context menu as a right click does, so its Opening handler sets the items.</summary>
    Private Shared Sub OpenMenu(menu As ContextMenuStrip, owner As Control)
        menu.Show(owner, Point.Empty)
        Pump(50)
        menu.Close()
    End Sub

    ''' <summary>Answers every dialog of type T that opens until the returned timer is stopped.</summary>
    Private Shared Function AnswerAll(Of T As Form)(answer As Action(Of T)) As System.Windows.Forms.Timer
        Dim answered As New List(Of Form)
        Dim tmr As New System.Windows.Forms.Timer With {.Interval = 50}
        AddHandler tmr.Tick, Sub()
                                 For Each dlg As T In Application.OpenForms.OfType(Of T)().Where(Function(x) x.Visible AndAlso Not answered.Contains(x)).ToList
                                     answered.Add(dlg)
                                     answer(dlg)
                                 Next
                             End Sub
        tmr.Start()
        Return tmr
    End Function

    Private Shared Function ThumbnailFile() As String
        Dim file As String = Path.Combine(Path.GetTempPath(), "PlayerTests.png")
        Using b As New Bitmap(40, 30)
            b.Save(file)
        End Using
        Return file
    End Function
End Class
