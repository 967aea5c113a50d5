' Receives change notifications from the scheduling server and mirrors them into the main form of
' the scheduler UI. Notifications takes a batch as an ArrayList. For each item it picks a handler
' by the item's runtime type and, where present, its Add/Change/Delete action, and it pumps the
' message loop between items. The player, group, playlist and ticker handlers first look for a
' tree node keyed by the item's DBID, and they pass the item to one of the form's *Thread methods
' only when that lookup fits the action. Other handlers write into shared form state: the _players
' list, the _playerThumbnails and _playerAliveTimestamps collections, the output windows, the
' thumbnail panel and the player tabs, so Main must be assigned before notifications have any
' visible effect.
Imports Interfaces
Imports System.IO
Imports System.Runtime.Serialization
Imports System.Runtime.Serialization.Formatters.Binary

''' <summary>
''' The IPoint scheduler application, derived from the SchedulerApplication class
''' </summary>
''' <remarks></remarks>
<System.Serializable()>
Public Class Hoster
    Inherits IPoint.SchedulerApplication

    'Fields
    Private _Name As String = Environment.MachineName 'Scheduler name
    ''' <summary>
    ''' The form that the handlers write into. While it is Nothing, most handlers return without
    ''' effect; PlayerSignalReceived instead lets the call fail and logs the exception.
    ''' </summary>
    Public Main As frmMain 'IPointScheduler main form

    ''' <summary>
    ''' Dispatches a batch in list order. Matching uses the item's exact runtime type, so a subclass
    ''' of a notification type falls through every Case and is ignored. An action value with no
    ''' Case, for example Changed on a group-player item, is ignored the same way. A Nothing or
    ''' empty list does nothing.
    ''' </summary>
    Public Sub Notifications(ByVal al As ArrayList)
        ' One Try covers the whole loop. The first item whose handler throws ends the batch with a
        ' message box, and this includes a Nothing item, whose GetType call fails. The items after
        ' it are never dispatched.
        Try
            If al IsNot Nothing Then 'probably not needed
                If al.Count > 0 Then
                    For i = 0 To al.Count - 1
                        Select Case al.Item(i).GetType()
                            Case GetType(Notifications.tAssignment)
                                With DirectCast(al.Item(i), Notifications.tAssignment)
                                    Select Case .Action
                                        Case IPoint.Notifications.EventAction.Added
                                            Me.AssignmentAdded(.Assignment)
                                        Case IPoint.Notifications.EventAction.Changed
                                            Me.AssignmentChanged(.Assignment)
                                        Case IPoint.Notifications.EventAction.Deleted
                                            Me.AssignmentDeleted(.Assignment)
                                    End Select
                                End With
                            Case GetType(Notifications.tLogServerMessage)
                                With DirectCast(al.Item(i), Notifications.tLogServerMessage)
                                    Me.LogServerMessage(.EventType, .Message)
                                End With
                            Case GetType(Notifications.tLogPlayerMessage)
                                With DirectCast(al.Item(i), Notifications.tLogPlayerMessage)
                                    Me.LogPlayerMessage(.EventType, .Player, .Message)
                                End With
                            Case GetType(Notifications.tServerSettingEvent)
                                With DirectCast(al.Item(i), Notifications.tServerSettingEvent)
                                    Me.ServerSetting(.Name, .Value)
                                End With
                            Case GetType(Notifications.tIsAlive)
                                With DirectCast(al.Item(i), Notifications.tIsAlive)
                                    Me.PlayerIsAlive(.ID)
                                End With
                            Case GetType(Notifications.tPlayer)
                                With DirectCast(al.Item(i), Notifications.tPlayer)
                                    Select Case .Action
                                        Case IPoint.Notifications.EventAction.Added
                                            Me.PlayerAdded(.Player)
                                        Case IPoint.Notifications.EventAction.Changed
                                            Me.PlayerChanged(.Player)
                                        Case IPoint.Notifications.EventAction.Deleted
                                            Me.PlayerDeleted(.Player)
                                    End Select
                                End With
                            Case GetType(Notifications.tGroup)
                                With DirectCast(al.Item(i), Notifications.tGroup)
                                    Select Case .Action
                                        Case IPoint.Notifications.EventAction.Added
                                            Me.GroupAdded(.Group)
                                        Case IPoint.Notifications.EventAction.Changed
                                            Me.GroupChanged(.Group)
                                        Case IPoint.Notifications.EventAction.Deleted
                                            Me.GroupDeleted(.Group)
                                    End Select
                                End With
                            ' Group-player items only have Added and Deleted cases, and both
                            ' handlers leave the form untouched.
                            Case GetType(Notifications.tGroupPlayer)
                                With DirectCast(al.Item(i), Notifications.tGroupPlayer)
                                    Select Case .Action
                                        Case IPoint.Notifications.EventAction.Added
                                            Me.GroupPlayerAdded(.GroupPlayer)
                                        Case IPoint.Notifications.EventAction.Deleted
                                            Me.GroupPlayerDeleted(.GroupPlayer)
                                    End Select
                                End With
                            Case GetType(Notifications.tPlaylist)
                                With DirectCast(al.Item(i), Notifications.tPlaylist)
                                    Select Case .Action
                                        Case IPoint.Notifications.EventAction.Added
                                            Me.PlaylistAdded(.Playlist)
                                        Case IPoint.Notifications.EventAction.Changed
                                            Me.PlaylistChanged(.Playlist)
                                        Case IPoint.Notifications.EventAction.Deleted
                                            Me.PlaylistDeleted(.Playlist)
                                    End Select
                                End With
                            Case GetType(Notifications.tPlaylistItem)
                                With DirectCast(al.Item(i), Notifications.tPlaylistItem)
                                    Select Case .Action
                                        Case IPoint.Notifications.EventAction.Added
                                            Me.PlaylistItemAdded(.PlaylistItem)
                                        Case IPoint.Notifications.EventAction.Changed
                                            Me.PlaylistItemChanged(.PlaylistItem)
                                        Case IPoint.Notifications.EventAction.Deleted
                                            Me.PlaylistItemDeleted(.PlaylistItem)
                                    End Select
                                End With
                            ' This notification carries no Action; its values are written straight
                            ' onto the matching cached player and player tabs.
                            Case GetType(Notifications.tPlayerPlaylistInfo)
                                With DirectCast(al.Item(i), Notifications.tPlayerPlaylistInfo)
                                    Me.PlayerPlaylistInfo(.Player, .CurrentPlaylistName, .CurrentPlaylistFilename, .CurrentPlaylistSequence, .NextPlaylistName, .NextPlaylistAt)
                                End With
                            Case GetType(Notifications.tTicker)
                                With DirectCast(al.Item(i), Notifications.tTicker)
                                    Select Case .Action
                                        Case IPoint.Notifications.EventAction.Added
                                            Me.TickerAdded(.Ticker)
                                        Case IPoint.Notifications.EventAction.Changed
                                            Me.TickerChanged(.Ticker)
                                        Case IPoint.Notifications.EventAction.Deleted
                                            Me.TickerDeleted(.Ticker)
                                    End Select
                                End With
                            Case GetType(Notifications.tTickerTextChanged)
                                'this type of notification is only sent to the client so that the playerinfo window gets automatically refreshed 
                                'when another client changes a ticker text. We don't need it here.
                            Case GetType(Notifications.tPlayerThumbnail)
                                ' PlayerThumbnail does not catch deserialization errors itself, so
                                ' bad thumbnail data ends up in the message box below and stops
                                ' the rest of the batch.
                                With DirectCast(al.Item(i), Notifications.tPlayerThumbnail)
                                    Me.PlayerThumbnail(.Player, .Thumbnail)
                                End With
                            Case GetType(Notifications.tAssignment)
                                With DirectCast(al.Item(i), Notifications.tAssignment)
                                    Select Case .Action
                                        Case IPoint.Notifications.EventAction.Added
                                            Me.AssignmentAdded(.Assignment)
                                        Case IPoint.Notifications.EventAction.Changed
                                            Me.AssignmentChanged(.Assignment)
                                        Case IPoint.Notifications.EventAction.Deleted
                                            Me.AssignmentDeleted(.Assignment)
                                    End Select
                                End With
                            ' Connected and IsAlive items both reach PlayerSignalReceived;
                            ' Disconnected instead clears the alive timestamp and the shown
                            ' thumbnails.
                            Case GetType(Notifications.tPlayerConnected)
                                With DirectCast(al.Item(i), Notifications.tPlayerConnected)
                                    Me.PlayerConnected(.ID)
                                End With
                            Case GetType(Notifications.tPlayerDisconnected)
                                With DirectCast(al.Item(i), Notifications.tPlayerDisconnected)
                                    Me.PlayerDisconnected(.ID)
                                End With
                        End Select
                        ' The main form's queued tree update for this item lands before the next
                        ' item looks its node up (an Added followed by a Changed in one batch).
                        Application.DoEvents()
                    Next
                End If
            End If
        Catch ex As Exception
            ' Shown with the program-name caption; the exception is neither logged nor rethrown.
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, ccProgramName)
        End Try
    End Sub

    ''' <summary>
    ''' Comes from the field initializer, so it reports the machine name read when this instance was
    ''' constructed.
    ''' </summary>
    Public Overrides ReadOnly Property SchedulerName As String
        Get
            Return _Name
        End Get
    End Property
    ''' <summary>
    ''' Every message goes to the server output window. Only Error entries are also copied, prefixed
    ''' with "Server: ", to the shared error window, so warnings and information stay out of it.
    ''' Nothing happens before Main is set.
    ''' </summary>
    Public Overrides Sub LogServerMessage(EventType As EventLogEntryType, s As String)
        If Main IsNot Nothing Then
            Main.OutputServerApplication.Add(s)
            If EventType = EventLogEntryType.Error Then
                Main.OutputWindowErrors.Add("Server: " & s)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Routes a player message to that player's output window. The player is identified by name,
    ''' not ID, so each player whose name matches case-insensitively receives the text. An error is
    ''' also copied to the shared error window as "name: message".
    ''' </summary>
    Public Overrides Sub LogPlayerMessage(EventType As EventLogEntryType, name As String, s As String)
        ' Nothing is written at all, errors included, until both Main and its _players list exist.
        If Main IsNot Nothing AndAlso Main._players IsNot Nothing Then
            If Main IsNot Nothing AndAlso EventType = EventLogEntryType.Error Then
                Main.OutputWindowErrors.Add(name & ": " & s)
            End If

            ' Copies the non-Nothing entries of _players, read by 1-based index from 1 to Count,
            ' into a local Collection that the name search then walks.
            Dim col As New Collection()
            For j As Integer = 1 To Main._players.Count
                Dim player As Server.Player = Main._players(j)
                If player IsNot Nothing Then col.Add(player)
            Next

            ' Both sides are upper-cased, so "player1" matches "PLAYER1". A Nothing name throws
            ' here, and since this method has no Try, the exception goes back to the caller.
            name = name.ToUpper
            For Each player As Server.Player In col
                If player.Name.ToUpper = name Then
                    ' Exit For leaves only the loop over one tab's controls. Every tab is still
                    ' searched, so each tab holding an OutputWindow for this DBID gets the line.
                    For Each tb As TabPage In Main.TabControlOutputs.TabPages
                        For Each ctrl As Control In tb.Controls
                            If TypeOf ctrl Is OutputWindow Then
                                Dim userctrl As OutputWindow = ctrl
                                If userctrl.PlayerID = player.DBID Then
                                    userctrl.Add(s)
                                    Exit For
                                End If
                            End If
                        Next
                    Next
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Passes the time to ServerSystemTime and swallows any exception it raises, so a failed clock
    ''' change is not reported to the caller.
    ''' </summary>
    Public Overrides Sub SetSystemTime(value As DateTime)
        Try
            ServerSystemTime(value)
        Catch ex As Exception
            'do not halt
        End Try
    End Sub
    ''' <summary>
    ''' Player nodes are top-level nodes of tvPlayers keyed by the DBID as text, so DBID 12 is
    ''' looked up as "12". The keyed lookup searches only the root collection and returns Nothing
    ''' when the key is absent. A player that already has a node is not added again; a new one beeps
    ''' and is passed to AddPlayerThread.
    ''' </summary>
    Public Overrides Sub PlayerAdded(value As IPoint.IServer.Player)
        If Main IsNot Nothing AndAlso Main.tvPlayers IsNot Nothing Then
            Dim tn As TreeNode = Main.tvPlayers.Nodes(CStr(value.DBID))
            If tn Is Nothing Then
                Beep()
                Main.AddPlayerThread(value)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Change and delete are forwarded only when the node exists, so events for players the tree
    ''' never showed are dropped.
    ''' </summary>
    Public Overrides Sub PlayerChanged(value As IPoint.IServer.Player)
        If Main IsNot Nothing AndAlso Main.tvPlayers IsNot Nothing Then
            If Main.tvPlayers.Nodes(CStr(value.DBID)) IsNot Nothing Then
                Main.ChangePlayerThread(value)
            End If
        End If
    End Sub
    Public Overrides Sub PlayerDeleted(value As IPoint.IServer.Player)
        If Main IsNot Nothing AndAlso Main.tvPlayers IsNot Nothing Then
            If Main.tvPlayers.Nodes(CStr(value.DBID)) IsNot Nothing Then
                Main.DeletePlayerThread(value)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Groups are keyed in the same root collection of tvPlayers as players, with the same
    ''' DBID-as-text rule and the same add-if-absent check.
    ''' </summary>
    Public Overrides Sub GroupAdded(value As IPoint.IServer.Group)
        If Main IsNot Nothing AndAlso Main.tvPlayers IsNot Nothing Then
            Dim tn As TreeNode = Main.tvPlayers.Nodes(CStr(value.DBID))
            If tn Is Nothing Then
                Main.AddGroupThread(value)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Forwarded only if the group's node exists; GroupDeleted below follows the same rule.
    ''' </summary>
    Public Overrides Sub GroupChanged(value As IPoint.IServer.Group)
        If Main IsNot Nothing AndAlso Main.tvPlayers IsNot Nothing Then
            If Main.tvPlayers.Nodes(CStr(value.DBID)) IsNot Nothing Then
                Main.ChangeGroupThread(value)
            End If
        End If
    End Sub
    Public Overrides Sub GroupDeleted(value As IPoint.IServer.Group)
        If Main IsNot Nothing AndAlso Main.tvPlayers IsNot Nothing Then
            If Main.tvPlayers.Nodes(CStr(value.DBID)) IsNot Nothing Then
                Main.DeleteGroupThread(value)
            End If
        End If
    End Sub
    Public Overrides Sub GroupPlayerAdded(value As IPoint.IServer.GroupPlayer)
        If Main IsNot Nothing Then
        End If
    End Sub
    Public Overrides Sub GroupPlayerDeleted(value As IPoint.IServer.GroupPlayer)
    End Sub
    ''' <summary>
    ''' Playlists sit one level down: root node 0 holds audio playlists and root node 1 holds video
    ''' playlists, with each child keyed by DBID as text. The tree must have at least two root
    ''' nodes, or the indexer throws.
    ''' </summary>
    Public Overrides Sub PlaylistAdded(value As IPoint.IServer.Playlist)
        If Main IsNot Nothing AndAlso Main.tvPlaylists IsNot Nothing Then
            Dim tn As TreeNode
            If value.Type = IPoint.IServer.PlaylistType.Video Then
                tn = Main.tvPlaylists.Nodes(1).Nodes(CStr(value.DBID))
            ElseIf value.Type = IPoint.IServer.PlaylistType.Audio Then
                tn = Main.tvPlaylists.Nodes(0).Nodes(CStr(value.DBID))
            End If
            ' tn starts as Nothing, so a playlist whose Type is neither Video nor Audio skips both
            ' lookups and is always handed to AddPlaylistThread.
            If tn Is Nothing Then
                Main.AddPlaylistThread(value)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Uses the same lookup as PlaylistAdded but requires an existing node. A playlist of any other
    ''' Type leaves tn as Nothing and is not forwarded.
    ''' </summary>
    Public Overrides Sub PlaylistChanged(value As IPoint.IServer.Playlist)
        If Main IsNot Nothing AndAlso Main.tvPlaylists IsNot Nothing Then
            Dim tn As TreeNode
            If value.Type = IPoint.IServer.PlaylistType.Video Then
                tn = Main.tvPlaylists.Nodes(1).Nodes(CStr(value.DBID))
            ElseIf value.Type = IPoint.IServer.PlaylistType.Audio Then
                tn = Main.tvPlaylists.Nodes(0).Nodes(CStr(value.DBID))
            End If
            If tn IsNot Nothing Then
                Main.ChangePlaylistThread(value)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Uses the same lookup as PlaylistChanged, so only playlists already shown in their audio or
    ''' video branch are deleted.
    ''' </summary>
    Public Overrides Sub PlaylistDeleted(value As IPoint.IServer.Playlist)
        If Main IsNot Nothing AndAlso Main.tvPlaylists IsNot Nothing Then
            Dim tn As TreeNode
            If value.Type = IPoint.IServer.PlaylistType.Video Then
                tn = Main.tvPlaylists.Nodes(1).Nodes(CStr(value.DBID))
            ElseIf value.Type = IPoint.IServer.PlaylistType.Audio Then
                tn = Main.tvPlaylists.Nodes(0).Nodes(CStr(value.DBID))
            End If
            If tn IsNot Nothing Then
                Main.DeletePlaylistThread(value)
            End If
        End If
    End Sub
    Public Overrides Sub PlaylistItemAdded(value As IPoint.IServer.PlayListItem)
        If Main IsNot Nothing Then
        End If
    End Sub
    Public Overrides Sub PlaylistItemChanged(value As IPoint.IServer.PlayListItem)
        If Main IsNot Nothing Then
        End If
    End Sub
    Public Overrides Sub PlaylistItemDeleted(value As IPoint.IServer.PlayListItem)
        If Main IsNot Nothing Then
        End If
    End Sub
    ''' <summary>
    ''' Stores the player's current and next playlist details on the form's cached player and on its
    ''' open tabs, so both show the same values.
    ''' </summary>
    Public Overrides Sub PlayerPlaylistInfo(value As IPoint.IServer.Player, CurrentPlaylist As String, CurrentPlaylistFilename As String, CurrentPlaylistSequence As String, NextPlaylist As String, NextPlaylistAt As Date)
        ' The bare Catch ends the method silently on any error, and any updates made before the
        ' error stay in place.
        Try
            If Main IsNot Nothing AndAlso Main._players IsNot Nothing Then
                ' Takes a snapshot of the non-Nothing entries of _players, built the same way as
                ' in LogPlayerMessage.
                Dim col As New Collection()
                For j As Integer = 1 To Main._players.Count
                    Dim player As Server.Player = Main._players(j)
                    If player IsNot Nothing Then col.Add(player)
                Next
                ' Only the first cached player whose DBID matches is updated.
                For Each player As Server.Player In col
                    If player.DBID = value.DBID Then
                        player.CurrentPlaylist = CurrentPlaylist
                        player.CurrentPlaylistFilename = CurrentPlaylistFilename
                        player.CurrentPlaylistSequence = CurrentPlaylistSequence
                        player.NextPlaylist = NextPlaylist
                        player.NextPlaylistAt = NextPlaylistAt
                        Exit For
                    End If
                Next

                If Main.TabControlMain IsNot Nothing Then
                    ' Unlike the player loop, this one has no Exit For, so every PlayerTab for
                    ' this DBID receives the values.
                    For Each tb As TabPage In Main.TabControlMain.TabPages
                        If TypeOf tb Is PlayerTab Then
                            Dim pt As PlayerTab = tb
                            If pt.Player.DBID = value.DBID Then
                                pt.CurrentPlaylist = CurrentPlaylist
                                pt.CurrentPlaylistFilename = CurrentPlaylistFilename
                                pt.CurrentPlaylistSequence = CurrentPlaylistSequence
                                pt.NextPlaylist = NextPlaylist
                                pt.NextPlaylistAt = NextPlaylistAt
                            End If
                        End If
                    Next
                End If
            End If
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Turns the serialized thumbnail bytes into a Bitmap and replaces the cached clsThumbnailInfo
    ''' for the player's DBID. It then pushes the image to the matching panel tile and player tab.
    ''' Errors are not caught here.
    ''' </summary>
    Public Overrides Sub PlayerThumbnail(value As IPoint.IServer.Player, Thumbnail() As Byte)
        If Main IsNot Nothing AndAlso Main._playerThumbnails IsNot Nothing Then
            ' The whole replace-and-display sequence runs under the lock on _playerThumbnails, so
            ' another thread that takes the same lock never sees the entry between Remove and Add.
            SyncLock Main._playerThumbnails
                Dim Img As Bitmap = Nothing
                ' A Nothing byte array makes the MemoryStream constructor throw an
                ' ArgumentNullException.
                Dim ms As New System.IO.MemoryStream(Thumbnail)
                Dim bf As New BinaryFormatter
                ' The binder decides which types the formatter may create. Data naming any other
                ' type makes Deserialize throw before any cached state is touched.
                bf.Binder = New ThumbnailBinder()
                Img = bf.Deserialize(ms)

                ' Any existing entry for this DBID is dropped so the Add below can reuse the key.
                If Main._playerThumbnails.Contains(value.DBID) Then
                    LogDebug("PlayerThumbnail x1 " & value.DBID)
                    Main._playerThumbnails.Remove(CStr(value.DBID))
                End If

                Dim ti As New clsThumbnailInfo
                ti.DBID = value.DBID
                ti.Image = Img
                LogDebug("PlayerThumbnail x2 " & value.DBID & " " & value.Name & " " & ti.LastUpdated.ToString)
                ' The entry is checked for and removed again right before Add, so the key is free
                ' at the moment of insertion.
                If Main._playerThumbnails.Contains(value.DBID) Then
                    LogDebug("PlayerThumbnail x3 " & value.DBID)
                    Main._playerThumbnails.Remove(CStr(value.DBID))
                End If
                LogDebug("PlayerThumbnail x4 " & value.DBID)
                ' Stored with the DBID as key, the same key that Contains and Remove use above.
                Main._playerThumbnails.Add(ti, value.DBID)

                If Main.FlowLayoutPanel1 IsNot Nothing Then
                    ' The loop variable is typed PlayerThumbnail, so every control in
                    ' FlowLayoutPanel1 must be one; any other control type makes the loop throw an
                    ' InvalidCastException.
                    For Each ctrl As PlayerThumbnail In Main.FlowLayoutPanel1.Controls
                        ' Tiles are matched on a Tag holding the DBID, and only the first match is
                        ' updated.
                        If ctrl.Tag = value.DBID Then
                            LogDebug("Playerthumbnail set in hoster " & value.DBID.ToString)
                            ctrl.Thumbnail = Img
                            Exit For
                        End If
                    Next
                End If

                If Main.TabControlMain IsNot Nothing Then
                    For Each tb As TabPage In Main.TabControlMain.TabPages
                        If TypeOf tb Is PlayerTab Then
                            Dim pt As PlayerTab = tb
                            If pt.Player.DBID = value.DBID Then
                                pt.Thumbnail = Img
                                ' Exit Sub leaves the SyncLock block, which releases the lock. Any
                                ' later PlayerTab for the same DBID keeps its old image.
                                Exit Sub
                            End If
                        End If
                    Next
                End If
            End SyncLock
        End If
    End Sub

    ''' <summary>
    ''' Only lets a serialized thumbnail bitmap through.
    ''' </summary>
    Private NotInheritable Class ThumbnailBinder
        Inherits SerializationBinder

        ''' <summary>
        ''' Accepts only the full name of System.Drawing.Bitmap and maps it to Bitmap. Every other
        ''' type name throws a SerializationException, which aborts Deserialize. assemblyName plays
        ''' no part in the decision.
        ''' </summary>
        Public Overrides Function BindToType(assemblyName As String, typeName As String) As Type
            If typeName = GetType(Bitmap).FullName Then Return GetType(Bitmap)
            Throw New SerializationException("Unexpected type in thumbnail data: " & typeName)
        End Function
    End Class

    Public Overrides Sub TickerAdded(value As IPoint.IServer.Ticker)
        If Main IsNot Nothing AndAlso Main.tvTickers IsNot Nothing Then
            ' The ticker is handed to the main form only when the tree has no node keyed by its
            ' DBID yet.
            Dim tn As TreeNode = Main.tvTickers.Nodes(CStr(value.DBID))
            If tn Is Nothing Then
                Main.AddTickerThread(value)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Ticker nodes are top-level nodes of tvTickers keyed by DBID as text, and change and delete
    ''' are forwarded only for tickers already in the tree.
    ''' </summary>
    Public Overrides Sub TickerChanged(value As IPoint.IServer.Ticker)
        If Main IsNot Nothing AndAlso Main.tvTickers IsNot Nothing Then
            If Main.tvTickers.Nodes(CStr(value.DBID)) IsNot Nothing Then
                Main.ChangeTickerThread(value)
            End If
        End If
    End Sub
    Public Overrides Sub TickerDeleted(value As IPoint.IServer.Ticker)
        If Main IsNot Nothing AndAlso Main.tvTickers IsNot Nothing Then
            If Main.tvTickers.Nodes(CStr(value.DBID)) IsNot Nothing Then
                Main.DeleteTickerThread(value)
            End If
        End If
    End Sub
    Public Overrides Sub TextMessageAdded(value As IPoint.IServer.TextMessage)

    End Sub

    Public Overrides Sub TextMessageChanged(value As IPoint.IServer.TextMessage)

    End Sub

    Public Overrides Sub TextMessageDeleted(value As IPoint.IServer.TextMessage)

    End Sub

    Public Overrides Sub TextMessageAssignmentAdded(value As IPoint.IServer.TextMessageAssignment)

    End Sub

    Public Overrides Sub TextMessageAssignmentChanged(value As IPoint.IServer.TextMessageAssignment)

    End Sub

    Public Overrides Sub TextMessageAssignmentDeleted(value As IPoint.IServer.TextMessageAssignment)

    End Sub

    ''' <summary>
    ''' Assignments have no tree check here: every Added, Changed and Deleted is forwarded as is, so
    ''' any handling of duplicates is left to the form.
    ''' </summary>
    Public Overrides Sub AssignmentAdded(value As IPoint.IServer.Assignment)
        If Main IsNot Nothing Then
            Main.AddAssignmentThread(value)
        End If
    End Sub
    Public Overrides Sub AssignmentChanged(value As IPoint.IServer.Assignment)
        If Main IsNot Nothing Then
            Main.ChangeAssignmentThread(value)
        End If
    End Sub
    Public Overrides Sub AssignmentDeleted(value As IPoint.IServer.Assignment)
        If Main IsNot Nothing Then
            Main.DeleteAssignmentThread(value)
        End If
    End Sub
    ''' <summary>
    ''' The setting's name and value are not used; any setting notification makes the form reload
    ''' all server settings.
    ''' </summary>
    Public Overrides Sub ServerSetting(name As String, value As Object)
        If Main IsNot Nothing Then
            Main.GetServerSettings()
        End If
    End Sub
    ''' <summary>
    ''' We are using 3 signals for a similar purpose: Player IsAlive, Connected and IsStarted. 
    ''' In the Player's first version there was a timer that was sending Alive events to the server regularly. 
    ''' This timer was tied to the system timer event, so if for some reason the system decided not to send timer events to the player (if it thought the 
    ''' player was busy, or the system timer was changing in some way), then this signal wasn't sent either. In that case the player was thought as disconnected or idle.
    ''' We switched therefore to an independent playerstatus thread.
    ''' - IsAlive signal is still being sent in 15 sec intervals but no longer used - it is showing the playerstatus thread started value really well.
    ''' - Connected signal is sent once after successfully connecting to the server (including Hoster integration, as it is checking the thread health of the player).
    ''' - IsStarted is being sent when the user clicks on the Player Start/Stop menu. The hoster is updating the Player started property based on this signal.
    '''   Originally the Player (client) has been setting this property based on the process alive status. This is still happening when the Player is just initializing,
    '''   and doesn't yet know its player id that is needed to determine the started status (which is stored in registry based on player id). But once the player knows its id,
    '''   the playerstatus thread takes over the processalive checking responsibility (every 5 sec) and changing the status accordingly. 
    ''' Important note: Hoster doesn't check the playerstatus thread, as it assumes the player is started (because the hoster restarts the player if it happens any time after start).
    ''' </summary>
    ''' <param name="id"></param>
    ''' <remarks></remarks>
    Private Sub PlayerSignalReceived(id As Double)
        ' There is no check on Main: if it is Nothing, the call throws, and the Catch logs the
        ' message through LogDebug instead of passing it on.
        Try
            Main.PlayerSignalReceived(id)

        Catch ex As Exception
            LogDebug("PlayerSignalReceived error: " & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' IsAlive signals take exactly the same path as Connected signals.
    ''' </summary>
    Public Overrides Sub PlayerIsAlive(id As Double)
        PlayerSignalReceived(id)
    End Sub
    Public Overrides Sub PlayerConnected(id As Double)
        PlayerSignalReceived(id)
    End Sub
    ''' <summary>
    ''' Clears what the form holds about a disconnected player: its alive timestamp, and the
    ''' thumbnails shown in the panel and in the first matching player tab. The cached entry in
    ''' _playerThumbnails is not removed.
    ''' </summary>
    Public Overrides Sub PlayerDisconnected(id As Double)
        ' The whole body sits inside this check, so if _playerAliveTimestamps is Nothing, the
        ' displayed thumbnails are not cleared either.
        If Main IsNot Nothing AndAlso Main._playerAliveTimestamps IsNot Nothing Then
            ' Removed only when present, with the id converted to text for the removal.
            If Main._playerAliveTimestamps.Contains(id) Then
                Main._playerAliveTimestamps.Remove(CStr(id))
            End If

            If Main.FlowLayoutPanel1 IsNot Nothing Then
                ' Same rule as in PlayerThumbnail: every control in the panel must be a
                ' PlayerThumbnail, and only the first tile whose Tag equals id is cleared.
                For Each ctrl As PlayerThumbnail In Main.FlowLayoutPanel1.Controls
                    If ctrl.Tag = id Then
                        LogDebug("Playerthumbnail set in playerdisconnected")
                        ctrl.Thumbnail = Nothing
                        Exit For
                    End If
                Next
            End If

            ' Exit Sub stops at the first PlayerTab for this id, so any later tab for the same
            ' player keeps its image.
            If Main.TabControlMain IsNot Nothing Then
                For Each tb As TabPage In Main.TabControlMain.TabPages
                    If TypeOf tb Is PlayerTab Then
                        Dim pt As PlayerTab = tb
                        If pt.Player.DBID = id Then
                            pt.Thumbnail = Nothing
                            Exit Sub
                        End If
                    End If
                Next
            End If
        End If
    End Sub

End Class
