' Keeps the main form's player tree, playlist and ticker trees, tab pages and player thumbnails in
' step with server-side changes to players, groups, playlists, tickers and assignments. Each
' method whose name ends in Thread posts its matching private handler to the form's UI thread with
' BeginInvoke, wraps the changed object in an event-args instance, and returns without waiting.
' The handlers find affected items by DBID, either by scanning node tags or by key lookup, then
' edit or remove tree nodes, tabs and thumbnails. Many handlers also re-read the full list for
' _clientid from _server into _players, _playlists or _tickers and hand that list to open
' PlayerTab and GroupTab pages and thumbnails; several finish with SetControls.
Imports System.ComponentModel
Imports Janus.Windows.UI.Dock
Imports Janus.Windows.UI.Tab
Imports ValneRio.Common
Imports ValneRio.Common.Common
Imports ValneRio.IPoint.Common
Imports ValneRio.IPoint.Server
Imports ValneRio.Outputs

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Event"
    ''' <summary>
    ''' Removes the thumbnail for the player only in active-only mode; in other display modes the
    ''' thumbnail stays. No Thread wrapper posts it in this file, and because it touches controls
    ''' its callers must already be on the UI thread.
    ''' </summary>
    Private Sub DeletePlayerThumbnail(o As Object, e As EventArgs)
        Dim pe = CType(e, PlayerEventArgs)

        If _ShowPlayers = ShowPlayersMode.ShowActiveOnly Then
            With FlowLayoutPanel1
                ' Every control in the panel is cast to PlayerThumbnail, so the panel is expected
                ' to hold only thumbnails; Exit For leaves right after the Remove, so enumeration
                ' does not continue over the changed collection.
                For Each ctrl As PlayerThumbnail In .Controls
                    If ctrl.Tag = pe.Value.DBID Then
                        .Controls.Remove(ctrl)
                        Exit For
                    End If
                Next
            End With
        End If
    End Sub
    ''' <summary>
    ''' Posts ChangePlayer to the UI thread; the object array supplies the sender and the
    ''' PlayerEventArgs that become ChangePlayer's two parameters.
    ''' </summary>
    Public Sub ChangePlayerThread(value As Server.Player)
        Me.BeginInvoke(
            New EventHandler(AddressOf ChangePlayer),
            New Object() {Me, New PlayerEventArgs(value)}
        )
    End Sub
    Private Sub ChangePlayer(o As Object, e As EventArgs)
        Dim pe = CType(e, PlayerEventArgs)

        'change treenodes
        Dim newNode As TreeNode = Nothing
        ' Only top-level nodes of tvPlayers are searched, and only those whose Tag is a
        ' Server.Player, so group nodes in the same tree are skipped.
        For Each node As TreeNode In tvPlayers.Nodes
            If TypeOf node.Tag Is Server.Player Then
                If DirectCast(node.Tag, Server.Player).DBID = pe.Value.DBID Then
                    newNode = node
                    Exit For
                End If
            End If
        Next

        ' The whole player list for this client is reloaded rather than patched, so _players
        ' mirrors the server after the change.
        SyncLock _players
            _players = _server.Players(_clientid)
        End SyncLock

        If newNode IsNot Nothing Then
            ' Appending an empty string turns a Nothing description into "", so GetDisplayName
            ' always receives a string even when the player has no description.
            newNode.Text = GetDisplayName(My.Settings.DisplayPlayerNameAs, pe.Value.Name, pe.Value.Description & "")
        End If


        'Set playertab name
        For Each ctrl As TabPage In TabControlOutputs.TabPages
            ' An output tab is matched when any child OutputWindow has this player's DBID as
            ' PlayerID; its caption gets the plain Name, not the display-name form used for the
            ' tree and thumbnail.
            For Each child As Control In ctrl.Controls
                If TypeOf child Is OutputWindow Then
                    If DirectCast(child, OutputWindow).PlayerID = pe.Value.DBID Then
                        ctrl.Text = pe.Value.Name
                    End If
                End If
            Next
        Next

        'change playerthumbnail
        With FlowLayoutPanel1
            ' Name, display text and the Player object are all replaced, so the thumbnail holds
            ' the copy received with this event.
            For Each ctrl As PlayerThumbnail In .Controls
                If ctrl.Tag = pe.Value.DBID Then
                    ctrl.PlayerName = pe.Value.Name
                    ctrl.DisplayAs = GetDisplayName(My.Settings.DisplayPlayerNameAs, pe.Value.Name, pe.Value.Description & "")
                    ctrl.Player = pe.Value
                    Exit For
                End If
            Next
        End With
        SetControls()
    End Sub
    ''' <summary>
    ''' Posts DeletePlayer to the UI thread with the player wrapped in PlayerEventArgs.
    ''' </summary>
    Public Sub DeletePlayerThread(value As Server.Player)
        Me.BeginInvoke(
            New EventHandler(AddressOf DeletePlayer),
            New Object() {Me, New PlayerEventArgs(value)}
        )
    End Sub
    Private Sub DeletePlayer(o As Object, e As EventArgs)
        ' Any exception raised during the removal skips the remaining steps and is shown in a
        ' message box titled with ccProgramName instead of escaping the posted callback.
        Try
            Dim pe = CType(e, PlayerEventArgs)

            Dim delnode As TreeNode = Nothing
            For Each node As TreeNode In tvPlayers.Nodes
                If TypeOf node.Tag Is Server.Player Then
                    If DirectCast(node.Tag, Server.Player).DBID = pe.Value.DBID Then
                        delnode = node
                        Exit For
                    End If
                End If
            Next

            If delnode IsNot Nothing Then
                delnode.Remove()
            End If

            'remove tabpages
            For Each ctrl As TabPage In TabControlMain.TabPages
                ' Only PlayerTab pages in TabControlMain are compared against the deleted DBID;
                ' other tab types are left open.
                If TypeOf ctrl Is PlayerTab Then
                    If DirectCast(ctrl, PlayerTab).Player.DBID = pe.Value.DBID Then
                        TabControlMain.TabPages.Remove(ctrl)
                    End If
                End If
            Next

            'delete playerthumbnail
            With FlowLayoutPanel1
                For Each ctrl As PlayerThumbnail In .Controls
                    If ctrl.Tag = pe.Value.DBID Then
                        .Controls.Remove(ctrl)
                        Exit For
                    End If
                Next
            End With

            ' The list is re-read after the UI items are removed, so the refreshed _players is in
            ' place before SetControls runs.
            SyncLock _players
                _players = _server.Players(_clientid)
            End SyncLock

            SetControls()
        Catch ex As Exception
            MsgBox("Error while deleting player. " & ex.Message, MsgBoxStyle.Exclamation, ccProgramName)
        End Try
    End Sub

    ''' <summary>
    ''' Posts AddGroup to the UI thread with the group wrapped in GroupEventArgs.
    ''' </summary>
    Public Sub AddGroupThread(value As Server.Group)
        Me.BeginInvoke(
            New EventHandler(AddressOf AddGroup),
            New Object() {Me, New GroupEventArgs(value)}
        )
    End Sub
    Private Sub AddGroup(o As Object, e As EventArgs)
        Dim ge = CType(e, GroupEventArgs)

        ' The group's DBID becomes the node key and its Name the text; the new node shows the bare
        ' name, while ChangeGroup later uses the display-name form.
        Dim newNode = tvPlayers.Nodes.Add(ge.Value.DBID, ge.Value.Name)
        newNode.Tag = ge.Value

        newNode.ImageKey = "Group"
        newNode.SelectedImageKey = "Group"

        ' _lastcreatedgroup holds the name of a group this client just created; when a group with
        ' that name arrives, its node is selected and opened, and the marker is cleared so a later
        ' group with the same name is not selected again.
        If _lastcreatedgroup = ge.Value.Name Then
            tvPlayers.SelectedNode = newNode
            _lastcreatedgroup = ""
            OpenPlayersTreeNode()
        End If

    End Sub
    Public Sub ChangeGroupThread(value As Server.Group)
        Me.BeginInvoke(
            New EventHandler(AddressOf ChangeGroup),
            New Object() {Me, New GroupEventArgs(value)}
        )
    End Sub
    ''' <summary>
    ''' Only the tree node's text is refreshed; open GroupTab pages and the cached lists are left
    ''' unchanged.
    ''' </summary>
    Private Sub ChangeGroup(o As Object, e As EventArgs)
        Dim ge = CType(e, GroupEventArgs)

        'change treenodes
        Dim newNode As TreeNode = Nothing
        For Each node As TreeNode In tvPlayers.Nodes
            If TypeOf node.Tag Is Server.Group Then
                If DirectCast(node.Tag, Server.Group).DBID = ge.Value.DBID Then
                    newNode = node
                    Exit For
                End If
            End If
        Next

        If newNode IsNot Nothing Then
            newNode.Text = GetDisplayName(My.Settings.DisplayPlayerNameAs, ge.Value.Name, ge.Value.Description & "")
        End If
    End Sub
    Public Sub DeleteGroupThread(value As Server.Group)
        Me.BeginInvoke(
            New EventHandler(AddressOf DeleteGroup),
            New Object() {Me, New GroupEventArgs(value)}
        )
    End Sub
    ''' <summary>
    ''' Removes the group's top-level node and any GroupTab for it; unlike DeletePlayer it does not
    ''' re-read lists, does not call SetControls and has no error handler.
    ''' </summary>
    Private Sub DeleteGroup(o As Object, e As EventArgs)
        Dim ge = CType(e, GroupEventArgs)

        Dim delnode As TreeNode = Nothing
        For Each node As TreeNode In tvPlayers.Nodes
            If TypeOf node.Tag Is Server.Group Then
                If DirectCast(node.Tag, Server.Group).DBID = ge.Value.DBID Then
                    delnode = node
                    Exit For
                End If
            End If
        Next

        If delnode IsNot Nothing Then
            delnode.Remove()
        End If

        'remove tabcontrol
        For Each ctrl As TabPage In TabControlMain.TabPages
            If TypeOf ctrl Is GroupTab Then
                If DirectCast(ctrl, GroupTab).Group.DBID = ge.Value.DBID Then
                    TabControlMain.TabPages.Remove(ctrl)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Carries EventArgs.Empty because PopulatePlaylists reads everything it needs from _server.
    ''' </summary>
    Private Sub PopulatePlaylistsThread()
        Me.BeginInvoke(
            New EventHandler(AddressOf PopulatePlaylists),
            New Object() {Me, EventArgs.Empty}
        )
    End Sub
    ''' <summary>
    ''' Root 0 holds audio playlists and root 1 video playlists, so the tree must already have those
    ''' two roots. Sort and the first ExpandAll act before the children are cleared; the final
    ''' ExpandAll opens the rebuilt branches.
    ''' </summary>
    Private Sub PopulatePlaylists(o As Object, e As EventArgs)
        tvPlaylists.Sort()
        tvPlaylists.ExpandAll()
        tvPlaylists.Nodes(0).Nodes.Clear()
        tvPlaylists.Nodes(1).Nodes.Clear()
        _playlists = _server.Playlists(_clientid)
        For Each playlist As Server.Playlist In _playlists
            Dim newNode As TreeNode
            ' Each playlist goes under the root for its Type with DBID as node key, which lets the
            ' change and delete handlers find it with Nodes(CStr(DBID)). A Type other than Video
            ' or Audio adds no node.
            Select Case playlist.Type
                Case PlaylistType.Video
                    newNode = tvPlaylists.Nodes(1).Nodes.Add(playlist.DBID, playlist.Name)
                    newNode.ImageKey = "Video"
                    newNode.SelectedImageKey = "Video"
                Case PlaylistType.Audio
                    newNode = tvPlaylists.Nodes(0).Nodes.Add(playlist.DBID, playlist.Name)
                    newNode.ImageKey = "Audio"
                    newNode.SelectedImageKey = "Audio"
            End Select
            ' An empty or Nothing description leaves the bare name; for example Name "Lobby" with
            ' Description "Morning" is shown as "Lobby (Morning)".
            If (playlist.Description & "") <> "" Then
                newNode.Text &= " (" & playlist.Description & ")"
            End If
            newNode.Tag = playlist
        Next
        ' Selects the first root, the audio branch, whenever the tree has any roots.
        If tvPlaylists.Nodes.Count > 0 Then
            tvPlaylists.SelectedNode = tvPlaylists.Nodes(0)
        End If
        tvPlaylists.ExpandAll()
    End Sub
    Public Sub AddPlaylistThread(value As Server.Playlist)
        Me.BeginInvoke(
            New EventHandler(AddressOf AddPlaylist),
            New Object() {Me, New PlaylistEventArgs(value)}
        )
    End Sub
    ''' <summary>
    ''' Adds one node under the branch for the playlist's Type, refreshes _playlists from the
    ''' server, and hands that list to every open PlayerTab, GroupTab and thumbnail so their copies
    ''' match the refreshed list.
    ''' </summary>
    Private Sub AddPlaylist(o As Object, e As EventArgs)
        Dim pe = CType(e, PlaylistEventArgs)
        Dim newNode As TreeNode
        If pe.Value.Type = PlaylistType.Video Then
            ' The new node shows only the name; the description is appended later by
            ' ChangePlaylist or a full PopulatePlaylists.
            newNode = tvPlaylists.Nodes(1).Nodes.Add(pe.Value.DBID, pe.Value.Name)
            newNode.ImageKey = "Video"
            newNode.SelectedImageKey = "Video"
        ElseIf pe.Value.Type = PlaylistType.Audio Then
            newNode = tvPlaylists.Nodes(0).Nodes.Add(pe.Value.DBID, pe.Value.Name)
            newNode.ImageKey = "Audio"
            newNode.SelectedImageKey = "Audio"
        End If
        _playlists = _server.Playlists(_clientid)

        newNode.Tag = pe.Value

        ' Same created-by-this-client marker as for groups: select the node, clear the marker,
        ' then open the playlist through OpenPlaylistsTreeNode.
        If _lastcreatedplaylist = pe.Value.Name Then
            tvPlaylists.SelectedNode = newNode
            _lastcreatedplaylist = ""
            OpenPlaylistsTreeNode()
        End If

        ' PlayerTab and GroupTab pages each keep their own Playlists reference, so every one is
        ' reassigned; other tab types are skipped.
        For Each tab As TabPage In TabControlMain.TabPages
            If TypeOf tab Is PlayerTab Then
                CType(tab, PlayerTab).Playlists = _playlists
            ElseIf TypeOf tab Is GroupTab Then
                DirectCast(tab, GroupTab).Playlists = _playlists
            End If
        Next
        For Each ctrl As PlayerThumbnail In FlowLayoutPanel1.Controls
            ctrl.Playlists = _playlists
        Next
        SetControls()
    End Sub
    Public Sub ChangePlaylistThread(value As Server.Playlist)
        Me.BeginInvoke(
            New EventHandler(AddressOf ChangePlaylist),
            New Object() {Me, New PlaylistEventArgs(value)}
        )
    End Sub
    ''' <summary>
    ''' The node is looked up by key only under the branch for the received Type; Nodes(key) returns
    ''' Nothing when no child has that key, which the check below handles.
    ''' </summary>
    Private Sub ChangePlaylist(o As Object, e As EventArgs)
        Dim pe = CType(e, PlaylistEventArgs)
        Dim newNode As TreeNode
        If pe.Value.Type = PlaylistType.Video Then
            newNode = tvPlaylists.Nodes(1).Nodes(CStr(pe.Value.DBID))
        ElseIf pe.Value.Type = PlaylistType.Audio Then
            newNode = tvPlaylists.Nodes(0).Nodes(CStr(pe.Value.DBID))
        End If

        _playlists = _server.Playlists(_clientid)

        If newNode IsNot Nothing Then
            ' The text is rebuilt from scratch in the same "Name (Description)" form that
            ' PopulatePlaylists uses.
            newNode.Text = pe.Value.Name
            If (pe.Value.Description & "") <> "" Then
                newNode.Text &= " (" & pe.Value.Description & ")"
            End If
        End If

        For Each tab As TabPage In TabControlMain.TabPages
            If TypeOf tab Is PlayerTab Then
                CType(tab, PlayerTab).Playlists = _playlists
            ElseIf TypeOf tab Is GroupTab Then
                DirectCast(tab, GroupTab).Playlists = _playlists
            End If
        Next
        For Each ctrl As PlayerThumbnail In FlowLayoutPanel1.Controls
            ctrl.Playlists = _playlists
        Next
    End Sub
    Public Sub DeletePlaylistThread(value As Server.Playlist)
        Me.BeginInvoke(
            New EventHandler(AddressOf DeletePlaylist),
            New Object() {Me, New PlaylistEventArgs(value)}
        )
    End Sub
    ''' <summary>
    ''' Removes the playlist's node and any PlaylistTab bound to it, then refreshes and
    ''' redistributes _playlists; any exception is reported in a message box.
    ''' </summary>
    Private Sub DeletePlaylist(o As Object, e As EventArgs)
        Try
            Dim pe = CType(e, PlaylistEventArgs)

            Dim delnode As TreeNode
            If pe.Value.Type = PlaylistType.Video Then
                delnode = tvPlaylists.Nodes(1).Nodes(CStr(pe.Value.DBID))
            ElseIf pe.Value.Type = PlaylistType.Audio Then
                delnode = tvPlaylists.Nodes(0).Nodes(CStr(pe.Value.DBID))
            End If

            If delnode IsNot Nothing Then
                delnode.Remove()
            End If

            'remove tabcontrol
            For Each ctrl As TabPage In TabControlMain.TabPages
                If TypeOf ctrl Is PlaylistTab Then
                    If DirectCast(ctrl, PlaylistTab).Playlist.DBID = pe.Value.DBID Then
                        TabControlMain.TabPages.Remove(ctrl)
                    End If
                End If
            Next

            ' Re-read after removal so tabs and thumbnails receive the list the server now holds.
            _playlists = _server.Playlists(_clientid)

            For Each tab As TabPage In TabControlMain.TabPages
                If TypeOf tab Is PlayerTab Then
                    CType(tab, PlayerTab).Playlists = _playlists
                ElseIf TypeOf tab Is GroupTab Then
                    DirectCast(tab, GroupTab).Playlists = _playlists
                End If
            Next
            For Each ctrl As PlayerThumbnail In FlowLayoutPanel1.Controls
                ctrl.Playlists = _playlists
            Next

            'update controls
            SetControls()
        Catch ex As Exception
            MsgBox("Error while deleting playlist. " & ex.Message, MsgBoxStyle.Exclamation, ccProgramName)
        End Try
    End Sub

    Private Sub PopulateTickersThread()
        Me.BeginInvoke(
            New EventHandler(AddressOf PopulateTickers),
            New Object() {Me, EventArgs.Empty}
        )
    End Sub
    ''' <summary>
    ''' Tickers are a flat list of root nodes, so the whole tree is cleared and refilled from
    ''' _server, each node keyed by DBID and labelled like playlists. The first node is selected
    ''' before Sort runs, so the selection stays on the ticker that came first from the server, not
    ''' the first after sorting.
    ''' </summary>
    Private Sub PopulateTickers(o As Object, e As EventArgs)
        tvTickers.Nodes.Clear()
        _tickers = _server.Tickers(_clientid)
        For Each elm As Server.Ticker In _tickers
            Dim newNode = tvTickers.Nodes.Add(elm.DBID, elm.Name)
            If (elm.Description & "") <> "" Then
                newNode.Text &= " (" & elm.Description & ")"
            End If
            newNode.Tag = elm
            newNode.ImageKey = "Ticker"
            newNode.SelectedImageKey = "Ticker"
        Next
        If tvTickers.Nodes.Count > 0 Then
            tvTickers.SelectedNode = tvTickers.Nodes(0)
        End If
        tvTickers.Sort()
    End Sub
    Public Sub AddTickerThread(value As Server.Ticker)
        Me.BeginInvoke(
            New EventHandler(AddressOf AddTicker),
            New Object() {Me, New TickerEventArgs(value)}
        )
    End Sub
    ''' <summary>
    ''' Adds a root node keyed by DBID with the bare name, refreshes _tickers and hands it to
    ''' PlayerTab, GroupTab and thumbnails before SetControls; the description reaches the label
    ''' only through ChangeTicker or PopulateTickers.
    ''' </summary>
    Private Sub AddTicker(o As Object, e As EventArgs)
        Dim te = CType(e, TickerEventArgs)

        Dim newNode = tvTickers.Nodes.Add(te.Value.DBID, te.Value.Name)

        _tickers = _server.Tickers(_clientid)

        newNode.Tag = te.Value

        newNode.ImageKey = "Ticker"
        newNode.SelectedImageKey = "Ticker"

        ' Same created-by-this-client marker as playlists and groups, opened through
        ' OpenTickersTreeNode.
        If _lastcreatedticker = te.Value.Name Then
            tvTickers.SelectedNode = newNode
            _lastcreatedticker = ""
            OpenTickersTreeNode()
        End If

        For Each tab As TabPage In TabControlMain.TabPages
            If TypeOf tab Is PlayerTab Then
                CType(tab, PlayerTab).Tickers = _tickers
            ElseIf TypeOf tab Is GroupTab Then
                DirectCast(tab, GroupTab).Tickers = _tickers
            End If
        Next
        For Each ctrl As PlayerThumbnail In FlowLayoutPanel1.Controls
            ctrl.Tickers = _tickers
        Next
        SetControls()
    End Sub
    Public Sub ChangeTickerThread(value As Server.Ticker)
        Me.BeginInvoke(
            New EventHandler(AddressOf ChangeTicker),
            New Object() {Me, New TickerEventArgs(value)}
        )
    End Sub
    ''' <summary>
    ''' Key lookup on the root collection returns Nothing for an unknown DBID; the list refresh and
    ''' redistribution still run in that case.
    ''' </summary>
    Private Sub ChangeTicker(o As Object, e As EventArgs)
        Dim te = CType(e, TickerEventArgs)
        Dim newNode As TreeNode
        newNode = tvTickers.Nodes(CStr(te.Value.DBID))

        _tickers = _server.Tickers(_clientid)

        If newNode IsNot Nothing Then
            newNode.Text = te.Value.Name
            If (te.Value.Description & "") <> "" Then
                newNode.Text &= " (" & te.Value.Description & ")"
            End If
        End If

        For Each tab As TabPage In TabControlMain.TabPages
            If TypeOf tab Is PlayerTab Then
                CType(tab, PlayerTab).Tickers = _tickers
            ElseIf TypeOf tab Is GroupTab Then
                DirectCast(tab, GroupTab).Tickers = _tickers
            End If
        Next
        For Each ctrl As PlayerThumbnail In FlowLayoutPanel1.Controls
            ctrl.Tickers = _tickers
        Next
    End Sub
    Public Sub DeleteTickerThread(value As Server.Ticker)
        Me.BeginInvoke(
            New EventHandler(AddressOf DeleteTicker),
            New Object() {Me, New TickerEventArgs(value)}
        )
    End Sub
    ''' <summary>
    ''' Removes the ticker's node and its tab, then refreshes and redistributes _tickers; any
    ''' exception is reported in a message box.
    ''' </summary>
    Private Sub DeleteTicker(o As Object, e As EventArgs)
        Try
            Dim te = CType(e, TickerEventArgs)

            Dim delnode As TreeNode
            delnode = tvTickers.Nodes(CStr(te.Value.DBID))

            If delnode IsNot Nothing Then
                delnode.Remove()
            End If

            'remove tabcontrol
            For Each ctrl As TabPage In TabControlMain.TabPages
                ' A ticker may be open in either a TickerTab or a TickerTabNoPreview, so both
                ' types are checked against the DBID.
                If TypeOf ctrl Is TickerTab Then
                    If DirectCast(ctrl, TickerTab).Ticker.DBID = te.Value.DBID Then
                        TabControlMain.TabPages.Remove(ctrl)
                    End If
                ElseIf TypeOf ctrl Is TickerTabNoPreview Then
                    If DirectCast(ctrl, TickerTabNoPreview).Ticker.DBID = te.Value.DBID Then
                        TabControlMain.TabPages.Remove(ctrl)
                    End If
                End If
            Next

            _tickers = _server.Tickers(_clientid)

            For Each tab As TabPage In TabControlMain.TabPages
                If TypeOf tab Is PlayerTab Then
                    CType(tab, PlayerTab).Tickers = _tickers
                ElseIf TypeOf tab Is GroupTab Then
                    DirectCast(tab, GroupTab).Tickers = _tickers
                End If
            Next
            For Each ctrl As PlayerThumbnail In FlowLayoutPanel1.Controls
                ctrl.Tickers = _tickers
            Next

            'update controls
            SetControls()
        Catch ex As Exception
            MsgBox("Error while deleting ticker. " & ex.Message, MsgBoxStyle.Exclamation, ccProgramName)
        End Try
    End Sub

    Public Sub AddAssignmentThread(value As Server.Assignment)
        Me.BeginInvoke(
            New EventHandler(AddressOf AddAssignment),
            New Object() {Me, New AssignmentEventArgs(value)}
        )
    End Sub
    ''' <summary>
    ''' Rather than applying the single assignment, each open PlayerTab re-reads its own player's
    ''' assignments from the server by DBID, with False as the third argument; GroupTab pages and
    ''' thumbnails are left unchanged.
    ''' </summary>
    Private Sub AddAssignment(o As Object, e As EventArgs)
        Dim ae = CType(e, AssignmentEventArgs)
        For Each tab As TabPage In TabControlMain.TabPages
            If TypeOf tab Is PlayerTab Then
                Dim pt = CType(tab, PlayerTab)
                pt.Assignments = _server.Assignments(_clientid, pt.Player.DBID, False)
            End If
        Next
    End Sub
    Public Sub ChangeAssignmentThread(value As Server.Assignment)
        Me.BeginInvoke(
            New EventHandler(AddressOf ChangeAssignment),
            New Object() {Me, New AssignmentEventArgs(value)}
        )
    End Sub
    ''' <summary>
    ''' Same refresh as AddAssignment: each PlayerTab's assignment list is replaced with a fresh
    ''' server copy for its player.
    ''' </summary>
    Private Sub ChangeAssignment(o As Object, e As EventArgs)
        Dim ae = CType(e, AssignmentEventArgs)
        For Each tab As TabPage In TabControlMain.TabPages
            If TypeOf tab Is PlayerTab Then
                Dim pt = CType(tab, PlayerTab)
                pt.Assignments = _server.Assignments(_clientid, pt.Player.DBID, False)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Posts the assignment deletion to the UI thread in the same way as the other Thread methods,
    ''' wrapping the assignment in AssignmentEventArgs.
    ''' </summary>
    Public Sub DeleteAssignmentThread(value As Server.Assignment)
        Me.BeginInvoke(
            New EventHandler(AddressOf DeleteAssignment),
            New Object() {Me, New AssignmentEventArgs(value)}
        )
    End Sub
#End Region

End Class
