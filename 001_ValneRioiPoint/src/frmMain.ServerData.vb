' Connects to the server on a timer and loads its data into the form. Each tick either connects
' and then loads players, groups, playlists, tickers and settings, or, once connected, pings the
' server and fetches notifications. A failure during a connected tick disconnects and clears
' _running, so a later tick connects again. The methods ending in Thread only queue their partner
' on the UI thread with BeginInvoke, so those loads run in call order but after the caller moves
' on. The _progressbar fields are shared between the loader and UpdateProgressBar. SetControls and
' DisconnectServer enable or disable controls depending on the connection and the loaded data.
Imports System.IO
Imports System.Net.Mail
Imports System.Drawing.Printing
Imports ValneRio.IPoint.Server
Imports System.Environment

Partial Public Class frmMain
    Inherits Form

    ''' <summary>
    ''' Each tick does one of two jobs, chosen by _running. The Finally block always sets the
    ''' interval to 5000 ms and calls Start, whether the tick connected, polled or failed.
    ''' </summary>
    Private Sub _tmr_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles _tmr.Elapsed

        Try
            ' Exit Sub inside the Try still runs the Finally block, so the timer restarts while
            ' connecting is not allowed.
            If Not _canconnect Then Exit Sub

            If Not _running Then

                ' GetServerData adds one step for each of its five loads. Starting at 1, the bar
                ' reaches 6, which stays inside the 1 to 7 range.
                Me._progressbarMinimum = 1
                Me._progressbarMaximum = 7
                Me._progressbarValue = Me._progressbarMinimum
                ' The bar stays hidden while ConnectServer runs and is shown only once data
                ' loading starts.
                Me._progressbarVisible = False

                Me.UpdateProgressBarThread()

                ConnectServer()
                ' _running is checked again after ConnectServer, and data is loaded only when it
                ' is True at this point.
                If _running Then
                    _progressbarVisible = True
                    Me.UpdateProgressBarThread()
                    GetServerData()
                    ToolStripMenuItemFile_Click(Nothing, Nothing)
                    ' The populate calls inside GetServerData are only queued, so this call can
                    ' run before any data has arrived; PopulatePlayers calls SetControls again
                    ' once the players are loaded.
                    SetControls()

                    ' ontwikkeling
                    TabControlMain.SelectedIndex = 0
                    TabControlMain.Focus()

                    ' This hide is queued after the populate calls that GetServerData queued, so
                    ' the UI thread handles it only after those loads have run.
                    _progressbarVisible = False
                    UpdateProgressBarThread()

                End If

            Else

                Try
                    ' IsAlive acts as a heartbeat. Any exception from it disconnects, logs the
                    ' error and rethrows to the outer Catch.
                    _server.IsAlive(modVar._clientid)
                Catch ex As Exception
                    DisconnectServer()
                    OutputWindowApplication.Add("Connection to server lost: " & ex.Message)
                    ' The outer Catch only clears _running, and the message is already in the
                    ' output window.
                    Throw New Exception(ex.Message)
                End Try

                ' get messages from server
                If Not ServerActiveConnection Then

                    Try
                        Dim _notifications As ArrayList = _server.GetNotifications(_clientid)

                        ' A Nothing or empty list is skipped, so _client.Notifications only
                        ' receives a list with entries.
                        If _notifications IsNot Nothing Then
                            If _notifications.Count > 0 Then
                                _client.Notifications(_notifications)
                            End If
                        End If
                    Catch ex As Exception
                        DisconnectServer()
                        OutputWindowApplication.Add("Connection to server lost: " & ex.Message)
                        Throw New Exception(ex.Message)
                    End Try
                End If

            End If

        Catch ex As Exception
            ' Any failure on this tick is swallowed here. Clearing _running makes the next tick
            ' call ConnectServer again, as long as _canconnect is True.
            _running = False

        Finally

            If _tmr.Interval <> 5000 Then _tmr.Interval = 5000
            _tmr.Start()

        End Try


    End Sub

    ''' <summary>
    ''' On Error Resume Next lets each assignment fail on its own without stopping the rest, for
    ''' example when a list has not been loaded yet.
    ''' </summary>
    Private Sub SetControls()

        On Error Resume Next

        ' TELEVISIE INSTELLINGEN
        ' DISTRIBUEER NIEUWE VERSIE

        ' EXPLORER
        TabControlExplorer.Enabled = True
        ' Everything in this first block is enabled whatever the data. Controls that depend on the
        ' data are set in the branches below.
        TabControlMain.Enabled = True
        PropertyGrid1.Enabled = True

        ' ENABLE RIBBON CONTROLS
        ' SCHEDULER OPTION
        ButtonCommandServerOptions.Enabled = True
        ButtonCommandTelevisionOptions.Enabled = True
        ButtonCommandLicenses.Enabled = True
        ButtonCommandUsage.Enabled = True
        ButtonCommandMailAlerts.Enabled = True
        ButtonCommandDistributeNewSoftware.Enabled = True

        ' ENABLE LINK LABELS
        LinkLabelAddANewPlayer.Enabled = True
        LinkLabelCreateAPlaylist.Enabled = True

        LinkLabelAddNewTicker.Enabled = True

        ' ENABLE VIEW RIBBON CONTROLS
        ButtonCommandViewPlayers.Enabled = True
        ButtonCommandViewPlaylists.Enabled = True
        ButtonCommandViewTickers.Enabled = True
        ButtonCommandNewGroup.Enabled = True
        ButtonCommandNewPlayer.Enabled = True
        ButtonCommandNewPlaylist.Enabled = True
        ButtonCommandNewTicker.Enabled = True
        DropDownCommandOpenGroups.Enabled = True
        DropDownCommandOpenPlayers.Enabled = True
        DropDownCommandOpenPlaylists.Enabled = True
        DropDownCommandNew.Enabled = True

        ' Open, Save, Close and the quick-access save button end up disabled in both branches.
        DropDownCommandOpen.Enabled = False
        DropDownCommandSave.Enabled = False
        DropDownCommandClose.Enabled = False

        QATBSave.Enabled = False

        ' The first branch needs a live connection and a loaded player list. Otherwise the link
        ' and view controls that were just enabled are turned off again, while the configuration
        ' ribbon buttons stay enabled.
        If _running And _players IsNot Nothing Then

            ' controls die afhankelijk zijn van player gegevens

            If (_players.Count > 0) And (_playlists.Count > 0) Then
                ' Each assignment link is enabled only when at least one playlist of its kind
                ' exists.
                LinkLabelAddAudioAssignment.Enabled = AreThereAudioPlaylists()
                LinkLabelAddVideoAssignment.Enabled = AreThereVideoPlaylists()
                DropDownCommandNewAssignment.Enabled = True
            Else
                LinkLabelAddAudioAssignment.Enabled = False
                LinkLabelAddVideoAssignment.Enabled = False
                DropDownCommandNewAssignment.Enabled = False
            End If

            ' With 2 players, no playlists and 1 ticker, this branch enables NewAssignment even
            ' though the playlist check above disabled it.
            If _players.Count > 0 And _tickers.Count > 0 Then
                LinkLabelAssignTicker.Enabled = True
                DropDownCommandNewAssignment.Enabled = True
            Else
                LinkLabelAssignTicker.Enabled = False
                ' Without tickers, the playlist check above still decides.
                DropDownCommandNewAssignment.Enabled = (_players.Count > 0) And (_playlists.Count > 0)
            End If

            ' _televisionset comes from GetServerSettings and is True only when both channel
            ' limits are nonzero.
            LinkLabelAssignVideoSignal.Enabled = _televisionset

        Else

            LinkLabelAddANewPlayer.Enabled = False
            LinkLabelAddVideoAssignment.Enabled = False
            LinkLabelCreateAPlaylist.Enabled = False

            LinkLabelAddNewTicker.Enabled = False

            LinkLabelAssignVideoSignal.Enabled = False

            LinkLabelAddNewTicker.Enabled = False

            ' disable assignment
            LinkLabelAssignTicker.Enabled = False

            LinkLabelAssignVideoSignal.Enabled = False

            ' disable view ribbon controls
            ButtonCommandViewPlayers.Enabled = False
            ButtonCommandViewPlaylists.Enabled = False
            ButtonCommandViewTickers.Enabled = False

            DropDownCommandOpenGroups.Enabled = False
            DropDownCommandOpenPlayers.Enabled = False
            DropDownCommandOpenPlaylists.Enabled = False

            ButtonCommandNewGroup.Enabled = False
            ButtonCommandNewPlayer.Enabled = False
            ButtonCommandNewPlaylist.Enabled = False

            ButtonCommandNewTicker.Enabled = False

            DropDownCommandNew.Enabled = False
            DropDownCommandOpen.Enabled = False
            DropDownCommandSave.Enabled = False
            DropDownCommandClose.Enabled = False

            QATBSave.Enabled = False

        End If

    End Sub

    ''' <summary>
    ''' On Error Resume Next lets the local cleanup go on even when the Disconnect call fails
    ''' because the connection is already gone. The server is told only while _running is True.
    ''' </summary>
    Private Sub DisconnectServer()
        On Error Resume Next

        If _running Then _server.Disconnect(_clientid)
        _running = False

        ' Once _clientid is cleared, further server calls need a new id from ConnectServer.
        _clientid = Nothing
        _progressbarVisible = False
        _serverproperties.Connected = False
        ' The date literal is the default Date value, which marks the connection as having no
        ' start time.
        _serverproperties.ConnectedSince = #12:00:00 AM#

        ToolStripMenuItemFile_Click(Nothing, Nothing)

        ' Refreshes the property grid so it shows the reset connection properties.
        PropertyGrid1.Refresh()

        ' EXPLORER
        TabControlExplorer.Enabled = False

        ' TABS
        TabControlMain.Enabled = False

        ' PROPERTIES
        PropertyGrid1.Enabled = False

        ' DISABLE RIBBON CONTROLS
        ' CONFIGURATION
        ButtonCommandServerOptions.Enabled = False
        ButtonCommandTelevisionOptions.Enabled = False
        ButtonCommandLicenses.Enabled = False
        ButtonCommandUsage.Enabled = False
        ButtonCommandMailAlerts.Enabled = False
        ButtonCommandDistributeNewSoftware.Enabled = False

        LinkLabelAddANewPlayer.Enabled = False
        LinkLabelAddVideoAssignment.Enabled = False
        LinkLabelCreateAPlaylist.Enabled = False

        LinkLabelAddNewTicker.Enabled = False

        ' DISABLE VIEW RIBBON CONTROLS
        ButtonCommandViewPlayers.Enabled = False
        ButtonCommandViewPlaylists.Enabled = False
        ButtonCommandViewTickers.Enabled = False
        DropDownCommandOpenGroups.Enabled = False
        DropDownCommandOpenPlayers.Enabled = False
        DropDownCommandOpenPlaylists.Enabled = False
        ButtonCommandNewGroup.Enabled = False
        ButtonCommandNewPlayer.Enabled = False
        ButtonCommandNewPlaylist.Enabled = False

        ButtonCommandNewTicker.Enabled = False

        ' This queues a hide of the bar, since _progressbarVisible was set to False above.
        UpdateProgressBarThread()

        ClearData()

        tssServer.Text = "Disconnected from server"

    End Sub

    ''' <summary>
    ''' Any exception here, including a license rejection, is only shown in a message box. The
    ''' caller still goes on to SetControls, and _running is left as it was.
    ''' </summary>
    Private Sub GetServerData()

        Try

            ' unlicensed
            If Not _server.IsDemo(_clientid) And Not _server.IsLicensed(_clientid) Then
                Throw New Exception("No valid license available or license expired.")
            End If

            ' licensed but license expired
            If _server.MaxPlayers(_clientid) = 0 Or _server.MaxSchedulers(_clientid) = 0 Then
                Throw New Exception("No valid license available or license expired.")
            End If

            ' Each populate call and the update after it are queued in turn. On the UI thread the
            ' bar therefore moves forward only after each load has actually run.
            PopulatePlayersThread()
            ' increment progressbar value
            Me._progressbarValue += 1
            Me.UpdateProgressBarThread()

            PopulateGroupsThread()
            ' increment progressbar value
            Me._progressbarValue += 1
            Me.UpdateProgressBarThread()

            PopulatePlaylistsThread()
            ' increment progressbar value
            Me._progressbarValue += 1
            Me.UpdateProgressBarThread()

            PopulateTickersThread()
            ' increment progressbar value
            Me._progressbarValue += 1
            Me.UpdateProgressBarThread()

            ' Unlike the loads above, GetServerSettings runs directly on this thread, so its
            ' wrapped exception is caught by this method's Catch.
            GetServerSettings()
            ' increment progressbar value
            Me._progressbarValue += 1
            Me.UpdateProgressBarThread()

            OutputWindowApplication.Add("Application ready for operations")


            Me.ToolStripProgressBar.Visible = False

        Catch ex As Exception

            MsgBox(ex.Message, MsgBoxStyle.Exclamation, ccProgramName)


        End Try

    End Sub

    ''' <summary>
    ''' The playlist tree keeps its two top-level nodes and loses only their children, while the
    ''' player and ticker trees and the thumbnail panel are fully emptied. Any exception ends the
    ''' clearing silently.
    ''' </summary>
    Private Sub ClearData()

        Try
            tvPlayers.Nodes.Clear()

            Dim i As Integer

            ' Removing from the last index down keeps the indices still to be visited valid as
            ' nodes are removed.
            For i = tvPlaylists.Nodes(0).Nodes.Count - 1 To 0 Step -1
                tvPlaylists.Nodes(0).Nodes(i).Remove()
            Next

            For i = tvPlaylists.Nodes(1).Nodes.Count - 1 To 0 Step -1
                tvPlaylists.Nodes(1).Nodes(i).Remove()
            Next

            tvTickers.Nodes.Clear()
            FlowLayoutPanel1.Controls.Clear()

        Catch ex As Exception


        End Try

    End Sub

    ''' <summary>
    ''' Reads named server settings into form fields. A value that is rejected leaves its field
    ''' unchanged. Any exception is rethrown with a prefix, which ends the reading of the remaining
    ''' settings.
    ''' </summary>
    Public Sub GetServerSettings()

        ' SERVER SETTINGS

        Dim s As String

        Try

            s = _server.GetSetting(_clientid, "Player Send Thumbnails Enabled")
            ' Any value other than "0" turns thumbnail sending on.
            If Not IsDBNull(s) Then _PlayerSendThumbnailsEnabled = (s <> "0")

            s = _server.GetSetting(_clientid, "Player Send Thumbnails Interval")
            If Not IsDBNull(s) Then
                ' IsNumeric guards CDbl, so text that is not a number keeps the previous interval.
                If IsNumeric(s) Then
                    _PlayerSendThumbnailsInterval = CDbl(s)
                End If
            End If

            s = _server.GetSetting(_clientid, "Player Dead")
            If Not IsDBNull(s) Then
                If IsNumeric(s) Then
                    _PlayerDeadAfter = CDbl(s)
                End If
            End If

            ' Both limits stay 0 when their setting is missing or not numeric.
            Dim mintmin As Short
            Dim mintmax As Short

            ' NEW VERSION
            _TelevisionChannels = New SortedList


            s = _server.GetSetting(_clientid, "Minimum television channel")
            If Not IsDBNull(s) Then
                If IsNumeric(s) Then mintmin = CShort(s)
            End If

            s = _server.GetSetting(_clientid, "Maximum television channel")
            If Not IsDBNull(s) Then
                If IsNumeric(s) Then mintmax = CShort(s)
            End If

            ' With a minimum of 1 and a maximum of 0, this is False and the loop below runs zero
            ' times.
            _televisionset = (mintmin <> 0) AndAlso (mintmax <> 0)

            ' The range includes both ends. With limits 2 and 4, it reads channels 2, 3 and 4
            ' under the keys "0002", "0003" and "0004". With both limits at 0, it runs once for
            ' channel 0.
            For i As Integer = mintmin To mintmax

                s = _server.GetSetting(_clientid, "Television channel " & i)

                If s Is Nothing Then s = ""
                ' Zero-padding keeps the SortedList string order numeric, so "0010" sorts after
                ' "0009" rather than after "0001".
                Dim t As String = Format(i, "0000")

                ' Skips any key already present in the list.
                If Not _TelevisionChannels.Contains(t) Then
                    _TelevisionChannels.Add(t, s)
                End If

            Next


            s = _server.GetSetting(_clientid, "Server Home Folder")
            If Not IsDBNull(s) Then
                ' The home folder is taken only if that directory exists on this machine.
                If Directory.Exists(s) Then
                    _ServerHomeFolder = s
                End If
            End If

            s = _server.GetSetting(_clientid, "FTP upload mode")
            If Not IsDBNull(s) Then
                ' There is no IsNumeric check here. A value that is not a number throws, and the
                ' remaining settings are not read.
                _FTPUpload = CInt(s)
            End If

            s = _server.GetSetting(_clientid, "FTP server")
            If Not IsDBNull(s) Then
                _FTPServer = s
            End If

            s = _server.GetSetting(_clientid, "FTP folder")
            If Not IsDBNull(s) Then
                _FTPFolder = s
            End If

            s = _server.GetSetting(_clientid, "FTP username")
            If Not IsDBNull(s) Then
                _FTPUsername = s
            End If

            s = _server.GetSetting(_clientid, "FTP password")
            If Not IsDBNull(s) Then
                _FTPPassword = s
            End If

            s = _server.GetSetting(_clientid, "Default allocation period")
            ' Only a value that is present and numeric replaces the current default.
            If (s IsNot Nothing) AndAlso IsNumeric(s) Then _DefaultAllocationPeriod = CShort(s)

        Catch ex As Exception

            ' GetServerData shows this message in its message box.
            Throw New Exception("Error while reading server settings: " & ex.Message)

        End Try

    End Sub

    ''' <summary>
    ''' UpdateProgressBar reads the _progressbar fields when the queued call runs, not when it is
    ''' queued. It therefore shows whatever values are set at that later moment.
    ''' </summary>
    Private Sub UpdateProgressBarThread()
        Me.BeginInvoke(New EventHandler(AddressOf UpdateProgressBar), New Object() {Me, EventArgs.Empty})
    End Sub

    Private Sub UpdateProgressBar(ByVal o As Object, ByVal e As EventArgs)
        On Error Resume Next

        ToolStripProgressBar.Minimum = _progressbarMinimum
        ToolStripProgressBar.Maximum = _progressbarMaximum

        ' The value is applied only inside the range. For example, 8 with a maximum of 7 leaves
        ' the bar unchanged instead of throwing.
        If _progressbarValue >= ToolStripProgressBar.Minimum And _progressbarValue <= ToolStripProgressBar.Maximum Then
            ToolStripProgressBar.Value = _progressbarValue
        End If

        ToolStripProgressBar.Visible = _progressbarVisible

    End Sub

    Private Sub PopulatePlayersThread()
        Me.BeginInvoke(New EventHandler(AddressOf Me.PopulatePlayers), New Object() {Me, EventArgs.Empty})
    End Sub

    ''' <summary>
    ''' Builds or reuses one node per path segment and returns the deepest one. For "\Hall\Screen1",
    ''' the empty first segment is skipped and the keys are "Hall\" and then "Hall\Screen1\", with
    ''' the second nested under the first.
    ''' </summary>
    Private Shared Function PopulatePlayersTreeView(ByVal treeView As TreeView, ByVal path As String, ByVal pathSeparator As Char) As TreeNode

        Dim lastNode As TreeNode = Nothing
        Dim subPathAgg As String = String.Empty

        Dim s As String = path

        Dim prevroot As TreeNode = Nothing
        Dim nextroot As TreeNode = Nothing

        For Each subPath As String In path.Split(New Char() {pathSeparator})

            If subPath.Length > 0 Then

                ' The key grows with each segment and always ends in the separator, so it stands
                ' for the whole path so far.
                subPathAgg += subPath & pathSeparator

                'deze search mislukt, want onthoudt niet de subnodes!

                Dim nodes() As TreeNode = treeView.Nodes.Find(subPathAgg, True)

                nextroot = Nothing
                If nodes.Length = 0 Then
                    If lastNode Is Nothing Then
                        nextroot = treeView.Nodes.Add(subPathAgg, subPath)
                    Else
                        nextroot = lastNode.Nodes.Add(subPathAgg, subPath)
                    End If
                Else
                    ' When nodes with this key already exist, the first one found is reused.
                    nextroot = nodes(0)
                End If

                lastNode = nextroot
                prevroot = nextroot

                If lastNode IsNot Nothing Then
                    ' Every node along the path gets the player image, including the intermediate
                    ' folder nodes.
                    lastNode.ImageKey = "Player"
                    lastNode.SelectedImageKey = "Player"
                End If

            End If

        Next

        Return lastNode

    End Function

    ''' <summary>
    ''' DisplayID is compared against the DisplayPlayerNameAs values, and any other value returns
    ''' Nothing. For name "PC1" and description "Hall", the four modes give "PC1", "Hall", "PC1
    ''' (Hall)" and "Hall (PC1)". An empty description falls back to the name alone in every mode.
    ''' </summary>
    Private Function GetDisplayName(ByVal DisplayID As Single, ByVal PlayerName As String, ByVal PlayerDescription As String) As String

        Select Case DisplayID

            Case DisplayPlayerNameAs.ComputerName
                Return PlayerName

            Case DisplayPlayerNameAs.ComputerDescription
                If (If(PlayerDescription, "") <> "") Then
                    Return If(PlayerDescription, "")
                Else
                    Return PlayerName
                End If


            Case DisplayPlayerNameAs.ComputerNameAndDescription
                Dim nameAndDescription As String = PlayerName
                If (If(PlayerDescription, "") <> "") Then
                    nameAndDescription += " (" & PlayerDescription & ")"
                End If
                Return nameAndDescription


            Case DisplayPlayerNameAs.DescriptionAndComputerName
                If (If(PlayerDescription, "") <> "") Then
                    Return PlayerDescription & " (" & PlayerName & ")"
                Else
                    Return PlayerName
                End If

        End Select

        Return Nothing

    End Function

    ''' <summary>
    ''' Rebuilds the player tree and the thumbnail panel from the server's player list. The list is
    ''' indexed from 1, as the loop shows.
    ''' </summary>
    Private Sub PopulatePlayers(ByVal o As Object, ByVal e As EventArgs)

        Try

            Dim sortedThumbnails As New SortedList

            ' LOAD THE PLAYERS
            tvPlayers.PathSeparator = "\"

            FlowLayoutPanel1.Controls.Clear()
            tvPlayers.Nodes.Clear()

            _players = _server.Players(_clientid)

            ' Both collections are replaced with new empty ones on every load.
            _playerThumbnails = New Collection
            _playerAliveTimestamps = New Collection

            For i As Integer = 1 To _players.Count

                Dim p As Player = _players(i)
                Dim tv1 As TreeNode

                ' A description starting with the separator and naming a folder is a folder path.
                ' The player becomes the deepest node built from it, keyed by path and labelled
                ' with the last segment, and GetDisplayName is not applied.
                If p.Description IsNot Nothing AndAlso p.Description.StartsWith("\") AndAlso p.Description.Trim("\"c) <> "" Then

                    'roep functie weer aan...

                    tv1 = PopulatePlayersTreeView(tvPlayers, p.Description, tvPlayers.PathSeparator)

                Else

                    ' A player without a folder path goes at the root, keyed by DBID and labelled
                    ' according to the display setting.
                    tv1 = tvPlayers.Nodes.Add(p.DBID, p.Name)
                    tv1.Text = GetDisplayName(My.Settings.DisplayPlayerNameAs, p.Name, If(p.Description, ""))

                End If

                ' Tag carries the Player object, so a selected node can be mapped back to its
                ' player.
                tv1.Tag = p
                tv1.ImageKey = "Player"
                tv1.SelectedImageKey = "Player"

                Dim tp1 As New PlayerThumbnail
                tp1.Tag = p.DBID
                tp1.Server = _server
                tp1.Player = p
                ' Each thumbnail gets its own playlist and ticker lists from separate server
                ' calls.
                tp1.Playlists = _server.Playlists(_clientid)
                tp1.Tickers = _server.Tickers(_clientid)
                tp1.PlayerName = p.Name

                ' dit moet de displaynaam zijn!!!

                tp1.DisplayAs = tv1.Text


                tp1.ParentObject = Me
                ' The size scales with the menu size setting. At 0 it is 80 by 60, and at 1 it is
                ' 160 by 120.
                tp1.Width = 80 * (_ToolStripMenuItemSize + 1)
                tp1.Height = 60 * (_ToolStripMenuItemSize + 1)
                tp1.Loaded = True

                ' Keying on the display text puts the thumbnails in alphabetical order. Three
                ' players shown as "Hall" get the keys "Hall", "Hall (1)" and "Hall (2)".
                If Not sortedThumbnails.Contains(tp1.DisplayAs) Then
                    sortedThumbnails.Add(tp1.DisplayAs, tp1)
                Else
                    Dim l As Double = 0
                    Dim newkey As String = tp1.DisplayAs
                    Do While sortedThumbnails.Contains(newkey)
                        l += 1
                        newkey = tp1.DisplayAs & " (" & l & ")"
                    Loop
                    sortedThumbnails.Add(newkey, tp1)
                End If

            Next

            ' The first node is selected before Sort runs, so the selection follows that node to
            ' wherever sorting moves it.
            If tvPlayers.Nodes.Count > 0 Then
                tvPlayers.SelectedNode = tvPlayers.Nodes(0)
                tvPlayers.Select()
            End If

            tvPlayers.Sort()

            'sortedThumbnails contains the thumbnails to be shown.

            ' SHOW THUMBNAILS
            For Each tp2 As PlayerThumbnail In sortedThumbnails.Values

                ' Only ShowAll and ShowActiveOnly add anything. Any other mode leaves the panel
                ' empty.
                Select Case ShowPlayers

                    Case ShowPlayersMode.ShowAll
                        FlowLayoutPanel1.Controls.Add(tp2)

                    Case ShowPlayersMode.ShowActiveOnly
                        If tp2.IsAlive Then FlowLayoutPanel1.Controls.Add(tp2)

                End Select

            Next

            ' The connection tick set the controls before this queued load ran.
            SetControls()

        Catch ex As Exception

            MsgBox("Error while retrieving players: " & ex.Message, MsgBoxStyle.Exclamation, ccProgramName)

        End Try

    End Sub

    Private Sub PopulateGroupsThread()
        Me.BeginInvoke(New EventHandler(AddressOf Me.PopulateGroups), New Object() {Me, EventArgs.Empty})
    End Sub

    ''' <summary>
    ''' Adds group nodes at the root of the player tree without clearing it. Because its call is
    ''' queued after PopulatePlayers, it runs on the tree that method has just rebuilt.
    ''' </summary>
    Private Sub PopulateGroups(ByVal o As Object, ByVal e As EventArgs)

        Dim g As Server.Group
        Dim t1 As TreeNode

        _groups = _server.Groups(_clientid)

        For Each g In _groups

            t1 = tvPlayers.Nodes.Add(g.DBID, g.Name)
            ' Groups use the same naming rule as players, with their own name and description.
            t1.Text = GetDisplayName(My.Settings.DisplayPlayerNameAs, g.Name, If(g.Description, ""))
            t1.Tag = g
            t1.ImageKey = "Group"
            t1.SelectedImageKey = "Group"

        Next

        If tvPlayers.Nodes.Count > 0 Then
            tvPlayers.SelectedNode = tvPlayers.Nodes(0)
            tvPlayers.Select()
        End If

        tvPlayers.Sort()

    End Sub

    ''' <summary>
    ''' Can be called from any thread. It queues AddPlayer on the UI thread with the player wrapped
    ''' in PlayerEventArgs.
    ''' </summary>
    Public Sub AddPlayerThread(ByVal value As Server.Player)
        Me.BeginInvoke(New EventHandler(AddressOf Me.AddPlayer), New Object() {Me, New PlayerEventArgs(value)})
    End Sub


    Private Sub AddPlayer(ByVal o As Object, ByVal e As EventArgs)

        ' The implicit narrowing from EventArgs relies on the caller always passing
        ' PlayerEventArgs.
        Dim a As PlayerEventArgs = e
        ' The new node goes at the root, labelled with the plain name, whatever its description or
        ' the display setting.
        Dim t As TreeNode = tvPlayers.Nodes.Add(a.Value.DBID, a.Value.Name)
        t.Tag = a.Value
        t.ImageKey = "Player"
        t.SelectedImageKey = "Player"

        SyncLock _players
            ' The player list is fetched again from the server so that it includes the new player.
            _players = _server.Players(_clientid)
        End SyncLock

        ' nieuwe player al aangemaakt?
        If _lastcreatedplayer = a.Value.Name Then
            ' select
            tvPlayers.SelectedNode = t
            ' Clearing the name means only the first matching addition is selected and opened.
            _lastcreatedplayer = ""
            OpenPlayersTreeNode()
        End If

        Dim alreadyShown As Boolean = False

        ' Thumbnails are added here only in ShowAll mode. In other modes, only the tree node is
        ' added.
        If _ShowPlayers = ShowPlayersMode.ShowAll Then

            ' add thumbnail
            With FlowLayoutPanel1

                ' For Each casts every control to PlayerThumbnail, so FlowLayoutPanel1 must hold
                ' only PlayerThumbnail controls or this throws. alreadyShown is set when a thumbnail
                ' with this DBID is already shown.
                For Each p As PlayerThumbnail In .Controls
                    If p.Tag = a.Value.DBID Then
                        alreadyShown = True
                        Exit For
                    End If
                Next

                ' A new thumbnail is created only while alreadyShown stays False.
                If Not alreadyShown Then

                    Dim l As New PlayerThumbnail
                    With l
                        .Tag = a.Value.DBID
                        .Server = _server
                        .Player = a.Value
                        .Playlists = _server.Playlists(_clientid)
                        .Tickers = _server.Tickers(_clientid)
                        .PlayerName = a.Value.Name
                        .DisplayAs = GetDisplayName(My.Settings.DisplayPlayerNameAs, a.Value.Name, If(a.Value.Description, ""))
                        .ParentObject = Me
                        .Width = 80 * (_ToolStripMenuItemSize + 1)
                        .Height = 60 * (_ToolStripMenuItemSize + 1)
                        .Loaded = True
                    End With
                    .Controls.Add(l)

                End If

            End With

        End If

        ' add player to group

        Dim _myPlayers As New Collection

        ' Copies the players that are not Nothing into a new collection for the group tabs.
        For i As Integer = 1 To _players.Count
            Dim p As Player = _players(i)
            If p IsNot Nothing Then
                _myPlayers.Add(p)
            End If

        Next i

        ' Every open GroupTab is given this same collection instance.
        For Each l As TabPage In TabControlMain.TabPages
            If TypeOf l Is GroupTab Then
                CType(l, GroupTab).Players = _myPlayers
            End If
        Next

        ' set controls active status
        SetControls()


    End Sub

    Public Sub AddPlayerThumbnailThread(ByVal value As Server.Player, ByVal IsAlive As Boolean)
        ' Any error from BeginInvoke here is ignored, and the thumbnail is then not added.
        On Error Resume Next


        Me.BeginInvoke(New EventHandler(AddressOf Me.AddPlayerThumbnail), New Object() {Me, New PlayerThumbnailEventArgs(value, IsAlive)})
    End Sub


    ''' <summary>
    ''' Uses the same DBID check as AddPlayer, but adds the thumbnail whatever the ShowPlayers mode.
    ''' </summary>
    Private Sub AddPlayerThumbnail(ByVal o As Object, ByVal e As EventArgs)

        Dim a As PlayerThumbnailEventArgs = e
        Dim alreadyShown As Boolean = False

        With FlowLayoutPanel1

            For Each p As PlayerThumbnail In .Controls
                If p.Tag = a.Value.DBID Then
                    alreadyShown = True
                    Exit For
                End If
            Next

            If Not alreadyShown Then

                Dim l As New PlayerThumbnail
                With l
                    .Tag = a.Value.DBID
                    .Server = _server
                    .Player = a.Value
                    .Playlists = _server.Playlists(_clientid)
                    .Tickers = _server.Tickers(_clientid)
                    .PlayerName = a.Value.Name
                    .DisplayAs = GetDisplayName(My.Settings.DisplayPlayerNameAs, a.Value.Name, If(a.Value.Description, ""))
                    .ParentObject = Me
                    .Width = 80 * (_ToolStripMenuItemSize + 1)
                    .Height = 60 * (_ToolStripMenuItemSize + 1)
                    .Loaded = True
                    ' Alive is called before the thumbnail goes into the panel, so it appears
                    ' already marked as alive.
                    If a.IsAlive Then .Alive()

                End With
                .Controls.Add(l)
            End If
        End With

    End Sub

    ''' <summary>
    ''' Queues DeletePlayerThumbnail on the UI thread with the player wrapped in PlayerEventArgs.
    ''' </summary>
    Public Sub DeletePlayerThumbnailThread(ByVal value As Server.Player)
        Me.BeginInvoke(New EventHandler(AddressOf Me.DeletePlayerThumbnail), New Object() {Me, New PlayerEventArgs(value)})
    End Sub

End Class
