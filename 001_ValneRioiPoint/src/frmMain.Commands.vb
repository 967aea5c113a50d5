' Carries out the main form's commands: menu handlers for the playlist and player trees, dialogs
' that build new players, playlists and assignments, and the reading of saved window and thumbnail
' settings. Most commands take the same path: read the selected tree node or a dialog's fields,
' fill a server object with default values, then call a method on _server with _clientid, showing
' any exception in a message box instead of passing it on. Reboot, shutdown and software restart
' ask for a Yes answer first and log the request to OutputWindowApplication before calling the
' server. The size properties store their value and at once resize thumbnails and update menu
' check marks, so ReadApplicationSettings applies saved values just by assigning them.
Imports ValneRio.IPoint.Server
Imports System.ComponentModel
Imports Janus.Windows.TimeLine

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Enables the playlist menu items from the node under the mouse cursor, not the selected node;
    ''' the selected node only decides whether that hit test runs, so with nothing selected Open and
    ''' Delete stay disabled even over a node. New Playlist is always enabled.
    ''' </summary>
    Private Sub ContextMenuPlayLists_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuPlaylists.Opening
        Dim node As TreeNode = tvPlaylists.SelectedNode
        Dim canEdit As Boolean = False

        If node IsNot Nothing Then
            ' Cursor.Position is in screen coordinates, and GetNodeAt needs client coordinates of
            ' the tree.
            Dim coord = tvPlaylists.PointToClient(New System.Drawing.Point(Cursor.Position.X, Cursor.Position.Y))
            ' node is replaced by the hit-test result, so right-clicking empty space gives Nothing
            ' and disables Open and Delete.
            node = tvPlaylists.GetNodeAt(coord)
            canEdit = node IsNot Nothing
        End If

        ToolStripPlaylistsNewPlaylist.Enabled = True
        ToolStripPlaylistsOpen.Enabled = canEdit
        ToolStripPlaylistsDelete.Enabled = canEdit

        If node IsNot Nothing Then
            ' Level-0 nodes are root nodes, so only nodes below a root can be opened or deleted.
            If node.Level = 0 Then
                ToolStripPlaylistsOpen.Enabled = False
                ToolStripPlaylistsDelete.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Chooses the playlist type from the root the selection belongs to: a child is first replaced
    ''' by its parent, then root index 0 gives Audio and 1 gives Video, and any other index adds
    ''' nothing. Only one parent step is taken, so a level-2 node uses its level-1 parent's Index.
    ''' With no selection the type is Video.
    ''' </summary>
    Private Sub ToolStripPlaylistsNewPlaylist_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripPlaylistsNewPlaylist.Click
        Dim tn As TreeNode = tvPlaylists.SelectedNode

        If tn IsNot Nothing Then
            If tn.Parent IsNot Nothing Then tn = tn.Parent

            Select Case tn.Index
                Case 0 ' Audio
                    AddNewPlaylist(PlaylistType.Audio)
                Case 1 ' Video
                    AddNewPlaylist(PlaylistType.Video)
            End Select
        Else
            AddNewPlaylist(PlaylistType.Video)
        End If

    End Sub

    Private Sub ToolStripPlaylistsOpen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripPlaylistsOpen.Click
        OpenPlaylistsTreeNode()
    End Sub

    Private Sub ToolStripPlaylistsDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripPlaylistsDelete.Click
        DeleteCurrentPlaylist()
    End Sub

    ''' <summary>
    ''' Uses the selected node, unlike the Opening handler which checks the node under the cursor,
    ''' and needs a Tag, which is cast to Playlist without a type check.
    ''' </summary>
    Private Sub DeleteCurrentPlaylist()
        Dim tn As TreeNode = tvPlaylists.SelectedNode

        If tn IsNot Nothing AndAlso tn.Tag IsNot Nothing Then
            Dim selectedPlaylist As Playlist = CType(tn.Tag, Playlist)
            ' The template fills %1 with "playlist" and %2 with the playlist's name, e.g. "Are you
            ' sure to delete playlist Lobby?".
            Dim Result As MsgBoxResult = MsgBox("Are you sure to delete %1 %2?".Replace("%1", "playlist").Replace("%2", selectedPlaylist.Name), MsgBoxStyle.YesNoCancel Or MsgBoxStyle.Question, ccProgramName)
            ' Only Yes leads to deletion; No and Cancel both leave the playlist in place.
            If Result <> MsgBoxResult.Cancel AndAlso Result = MsgBoxResult.Yes Then
                _server.DeletePlaylist(_clientid, selectedPlaylist)
            End If
        End If
    End Sub

    ''' <summary>
    ''' For Each casts every control in FlowLayoutPanel1 to PlayerThumbnail, so the panel must hold
    ''' only PlayerThumbnail controls.
    ''' </summary>
    Private Sub tmrUpdateThumbnails_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrUpdateThumbnails.Tick
        For Each thumbnail As PlayerThumbnail In FlowLayoutPanel1.Controls
            thumbnail.RefreshInfo()
        Next thumbnail
    End Sub

    ''' <summary>
    ''' The TypeOf test makes nodes whose Tag is not a Player do nothing; the player is passed on by
    ''' Name, and ShutdownPlayer asks for confirmation.
    ''' </summary>
    Private Sub ToolStripMenuItemPlayersShutdown_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemPlayersShutdown.Click
        Dim tn As TreeNode = tvPlayers.SelectedNode

        If tn IsNot Nothing AndAlso tn.Tag IsNot Nothing AndAlso TypeOf tn.Tag Is Player Then
            Dim selectedPlayer As Player = CType(tn.Tag, Player)
            ShutdownPlayer(selectedPlayer.Name)
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as shutdown: only Player-tagged nodes act, and RebootPlayer confirms by name.
    ''' </summary>
    Private Sub ToolStripMenuItemPlayersReboot_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemPlayersReboot.Click
        Dim tn As TreeNode = tvPlayers.SelectedNode

        If tn IsNot Nothing AndAlso tn.Tag IsNot Nothing AndAlso TypeOf tn.Tag Is Player Then
            Dim selectedPlayer As Player = CType(tn.Tag, Player)
            RebootPlayer(selectedPlayer.Name)
        End If
    End Sub

    ''' <summary>
    ''' Public so that other code can reboot a player by name; the log line is written before the
    ''' server call, so a failing call leaves the request in the output followed by an error box.
    ''' </summary>
    Public Sub RebootPlayer(ByVal name As String)
        Try
            Dim Result As MsgBoxResult = MsgBox("Are you sure to reboot player " & name & "?", MsgBoxStyle.YesNoCancel Or MsgBoxStyle.Question, ccProgramName)
            If Result = MsgBoxResult.Yes Then
                OutputWindowApplication.Add("Request to reboot player " & name & ". ")
                _server.RebootPlayer(_clientid, name)
            End If
        Catch ex As System.Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, ccProgramName)
        End Try
    End Sub

    Public Sub ShutdownPlayer(ByVal name As String)
        Try
            Dim Result As MsgBoxResult = MsgBox("Are you sure to shutdown player " & name & "?", MsgBoxStyle.YesNoCancel Or MsgBoxStyle.Question, ccProgramName)
            If Result = MsgBoxResult.Yes Then
                OutputWindowApplication.Add("Request to shutdown player " & name & ". ")
                _server.ShutdownPlayer(_clientid, name)
            End If
        Catch ex As System.Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, ccProgramName)
        End Try
    End Sub

    ''' <summary>
    ''' Unlike reboot, shutdown and restart, folder synchronization runs without a confirmation
    ''' dialog.
    ''' </summary>
    Public Sub SynchronizeFolder(ByVal name As String)
        Try
            OutputWindowApplication.Add("Request to synchronize folder of player " & name & ". ")
            _server.SynchronizeFolder(_clientid, name)
        Catch ex As System.Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, ccProgramName)
        End Try
    End Sub

    Private Sub ToolStripOutputTabsClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripOutputTabsClose.Click
        Dim tab As TabPage = TabControlOutputs.SelectedTab
        If tab IsNot Nothing Then TabControlOutputs.TabPages.Remove(tab)

    End Sub

    ''' <summary>
    ''' The output-tab menu, which holds the Close item, is cleared first and then attached only
    ''' when the selected tab holds an OutputWindow with a non-zero PlayerID, so a tab with PlayerID
    ''' 0 cannot be closed from this menu.
    ''' </summary>
    Private Sub TabControlOutputs_Selected(ByVal sender As Object, ByVal e As System.Windows.Forms.TabControlEventArgs) Handles TabControlOutputs.Selected
        Dim tab As TabPage = TabControlOutputs.SelectedTab

        TabControlOutputs.ContextMenuStrip = Nothing

        If tab IsNot Nothing Then
            For Each ctrl As Control In tab.Controls
                If TypeOf ctrl Is OutputWindow AndAlso CType(ctrl, OutputWindow).PlayerID <> 0 Then
                    TabControlOutputs.ContextMenuStrip = ContextMenuStripOutputTabs
                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' Only Player-tagged nodes act; RestartSoftware confirms and then calls the server's
    ''' RestartPlayer.
    ''' </summary>
    Private Sub ToolStripMenuItemPlayersRestartSoftware_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemPlayersRestartSoftware.Click
        Dim tn As TreeNode = tvPlayers.SelectedNode

        If tn IsNot Nothing AndAlso tn.Tag IsNot Nothing AndAlso TypeOf tn.Tag Is Player Then
            Dim selectedPlayer As Player = CType(tn.Tag, Player)
            RestartSoftware(selectedPlayer.Name)
        End If
    End Sub

    Public Sub RestartSoftware(ByVal name As String)
        Try
            Dim Result As MsgBoxResult = MsgBox("Are you sure to restart the software of player " & name & "?", MsgBoxStyle.YesNoCancel Or MsgBoxStyle.Question, ccProgramName)
            If Result = MsgBoxResult.Yes Then
                OutputWindowApplication.Add("Request to restart software of player " & name & ". ")
                _server.RestartPlayer(_clientid, name)
            End If
        Catch ex As System.Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, ccProgramName)
        End Try
    End Sub

    ''' <summary>
    ''' Sets DialogResult to OK before closing; any exception during close is ignored.
    ''' </summary>
    Private Sub ToolStripMenuItemExit_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            DialogResult = System.Windows.Forms.DialogResult.OK
            Close()
        Catch ex As System.Exception
        End Try
    End Sub

    ''' <summary>
    ''' The new player gets fixed defaults (sound on at volume 100, normal program type,
    ''' first-screen capture, all monitors, black background) and only the name comes from the
    ''' dialog.
    ''' </summary>
    Private Sub AddNewPlayer()
        Try
            Dim dialog As New AddPlayer
            If dialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Dim newPlayer As New Player

                newPlayer.Name = dialog.txtName.Text
                newPlayer.SoundEnabled = True
                newPlayer.SoundVolume = 100
                newPlayer.ProgramType = PlayerProgramType.Normal
                newPlayer.MonitorScreenCapture = PlayerScreenCapture.FirstScreen
                newPlayer.DisplayMonitor = PlayerDisplayMonitor.AllMonitors
                newPlayer.AutoLogon = False
                newPlayer.MonitorEnergySaveMode = True
                newPlayer.BackColor = System.Drawing.Color.Black
                ' _lastcreatedplayer is recorded before AddPlayer runs, so it holds the name even
                ' when the server call throws.
                _lastcreatedplayer = newPlayer.Name

                _server.AddPlayer(_clientid, newPlayer)
            End If
        Catch ex As System.Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, ccProgramName)
        End Try
    End Sub

    ''' <summary>
    ''' The type argument only preselects a radio button; the Type stored is whatever the user
    ''' leaves checked, and if neither button is checked Type keeps the Playlist default.
    ''' </summary>
    Private Sub AddNewPlaylist(ByVal type As PlaylistType)
        Try
            Dim dialog As New AddPlaylist

            Select Case type
                Case PlaylistType.Video
                    dialog.RadioButtonVideoPlaylist.Checked = True
                Case PlaylistType.Audio
                    dialog.RadioButtonAudioPlaylist.Checked = True
            End Select

            If dialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Dim newPlaylist As New Playlist

                newPlaylist.Name = dialog.txtName.Text

                If dialog.RadioButtonVideoPlaylist.Checked Then
                    newPlaylist.Type = PlaylistType.Video
                ElseIf dialog.RadioButtonAudioPlaylist.Checked Then
                    newPlaylist.Type = PlaylistType.Audio
                End If

                ' Every new playlist starts from the same defaults, with signals off and the
                ' signal port set to COM1; later edits change them.
                newPlaylist.FolderFiles = PlaylistFolderFiles.All
                newPlaylist.Selection = PlaylistSelection.Files
                newPlaylist.CopyLocal = True
                newPlaylist.Randomize = False
                newPlaylist.AdvanceTime = 10
                newPlaylist.Animation = PlaylistImageAnimation.Play_Next
                newPlaylist.AnimationSpeed = PlaylistImageAnimationSpeed.FAST
                newPlaylist.PlaylistSignalBegin = ""
                newPlaylist.PlaylistSignalEnd = ""
                newPlaylist.PlaylistSendSignals = False
                newPlaylist.PlaylistSignalCOMPort = "COM1"
                ' As with players, _lastcreatedplaylist is set before the server call.
                _lastcreatedplaylist = newPlaylist.Name
                _server.AddPlaylist(_clientid, newPlaylist)
            End If
        Catch ex As System.Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, ccProgramName)
        End Try
    End Sub

    ''' <summary>
    ''' Builds fresh collections for the dialog: every non-Nothing player and only the audio
    ''' playlists. _players and _playlists are read with indexes 1 to Count, and a Nothing list
    ''' throws, which the Catch turns into a message box.
    ''' </summary>
    Private Sub AddNewAudioAssignment()
        Try
            Dim dialog As New PlaylistAssignment
            Dim players As New Collection
            Dim playlists As New Collection

            For i As Integer = 1 To _players.Count
                Dim currentPlayer As Player = CType(_players.Item(i), Player)
                If currentPlayer IsNot Nothing Then players.Add(currentPlayer)
            Next

            For i As Integer = 1 To _playlists.Count
                Dim currentPlaylist As Playlist = CType(_playlists.Item(i), Playlist)
                If currentPlaylist IsNot Nothing AndAlso currentPlaylist.Type = PlaylistType.Audio Then playlists.Add(currentPlaylist)
            Next

            dialog.Players = players
            dialog.Playlists = playlists

            If dialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' Only an OK result sends dialog.Assignment to the server; cancelling leaves no
                ' trace.
                _server.AddAssignment(_clientid, dialog.Assignment)
            End If
        Catch ex As System.Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, ccProgramName)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True at the first audio playlist and False when _playlists is Nothing or empty. On
    ''' Error Resume Next makes a failing line be skipped, so an item that cannot be cast is passed
    ''' over instead of raising an error.
    ''' </summary>
    Private Function AreThereAudioPlaylists() As Boolean
        On Error Resume Next

        If _playlists IsNot Nothing AndAlso _playlists.Count > 0 Then
            For i As Integer = 1 To _playlists.Count
                Dim currentPlaylist As Playlist = CType(_playlists.Item(i), Playlist)
                If currentPlaylist IsNot Nothing AndAlso currentPlaylist.Type = PlaylistType.Audio Then Return True
            Next
        End If

        Return False
    End Function

    ''' <summary>
    ''' Same scan as AreThereAudioPlaylists, matching video playlists instead.
    ''' </summary>
    Private Function AreThereVideoPlaylists() As Boolean
        On Error Resume Next

        If _playlists IsNot Nothing AndAlso _playlists.Count > 0 Then
            For i As Integer = 1 To _playlists.Count
                Dim currentPlaylist As Playlist = CType(_playlists.Item(i), Playlist)
                If currentPlaylist IsNot Nothing AndAlso currentPlaylist.Type = PlaylistType.Video Then Return True
            Next
        End If

        Return False
    End Function

    ''' <summary>
    ''' Uses the same PlaylistAssignment dialog as audio; only the playlist filter differs, here
    ''' keeping video playlists.
    ''' </summary>
    Private Sub AddNewVideoAssignment()
        Try
            Dim dialog As New PlaylistAssignment
            Dim players As New Collection
            Dim playlists As New Collection

            For i As Integer = 1 To _players.Count
                Dim currentPlayer As Player = CType(_players.Item(i), Player)
                If currentPlayer IsNot Nothing Then players.Add(currentPlayer)
            Next

            For i As Integer = 1 To _playlists.Count
                Dim currentPlaylist As Playlist = CType(_playlists.Item(i), Playlist)
                If currentPlaylist IsNot Nothing AndAlso currentPlaylist.Type = PlaylistType.Video Then playlists.Add(currentPlaylist)
            Next

            dialog.Players = players
            dialog.Playlists = playlists

            If dialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                _server.AddAssignment(_clientid, dialog.Assignment)
            End If
        Catch ex As System.Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, ccProgramName)
        End Try
    End Sub

    ''' <summary>
    ''' The ticker dialog gets a filtered copy of the players but the _tickers object itself, not a
    ''' new collection.
    ''' </summary>
    Private Sub AddNewTickerAssignment()
        Try
            Dim dialog As New TickerAssignment
            Dim players As New Collection

            For i As Integer = 1 To _players.Count
                Dim currentPlayer As Player = CType(_players.Item(i), Player)
                If currentPlayer IsNot Nothing Then players.Add(currentPlayer)
            Next

            dialog.Players = players
            dialog.Tickers = _tickers

            If dialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                _server.AddAssignment(_clientid, dialog.Assignment)
            End If
        Catch ex As System.Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, ccProgramName)
        End Try
    End Sub

    ''' <summary>
    ''' The video signal dialog receives only the players; no playlists or tickers are offered.
    ''' </summary>
    Private Sub AddNewTelevisionAssignment()
        Try
            Dim dialog As New VideoSignalAssignment
            Dim players As New Collection

            For i As Integer = 1 To _players.Count
                Dim currentPlayer As Player = CType(_players.Item(i), Player)
                If currentPlayer IsNot Nothing Then players.Add(currentPlayer)
            Next

            dialog.Players = players

            If dialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                _server.AddAssignment(_clientid, dialog.Assignment)
            End If
        Catch ex As System.Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, ccProgramName)
        End Try
    End Sub

    Private Sub LinkLabelAddANewPlayer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkLabelAddANewPlayer.Click
        AddNewPlayer()
    End Sub

    ''' <summary>
    ''' The link always preselects Video; the user can still switch to Audio in the dialog.
    ''' </summary>
    Private Sub LinkLabelCreateAPlaylist_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkLabelCreateAPlaylist.Click
        AddNewPlaylist(PlaylistType.Video)
    End Sub

    Private Sub LinkLabelAddAudioAssignment_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LinkLabelAddAudioAssignment.Click
        AddNewAudioAssignment()
    End Sub


    Private Sub LinkLabelAddVideoAssignment_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LinkLabelAddVideoAssignment.Click
        AddNewVideoAssignment()
    End Sub

    Private Sub LinkLabelAddNewTicker_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkLabelAddNewTicker.Click
        AddNewTicker()
    End Sub


    Private Sub LinkLabelAssignTelevision_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LinkLabelAssignVideoSignal.Click
        AddNewTelevisionAssignment()
    End Sub

    Private Sub LinkLabelAssignTicker_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkLabelAssignTicker.Click
        AddNewTickerAssignment()
    End Sub

    Private Sub ToolStripMenuItemServerConnection_Click(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Only sets the flag; this method makes no connection itself.
    ''' </summary>
    Private Sub ToolStripMenuItemConnect_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        _canconnect = True
    End Sub

    ''' <summary>
    ''' The flag is cleared before DisconnectServer runs, and the log line is written after it
    ''' returns.
    ''' </summary>
    Private Sub ToolStripMenuItemDisconnect_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        _canconnect = False
        DisconnectServer()
        OutputWindowApplication.Add("Disconnected from server")
    End Sub

    ''' <summary>
    ''' Connect is enabled only while not running and Disconnect only while running, so exactly one
    ''' of them is usable.
    ''' </summary>
    Private Sub ToolStripMenuItemFile_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ButtonCommandFileConnect.Enabled = Not _running
        ButtonCommandFileDisconnect.Enabled = _running
    End Sub

    ''' <summary>
    ''' The server reference is handed to the licenses form before it is shown modally.
    ''' </summary>
    Private Sub ToolStripMenuItemLicenses_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        With New frmLicenses
            .Server = _server
            .ShowDialog()
        End With
    End Sub

    Private Sub ToolStripMenuItemServerOptions_Click(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub ToolStripMenuItemSize1x_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemSize1x.Click
        ThumbnailSize = 1
    End Sub

    Private Sub ToolStripMenuItemSize2x_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemSize2x.Click
        ThumbnailSize = 2
    End Sub

    Private Sub ToolStripMenuItemSize3x_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemSize3x.Click
        ThumbnailSize = 3
    End Sub

    Private Sub ToolStripMenuItemSize4x_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemSize4x.Click
        ThumbnailSize = 4
    End Sub

    Private Sub ToolStripMenuItemSize5x_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemSize5x.Click
        ThumbnailSize = 5
    End Sub

    ''' <summary>
    ''' Each thumbnail is 80 by 60 times (factor + 1), keeping a 4:3 shape: factor 1 gives 160 by
    ''' 120 and factor 5 gives 480 by 360. A value outside 1 to 5 still resizes (0 gives 80 by 60)
    ''' but leaves every size item unchecked.
    ''' </summary>
    Private Sub UpdateThumbnailSize()
        For Each ctrl As PlayerThumbnail In FlowLayoutPanel1.Controls
            ctrl.Width = 80 * (_ToolStripMenuItemSize + 1)
            ctrl.Height = 60 * (_ToolStripMenuItemSize + 1)
        Next

        ' All five items are cleared first so that at most one stays checked after the Select
        ' below.
        ToolStripMenuItemSize1x.Checked = False
        ToolStripMenuItemSize2x.Checked = False
        ToolStripMenuItemSize3x.Checked = False
        ToolStripMenuItemSize4x.Checked = False
        ToolStripMenuItemSize5x.Checked = False

        Select Case _ToolStripMenuItemSize
            Case 1
                ToolStripMenuItemSize1x.Checked = True
            Case 2
                ToolStripMenuItemSize2x.Checked = True
            Case 3
                ToolStripMenuItemSize3x.Checked = True
            Case 4
                ToolStripMenuItemSize4x.Checked = True
            Case 5
                ToolStripMenuItemSize5x.Checked = True
            Case Else
                Exit Sub
        End Select
    End Sub

    ''' <summary>
    ''' Only PlayerTab pages in TabControlMain get the factor, passed as stored without the +1 used
    ''' for the thumbnail panel.
    ''' </summary>
    Private Sub UpdatePlayerThumbnailSize()

        For Each tb As TabPage In TabControlMain.TabPages
            If TypeOf tb Is PlayerTab Then
                CType(tb, PlayerTab).SizeFactor = _ToolStripMenuItemPlayerSize
            End If
        Next
    End Sub


    ''' <summary>
    ''' Assigning the property both stores the factor and resizes the thumbnails and menu checks
    ''' through UpdateThumbnailSize.
    ''' </summary>
    Public Property ThumbnailSize() As Integer
        Get
            Return _ToolStripMenuItemSize
        End Get
        Set(ByVal value As Integer)
            _ToolStripMenuItemSize = value
            UpdateThumbnailSize()
        End Set
    End Property

    ''' <summary>
    ''' Setting the mode keeps the two menu items checked in step; a value other than ShowAll or
    ''' ShowActiveOnly is stored but leaves both check marks unchanged.
    ''' </summary>
    Public Property ShowPlayers() As ShowPlayersMode
        Get
            Return _ShowPlayers
        End Get
        Set(ByVal value As ShowPlayersMode)
            _ShowPlayers = value

            Select Case _ShowPlayers
                Case ShowPlayersMode.ShowAll
                    AllPlayersToolStripMenuItem.Checked = True
                    ActivePlayersOnlyToolStripMenuItem.Checked = False
                Case ShowPlayersMode.ShowActiveOnly
                    AllPlayersToolStripMenuItem.Checked = False
                    ActivePlayersOnlyToolStripMenuItem.Checked = True
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Assigning the property pushes the new factor into every open PlayerTab.
    ''' </summary>
    Public Property ThumbnailPlayerSize() As Integer
        Get
            Return _ToolStripMenuItemPlayerSize
        End Get
        Set(ByVal value As Integer)
            _ToolStripMenuItemPlayerSize = value
            UpdatePlayerThumbnailSize()

        End Set
    End Property

    ''' <summary>
    ''' Reads saved values with GetSetting. On Error Resume Next skips any line that fails, so a
    ''' missing key read with an empty default, e.g. CInt("") for a splitter distance, leaves that
    ''' control unchanged and loading continues. The UI block runs only if a WindowState was saved.
    ''' </summary>
    Private Sub ReadApplicationSettings()
        On Error Resume Next
        ' ShowAll is set first so the mode and its check marks have a value even when no settings
        ' exist.
        ShowPlayers = ShowPlayersMode.ShowAll
        If GetSetting(ccProgramName, "UI", "WindowState", "") <> "" Then
            ' A form saved while minimized reopens in the Normal state instead of minimized.
            If GetSetting(ccProgramName, "UI", "WindowState", CStr(FormWindowState.Normal)) = FormWindowState.Minimized Then
                WindowState = FormWindowState.Normal
            Else
                WindowState = CInt(GetSetting(ccProgramName, "UI", "WindowState", CStr(FormWindowState.Normal)))
            End If
            ' Remembers the restored state as the last non-minimized one.
            If WindowState <> FormWindowState.Minimized Then _LastWindowState = WindowState
            If GetSetting(ccProgramName, "UI", "Width", "") <> "" Then Me.Width = CInt(GetSetting(ccProgramName, "UI", "Width", ""))
            If GetSetting(ccProgramName, "UI", "Height", "") <> "" Then Me.Height = CInt(GetSetting(ccProgramName, "UI", "Height", ""))
            SplitContainerTop.SplitterDistance = CInt(GetSetting(ccProgramName, "UI", "TopContainerSplitterDistance", ""))
            SplitContainerMain.SplitterDistance = CInt(GetSetting(ccProgramName, "UI", "MainContainerSplitterDistance", ""))
            SplitContainerMiddleRight.SplitterDistance = CInt(GetSetting(ccProgramName, "UI", "MiddleContainerSplitterDistance", ""))
            ' These assignments go through the property setters, so thumbnails and player tabs are
            ' resized at once.
            ThumbnailSize = CInt(GetSetting(ccProgramName, "UI", "ThumbnailSize", ""))
            ThumbnailPlayerSize = CInt(GetSetting(ccProgramName, "UI", "ThumbnailPlayerSize", ""))

            ' The stored number is converted back to a ShowPlayersMode, with ShowAll as the
            ' default.
            ShowPlayers = CInt(GetSetting(ccProgramName, "UI", "ShowPlayers", CStr(ShowPlayersMode.ShowAll)))

            AssignmentInterval = CInt(GetSetting(ccProgramName, "UI", "assignmentinterval", ""))
        End If
        ' The warning flags are read outside the UI block and default to 1, which CBool turns into
        ' True, so warnings are shown unless a False value has been saved.
        _ShowWarningPlayerModified = CBool(GetSetting(ccProgramName, "Warnings", "PlayerModified", 1))
        _ShowWarningPlaylistModified = CBool(GetSetting(ccProgramName, "Warnings", "PlaylistModified", 1))
        _ShowWarningTickerModified = CBool(GetSetting(ccProgramName, "Warnings", "TickerModified", 1))
    End Sub

End Class
