' Handles the main form's menus, ribbon commands and player thumbnails, and saves the window
' layout. Most handlers follow one pattern: read values from the server for the current client,
' fill a dialog, show it modally, and write the values back only when it returns OK. After a save,
' GetServerSettings reloads the settings. The player thumbnails in FlowLayoutPanel1 are shared
' state: the ShowPlayers mode, IsAliveChanged, PlayerIsAlive and the special-actions menu all read
' or change that panel. Every loop over the panel casts each control to PlayerThumbnail, so the
' panel must hold nothing else.
#Region "Imports"

Imports ValneRio.IPoint.Server
Imports ValneRio.IPoint.Client
Imports ValneRio.IPoint.Server.ServerComponents
Imports System.Windows
Imports System.Windows.Controls
Imports System.IO

#End Region

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Functions"
#Region "Landscape"
#Region "Form and toolbar"

#Region "Specific coding"

#Region "Initialization"

#End Region
#Region "Functions"


#Region "Save application settings"

    ''' <summary>
    ''' Save application state
    ''' </summary>
    Private Sub SaveApplicationSettings()
        ' Any failing SaveSetting is skipped, and the remaining values are still written. A bad
        ' value therefore never stops the form from closing.
        On Error Resume Next

        'Get all final settings
        If Me.WindowState = FormWindowState.Minimized Then
            ' When the form is minimized, _LastWindowState is stored instead of Minimized.
            SaveSetting(ccProgramName, "UI", "WindowState", _LastWindowState)
        Else
            SaveSetting(ccProgramName, "UI", "WindowState", Me.WindowState)
        End If
        ' The three splitter distances are pixel positions. They are restored on the next start,
        ' so they must be read before the splitters are disposed.
        SaveSetting(ccProgramName, "UI", "TopContainerSplitterDistance", SplitContainerTop.SplitterDistance)
        SaveSetting(ccProgramName, "UI", "MainContainerSplitterDistance", SplitContainerMain.SplitterDistance)
        SaveSetting(ccProgramName, "UI", "MiddleContainerSplitterDistance", SplitContainerMiddleRight.SplitterDistance)
        SaveSetting(ccProgramName, "UI", "Width", Me.Width)
        SaveSetting(ccProgramName, "UI", "Height", Me.Height)
        SaveSetting(ccProgramName, "UI", "ThumbnailSize", ThumbnailSize)
        SaveSetting(ccProgramName, "UI", "ThumbnailPlayerSize", ThumbnailPlayerSize)
        SaveSetting(ccProgramName, "UI", "AssignmentInterval", AssignmentInterval)
        ' The ShowPlayers enum is stored as its integer value, the same form the two ShowPlayers
        ' menu handlers write.
        SaveSetting(ccProgramName, "UI", "ShowPlayers", CInt(ShowPlayers))
        ' The three warning flags sit under their own "Warnings" section, apart from the "UI"
        ' layout values above.
        SaveSetting(ccProgramName, "Warnings", "PlayerModified", _ShowWarningPlayerModified)
        SaveSetting(ccProgramName, "Warnings", "PlaylistModified", _ShowWarningPlaylistModified)
        SaveSetting(ccProgramName, "Warnings", "TickerModified", _ShowWarningTickerModified)

    End Sub

#End Region


#End Region

#Region "Menu 'Players'"

#Region "Special actions"

    ''' <summary>
    ''' Update special actions menu items
    ''' </summary>
    Private Sub ToolStripMenuItemPlayersSpecialActions_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles ToolStripMenuItemPlayersSpecialActions.Paint
        ' The menu is refreshed both when it paints and when it is clicked. Its items then match
        ' the selected player's current alive state, even if that changed while the menu was
        ' closed.
        UpdateSpecialActionsMenu()

    End Sub

    ''' <summary>
    ''' On selection/click on main menu of special actions, set menu items accordingly to selected player
    ''' </summary>
    Private Sub ToolStripMenuItemPlayersSpecialActions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemPlayersSpecialActions.Click
        UpdateSpecialActionsMenu()

    End Sub

    ''' <summary>
    ''' This only acts when the selected tree node carries a Player. For a Group node or an empty
    ''' selection, the menu items keep whatever state they had before.
    ''' </summary>
    Private Sub UpdateSpecialActionsMenu()
        If tvPlayers.SelectedNode IsNot Nothing AndAlso tvPlayers.SelectedNode.Tag IsNot Nothing AndAlso TypeOf (tvPlayers.SelectedNode.Tag) Is Player Then

            Dim oPlayer As Player = DirectCast(tvPlayers.SelectedNode.Tag, Player)

            ' The thumbnail is matched by the player's DBID held in its Tag. If no thumbnail
            ' matches, nothing is changed; this happens in active-only mode when the player is not
            ' shown.
            For Each thumbnail As PlayerThumbnail In FlowLayoutPanel1.Controls
                ' If player is selected, adjust the buttons in toolbar to the player
                If thumbnail.Tag = oPlayer.DBID Then
                    ' Set all buttons to same state as thumbnail buttons
                    If thumbnail.IsAlive Then
                        ' An alive player gets all remote actions enabled, so the menu mirrors the
                        ' thumbnail's own buttons.
                        ToolStripMenuItemPlayersReboot.Enabled = True
                        ToolStripMenuItemPlayersStartViewer.Enabled = True
                        ToolStripMenuItemPlayersStopViewer.Enabled = True
                        ToolStripMenuItemPlayersRestartSoftware.Enabled = True
                        ToolStripMenuItemPlayersShutdown.Enabled = True
                        ' Folder synchronization depends on the player's FolderSynchronization
                        ' flag as well as on it being alive.
                        ToolStripMenuItemSynchronizeFolder.Enabled = oPlayer.FolderSynchronization
                    Else
                        ' A player that is not alive has every remote action disabled, including
                        ' folder synchronization.
                        ToolStripMenuItemPlayersReboot.Enabled = False
                        ToolStripMenuItemPlayersStartViewer.Enabled = False
                        ToolStripMenuItemPlayersStopViewer.Enabled = False
                        ToolStripMenuItemPlayersRestartSoftware.Enabled = False
                        ToolStripMenuItemPlayersShutdown.Enabled = False
                        ToolStripMenuItemSynchronizeFolder.Enabled = False
                    End If
                End If
            Next
        End If
    End Sub
#End Region

#Region "IsAliveChanged"
    ''' <summary>
    ''' Keep track of alive status of players and update the player thumbnails accordingly
    ''' </summary>
    Public Sub IsAliveChanged(ByVal Player As Server.Player, ByVal IsAlive As Boolean)

        ' Only active-only mode reacts to alive changes. In ShowAll mode every thumbnail stays in
        ' the panel whatever the player's state.
        If ShowPlayers = ShowPlayersMode.ShowActiveOnly Then
            ' Remove player if inactive, add player if active
            If IsAlive Then
                If Not FlowLayoutPanel1.Controls.ContainsKey(Player.DBID) Then
                    ' The Tag scan below catches a thumbnail already shown for this player, so one
                    ' DBID never gets two thumbnails.
                    Dim found As Boolean = False
                    For Each pct As PlayerThumbnail In FlowLayoutPanel1.Controls
                        If pct.Tag = Player.DBID Then
                            found = True
                            Exit For
                        End If
                    Next
                    If Not found Then
                        Dim thumbnail As New PlayerThumbnail
                        thumbnail.Tag = Player.DBID
                        thumbnail.Server = _server
                        thumbnail.Player = Player
                        ' The thumbnail gets the server's playlists for this client, so it can
                        ' offer them without another lookup.
                        thumbnail.Playlists = _server.Playlists(_clientid)
                        thumbnail.PlayerName = Player.Name
                        thumbnail.ParentObject = Me
                        ' The size scales with the menu size setting. For example,
                        ' _ToolStripMenuItemSize = 1 gives 80 * 2 = 160 by 60 * 2 = 120 pixels,
                        ' and 0 gives 80 by 60.
                        thumbnail.Width = 80 * (_ToolStripMenuItemSize + 1)
                        thumbnail.Height = 60 * (_ToolStripMenuItemSize + 1)
                        FlowLayoutPanel1.Controls.Add(thumbnail)
                    End If
                End If
            Else
                ' Thumbnails are made with the DBID in their Tag and no Name, so they are found by Tag.
                If ShowPlayers = ShowPlayersMode.ShowActiveOnly Then
                    ' The loop stops after the first removal, so the collection is not enumerated
                    ' further after it changes.
                    For Each pct As PlayerThumbnail In FlowLayoutPanel1.Controls
                        If pct.Tag = Player.DBID Then
                            FlowLayoutPanel1.Controls.Remove(pct)
                            Exit For
                        End If
                    Next
                End If
            End If
        End If
    End Sub

#End Region

#End Region

#Region "PlayerIsAlive"
    ''' <summary>
    ''' Return true if player is alive based on timestamp
    ''' </summary>
    ''' <param name="playername">Name of player</param>
    ''' <returns>Boolean</returns>
    Public Function PlayerIsAlive(ByVal playername As String) As Boolean
        ' The player is matched by display name, not DBID, and the first thumbnail with that name
        ' decides the result.
        For Each pct As PlayerThumbnail In FlowLayoutPanel1.Controls
            If playername = pct.PlayerName Then
                Return pct.IsAlive
            End If
        Next
        ' A player with no thumbnail counts as not alive. In active-only mode, a hidden player
        ' therefore always reads False here.
        Return False
    End Function
#End Region

#Region "Menu 'Assignments'"
#Region "Assignments"
    ''' <summary>
    ''' This opens the assignment editor for the selected tree node. A Player node edits that
    ''' player's own assignments, and a Group node edits the assignments that name the group. Any
    ''' other node does nothing.
    ''' </summary>
    Private Sub ToolStripMenuItemAssignments_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemAssignments.Click

        Try
            If tvPlayers.SelectedNode IsNot Nothing AndAlso tvPlayers.SelectedNode.Tag IsNot Nothing Then
                If TypeOf (tvPlayers.SelectedNode.Tag) Is Player Then
                    Me.Cursor = Cursors.WaitCursor

                    Dim oPlayer As Player = DirectCast(tvPlayers.SelectedNode.Tag, Player)
                    Dim oAssignmentEditor As New AssignmentEditor
                    oAssignmentEditor.Player = oPlayer
                    oAssignmentEditor.Playlists = _playlists
                    oAssignmentEditor.Tickers = _tickers
                    ' The player's assignments are fetched from the server by client and player
                    ' DBID.
                    oAssignmentEditor.Assignments = _server.Assignments(_clientid, oPlayer.DBID, False)
                    oAssignmentEditor._fmain = Me
                    oAssignmentEditor._server = _server
                    ' The user can save assignment
                    oAssignmentEditor._CanSave = True
                    ' The wait cursor is dropped before the modal dialog, so the user gets a
                    ' normal pointer while editing.
                    Me.Cursor = Cursors.Default
                    ' Only an OK close with actual changes reaches the server. Cancel, or OK
                    ' without edits, saves nothing.
                    If oAssignmentEditor.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                        If oAssignmentEditor.Changed Then
                            Me.Cursor = Cursors.WaitCursor
                            ' Player assignments are saved with group id 0 and the player's DBID.
                            ' The group branch below uses the reverse pair.
                            _server.SaveAssignments(_clientid, 0, oPlayer.DBID, oAssignmentEditor.Assignments)
                            Me.Cursor = Cursors.Default
                        End If
                    End If
                    Me.Cursor = Cursors.Default
                ElseIf TypeOf (tvPlayers.SelectedNode.Tag) Is Group Then

                    Me.Cursor = Cursors.WaitCursor
                    Dim oGroup As Group = DirectCast(tvPlayers.SelectedNode.Tag, Group)
                    Dim oAssignmentEditor As New AssignmentEditor
                    oAssignmentEditor.Group = oGroup
                    oAssignmentEditor.Playlists = _playlists
                    oAssignmentEditor.Tickers = _tickers
                    Dim groupAssignments As New Microsoft.VisualBasic.Collection
                    ' Group assignments are picked from all of this client's assignments by
                    ' comparing their Group field with the group's Name, not its DBID.
                    For Each oAssignment As ValneRio.IPoint.Server.Assignment In _server.Assignments(_clientid)
                        If oAssignment.Group = oGroup.Name Then
                            groupAssignments.Add(oAssignment)
                        End If
                    Next
                    oAssignmentEditor.Assignments = groupAssignments
                    oAssignmentEditor._fmain = Me
                    oAssignmentEditor._server = _server
                    ' The user can save assignment
                    oAssignmentEditor._CanSave = True
                    Me.Cursor = Cursors.Default
                    If oAssignmentEditor.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                        If oAssignmentEditor.Changed Then
                            Me.Cursor = Cursors.WaitCursor
                            ' Group assignments are saved with the group's DBID and player id 0.
                            _server.SaveAssignments(_clientid, oGroup.DBID, 0, oAssignmentEditor.Assignments)
                            Me.Cursor = Cursors.Default
                        End If
                    End If
                    Me.Cursor = Cursors.Default
                End If
            End If
            Me.Cursor = Cursors.Default

        Catch ex As Exception
            ' An exception from the server calls or the editor is shown as a message box, and the
            ' form stays usable.
            Me.Cursor = Cursors.Default ' MOUSEPOINTER_DEFAULT
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, ccProgramName)
        Finally
            ' The Finally resets the cursor on every path, including one where an exception left
            ' the wait cursor set.
            Me.Cursor = Cursors.Default ' MOUSEPOINTER_DEFAULT
        End Try

    End Sub
#End Region

#End Region

#Region "Software distribution tool"

    ''' <summary>
    ''' This gathers every player into a new collection and opens the software distribution dialog
    ''' with it.
    ''' </summary>
    Private Sub ToolStripMenuItemDistributeSoftware_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        'Load distribute software
        Dim frmDistribute As New frmSoftwareDistribution
        Dim oPlayers As New Microsoft.VisualBasic.Collection

        ' The VB Collection is 1-based, hence 1 To Count. Each item must be a Player, or
        ' DirectCast throws.
        For i As Integer = 1 To _players.Count
            Dim oPlayer As Player = DirectCast(_players.Item(i), Player)

            ' Empty entries are left out, so the dialog only receives real players.
            If Not oPlayer Is Nothing Then
                oPlayers.Add(oPlayer)
            End If
        Next

        frmDistribute.Server = _server
        frmDistribute.Players = oPlayers
        ' ShowDialog is called without an owner, and the result is not checked; the dialog does
        ' its own work.
        frmDistribute.ShowDialog()

    End Sub

#End Region
#End Region

#Region "Menu 'Help'"
#Region "Visit our website"

    Private Sub ToolStripMenuItemVisitWebsite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        'Link to our website
        On Error Resume Next
        ' On Error Resume Next means a failure to launch the browser is silently ignored.
        Process.Start(ccOEMWebsiteURL)

    End Sub

#End Region
#Region "Check for updates"

    Private Sub ToolStripMenuItemCheckForUpdates_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        'Link to our website
        On Error Resume Next
        ' The query string carries the product code, the language constant and this form's
        ' ProductVersion. The server side can then answer for this exact build.
        Process.Start(ccCheckForUpdatesURL & "?ProductCode=IP10ENT&Language=" & ccLanguage & "&Version=" & Me.ProductVersion)

    End Sub

#End Region
#Region "Show help"

    Private Sub ToolStripMenuItemHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        'Link to our website
        On Error Resume Next
        ' The help link is only opened when a help URL is configured; an empty string means no
        ' help is offered.
        If ccOEMWebsiteHelpURL.Length > 0 Then
            Process.Start(ccOEMWebsiteHelpURL)
        End If

    End Sub

#End Region
#End Region

#Region "Menu 'Options'"
#Region "Television options"
    ''' <summary>
    ''' This shows the television channel range and one name per channel, loaded from and saved to
    ''' the server settings.
    ''' </summary>
    Private Sub ToolStripMenuItemTelevisionOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim TelevisionOptionsForm As New frmTelevisionOptions
        With TelevisionOptionsForm.Properties

            Dim s As String

            ' A stored value only replaces the form's own default when it is numeric, so a missing
            ' or garbled setting keeps the default.
            s = _server.GetSetting(_clientid, "Minimum television channel")
            If Not IsDBNull(s) AndAlso IsNumeric(s) Then .MinimumChannel = s
            s = _server.GetSetting(_clientid, "Maximum television channel")
            If Not IsDBNull(s) AndAlso IsNumeric(s) Then .MaximumChannel = s

            Dim List As New Microsoft.VisualBasic.Collection

            ' The loop runs over the range just loaded. For example, a minimum of 1 and a maximum
            ' of 3 reads "Television channel 1" to "Television channel 3".
            For i As Integer = .MinimumChannel To .MaximumChannel

                s = _server.GetSetting(_clientid, "Television channel " & i)
                ' A missing channel name becomes an empty string, so every channel in the range
                ' still gets an entry.
                If s Is Nothing Then s = ""
                ' The channel number is the collection key, converted to a string. The save loop
                ' below therefore looks channels up with CStr(i).
                List.Add(s, i)

            Next

            .Channels = List

        End With

        ' On OK, the range is saved first, then each channel in the new range.
        If TelevisionOptionsForm.ShowDialog() = DialogResult.OK Then
            With TelevisionOptionsForm.Properties

                _server.SaveSetting(_clientid, "Minimum television channel", .MinimumChannel)
                _server.SaveSetting(_clientid, "Maximum television channel", .MaximumChannel)

                ' Only channels inside the new range are written. Settings for channels outside it
                ' are left on the server as they were.
                For i As Integer = .MinimumChannel To .MaximumChannel

                    ' Channels the form dropped from the collection are skipped instead of raising
                    ' on a missing key.
                    If .Channels.Contains(CStr(i)) Then
                        _server.SaveSetting(_clientid, "Television channel " & i, .Channels(CStr(i)))
                    End If

                Next

                'Get settings again
                GetServerSettings()

            End With
        End If

    End Sub
#End Region
#End Region

#End Region
#Region "Left side"
#Region "Players"
#Region "Context menu - 'Show players'"
#Region "All players"

    ''' <summary>
    ''' Request display of all players
    ''' </summary>
    Private Sub AllPlayersToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AllPlayersToolStripMenuItem.Click
        ' Switching to all players stores the mode at once, so it survives even if the next step
        ' fails.
        ShowPlayers = ShowPlayersMode.ShowAll
        SaveSetting(ccProgramName, "UI", "ShowPlayers", ShowPlayers)
        ' SyncLock on _players keeps other code that locks the same collection from changing it
        ' while the thumbnails are added.
        SyncLock _players
            For i As Integer = 1 To _players.Count
                Dim oPlayer As Player = DirectCast(_players.Item(i), Player)
                AddPlayerThumbnailThread(oPlayer, False)
            Next
        End SyncLock
    End Sub

#End Region
#Region "Only active players"
    ''' <summary>
    ''' Request display of only active players
    ''' </summary>
    Private Sub ActivePlayersOnlyToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ActivePlayersOnlyToolStripMenuItem.Click
        ' The new mode is stored first; the panel is then pruned to the thumbnails that are alive.
        ShowPlayers = ShowPlayersMode.ShowActiveOnly
        SaveSetting(ccProgramName, "UI", "ShowPlayers", ShowPlayers)

        ' Inactive thumbnails are collected first and removed afterwards, because removing
        ' controls while For Each walks the same Controls collection would break the enumeration.
        Dim inactive As New Microsoft.VisualBasic.Collection
        For Each pct As PlayerThumbnail In FlowLayoutPanel1.Controls
            If Not pct.IsAlive Then
                inactive.Add(pct)
            End If
        Next
        For Each pct As PlayerThumbnail In inactive
            FlowLayoutPanel1.Controls.Remove(pct)
        Next

    End Sub
#End Region

#End Region
#End Region
#End Region
#End Region
#Region "Ribbon"

#Region "Meta commands"
#Region "File"

    ''' <summary>
    ''' Allow connecting with the server
    ''' </summary>
    Private Sub ButtonCommandFileConnect_Click(ByVal sender As System.Object, ByVal e As Janus.Windows.Ribbon.CommandEventArgs) Handles ButtonCommandFileConnect.Click
        ' This only sets the flag that allows connecting; no connection is made here.
        _canconnect = True
    End Sub

    ''' <summary>
    ''' Disconnect from the server
    ''' </summary>
    Private Sub ButtonCommandFileDisconnect_Click(ByVal sender As System.Object, ByVal e As Janus.Windows.Ribbon.CommandEventArgs) Handles ButtonCommandFileDisconnect.Click
        ' The flag is cleared before DisconnectServer is called, and the disconnect is then logged
        ' to the application output window.
        _canconnect = False
        DisconnectServer()
        OutputWindowApplication.Add("Disconnected from server")
    End Sub

#End Region
#Region "Players"

#Region "Show players"

    ''' <summary>
    ''' This rebuilds the thumbnail panel for the current ShowPlayers mode while holding the lock on
    ''' _players.
    ''' </summary>
    Private Sub ToolStripMenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem3.Click
        SyncLock _players
            Select Case ShowPlayers
                Case ShowPlayersMode.ShowAll
                    ' In ShowAll mode the panel is emptied and every player is added again.
                    ' Whether it is alive depends on whether _playerAliveTimestamps has an entry
                    ' for its DBID.
                    FlowLayoutPanel1.Controls.Clear()
                    For i As Integer = 1 To _players.Count
                        Dim oPlayer As Player = DirectCast(_players.Item(i), Player)
                        AddPlayerThumbnailThread(oPlayer, _playerAliveTimestamps.Contains(oPlayer.DBID))
                    Next
                    Exit Select

                Case ShowPlayersMode.ShowActiveOnly
                    ' In active-only mode, a player is kept only if it already has a thumbnail,
                    ' that thumbnail is alive, and it has an alive timestamp. An alive player
                    ' without a thumbnail is not added here.
                    Dim active As New Microsoft.VisualBasic.Collection
                    For i As Integer = 1 To _players.Count
                        Dim oPlayer As Player = DirectCast(_players.Item(i), Player)
                        For Each pct As PlayerThumbnail In FlowLayoutPanel1.Controls
                            If oPlayer.DBID = pct.Player.DBID AndAlso pct.IsAlive And _playerAliveTimestamps.Contains(oPlayer.DBID) Then
                                active.Add(oPlayer)
                            End If
                        Next
                    Next
                    ' The panel is cleared only after the survivors were collected, since the
                    ' collection step reads the existing thumbnails.
                    FlowLayoutPanel1.Controls.Clear()
                    For Each activePlayer As Player In active
                        AddPlayerThumbnailThread(activePlayer, True)
                    Next
                    Exit Select

            End Select
        End SyncLock
    End Sub
#End Region

#End Region

#Region "Options"

#Region "Server options"

    ''' <summary>
    ''' Show and save the server options
    ''' </summary>
    Private Sub ButtonCommandServerOptions_Click(ByVal sender As System.Object, ByVal e As Janus.Windows.Ribbon.CommandEventArgs) Handles ButtonCommandServerOptions.Click

        ' Every option first gets a default. A server value then replaces it only when present,
        ' and for numbers only when numeric, so the dialog always opens with usable values.
        Try
            Dim ServerOptionsForm As New frmServerOptions
            Me.Cursor = Cursors.WaitCursor

            Dim s As String
            Dim Drives As Microsoft.VisualBasic.Collection

            With ServerOptionsForm.Properties

                ' Default values
                .Enabled = True
                ' The default archive action, Archive, is what the form shows when the stored
                ' "Archive Action" is neither "1" nor "2".
                .Action = ServerOptions.enumArchiveAction.Archive
                .Threshold = 3
                .ArchiveDelete = 365
                .UsageDelete = 60
                .SendThumbnails = True
                .SendInterval = 10
                .DeadAfter = 10
                .PlayerAuthentication = ""
                .SchedulerAuthentication = ""
                .Upload = FTPUploadPlayersMode.AllPlayers
                .DefaultPeriod = ServerOptions.enumDefaultAllocationPeriod.OneWeek

                ' "0" disables archiving, "1" means delete and "2" means archive. A missing value
                ' compares unequal to "0", so archiving shows as enabled.
                s = _server.GetSetting(_clientid, "Archive Action")
                .Enabled = (s <> "0")
                If s = "1" Then .Action = ServerOptions.enumArchiveAction.Delete
                If s = "2" Then .Action = ServerOptions.enumArchiveAction.Archive

                s = _server.GetSetting(_clientid, "Archive Value")
                If Not IsDBNull(s) AndAlso IsNumeric(s) Then .Threshold = CDbl(s)
                s = _server.GetSetting(_clientid, "Archive Permanent Delete")
                If Not IsDBNull(s) AndAlso IsNumeric(s) Then .ArchiveDelete = CDbl(s)
                s = _server.GetSetting(_clientid, "Usage Permanent Delete")
                If Not IsDBNull(s) AndAlso IsNumeric(s) Then .UsageDelete = CDbl(s)

                s = _server.GetSetting(_clientid, "Player Send Thumbnails Enabled")
                ' Any stored value other than "0" counts as enabled, which matches the "-1"
                ' written for True on save.
                If Not IsDBNull(s) Then .SendThumbnails = (s <> "0")
                s = _server.GetSetting(_clientid, "Player Send Thumbnails Interval")
                If Not IsDBNull(s) AndAlso IsNumeric(s) Then .SendInterval = CDbl(s)
                s = _server.GetSetting(_clientid, "Player Dead")
                If Not IsDBNull(s) AndAlso IsNumeric(s) Then .DeadAfter = CDbl(s)

                s = _server.GetSetting(_clientid, "Authentication string player")
                If Not IsDBNull(s) Then .PlayerAuthentication = s
                s = _server.GetSetting(_clientid, "Authentication string scheduler")
                If Not IsDBNull(s) Then .SchedulerAuthentication = s

                s = _server.GetSetting(_clientid, "FTP upload mode")
                If IsDBNull(s) Then
                    .Upload = FTPUploadPlayersMode.AllPlayers
                ElseIf s = "0" Then
                    .Upload = FTPUploadPlayersMode.AllPlayers
                Else
                    ' Any value other than "0" is cast straight to the enum. A non-numeric value
                    ' makes CInt throw, and the Catch then shows the error instead of the form.
                    .Upload = CType(CInt(s), FTPUploadPlayersMode)
                End If
                s = _server.GetSetting(_clientid, "FTP server")
                If Not IsDBNull(s) Then .Server = s
                s = _server.GetSetting(_clientid, "FTP folder")
                If Not IsDBNull(s) Then .Folder = s
                s = _server.GetSetting(_clientid, "FTP username")
                If Not IsDBNull(s) Then .Username = s
                s = _server.GetSetting(_clientid, "FTP password")
                If Not IsDBNull(s) Then .Password = s

                s = _server.GetSetting(_clientid, "Default allocation period")
                ' Unlike the other numeric settings, this one is not checked with IsNumeric. A
                ' non-numeric value makes CInt throw, and the Catch shows the error instead of the
                ' dialog.
                If s IsNot Nothing Then .DefaultPeriod = CType(CInt(s), ServerOptions.enumDefaultAllocationPeriod)

                ' Mapped network drives C to Z
                Drives = New Microsoft.VisualBasic.Collection
                ' Character codes 67 to 90 are the letters C to Z, and each found mapping is keyed
                ' by its drive letter.
                For i As Integer = 67 To 90
                    s = _server.GetSetting(_clientid, "Mapped Network Drive " & Chr(i))
                    If Not IsDBNull(s) Then Drives.Add(s, Chr(i))
                Next
                .MappedDrives = Drives

                s = _server.GetSetting(_clientid, "Server Home Folder")
                ' The home folder replaces the form's value only when it is set and non-empty.
                If s IsNot Nothing AndAlso s <> "" Then .ServerHomeFolder = s

            End With

            ' The cursor is reset before the modal dialog and set to wait again only when OK
            ' starts the save.
            Me.Cursor = Cursors.Default

            If ServerOptionsForm.ShowDialog() = DialogResult.OK Then
                Me.Cursor = Cursors.WaitCursor
                With ServerOptionsForm.Properties

                    ' This writes the same "0", "1" and "2" codes that the load above reads.
                    If Not .Enabled Then
                        _server.SaveSetting(_clientid, "Archive Action", "0")
                    ElseIf .Action = ServerOptions.enumArchiveAction.Delete Then
                        _server.SaveSetting(_clientid, "Archive Action", "1")
                    ElseIf .Action = ServerOptions.enumArchiveAction.Archive Then
                        _server.SaveSetting(_clientid, "Archive Action", "2")
                    End If

                    ' The numbers are written with CStr, so the IsNumeric checks on the next load
                    ' accept them.
                    _server.SaveSetting(_clientid, "Archive Value", CStr(.Threshold))
                    _server.SaveSetting(_clientid, "Archive Permanent Delete", CStr(.ArchiveDelete))
                    _server.SaveSetting(_clientid, "Usage Permanent Delete", CStr(.UsageDelete))
                    ' CInt(True) is -1 in VB, so True is stored as "-1" and False as "0". The load
                    ' test s <> "0" reads both back correctly.
                    _server.SaveSetting(_clientid, "Player Send Thumbnails Enabled", CStr(CInt(.SendThumbnails)))
                    _server.SaveSetting(_clientid, "Player Send Thumbnails Interval", CStr(.SendInterval))
                    _server.SaveSetting(_clientid, "Player Dead", CStr(.DeadAfter))
                    _server.SaveSetting(_clientid, "Authentication string player", .PlayerAuthentication)
                    _server.SaveSetting(_clientid, "Authentication string scheduler", .SchedulerAuthentication)
                    ' Enums are stored as their integer values, the form that CType(CInt(s), ...)
                    ' turns back into the enum on load.
                    _server.SaveSetting(_clientid, "FTP upload mode", CStr(CInt(.Upload)))
                    _server.SaveSetting(_clientid, "FTP server", .Server)
                    _server.SaveSetting(_clientid, "FTP folder", .Folder)
                    _server.SaveSetting(_clientid, "FTP username", .Username)
                    _server.SaveSetting(_clientid, "FTP password", .Password)
                    _server.SaveSetting(_clientid, "Default allocation period", CStr(CInt(.DefaultPeriod)))

                    For i As Integer = 67 To 90
                        ' Indexing the collection by a letter that is missing throws, and the
                        ' Catch then shows the error of a save ended part way through, so the form
                        ' must hand back an entry for every letter from C to Z.
                        _server.SaveSetting(_clientid, "Mapped Network Drive " & Chr(i), CStr(.MappedDrives(CStr(Chr(i)))))
                    Next

                    ' The home folder is written as the form returns it, even when it is empty.
                    _server.SaveSetting(_clientid, "Server Home Folder", .ServerHomeFolder)

                    'Get settings again
                    GetServerSettings()

                End With
            End If
            ' The dialog is disposed after both OK and Cancel, because a form shown with
            ' ShowDialog is not disposed on close.
            ServerOptionsForm.Dispose()

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, ccProgramName)
        Finally
            ' The Finally restores the cursor on every path, including one where an exception
            ' happened during the save with the wait cursor set.
            Me.Cursor = Cursors.Default
        End Try

    End Sub

#End Region

#End Region

#End Region
#End Region
#End Region
End Class
