Imports System.IO
Imports ValneRio.iPoint.IServer

''' <summary>
''' Each test builds its own frmMain and closes it in Finally. A test that turns _canconnect on, so
''' the connection timer's tick may connect, turns it off again before Close.
''' </summary>
Public Class ConnectionTests
    <Fact>
    Public Sub StartShowsRibbonTreesStartPageOutputTabsAndGrid()
        Dim f As New frmMain
        SetField(f, "_canconnect", False)
        f.Show()
        Try
            Assert.Equal(ccProgramName, f.Text)
            ' The ribbon's command collection is cast to Object so that Assert.Contains gets a
            ' plain sequence to search.
            Assert.Contains(f.QATBSave, f.Ribbon1.QuickAccessCommands.Cast(Of Object))
            Assert.Same(f.tvPlayers, f.TabControlExplorer.TabPages(0).Controls(0))
            Assert.Same(f.tvPlaylists, f.TabControlExplorer.TabPages(1).Controls(0))
            Assert.Same(f.tvTickers, f.TabControlExplorer.TabPages(2).Controls(0))
            ' Both playlist nodes exist before any data arrives; NotificationTests reads audio
            ' playlists under Nodes(0) and video under Nodes(1).
            Assert.Equal(2, f.tvPlaylists.Nodes.Count)
            Assert.Same(f.TabPageStart, f.TabControlMain.SelectedTab)
            Assert.Contains("Starting application", f.OutputWindowApplication.TextBox1.Text)
            Assert.Equal("Disconnected from server", f.tssServer.Text)
            ' The grid shows a ServerProperties object even while disconnected; after connecting,
            ' the next test reads its connection fields.
            Assert.IsType(Of ServerProperties)(f.PropertyGrid1.SelectedObject)
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub ConnectRegistersAndShowsTheServerInTheGrid()
        ' Connected starts the in-process server once, resets it, sets localhost and Harness.Port
        ' and invokes ConnectServer directly.
        Dim f As frmMain = Connected()
        Try
            ' Harness.Port comes from IPOINT_TEST_PORT, or 18765 when that variable is unset, so
            ' the expected text is built from it and not written out.
            Assert.Contains("Connecting to localhost:" & Harness.Port, f.OutputWindowApplication.TextBox1.Text)
            Assert.Contains("Application registered", f.OutputWindowApplication.TextBox1.Text)
            Assert.Equal("Connected to server", f.tssServer.Text)
            Dim grid As ServerProperties = f.PropertyGrid1.SelectedObject
            Assert.True(grid.Connected)
            Assert.Equal("localhost", grid.ServerName)
            ' The grid keeps the port as text, so the number is compared through CStr.
            Assert.Equal(CStr(Harness.Port), grid.PortNumber)
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub WithoutServerNameTheFirstTickAsksForOneAndSavesIt()
        ' This test does not go through Connected, so it starts the server itself. A Nothing
        ' computer name makes the first tick ask for one through frmConnection.
        ServerHost.Start(Harness.Port)
        ServerComputerName = Nothing : ServerPortNumber = Harness.Port
        Dim f As New frmMain
        ' The watcher is registered before Show because the dialog opens from the timer tick;
        ' setting DialogResult closes it with OK.
        Answer(Of frmConnection)(Sub(d)
                                     d.ComputerName = "localhost"
                                     d.DialogResult = DialogResult.OK
                                 End Sub)
        Dim texts = AnswerMessage(DialogResult.OK)
        f.Show()
        ' Set after Show, so Load has already run without this file. The tick's save then writes
        ' to a fresh temp path for this run.
        _configfile = NewConfigFile()
        Try
            Assert.True(WaitFor(Function() texts.Count > 0, 20))
            Assert.Equal("localhost", GetConfigFileSetting(_configfile, "ServerComputerName"))
            Assert.Equal(CStr(Harness.Port), GetConfigFileSetting(_configfile, "ServerPortNumber"))
            Assert.Contains("Application registered", f.OutputWindowApplication.TextBox1.Text)
        Finally
            ' Turned off before Close so that no tick reconnects while the window closes.
            SetField(f, "_canconnect", False)
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub LostSessionIsNoticedAndTheNextTickReconnects()
        Dim f As frmMain = Connected()
        Dim texts = AnswerMessage(DialogResult.OK)
        Try
            ' Ending the session on the server side leaves the window holding an id that is no
            ' longer valid. Turning _canconnect on lets the tick notice this.
            f._server.Disconnect(_clientid)
            SetField(f, "_canconnect", True)
            Assert.True(WaitFor(Function() f.OutputWindowApplication.TextBox1.Text.Contains("Connection to server lost"), 15))
            ' After the loss is logged, a new message box shows that the reconnection went through
            ' registration again.
            Assert.True(WaitFor(Function() texts.Count > 0, 15))
            ' Reconnecting replaces _clientid, so the check uses the current id and not the one
            ' that was disconnected.
            Assert.True(f._server.IsAlive(_clientid))
        Finally
            SetField(f, "_canconnect", False)
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub RibbonDisconnectAndConnectChangeTheConnection()
        ServerHost.Start(Harness.Port)
        ServerComputerName = "localhost" : ServerPortNumber = Harness.Port
        Dim f As New frmMain
        Dim texts = AnswerMessage(DialogResult.OK)
        f.Show()
        Try
            Assert.True(WaitFor(Function() texts.Count > 0, 20))
            ' The server here reports no valid licence, so after this box tvPlayers stays empty.
            Assert.Equal("No valid license available or license expired.", texts(0))
            Assert.Equal(0, f.tvPlayers.Nodes.Count)
            ' Kept because the ribbon Connect registers again and overwrites _clientid.
            Dim oldid As Guid = _clientid
            f.ButtonCommandFileDisconnect.PerformClick()
            Assert.True(f.ButtonCommandFileConnect.Enabled)
            ' IsAlive throws ArgumentException for an id the server no longer knows, which shows
            ' that Disconnect ended the session.
            Assert.Throws(Of ArgumentException)(Function() f._server.IsAlive(oldid))

            ' Each watcher stops after its first match, so the second box needs a new one.
            texts = AnswerMessage(DialogResult.OK)
            f.ButtonCommandFileConnect.PerformClick()
            Assert.True(WaitFor(Function() texts.Count > 0, 15))
            Assert.True(f._server.IsAlive(_clientid))
        Finally
            SetField(f, "_canconnect", False)
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub ServerConnectionSavesTheAnswerAndReconnectsPassive()
        Dim f As frmMain = Connected()
        _configfile = NewConfigFile()
        Dim texts = AnswerMessage(DialogResult.OK)
        Answer(Of frmConnection)(Sub(d)
                                     d.ActiveConnection = False
                                     d.DialogResult = DialogResult.OK
                                 End Sub)
        ' Lets the window reconnect after the dialog closes with the new setting.
        SetField(f, "_canconnect", True)
        Try
            f.DropDownCommandServerConnection.PerformClick()
            ' The passive choice is written to the config file as "0" before any reconnect is
            ' awaited.
            Assert.Equal("0", GetConfigFileSetting(_configfile, "ServerActiveConnection"))
            Assert.True(WaitFor(Function() texts.Count > 0, 15))
            Assert.False(ServerActiveConnection)
            Assert.True(f._server.IsAlive(_clientid))
        Finally
            SetField(f, "_canconnect", False)
            f.Close()
        End Try
    End Sub

    Private Shared Function NewConfigFile() As String
        ' A new GUID folder per call keeps each test's config file apart; nothing here creates the
        ' folder.
        Return Path.Combine(Path.GetTempPath(), Guid.NewGuid.ToString, "config.xml")
    End Function
End Class

''' <summary>
''' Loaded(False) connects passively, so server changes reach the window only when _tmr_Elapsed
''' runs. Loaded() connects actively and receives pushed notifications.
''' </summary>
Public Class NotificationTests
    <Fact>
    Public Sub LoadingFillsTheTreesFromTheServer()
        Dim f As frmMain = Loaded(False)
        Try
            f._server.AddPlayer(_clientid, New Player With {.Name = "P0", .Description = "\"})
            f._server.AddPlayer(_clientid, New Player With {.Name = "P1"})
            f._server.AddGroup(_clientid, New Group With {.Name = "G1"})
            f._server.AddPlaylist(_clientid, New Playlist With {.Name = "V1", .Type = PlaylistType.Video})
            f._server.AddPlaylist(_clientid, New Playlist With {.Name = "A1", .Type = PlaylistType.Audio})
            f._server.AddTicker(_clientid, New Ticker With {.Name = "T1"})
            ' The populate methods run on the test thread; Pump then lets their queued window
            ' updates reach the trees.
            Invoke(f, "PopulatePlayersThread") : Invoke(f, "PopulateGroupsThread")
            Invoke(f, "PopulatePlaylistsThread") : Invoke(f, "PopulateTickersThread")
            Pump()
            ' A description that is only the separator names no folder: the player stays at the top.
            Assert.Equal({"G1", "P0", "P1"}, f.tvPlayers.Nodes.Cast(Of TreeNode).Select(Function(n) CStr(CObj(n.Tag).Name)).OrderBy(Function(x) x))
            ' Audio and video playlists go under their own top-level nodes, each holding only its
            ' own type.
            Assert.Equal({"A1"}, Texts(f.tvPlaylists.Nodes(0).Nodes))
            Assert.Equal({"V1"}, Texts(f.tvPlaylists.Nodes(1).Nodes))
            Assert.Equal({"T1"}, Texts(f.tvTickers.Nodes))
            ' Without tickers, players and playlists still allow a new assignment.
            SetField(f, "_canconnect", True)
            ' The only ticker added sits at index 1 of the server's ticker list.
            f._server.DeleteTicker(_clientid, f._server.Tickers(_clientid)(1))
            ' Invoked through reflection with no sender or arguments, in the same way the timer
            ' fires it, so that the passive poll picks up the deletion.
            Invoke(f, "_tmr_Elapsed", Nothing, Nothing)
            Assert.True(WaitFor(Function() f.tvTickers.Nodes.Count = 0))
            Assert.True(f.DropDownCommandNewAssignment.Enabled)
        Finally
            SetField(f, "_canconnect", False)
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub PushedChangesAndServerLogReachTheWindow()
        ' With an active connection the server pushes each change, so no tick is invoked and
        ' WaitFor only watches the tree.
        Dim f As frmMain = Loaded()
        Try
            f._server.AddPlayer(_clientid, New Player With {.Name = "P1"})
            Assert.True(WaitFor(Function() Texts(f.tvPlayers.Nodes).SequenceEqual({"P1"})))
            ' The node's Tag holds the Player object; it is renamed and sent back through
            ' EditPlayer.
            Dim p As Player = f.tvPlayers.Nodes(0).Tag
            p.Name = "P2"
            f._server.EditPlayer(_clientid, p)
            Assert.True(WaitFor(Function() Texts(f.tvPlayers.Nodes).SequenceEqual({"P2"})))
            f._server.RebootPlayer(_clientid, "P2")
            Assert.True(WaitFor(Function() f.OutputServerApplication.TextBox1.Text.Contains("Reboot sent to player P2.")))
            f._server.DeletePlayer(_clientid, p)
            Assert.True(WaitFor(Function() f.tvPlayers.Nodes.Count = 0))
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub PolledAddChangeAndDeleteReachTheWindowOnTheTimerTick()
        ' Passive, so both the add and the rename reach the tree on one tick, and only the final
        ' name T2 shows.
        Dim f As frmMain = Loaded(False)
        SetField(f, "_canconnect", True)
        Try
            f._server.AddTicker(_clientid, New Ticker With {.Name = "T1"})
            Dim t As Ticker = f._server.Tickers(_clientid)(1)
            t.Name = "T2"
            f._server.EditTicker(_clientid, t)
            Invoke(f, "_tmr_Elapsed", Nothing, Nothing)
            Assert.True(WaitFor(Function() Texts(f.tvTickers.Nodes).SequenceEqual({"T2"})))
            f._server.DeleteTicker(_clientid, t)
            Invoke(f, "_tmr_Elapsed", Nothing, Nothing)
            Assert.True(WaitFor(Function() f.tvTickers.Nodes.Count = 0))
        Finally
            SetField(f, "_canconnect", False)
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub HosterDispatchesEachNotificationAndSkipsUnknownOnes()
        Dim f As frmMain = Loaded()
        Try
            ' The window's Hoster is fed a mixed list directly, as the server would deliver it.
            ' The assertions show that entries later in the list still take effect.
            Dim hoster As Hoster = GetField(f, "_client")
            hoster.Notifications(New ArrayList From {
                New Notifications.tTickerTextChanged,
                New Notifications.tLogServerMessage(EventLogEntryType.Information, "started"),
                New Notifications.tLogServerMessage(EventLogEntryType.Error, "disk full"),
                New Notifications.tLogPlayerMessage(EventLogEntryType.Error, "Nobody", "no screen"),
                New Notifications.tGroup(Notifications.EventAction.Added, New Group With {.DBID = 7, .Name = "G7"}),
                New Notifications.tTicker(Notifications.EventAction.Deleted, New Ticker With {.DBID = 8, .Name = "T8"})})
            ' Pumped because Hoster passes its work to the window through queued calls.
            Pump()
            Assert.Contains("started", f.OutputServerApplication.TextBox1.Text)
            ' Error entries carry their source, "Server" or the player's name. An information
            ' entry goes to the server output instead.
            Assert.Contains("Server: disk full", f.OutputWindowErrors.TextBox1.Text)
            Assert.Contains("Nobody: no screen", f.OutputWindowErrors.TextBox1.Text)
            Assert.Equal({"G7"}, Texts(f.tvPlayers.Nodes))
        Finally
            f.Close()
        End Try
    End Sub

    Private Shared Function Texts(nodes As TreeNodeCollection) As String()
        ' Node texts in tree order, with no sorting.
        Return nodes.Cast(Of TreeNode).Select(Function(n) n.Text).ToArray()
    End Function
End Class

Public Class SettingsTests
    <Fact>
    Public Sub ServerSettingsFillTheCacheAndFollowASavedSetting()
        Dim f As frmMain = Loaded()
        Try
            ' Settings are saved in any order. With minimum 7 and maximum 9 the cache holds three
            ' four-digit keys, 0007 to 0009. Only channel 8 has a name, "News"; the others are
            ' empty.
            f._server.SaveSetting(_clientid, "Television channel 8", "News")
            f._server.SaveSetting(_clientid, "Maximum television channel", "9")
            f._server.SaveSetting(_clientid, "Server Home Folder", Path.GetTempPath())
            f._server.SaveSetting(_clientid, "Minimum television channel", "7")
            ' Awaited, because the cache is refilled from the server's change notice and not by
            ' these calls.
            Assert.True(WaitFor(Function() _TelevisionChannels.Count = 3))
            Assert.Equal({"0007", "0008", "0009"}, _TelevisionChannels.Keys.Cast(Of String))
            Assert.Equal({"", "News", ""}, _TelevisionChannels.Values.Cast(Of String))
            Assert.Equal(Path.GetTempPath(), _ServerHomeFolder)

            ' A home folder under a new GUID leaves _ServerHomeFolder at its previous value. An
            ' empty maximum empties the channel cache.
            f._server.SaveSetting(_clientid, "Server Home Folder", Path.Combine(Path.GetTempPath(), Guid.NewGuid.ToString))
            f._server.SaveSetting(_clientid, "Maximum television channel", "")
            Assert.True(WaitFor(Function() _TelevisionChannels.Count = 0))
            Assert.Equal(Path.GetTempPath(), _ServerHomeFolder)
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub UnreadableServerSettingIsReported()
        Dim f As frmMain = Loaded()
        Try
            f._server.SaveSetting(_clientid, "FTP upload mode", "passive")
            ' Called directly so the failure reaches the test. Assert.Throws(Of Exception) matches
            ' only the exact Exception type, which the wrapping message prefix comes with.
            Dim ex = Assert.Throws(Of Exception)(Sub() f.GetServerSettings())
            Assert.StartsWith("Error while reading server settings: ", ex.Message)
        Finally
            f.Close()
        End Try
    End Sub
End Class
