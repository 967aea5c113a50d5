' Hosts the main form's ribbon, tree-view and context-menu handlers, which forward user actions to
' the remote server object `_server`, always tagged with `_clientid`. Most handlers open a modal
' dialog, build or read a server object from it and send it to the server. Some handlers also
' write local config settings or refresh the form afterwards. The Open ribbon command is enabled
' by the focus and selection events of the players, playlists and tickers trees. A timed pass
' clears player thumbnails that have gone stale.
Imports System.Runtime.InteropServices
Imports Janus.Windows.Common
Imports Janus.Windows.UI.Dock
Imports Microsoft.Win32
Imports ValneRio.IPoint.Client
Imports ValneRio.IPoint.Server.Player
Imports System.Timers
Imports System.Runtime.Serialization.Formatters.Binary
Imports Timer = System.Timers.Timer
Imports System.Threading

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Member Variables"

#End Region

#Region "Form Handlers"

    ''' <summary>
    ''' Loads the channel range and per-channel names from server settings into the dialog's
    ''' options, shows the dialog, and on OK writes them back and reloads settings. SetControls runs
    ''' after the dialog whether or not it was confirmed.
    ''' </summary>
    Private Sub ButtonCommandTelevisionOptions_Click(ByVal sender As Object, ByVal e As Janus.Windows.Ribbon.CommandEventArgs) Handles ButtonCommandTelevisionOptions.Click
        Try
            Dim f As New frmTelevisionOptions
            Cursor = Cursors.WaitCursor

            Dim o As TelevisionOptions = f.Properties
            Dim s As String

            s = _server.GetSetting(_clientid, "Minimum television channel")
            If Not IsDBNull(s) Then
                ' Numbers outside the Short range throw, and the Catch then shows the error instead
                ' of the dialog. Text that isn't numeric leaves the dialog default in place.
                If IsNumeric(s) Then o.MinimumChannel = CShort(s)
            End If
            ' A range missing or non-numeric on the server keeps the dialog's own default, so the
            ' loop below uses whatever range the dialog starts with.
            s = _server.GetSetting(_clientid, "Maximum television channel")
            If Not IsDBNull(s) Then
                If IsNumeric(s) Then o.MaximumChannel = CShort(s)
            End If
            ' Each channel name is keyed by its number as text. With minimum 2 and maximum 5, four
            ' settings are read ("Television channel 2" to "5") and stored under keys "2" to "5".
            ' A missing name becomes an empty string, so every number in the range has an entry.
            Dim channels As Collection = New Collection
            For c As Integer = o.MinimumChannel To o.MaximumChannel
                s = _server.GetSetting(_clientid, "Television channel " & c)
                If s Is Nothing Then s = ""
                channels.Add(s, c.ToString)
            Next
            o.Channels = channels

            Cursor = Cursors.Default
            If f.ShowDialog = DialogResult.OK Then
                Cursor = Cursors.WaitCursor
                ' Re-reads the dialog's options after OK, so the range and channels saved are the
                ' ones the user edited.
                Dim p As TelevisionOptions = f.Properties

                _server.SaveSetting(_clientid, "Minimum television channel", p.MinimumChannel)
                _server.SaveSetting(_clientid, "Maximum television channel", p.MaximumChannel)
                ' A television set counts as present only when both ends of the range are
                ' non-zero. A range of 0 to 0 marks it absent.
                _televisionset = (p.MinimumChannel <> 0 AndAlso p.MaximumChannel <> 0)

                ' Only numbers inside the new range that have a key in the collection are written.
                ' Names for channels outside a narrowed range are left as they are on the server.
                For c As Integer = p.MinimumChannel To p.MaximumChannel
                    If p.Channels.Contains(CStr(c)) Then
                        _server.SaveSetting(_clientid, "Television channel " & c, p.Channels.Item(CStr(c)))
                    End If
                Next
                ' Reloads the settings from the server so form state matches what was just saved.
                GetServerSettings()
            End If
            SetControls()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, ccProgramName)
        Finally
            ' Restores the cursor on every path, including after an error shown by the Catch.
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Passes the server connection so the licenses dialog can query it directly.
    ''' </summary>
    Private Sub ButtonCommandLicenses_Click(ByVal sender As Object, ByVal e As Janus.Windows.Ribbon.CommandEventArgs) Handles ButtonCommandLicenses.Click
        Dim f As New frmLicenses
        f.Server = _server
        f.ShowDialog()
    End Sub

    ''' <summary>
    ''' The distribution dialog gets the form, the server and the current player collection.
    ''' </summary>
    Private Sub ButtonCommandDistributeNewSoftware_Click(ByVal sender As Object, ByVal e As Janus.Windows.Ribbon.CommandEventArgs) Handles ButtonCommandDistributeNewSoftware.Click
        Dim frm As New frmSoftwareDistribution
        frm.ParentObject = Me
        frm.Server = _server
        frm.Players = _players
        frm.ShowDialog()
    End Sub

    Private Sub ButtonCommandWebsite_Click(ByVal sender As Object, ByVal e As Janus.Windows.Ribbon.CommandEventArgs) Handles ButtonCommandWebsite.Click
        ' On Error Resume Next makes a failed browser launch silent instead of raising.
        On Error Resume Next
        Process.Start(ccOEMWebsiteURL)
    End Sub

    Private Sub ButtonCommandHelp_Click(ByVal sender As Object, ByVal e As Janus.Windows.Ribbon.CommandEventArgs) Handles ButtonCommandHelp.Click
        On Error Resume Next
        ' Nothing is launched when no help URL is configured.
        If ccOEMWebsiteHelpURL.Length > 0 Then Process.Start(ccOEMWebsiteHelpURL)
    End Sub

    Private Sub ButtonCommandCheckForUpdates_Click(ByVal sender As Object, ByVal e As Janus.Windows.Ribbon.CommandEventArgs) Handles ButtonCommandCheckForUpdates.Click
        On Error Resume Next
        Process.Start(ccCheckForUpdatesURL & "?ProductCode=" & ccApplicationCode & "&Language=" & ccLanguage & "&Version=" & Me.ProductVersion)
    End Sub

    Private Sub DropDownCommandExit_Click(ByVal sender As Object, ByVal e As Janus.Windows.Ribbon.CommandEventArgs) Handles DropDownCommandExit.Click
        Try
            ' DialogResult is set to OK before closing. Any error during Close is swallowed.
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Close()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Shows the connection dialog with the current values. If any of the four values changed, it
    ''' stores them, persists them and drops the current connection.
    ''' </summary>
    Private Sub DropDownCommandServerConnection_Click(ByVal sender As Object, ByVal e As Janus.Windows.Ribbon.CommandEventArgs) Handles DropDownCommandServerConnection.Click
        Dim mustreconnect As Boolean
        Try
            Dim f As New frmConnection
            f.ComputerName = ServerComputerName
            f.PortNumber = ServerPortNumber
            f.AuthenticationString = ServerAuthenticationString
            f.ActiveConnection = ServerActiveConnection

            If f.ShowDialog(Me) = DialogResult.OK Then
                ' Or evaluates all four comparisons. A change in any single field, for example
                ' only the port, counts as a reconnect.
                mustreconnect = (ServerComputerName <> f.ComputerName Or ServerPortNumber <> f.PortNumber Or ServerAuthenticationString <> f.AuthenticationString Or ServerActiveConnection <> f.ActiveConnection)
                If mustreconnect Then
                    ServerComputerName = f.ComputerName
                    ServerPortNumber = f.PortNumber
                    ServerAuthenticationString = f.AuthenticationString
                    ServerActiveConnection = f.ActiveConnection
                    SaveConfigFileSetting(_configfile, "ServerComputerName", ServerComputerName)
                    SaveConfigFileSetting(_configfile, "ServerPortNumber", ServerPortNumber)
                    SaveConfigFileSetting(_configfile, "ServerAuthenticationString", ServerAuthenticationString)
                    ' The Boolean is persisted as "1" or "0" text in the config file.
                    Select Case ServerActiveConnection
                        Case True
                            SaveConfigFileSetting(_configfile, "ServerActiveConnection", "1")
                        Case False
                            SaveConfigFileSetting(_configfile, "ServerActiveConnection", "0")
                    End Select
                    ' Updates the property grid's object and reassigns it so the grid shows the
                    ' new server name and port.
                    _serverproperties.ServerName = ServerComputerName
                    _serverproperties.PortNumber = ServerPortNumber
                    PropertyGrid1.SelectedObject = _serverproperties
                    ' Disconnects only after the new values are stored. The old connection is
                    ' dropped even when the reconnect itself happens later.
                    DisconnectServer()
                    OutputWindowApplication.Add("Disconnected from server")
                    _tmr.Interval = 1000
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, ccProgramName)
        End Try
    End Sub

    Private Sub ButtonCommandAbout_Click(ByVal sender As Object, ByVal e As Janus.Windows.Ribbon.CommandEventArgs) Handles ButtonCommandAbout.Click
        Dim frm As New frmAbout
        frm.ShowDialog()
    End Sub

    Private Sub ButtonCommandViewPlayers_Click(ByVal sender As Object, ByVal e As Janus.Windows.Ribbon.CommandEventArgs) Handles ButtonCommandViewPlayers.Click
        ' Tab index 0 holds players, 1 playlists and 2 tickers.
        Me.TabControlExplorer.SelectedIndex = 0
    End Sub

    Private Sub ButtonCommandViewPlaylists_Click(ByVal sender As Object, ByVal e As Janus.Windows.Ribbon.CommandEventArgs) Handles ButtonCommandViewPlaylists.Click
        Me.TabControlExplorer.SelectedIndex = 1
    End Sub

    Private Sub ButtonCommandViewTickers_Click(ByVal sender As Object, ByVal e As Janus.Windows.Ribbon.CommandEventArgs) Handles ButtonCommandViewTickers.Click
        Me.TabControlExplorer.SelectedIndex = 2
    End Sub

    ''' <summary>
    ''' Creates a group named from the dialog text and asks the server to add it. Errors, including
    ''' server rejections, are shown in a message box.
    ''' </summary>
    Private Sub NewGroup()
        Try
            Dim dlg As New AddGroup

            If dlg.ShowDialog = DialogResult.OK Then
                Dim p As New Server.Group
                p.Name = dlg.txtName.Text
                ' The name is recorded before the server call, so it is set even when AddGroup
                ' throws.
                _lastcreatedgroup = p.Name
                _server.AddGroup(_clientid, p)
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, ccProgramName)
        End Try
    End Sub

    Private Sub ButtonCommandNewGroup_Click(ByVal sender As Object, ByVal e As Janus.Windows.Ribbon.CommandEventArgs) Handles ButtonCommandNewGroup.Click
        NewGroup()
    End Sub

    Private Sub ButtonCommandNewPlayer_Click(ByVal sender As Object, ByVal e As Janus.Windows.Ribbon.CommandEventArgs) Handles ButtonCommandNewPlayer.Click
        AddNewPlayer()
    End Sub

    Private Sub ButtonCommandNewPlaylist_Click(ByVal sender As Object, ByVal e As Janus.Windows.Ribbon.CommandEventArgs) Handles ButtonCommandNewPlaylist.Click
        ' Both ribbon entries for a new playlist create a Normal playlist.
        AddNewPlaylist(Server.PlaylistType.Normal)
    End Sub

    Private Sub ButtonCommandNewVideoAssignment_Click(ByVal sender As Object, ByVal e As Janus.Windows.Ribbon.CommandEventArgs)
        AddNewVideoAssignment()
    End Sub

    Private Sub ButtonCommandNewAudioAssignment_Click(ByVal sender As Object, ByVal e As Janus.Windows.Ribbon.CommandEventArgs)
        AddNewAudioAssignment()
    End Sub

    Private Sub ButtonCommandNewTelevisionAssignment_Click(ByVal sender As Object, ByVal e As Janus.Windows.Ribbon.CommandEventArgs)
        AddNewTelevisionAssignment()
    End Sub

    Private Sub ButtonCommandNewTickerAssignment_Click(ByVal sender As Object, ByVal e As Janus.Windows.Ribbon.CommandEventArgs)
        AddNewTickerAssignment()
    End Sub

    ''' <summary>
    ''' Rebuilds the drop-down list each time it opens. Clear comes first so entries don't pile up
    ''' over repeated openings.
    ''' </summary>
    Private Sub DropDownCommandOpenGroups_DropDownOpening(ByVal sender As Object, ByVal e As Janus.Windows.Ribbon.CommandCancelEventArgs) Handles DropDownCommandOpenGroups.DropDownOpening
        DropDownCommandOpenGroups.Commands.Clear()
        Dim p1 As New Janus.Windows.Ribbon.DropDownCommand
        p1.Text = "1"
        Dim p2 As New Janus.Windows.Ribbon.DropDownCommand
        p2.Text = "1"
        Dim p3 As New Janus.Windows.Ribbon.DropDownCommand
        p3.Text = "1"
        Dim p4 As New Janus.Windows.Ribbon.DropDownCommand
        p4.Text = "1"
        Dim p5 As New Janus.Windows.Ribbon.DropDownCommand
        p5.Text = "1"
        DropDownCommandOpenGroups.Commands.AddRange(New Janus.Windows.Ribbon.CommandBase() {p1, p2, p3, p4, p5})

    End Sub

    Private Sub DropDownCommandNewGroup_Click(ByVal sender As Object, ByVal e As Janus.Windows.Ribbon.CommandEventArgs) Handles DropDownCommandNewGroup.Click
        NewGroup()
    End Sub

    Private Sub DropDownCommandNewPlayer_Click(ByVal sender As Object, ByVal e As Janus.Windows.Ribbon.CommandEventArgs) Handles DropDownCommandNewPlayer.Click
        AddNewPlayer()
    End Sub

    Private Sub DropDownCommandNewPlaylist_Click(ByVal sender As Object, ByVal e As Janus.Windows.Ribbon.CommandEventArgs) Handles DropDownCommandNewPlaylist.Click
        AddNewPlaylist(Server.PlaylistType.Normal)
    End Sub

    ''' <summary>
    ''' The generic New Assignment drop-down creates a video assignment.
    ''' </summary>
    Private Sub DropDownCommandNewAssignment_Click(ByVal sender As Object, ByVal e As Janus.Windows.Ribbon.CommandEventArgs) Handles DropDownCommandNewAssignment.Click
        AddNewVideoAssignment()
    End Sub


#End Region

#Region "Form Events"

    Private Sub TabControlExplorer_Deselected(ByVal sender As Object, ByVal e As System.Windows.Forms.TabControlEventArgs) Handles TabControlExplorer.Deselected
    End Sub

    Private Sub TabControlExplorer_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControlExplorer.GotFocus
    End Sub

    Private Sub TabControlExplorer_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControlExplorer.LostFocus
    End Sub

    Private Sub TabControlExplorer_Selected(ByVal sender As Object, ByVal e As System.Windows.Forms.TabControlEventArgs) Handles TabControlExplorer.Selected
    End Sub

    Private Sub tvPlayers_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles tvPlayers.Enter
        ' Open is enabled only while `_running` is true and the tree has a selected node. Leaving
        ' the tree turns it off again.
        DropDownCommandOpen.Enabled = (_running And tvPlayers.SelectedNode IsNot Nothing)
    End Sub

    Private Sub tvPlayers_AfterSelect(ByVal sender As Object, ByVal e As TreeViewEventArgs) Handles tvPlayers.AfterSelect
        DropDownCommandOpen.Enabled = (_running And tvPlayers.SelectedNode IsNot Nothing)
    End Sub

    Private Sub tvPlayers_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles tvPlayers.Leave
        DropDownCommandOpen.Enabled = False
    End Sub

    Private Sub tvPlaylists_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles tvPlaylists.Enter
        DropDownCommandOpen.Enabled = (_running And tvPlaylists.SelectedNode IsNot Nothing)
    End Sub

    Private Sub tvPlaylists_AfterSelect(ByVal sender As Object, ByVal e As TreeViewEventArgs) Handles tvPlaylists.AfterSelect
        DropDownCommandOpen.Enabled = (_running And tvPlaylists.SelectedNode IsNot Nothing)
    End Sub

    Private Sub tvPlaylists_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles tvPlaylists.Leave
        DropDownCommandOpen.Enabled = False
    End Sub

    ''' <summary>
    ''' Walks the active-control chain through the two split containers to find which tree has
    ''' focus. Only the players and playlists trees are handled, and nothing opens when focus is
    ''' elsewhere.
    ''' </summary>
    Private Sub DropDownCommandOpen_Click(ByVal sender As Object, ByVal e As Janus.Windows.Ribbon.CommandEventArgs) Handles DropDownCommandOpen.Click
        If SplitContainerMain.ActiveControl.Name = SplitContainerTop.Name Then
            If SplitContainerTop.ActiveControl.Name = tvPlayers.Name Then
                If tvPlayers.SelectedNode IsNot Nothing Then OpenPlayersTreeNode()
            ElseIf SplitContainerTop.ActiveControl.Name = tvPlaylists.Name Then
                If tvPlaylists.SelectedNode IsNot Nothing Then OpenPlaylistsTreeNode()
            End If
        End If
    End Sub

    Private Sub DropDownCommandClose_Click(ByVal sender As Object, ByVal e As Janus.Windows.Ribbon.CommandEventArgs) Handles DropDownCommandClose.Click
        CloseSelectedTab()
    End Sub

    Private Sub DropDownCommandSave_Click(ByVal sender As Object, ByVal e As Janus.Windows.Ribbon.CommandEventArgs) Handles DropDownCommandSave.Click
        ControlMainSaveSelectedTab()
    End Sub

    ''' <summary>
    ''' The quick-access Save shares its action with the Save drop-down.
    ''' </summary>
    Private Sub QATBSave_Click(ByVal sender As Object, ByVal e As Janus.Windows.Ribbon.CommandEventArgs) Handles QATBSave.Click
        ControlMainSaveSelectedTab()
    End Sub


#End Region

#Region "Tickers"

    ''' <summary>
    ''' New is always available. Open and Delete need both a selected node and a node under the
    ''' mouse, so right-clicking empty space disables them.
    ''' </summary>
    Private Sub ContextMenuTickers_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuTickers.Opening
        Dim n As TreeNode = tvTickers.SelectedNode
        Dim enable As Boolean = False

        If n IsNot Nothing Then
            ' Cursor.Position is in screen coordinates. GetNodeAt needs client coordinates of the
            ' tree.
            Dim pt As Point = tvTickers.PointToClient(New Point(Cursor.Position.X, Cursor.Position.Y))
            enable = tvTickers.GetNodeAt(pt) IsNot Nothing
        End If

        ToolStripTickersNewticker.Enabled = True
        ToolStripTickersOpen.Enabled = enable
        ToolStripTickersDelete.Enabled = enable
    End Sub

    Private Sub ToolStripTickersNewTicker_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripTickersNewticker.Click
        AddNewTicker()
    End Sub

    Private Sub ToolStripTickersOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripTickersOpen.Click
        OpenTickersTreeNode()
    End Sub

    Private Sub ToolStripTickersDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripTickersDelete.Click
        DeleteCurrentTicker()
    End Sub

    ''' <summary>
    ''' Deletes the ticker in the selected node's Tag after confirmation. Nodes without a Tag are
    ''' ignored.
    ''' </summary>
    Private Sub DeleteCurrentTicker()
        Dim n As TreeNode = tvTickers.SelectedNode

        If n IsNot Nothing Then
            If n.Tag IsNot Nothing Then
                Dim p As Server.Ticker = n.Tag
                ' OkCancel (1) plus AbortRetryIgnore (2) gives style value 3, the Yes/No/Cancel
                ' button set. %1 and %2 are filled by text replacement.
                Dim rc As MsgBoxResult = MsgBox("Are you sure to delete %1 %2?".Replace("%1", "ticker").Replace("%2", p.Name), MsgBoxStyle.OkCancel + MsgBoxStyle.AbortRetryIgnore + MsgBoxStyle.Question, ccProgramName)
                ' Only a Yes answer deletes. No and Cancel both leave the ticker in place.
                If rc <> MsgBoxResult.Cancel AndAlso rc = MsgBoxResult.Yes Then
                    _server.DeleteTicker(_clientid, p)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds a new ticker with fixed defaults and only the name taken from the dialog, then sends
    ''' it to the server. The other fields are edited later when the ticker is opened.
    ''' </summary>
    Private Sub AddNewTicker()
        Try
            Dim dlg As New AddTicker

            If dlg.ShowDialog = DialogResult.OK Then
                Dim p As New Server.Ticker
                p.Name = dlg.txtName.Text
                p.Description = ""
                p.Mode = Server.TickerMode.USB
                p.Text = "Enter your text here"
                p.BackColor = Color.DarkGray
                p.FontColor = Color.White
                p.Font = "Arial"
                p.Location = Server.TickerLocation.Bottom
                p.Size = 40
                p.Speed = 30
                p.Direction = Server.TickerDirection.LeftToRight
                p.Database = ""
                p.DataObject = ""
                p.DataField = ""
                p.RecordSeparator = " * "
                p.RefreshRate = 60
                _lastcreatedticker = p.Name
                _server.AddTicker(_clientid, p)
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, ccProgramName)
        End Try
    End Sub

    Private Sub tvTickers_AfterSelect(ByVal sender As Object, ByVal e As TreeViewEventArgs) Handles tvTickers.AfterSelect
        DropDownCommandOpen.Enabled = (_running And tvTickers.SelectedNode IsNot Nothing)
    End Sub

    Private Sub tvTickers_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tvTickers.DoubleClick
        OpenTickersTreeNode()
    End Sub

    Private Sub tvTickers_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles tvTickers.Enter
        DropDownCommandOpen.Enabled = (_running And tvTickers.SelectedNode IsNot Nothing)
    End Sub

    Private Sub tvTickers_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles tvTickers.Leave
        DropDownCommandOpen.Enabled = False
    End Sub

    Private Sub tvTickers_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tvTickers.MouseClick
        If e.Button = System.Windows.Forms.MouseButtons.Right Then
            ' Right-click moves the selection to the node under the mouse, so context-menu actions
            ' target it. Clicking empty space selects Nothing.
            tvTickers.SelectedNode = tvTickers.GetNodeAt(tvTickers.PointToClient(Cursor.Position))
        End If
    End Sub

#End Region

#Region "Players"

    ''' <summary>
    ''' The players tree can hold non-player nodes. The folder sync runs only when the selected
    ''' node's Tag is a Server.Player, passing its name.
    ''' </summary>
    Private Sub ToolStripMenuItemSynchronizeFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemSynchronizeFolder.Click
        Dim n As TreeNode = tvPlayers.SelectedNode

        If n IsNot Nothing Then
            If n.Tag IsNot Nothing Then
                If TypeOf n.Tag Is Server.Player Then
                    Dim p As Server.Player = n.Tag
                    SynchronizeFolder(p.Name)
                End If
            End If
        End If
    End Sub

    Private Sub ToolStripMenuItemPlayersStartViewer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemPlayersStartViewer.Click
        Dim n As TreeNode = tvPlayers.SelectedNode

        If n IsNot Nothing Then
            If n.Tag IsNot Nothing Then
                If TypeOf n.Tag Is Server.Player Then
                    Dim p As Server.Player = n.Tag
                    StartViewer(p.Name)
                End If
            End If
        End If
    End Sub

    Private Sub ToolStripMenuItemPlayersStopViewer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemPlayersStopViewer.Click
        Dim n As TreeNode = tvPlayers.SelectedNode

        If n IsNot Nothing Then
            If n.Tag IsNot Nothing Then
                If TypeOf n.Tag Is Server.Player Then
                    Dim p As Server.Player = n.Tag
                    StopViewer(p.Name)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Logs the request to the output window before calling the server, so the attempt is recorded
    ''' even if the call fails.
    ''' </summary>
    Public Sub StartViewer(ByVal name As String)
        Try
            OutputWindowApplication.Add("Request to start viewer of player " & name & ". ")
            _server.StartViewer(_clientid, name)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, ccProgramName)
        End Try
    End Sub

    Public Sub StopViewer(ByVal name As String)
        Try
            OutputWindowApplication.Add("Request to stop viewer of player " & name & ". ")
            _server.StopViewer(_clientid, name)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, ccProgramName)
        End Try
    End Sub

    ''' <summary>
    ''' Clears thumbnails of players that have stopped reporting, both in the panel and in any open
    ''' player tab. Restarting the timer in Finally schedules the next pass even after an error.
    ''' </summary>
    Private Sub _tmrThumbnails_Elapsed(ByVal sender As System.Object, ByVal e As System.Timers.ElapsedEventArgs) Handles _tmrThumbnails.Elapsed
        Try
            If _playerThumbnails IsNot Nothing Then
                For Each thumb As clsThumbnailInfo In _playerThumbnails
                    Dim d As Date
                    d = thumb.LastUpdated
                    ' A thumbnail is stale once the send interval plus the dead-after time has
                    ' passed since its last update. With 30 and 60, a thumbnail updated at
                    ' 12:00:00 UTC is cleared on the first pass at or after 12:01:30.
                    d = thumb.LastUpdated.AddSeconds(_PlayerSendThumbnailsInterval + _PlayerDeadAfter)
                    If d <= Date.UtcNow Then
                        ' Entries are keyed by the player's DBID as text.
                        If _playerThumbnails.Contains(CStr(thumb.DBID)) Then _playerThumbnails.Remove(CStr(thumb.DBID))
                        If FlowLayoutPanel1 IsNot Nothing Then
                            ' Errors in the panel update are swallowed so they don't stop the tab
                            ' update that follows.
                            Try
                                For Each c As PlayerThumbnail In FlowLayoutPanel1.Controls
                                    If c.Tag = thumb.DBID Then
                                        c.Thumbnail = Nothing
                                        Exit For
                                    End If
                                Next
                            Catch
                            End Try
                        End If

                        If TabControlMain IsNot Nothing Then
                            Try
                                ' Only PlayerTab pages are checked. The first tab showing the same
                                ' DBID gets its thumbnail cleared.
                                For Each c As TabPage In TabControlMain.TabPages
                                    If TypeOf c Is PlayerTab Then
                                        Dim pt As PlayerTab = CType(c, PlayerTab)
                                        If pt.Player.DBID = thumb.DBID Then
                                            pt.Thumbnail = Nothing
                                            Exit For
                                        End If
                                    End If
                                Next
                            Catch
                            End Try
                        End If

                    End If
                Next
            End If
        Catch ex As Exception
        Finally
            _tmrThumbnails.Start()
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' The Delete key goes to the delete routine only when a node is selected.
    ''' </summary>
    Private Sub tvPlaylists_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tvPlaylists.KeyDown
        If e.KeyCode = Keys.Delete Then
            If tvPlaylists.SelectedNode IsNot Nothing Then DeleteCurrentPlaylist()
        End If

    End Sub

    Private Sub tvPlayers_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tvPlayers.KeyDown
        If e.KeyCode = Keys.Delete Then
            If tvPlayers.SelectedNode IsNot Nothing Then DeleteCurrentPlayer()
        End If

    End Sub

    Private Sub tvTickers_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tvTickers.KeyDown
        If e.KeyCode = Keys.Delete Then
            If tvTickers.SelectedNode IsNot Nothing Then DeleteCurrentTicker()
        End If
    End Sub

    Private Sub frmMain_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Keeps the last state other than Minimized.
        If Me.WindowState <> FormWindowState.Minimized Then _LastWindowState = Me.WindowState
    End Sub

    Private Sub ButtonCommandNewTicker_Click(ByVal sender As Object, ByVal e As Janus.Windows.Ribbon.CommandEventArgs) Handles ButtonCommandNewTicker.Click
        AddNewTicker()
    End Sub

    ''' <summary>
    ''' Copies the non-empty entries of `_players` into a new collection for the usage dialog. The
    ''' loop runs from 1 to Count because Collection items are indexed from 1.
    ''' </summary>
    Private Sub ButtonCommandUsage_Click(ByVal sender As Object, ByVal e As Janus.Windows.Ribbon.CommandEventArgs) Handles ButtonCommandUsage.Click
        Dim col As Collection = New Collection
        Dim f As New frmUsage
        f.ParentObject = Me
        f.Server = _server

        For a As Integer = 1 To _players.Count
            Dim p As Server.Player = _players(a)
            If p IsNot Nothing Then
                col.Add(p)
            End If
        Next
        f.Players = col
        f.ShowDialog()

    End Sub

End Class
