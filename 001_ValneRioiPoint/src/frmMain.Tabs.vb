' Manages the main form's document tabs and the player, playlist and ticker trees that open them.
' A tree selection or context-menu command resolves the selected node's Tag to a server object. A
' matching Open…Info method then either reactivates the existing tab whose DBID matches or builds
' a new tab filled with data fetched from _server for _clientid. Tab selection, closing, saving
' and close-all-but switch on the concrete tab type (PlayerTab, GroupTab, PlaylistTab, TickerTab,
' TickerTabNoPreview), since each type has its own Modified and Save. Player selection also keeps
' the logging tabs in TabControlOutputs in step by matching OutputWindow.PlayerID to the player's
' DBID.
Imports System.Runtime.InteropServices
Imports ValneRio.IPoint.Server
Imports AxWMPLib
Imports System.Collections.ObjectModel

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reloads the assignment list of every open PlayerTab from the server, passing the tab's
    ''' player DBID and False. Tabs of other types are left untouched, and the event arguments are
    ''' not used to narrow which tabs are refreshed.
    ''' </summary>
    Private Sub DeleteAssignment(ByVal o As Object, ByVal e As EventArgs)
        Dim ae As AssignmentEventArgs = e

        For Each page As TabPage In TabControlMain.TabPages
            If TypeOf (page) Is PlayerTab Then
                Dim pt As PlayerTab = DirectCast(page, PlayerTab)

                pt.Assignments = _server.Assignments(_clientid, pt.Player.DBID, False)
            End If
        Next
    End Sub

    Private Sub ToolStripPlayersNewGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripPlayersNewGroup.Click
        NewGroup()
    End Sub

    Private Sub ToolStripPlayerNewPlayer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripPlayerNewPlayer.Click
        AddNewPlayer()
    End Sub

    Private Sub ToolStripPlayersOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripPlayersOpen.Click
        OpenPlayersTreeNode()
    End Sub

    Private Sub ToolStripMenuItemPlayersLogging_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemPlayersLogging.Click
        OpenPlayerLogging()
    End Sub

    Private Sub ToolStripPlayersDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripPlayersDelete.Click
        DeleteCurrentPlayer()
    End Sub

    ''' <summary>
    ''' Deletes the player or group attached to the selected tree node after confirmation. It
    ''' returns quietly when nothing is selected or the node has no Tag, and does nothing for a Tag
    ''' of any other type.
    ''' </summary>
    Private Sub DeleteCurrentPlayer()
        Dim selectednode As TreeNode
        selectednode = tvPlayers.SelectedNode

        If selectednode Is Nothing Then Exit Sub
        If selectednode.Tag Is Nothing Then Exit Sub

        If TypeOf selectednode.Tag Is Server.Player Then
            Dim p As Server.Player = selectednode.Tag
            Dim result As MsgBoxResult
            ' Question Or AbortRetryIgnore (2) Or OkCancel (1) combines to button style 3, which
            ' is YesNoCancel. The dialog therefore offers Yes, No and Cancel, and only Yes
            ' deletes. The %1 and %2 placeholders are filled by plain string replacement, so a
            ' player named "Lobby" gives "Are you sure to delete player Lobby?".
            result = MsgBox("Are you sure to delete %1 %2?".Replace("%1", "player").Replace("%2", p.Name), MsgBoxStyle.Question Or MsgBoxStyle.AbortRetryIgnore Or MsgBoxStyle.OkCancel, ccProgramName)
            If result = vbCancel Then Exit Sub
            ' A No answer falls through without deleting anything, which has the same effect as
            ' Cancel.
            If result = MsgBoxResult.Yes Then
                'Delete the player
                _server.DeletePlayer(_clientid, p)
            End If


        ElseIf TypeOf selectednode.Tag Is Server.Group Then
            Dim g As Server.Group = selectednode.Tag
            Dim result As MsgBoxResult
            ' Uses the same Yes/No/Cancel dialog as the player branch, with "group" and the group
            ' name substituted into the text.
            result = MsgBox("Are you sure to delete %1 %2?".Replace("%1", "group").Replace("%2", g.Name), MsgBoxStyle.Question Or MsgBoxStyle.AbortRetryIgnore Or MsgBoxStyle.OkCancel, ccProgramName)
            If result = vbCancel Then Exit Sub
            If result = MsgBoxResult.Yes Then
                'Delete the group
                _server.DeleteGroup(_clientid, g)
            End If

        End If
    End Sub

    ''' <summary>
    ''' Shared by the Open menu item and a double-click on the tree. It dispatches on the Tag's
    ''' type, so a node tagged with anything other than a Player or Group opens nothing.
    ''' </summary>
    Private Sub OpenPlayersTreeNode()

        Dim selectednode As TreeNode
        selectednode = tvPlayers.SelectedNode

        If selectednode Is Nothing Then Exit Sub
        If selectednode.Tag Is Nothing Then Exit Sub

        If TypeOf selectednode.Tag Is Server.Player Then
            Dim p As Server.Player = selectednode.Tag
            OpenPlayerInfo(p)
        ElseIf TypeOf selectednode.Tag Is Server.Group Then
            Dim g As Server.Group = selectednode.Tag
            OpenGroupInfo(g)
        End If
    End Sub

    ''' <summary>
    ''' Looks a player up by name in _players while holding its lock. Indexing runs from 1 to Count,
    ''' so _players is read as a one-based collection. The loop does not stop at the first hit, so
    ''' each player whose name matches gets its tab opened or activated.
    ''' </summary>
    Public Sub OpenPlayerInfo(ByVal name As String)
        SyncLock _players
            For i As Integer = 1 To _players.Count
                Dim p As Player
                p = _players.Item(i)
                If p.Name = name Then
                    OpenPlayerInfo(p)
                End If
            Next
        End SyncLock
    End Sub

    ''' <summary>
    ''' Opens at most one tab per player, keyed by DBID rather than by name. If a PlayerTab with the
    ''' same DBID already exists it is only selected, and no data is refetched for it.
    ''' </summary>
    Private Sub OpenPlayerInfo(ByVal player As Server.Player)

        Dim t As TabControl.TabPageCollection = TabControlMain.TabPages
        Dim found As Boolean = False

        For Each page As TabPage In TabControlMain.TabPages
            If TypeOf (page) Is PlayerTab Then
                ' we found a tab for the player, just activate it
                If (DirectCast(page, PlayerTab)).Player.DBID = player.DBID Then
                    TabControlMain.SelectedTab = page
                    found = True
                    Exit For
                End If
            End If
        Next

        If Not found Then
            Dim tp As New PlayerTab

            tp.Server = _server
            tp.ParentObject = Me
            tp.Player = player
            tp.Playlists = _server.Playlists(_clientid)
            tp.Tickers = _server.Tickers(_clientid)
            ' Assignments are matched to the player by Name, not DBID, so this tab sees only
            ' assignments whose Player field equals the current name exactly.
            Dim selectedassignments As New Collection
            For Each assignment As Server.Assignment In _server.Assignments(_clientid)
                If assignment.Player = player.Name Then
                    selectedassignments.Add(assignment)
                End If
            Next
            tp.Assignments = selectedassignments

            ' The thumbnail and alive-timestamp caches are keyed by the DBID converted to a
            ' string. Each one is copied onto the tab only when an entry exists, so a player with
            ' no cached data opens with those properties left unset.
            If _playerThumbnails.Contains(player.DBID) Then
                Dim thumbnailinfo As clsThumbnailInfo
                thumbnailinfo = CType(_playerThumbnails(CStr(player.DBID)), clsThumbnailInfo)
                tp.Thumbnail = thumbnailinfo.Image
            End If

            If _playerAliveTimestamps.Contains(player.DBID) Then
                tp.AliveTimestamp = _playerAliveTimestamps(CStr(player.DBID))
            End If

            ' The tab takes its size factor from the form-level player size setting when it is
            ' created.
            tp.SizeFactor = _ToolStripMenuItemPlayerSize

            ' The tab is added before it is selected. Selecting it raises TabControlMain_Selected,
            ' which shows its properties and syncs the logging tab.
            TabControlMain.TabPages.Add(tp)
            TabControlMain.SelectedTab = tp
        End If
    End Sub

    ''' <summary>
    ''' Finds the first player with this name and shows its logging output tab, creating one if none
    ''' exists. An unknown name does nothing.
    ''' </summary>
    Public Sub OpenPlayerLogging(ByVal name As String)
        Dim found As Boolean = False
        Dim p As Player = Nothing
        SyncLock _players
            For i As Integer = 1 To _players.Count
                Dim candidate As Player = _players.Item(i)
                If candidate.Name = name Then
                    p = candidate
                    Exit For
                End If
            Next
        End SyncLock
        ' see if a tab for this player already exists
        If p IsNot Nothing Then
            ' An existing logging tab is recognised by any OutputWindow control on it whose
            ' PlayerID equals the player's DBID. Exit For leaves only the inner loop over
            ' controls, so the outer loop goes on through the remaining tabs with found already
            ' True.
            For Each c As TabPage In TabControlOutputs.TabPages
                For Each wnd As Control In c.Controls
                    If TypeOf (wnd) Is OutputWindow Then
                        If (DirectCast(wnd, OutputWindow)).PlayerID = p.DBID Then
                            TabControlOutputs.SelectedTab = c
                            found = True
                            Exit For
                        End If
                    End If
                Next
            Next

            If Not found Then
                ' create and select a new tab
                Dim tpg As New TabPage(p.Name)
                Dim o As New OutputWindow
                o.OutputType = OutputWindow.LoggingType.Player
                o.PlayerID = p.DBID
                o.Location = New Point(3, 3)
                o.Dock = DockStyle.Fill
                tpg.Controls.Add(o)
                TabControlOutputs.TabPages.Add(tpg)
                TabControlOutputs.SelectedTab = tpg
            End If
        End If
    End Sub

    ''' <summary>
    ''' The logging menu applies only to player nodes. A group or untagged node returns without
    ''' opening anything, which matches the context menu disabling logging for groups.
    ''' </summary>
    Private Sub OpenPlayerLogging()
        Dim selectednode As TreeNode
        selectednode = tvPlayers.SelectedNode
        If selectednode Is Nothing Then Exit Sub
        If selectednode.Tag Is Nothing Then Exit Sub

        If TypeOf selectednode.Tag Is Server.Player Then
            Dim p As Server.Player = selectednode.Tag
            OpenPlayerLogging(p.Name)
        End If
    End Sub

    ''' <summary>
    ''' Selects the player's existing logging tab when one exists but never creates one, unlike
    ''' OpenPlayerLogging. It is called whenever a PlayerTab becomes the selected main tab, so the
    ''' output area follows the active player.
    ''' </summary>
    Public Sub PlayerSelected(ByVal name As String)
        Dim p As Player = Nothing
        SyncLock _players
            For i As Integer = 1 To _players.Count
                Dim candidate As Player = _players.Item(i)
                If candidate.Name = name Then
                    p = candidate
                    Exit For
                End If
            Next
        End SyncLock
        ' see if a tab for this player already exists
        If p IsNot Nothing Then
            For Each c As TabPage In TabControlOutputs.TabPages
                For Each wnd As Control In c.Controls
                    If TypeOf (wnd) Is OutputWindow Then
                        If (DirectCast(wnd, OutputWindow)).PlayerID = p.DBID Then
                            TabControlOutputs.SelectedTab = c
                            Exit For
                        End If
                    End If
                Next
            Next
        End If
    End Sub

    ''' <summary>
    ''' Works like OpenPlayerInfo for groups: a tab is reused by DBID, otherwise a new GroupTab is
    ''' loaded with all players and the group's current members from the server.
    ''' </summary>
    Private Sub OpenGroupInfo(ByVal Group As Server.Group)

        Dim t As TabControl.TabPageCollection = TabControlMain.TabPages
        Dim found As Boolean = False

        For Each page As TabPage In TabControlMain.TabPages
            If TypeOf (page) Is GroupTab Then
                ' we found a tab for the Group, just activate it
                If (DirectCast(page, GroupTab)).Group.DBID = Group.DBID Then
                    TabControlMain.SelectedTab = page
                    found = True
                    Exit For
                End If
            End If
        Next

        If Not found Then
            Dim tp As New GroupTab

            tp.Server = _server
            tp.ParentObject = Me
            tp.Group = Group
            tp.Players = _server.Players(_clientid)
            tp.SelectedPlayers = _server.GroupPlayers(_clientid, Group.DBID)
            tp.Playlists = _server.Playlists(_clientid)
            tp.Tickers = _server.Tickers(_clientid)
            ' Assignments belong to the group when their Group field equals the group's name, so a
            ' renamed group matches only assignments stored under the new name.
            Dim selectedAssignments As New Collection
            For Each Assignment As Server.Assignment In _server.Assignments(_clientid)
                If Assignment.Group = Group.Name Then
                    selectedAssignments.Add(Assignment)
                End If
            Next
            tp.Assignments = selectedAssignments

            TabControlMain.TabPages.Add(tp)
            TabControlMain.SelectedTab = tp
        End If
    End Sub

    ''' <summary>
    ''' Clicking a tab that is already selected raises no Selected event. Calling the handler
    ''' directly refreshes the property grid and context menu anyway, and the handler reads neither
    ''' of its arguments, so Nothing is passed for both.
    ''' </summary>
    Private Sub TabControlMain_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControlMain.Click
        TabControlMain_Selected(Nothing, Nothing)

    End Sub

    ''' <summary>
    ''' On a right click this selects the tab under the pointer, so the context menu that opens next
    ''' acts on that tab rather than the previously active one.
    ''' </summary>
    Private Sub TabControlMain_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TabControlMain.MouseDown

        If e.Button = Windows.Forms.MouseButtons.Right Then

            For i As Integer = 0 To TabControlMain.TabPages.Count - 1
                Dim tabrect As Rectangle = TabControlMain.GetTabRect(i)

                ' Both rectangle edges are included, so a click exactly on a tab's right or bottom
                ' border still counts as inside that tab. The first tab that matches wins.
                If tabrect.Left <= e.X And e.X <= tabrect.Left + tabrect.Width _
                    AndAlso tabrect.Top <= e.Y And e.Y <= tabrect.Top + tabrect.Height Then
                    TabControlMain.SelectedTab = TabControlMain.TabPages(i)
                    Exit Sub
                End If

            Next

        End If

    End Sub

    ''' <summary>
    ''' Each known tab type shows its own properties and enables Close. Only PlayerTab also brings
    ''' its player's logging tab forward.
    ''' </summary>
    Private Sub TabControlMain_Selected(ByVal sender As Object, ByVal e As System.Windows.Forms.TabControlEventArgs) Handles TabControlMain.Selected

        If TypeOf TabControlMain.SelectedTab Is PlayerTab Then
            Dim tp As PlayerTab
            tp = TabControlMain.SelectedTab
            tp.ShowProperties()
            ContextMenuStripMainClose.Enabled = True
            TabControlMain.ContextMenuStrip = ContextMenuStripMain

            PlayerSelected(tp.Player.Name)

        ElseIf TypeOf TabControlMain.SelectedTab Is GroupTab Then
            Dim tp As GroupTab
            tp = TabControlMain.SelectedTab
            tp.ShowProperties()
            ContextMenuStripMainClose.Enabled = True
            TabControlMain.ContextMenuStrip = ContextMenuStripMain
        ElseIf TypeOf TabControlMain.SelectedTab Is PlaylistTab Then
            Dim tp As PlaylistTab
            tp = TabControlMain.SelectedTab
            tp.ShowProperties()
            ContextMenuStripMainClose.Enabled = True
            TabControlMain.ContextMenuStrip = ContextMenuStripMain
        ElseIf TypeOf TabControlMain.SelectedTab Is TickerTab Then
            Dim tp As TickerTab
            tp = TabControlMain.SelectedTab
            tp.ShowProperties()
            ContextMenuStripMainClose.Enabled = True
            TabControlMain.ContextMenuStrip = ContextMenuStripMain
        ElseIf TypeOf TabControlMain.SelectedTab Is TickerTabNoPreview Then
            Dim tp As TickerTabNoPreview
            tp = TabControlMain.SelectedTab
            tp.ShowProperties()
            ContextMenuStripMainClose.Enabled = True
            TabControlMain.ContextMenuStrip = ContextMenuStripMain
        Else
            ' no tab selected
            TabControlMain.ContextMenuStrip = ContextMenuStripMain

            ' Clearing the grid first means assigning _serverproperties is always a change of
            ' SelectedObject, even when it was already the object shown.
            PropertyGrid1.SelectedObject = Nothing
            PropertyGrid1.SelectedObject = _serverproperties
            ContextMenuStripMainClose.Enabled = False
            ContextMenuStripMainSave.Enabled = False
        End If
    End Sub

    Private Sub tvPlayers_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tvPlayers.DoubleClick
        OpenPlayersTreeNode()
    End Sub

    ''' <summary>
    ''' Right-clicking selects the node under the pointer before the context menu opens, since the
    ''' menu commands read tvPlayers.SelectedNode. A click on empty space sets the selection to
    ''' whatever GetNodeAt returns there.
    ''' </summary>
    Private Sub tvPlayers_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tvPlayers.MouseClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            tvPlayers.SelectedNode = tvPlayers.GetNodeAt(tvPlayers.PointToClient(Windows.Forms.Cursor.Position))
        End If
    End Sub

    ''' <summary>
    ''' Enables menu items according to the node actually under the pointer. It hit-tests again at
    ''' the cursor, so a selection that remains while the menu is opened over empty space counts as
    ''' no selection.
    ''' </summary>
    Private Sub ContextMenuPlayers_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuPlayers.Opening

        Dim selectednode As TreeNode
        selectednode = tvPlayers.SelectedNode
        Dim isSelected As Boolean = False
        If selectednode IsNot Nothing Then
            Dim p As Point = tvPlayers.PointToClient(New Point(Windows.Forms.Cursor.Position.X, Windows.Forms.Cursor.Position.Y))
            selectednode = tvPlayers.GetNodeAt(p)
            isSelected = (selectednode IsNot Nothing)
        End If

        ' With no node under the pointer, only the two creation commands stay available.
        If Not isSelected Then
            ToolStripPlayersNewGroup.Enabled = True
            ToolStripPlayerNewPlayer.Enabled = True
            ToolStripPlayersOpen.Enabled = False
            ToolStripMenuItemAssignments.Enabled = False
            ToolStripMenuItemPlayersLogging.Enabled = False
            ToolStripMenuItemPlayersSpecialActions.Enabled = False
            ToolStripPlayersDelete.Enabled = False

            Exit Sub
        End If

        ' Group nodes allow opening, assignments and delete, but not logging or special actions.
        ' The special-action sub-items are not touched in this branch.
        If TypeOf selectednode.Tag Is Server.Group Then
            ToolStripPlayersNewGroup.Enabled = True
            ToolStripPlayerNewPlayer.Enabled = True
            ToolStripPlayersOpen.Enabled = True
            ToolStripMenuItemAssignments.Enabled = True
            ToolStripMenuItemPlayersLogging.Enabled = False
            ToolStripMenuItemPlayersSpecialActions.Enabled = False
            ToolStripPlayersDelete.Enabled = True
        ElseIf TypeOf selectednode.Tag Is Server.Player Then
            ToolStripPlayersNewGroup.Enabled = True
            ToolStripPlayerNewPlayer.Enabled = True
            ToolStripPlayersOpen.Enabled = True
            ToolStripMenuItemAssignments.Enabled = True
            ToolStripMenuItemPlayersLogging.Enabled = True
            ToolStripMenuItemPlayersSpecialActions.Enabled = True
            ToolStripMenuItemSynchronizeFolder.Enabled = False
            ToolStripMenuItemPlayersReboot.Enabled = False
            ToolStripMenuItemPlayersStartViewer.Enabled = False
            ToolStripMenuItemPlayersStopViewer.Enabled = False
            ToolStripMenuItemPlayersRestartSoftware.Enabled = False
            ToolStripMenuItemPlayersShutdown.Enabled = False
            ToolStripPlayersDelete.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Refreshes Save and Close-all-but just before the tab context menu is shown. Save is enabled
    ''' only when the active tab reports unsaved changes. Close is set here only for PlayerTab; for
    ''' the other types it keeps the state left by TabControlMain_Selected.
    ''' </summary>
    Private Sub ContextMenuStripMain_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStripMain.Opening
        Dim selectedtab As TabPage

        selectedtab = TabControlMain.SelectedTab

        If selectedtab Is Nothing Then Exit Sub
        If TypeOf selectedtab Is PlayerTab Then
            Dim tp As PlayerTab
            tp = selectedtab
            ContextMenuStripMainSave.Enabled = tp.Modified
            ContextMenuStripMainClose.Enabled = True
            ContextMenuStripMainCloseAllBut.Enabled = True
        ElseIf TypeOf selectedtab Is GroupTab Then
            Dim tp As GroupTab
            tp = selectedtab
            ContextMenuStripMainSave.Enabled = tp.Modified
            ContextMenuStripMainCloseAllBut.Enabled = True
        ElseIf TypeOf selectedtab Is PlaylistTab Then
            Dim tp As PlaylistTab
            tp = selectedtab
            ContextMenuStripMainSave.Enabled = tp.Modified
            ContextMenuStripMainCloseAllBut.Enabled = True
        ElseIf TypeOf selectedtab Is TickerTab Then
            Dim tp As TickerTab
            tp = selectedtab
            ContextMenuStripMainSave.Enabled = tp.Modified
            ContextMenuStripMainCloseAllBut.Enabled = True
        ElseIf TypeOf selectedtab Is TickerTabNoPreview Then
            Dim tp As TickerTabNoPreview
            tp = selectedtab
            ContextMenuStripMainSave.Enabled = tp.Modified
            ContextMenuStripMainCloseAllBut.Enabled = True
        End If
    End Sub

    Private Sub ContextMenuStripMainClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ContextMenuStripMainClose.Click
        CloseSelectedTab()
    End Sub

    ''' <summary>
    ''' Removes the active tab, first offering to save when it reports changes. Tabs of types other
    ''' than the five known ones have modified left at False, so they close without a prompt.
    ''' </summary>
    Private Sub CloseSelectedTab()
        Dim selectedtab As TabPage

        selectedtab = TabControlMain.SelectedTab

        If selectedtab Is Nothing Then Exit Sub

        Dim modified As Boolean = False

        If TypeOf selectedtab Is PlayerTab Then
            modified = (DirectCast(selectedtab, PlayerTab)).Modified
        ElseIf TypeOf selectedtab Is GroupTab Then
            modified = (DirectCast(selectedtab, GroupTab)).Modified
        ElseIf TypeOf selectedtab Is PlaylistTab Then
            modified = (DirectCast(selectedtab, PlaylistTab)).Modified
        ElseIf TypeOf selectedtab Is TickerTab Then
            modified = (DirectCast(selectedtab, TickerTab)).Modified
        ElseIf TypeOf selectedtab Is TickerTabNoPreview Then
            modified = (DirectCast(selectedtab, TickerTabNoPreview)).Modified
        End If

        ' The combined style again gives Yes/No/Cancel. Cancel keeps the tab open, Yes saves and
        ' then closes, and No closes without saving.
        If modified Then
            Dim result As MsgBoxResult
            result = MsgBox("Do you want to save the changes?", MsgBoxStyle.Question Or MsgBoxStyle.AbortRetryIgnore Or MsgBoxStyle.OkCancel, ccProgramName)
            If result = vbCancel Then Exit Sub
            If result = vbYes Then
                ' Saving goes through ControlMainSaveSelectedTab, which works on whichever tab is
                ' selected. It has to run before the Remove below, while selectedtab is still the
                ' selected tab.
                ControlMainSaveSelectedTab()
            End If
        End If
        TabControlMain.TabPages.Remove(selectedtab)
    End Sub

    ''' <summary>
    ''' Closes every tab except the active one, prompting for each tab that has changes.
    ''' </summary>
    Private Sub ContextMenuStripMainCloseAllBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ContextMenuStripMainCloseAllBut.Click
        Dim selectedtab As TabPage

        selectedtab = TabControlMain.SelectedTab
        If selectedtab Is Nothing Then Exit Sub

        ' Iterates over a snapshot in an ArrayList because tabs are removed from
        ' TabControlMain.TabPages inside the loop.
        For Each tabitem As TabPage In New ArrayList(TabControlMain.TabPages)
            If tabitem.Equals(selectedtab) Then Continue For

            Dim modified As Boolean = False
            If TypeOf tabitem Is PlayerTab Then
                Dim tp As PlayerTab
                tp = tabitem
                modified = tp.Modified
            ElseIf TypeOf tabitem Is GroupTab Then
                Dim tp As GroupTab
                tp = tabitem
                modified = tp.Modified
            ElseIf TypeOf tabitem Is PlaylistTab Then
                Dim tp As PlaylistTab
                tp = tabitem
                modified = tp.Modified
            ElseIf TypeOf tabitem Is TickerTab Then
                Dim tp As TickerTab
                tp = tabitem
                modified = tp.Modified
            ElseIf TypeOf tabitem Is TickerTabNoPreview Then
                Dim tp As TickerTabNoPreview
                tp = tabitem
                modified = tp.Modified
            End If

            If modified Then
                Dim result As MsgBoxResult
                result = MsgBox("Do you want to save the changes?", MsgBoxStyle.Question Or MsgBoxStyle.AbortRetryIgnore Or MsgBoxStyle.OkCancel, ccProgramName)

                ' Cancel on any prompt stops the whole operation. Tabs already closed stay closed,
                ' and the current tab and the rest stay open.
                If result = vbCancel Then Exit Sub
                ' Unlike CloseSelectedTab, this saves each tab through its own Save, because the
                ' tab being saved is not the selected one.
                If result = MsgBoxResult.Yes Then

                    If TypeOf tabitem Is PlayerTab Then
                        Dim tp As PlayerTab
                        tp = tabitem
                        tp.Save()
                    ElseIf TypeOf tabitem Is GroupTab Then
                        Dim tp As GroupTab
                        tp = tabitem
                        tp.Save()
                    ElseIf TypeOf tabitem Is PlaylistTab Then
                        Dim tp As PlaylistTab
                        tp = tabitem
                        tp.Save()
                    ElseIf TypeOf tabitem Is TickerTab Then
                        Dim tp As TickerTab
                        tp = tabitem
                        tp.Save()
                    ElseIf TypeOf tabitem Is TickerTabNoPreview Then
                        Dim tp As TickerTabNoPreview
                        tp = tabitem
                        tp.Save()
                    End If
                End If
            End If

            ' Only the five known tab types are removed. A tab page of any other type passes
            ' through the loop and stays open.
            If TypeOf tabitem Is PlayerTab Then
                Dim tp As PlayerTab
                tp = tabitem
                TabControlMain.TabPages.Remove(tp)
            ElseIf TypeOf tabitem Is GroupTab Then
                Dim tp As GroupTab
                tp = tabitem
                TabControlMain.TabPages.Remove(tp)
            ElseIf TypeOf tabitem Is PlaylistTab Then
                Dim tp As PlaylistTab
                tp = tabitem
                TabControlMain.TabPages.Remove(tp)
            ElseIf TypeOf tabitem Is TickerTab Then
                Dim tp As TickerTab
                tp = tabitem
                TabControlMain.TabPages.Remove(tp)
            ElseIf TypeOf tabitem Is TickerTabNoPreview Then
                Dim tp As TickerTabNoPreview
                tp = tabitem
                TabControlMain.TabPages.Remove(tp)
            End If
        Next
    End Sub

    Private Sub ContextMenuStripMainSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ContextMenuStripMainSave.Click
        ControlMainSaveSelectedTab()
    End Sub

    ''' <summary>
    ''' Saves the active tab through its type-specific Save. It is public and also used by
    ''' CloseSelectedTab, and it does nothing when no tab or an unknown tab type is selected.
    ''' </summary>
    Public Sub ControlMainSaveSelectedTab()
        Dim selectedtab As TabPage

        selectedtab = TabControlMain.SelectedTab

        If selectedtab Is Nothing Then Exit Sub

        If TypeOf selectedtab Is PlayerTab Then
            Dim tp As PlayerTab
            tp = selectedtab
            tp.Save()
        ElseIf TypeOf selectedtab Is GroupTab Then
            Dim tp As GroupTab
            tp = selectedtab
            tp.Save()
        ElseIf TypeOf selectedtab Is PlaylistTab Then
            Dim tp As PlaylistTab
            tp = selectedtab
            tp.Save()
        ElseIf TypeOf selectedtab Is TickerTab Then
            Dim tp As TickerTab
            tp = selectedtab
            tp.Save()
        ElseIf TypeOf selectedtab Is TickerTabNoPreview Then
            Dim tp As TickerTabNoPreview
            tp = selectedtab
            tp.Save()
        End If
    End Sub

    Private Sub tvPlaylists_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tvPlaylists.DoubleClick
        OpenPlaylistsTreeNode()
    End Sub

    ''' <summary>
    ''' Selects the node under the pointer on a right click, just as the players tree does.
    ''' </summary>
    Private Sub tvPlaylists_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tvPlaylists.MouseClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            tvPlaylists.SelectedNode = tvPlaylists.GetNodeAt(tvPlaylists.PointToClient(Windows.Forms.Cursor.Position))
        End If
    End Sub

    ''' <summary>
    ''' Only nodes tagged with a Playlist open a tab. Folder or untagged nodes are ignored.
    ''' </summary>
    Private Sub OpenPlaylistsTreeNode()

        Dim selectednode As TreeNode
        selectednode = tvPlaylists.SelectedNode

        If selectednode Is Nothing Then Exit Sub
        If selectednode.Tag Is Nothing Then Exit Sub

        If TypeOf selectednode.Tag Is Server.Playlist Then
            Dim g As Server.Playlist = selectednode.Tag
            OpenPlaylistInfo(g)
        End If
    End Sub

    ''' <summary>
    ''' Reuses an open PlaylistTab with the same DBID, otherwise builds one holding the playlist's
    ''' items fetched from the server with the False flag.
    ''' </summary>
    Private Sub OpenPlaylistInfo(ByVal playlist As Server.Playlist)

        Dim t As TabControl.TabPageCollection = TabControlMain.TabPages
        Dim found As Boolean = False

        For Each page As TabPage In TabControlMain.TabPages
            If TypeOf (page) Is PlaylistTab Then
                ' we found a tab for the playlist, just activate it
                If (DirectCast(page, PlaylistTab)).Playlist.DBID = playlist.DBID Then
                    TabControlMain.SelectedTab = page
                    found = True
                    Exit For
                End If
            End If
        Next

        If Not found Then
            Dim tp As New PlaylistTab

            tp.Server = _server
            tp.ParentObject = Me
            tp.Playlist = playlist

            tp.PlaylistItems = _server.PlaylistItems(_clientid, playlist.DBID, False)
            TabControlMain.TabPages.Add(tp)
            TabControlMain.SelectedTab = tp
        End If
    End Sub

    ''' <summary>
    ''' Opens the ticker attached to the selected node. Untagged nodes and nodes tagged with
    ''' anything other than a Ticker are ignored.
    ''' </summary>
    Private Sub OpenTickersTreeNode()

        Dim selectednode As TreeNode
        selectednode = tvTickers.SelectedNode

        If selectednode Is Nothing Then Exit Sub
        If selectednode.Tag Is Nothing Then Exit Sub

        If TypeOf selectednode.Tag Is Server.Ticker Then
            Dim g As Server.Ticker = selectednode.Tag
            OpenTickerInfo(g)
        End If
    End Sub

    ''' <summary>
    ''' A ticker is considered open if either a TickerTab or a TickerTabNoPreview has its DBID, so
    ''' switching the preview setting never creates a second tab for the same ticker.
    ''' </summary>
    Private Sub OpenTickerInfo(ByVal Ticker As Server.Ticker)
        Dim PreviewTicker As Boolean = False

        Dim t As TabControl.TabPageCollection = TabControlMain.TabPages
        Dim found As Boolean = False

        For Each page As TabPage In TabControlMain.TabPages
            If TypeOf (page) Is TickerTab Then
                ' we found a tab for the ticker, just activate it
                If (DirectCast(page, TickerTab)).Ticker.DBID = Ticker.DBID Then
                    TabControlMain.SelectedTab = page
                    found = True
                    Exit For
                End If
            ElseIf TypeOf (page) Is TickerTabNoPreview Then
                ' we found a tab for the ticker, just activate it
                If (DirectCast(page, TickerTabNoPreview)).Ticker.DBID = Ticker.DBID Then
                    TabControlMain.SelectedTab = page
                    found = True
                    Exit For
                End If
            End If
        Next

        If Not found Then

            ' Preview is on by default. A missing or empty setting, where Nothing compares equal
            ' to "", and the value "1" all enable it, while any other value such as "0" opens the
            ' lighter tab without preview. The setting is read only when a new tab has to be
            ' created.
            Dim PreviewSetting As String = GetConfigFileSetting(_configfile, "PreviewTicker")
            If PreviewSetting = Nothing Or PreviewSetting = "" Or PreviewSetting = "1" Then PreviewTicker = True

            If PreviewTicker Then
                Dim tp As New TickerTab

                tp.Server = _server
                tp.ParentObject = Me
                tp.Ticker = Ticker

                TabControlMain.TabPages.Add(tp)
                TabControlMain.SelectedTab = tp
                ' The preview is requested only after the tab has been added and selected. The tab
                ' without preview never calls GetPreview.
                tp.GetPreview()
            Else
                Dim tpnopreview As New TickerTabNoPreview
                tpnopreview.Server = _server
                tpnopreview.ParentObject = Me
                tpnopreview.Ticker = Ticker
                TabControlMain.TabPages.Add(tpnopreview)
                TabControlMain.SelectedTab = tpnopreview
            End If

        End If
    End Sub
End Class
