' Stand-in for the signage server: a plain server that keeps players, groups, playlists, tickers,
' assignments, settings and usage rows in memory and tells every connected scheduler client what
' changed. Commands meant for the players are recorded and reported as server log messages.
Imports System.Collections.Concurrent
Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Threading

Namespace ValneRio.iPoint

    Public Class Server
        Inherits IServer

        ''' <summary>A connected client: active ones get pushes, passive ones a queue.</summary>
        Private Class Session
            Public Active As Boolean
            Public Callback As SchedulerApplication
            Public Queue As New ArrayList
            Public Pushes As New BlockingCollection(Of Object)
        End Class

        ' The state is shared, so every connection and the host's own commands see the same data.
        Private Shared ReadOnly _lock As New Object
        Private Shared ReadOnly _sessions As New Dictionary(Of Guid, Session)
        Private Shared ReadOnly _settings As New Dictionary(Of String, String)
        Private Shared ReadOnly _players As New List(Of Player)
        Private Shared ReadOnly _groups As New List(Of Group)
        Private Shared ReadOnly _members As New Dictionary(Of Double, List(Of String))
        Private Shared ReadOnly _playlists As New List(Of Playlist)
        Private Shared ReadOnly _items As New List(Of PlaylistItem)
        Private Shared ReadOnly _tickers As New List(Of Ticker)
        Private Shared ReadOnly _assignments As New List(Of Assignment)
        Private Shared ReadOnly _usage As DataTable = NewUsageTable()
        Private Shared _lastDBID As Double

        Public Overrides Function InitializeLifetimeService() As Object
            Return Nothing
        End Function

#Region "Connection"
        Public Overrides Function Connect(scheduler As String, machineName As String, active As Boolean, callback As SchedulerApplication, authentication As String, properties As Hashtable) As Guid
            SyncLock _lock
                Dim required As String = Nothing
                _settings.TryGetValue("Authentication string scheduler", required)
                If Not String.IsNullOrEmpty(required) AndAlso authentication <> required Then
                    Throw New UnauthorizedAccessException("Authentication failed.")
                End If
                Dim id As Guid = Guid.NewGuid
                Dim s As New Session With {.Active = active, .Callback = callback}
                _sessions.Add(id, s)
                If active Then
                    Dim t As New Thread(Sub() PushLoop(id, s))
                    t.IsBackground = True
                    t.Start()
                End If
                Return id
            End SyncLock
        End Function

        Public Overrides Sub Disconnect(id As Guid)
            Drop(id)
        End Sub

        Public Overrides Function IsAlive(id As Guid) As Boolean
            SyncLock _lock
                GetSession(id)
                Return True
            End SyncLock
        End Function

        Public Overrides Function GetNotifications(id As Guid) As ArrayList
            SyncLock _lock
                Dim s As Session = GetSession(id)
                Dim result As ArrayList = s.Queue
                s.Queue = New ArrayList
                Return result
            End SyncLock
        End Function

        Public Overrides ReadOnly Property SystemTime As Date
            Get
                Return Date.UtcNow
            End Get
        End Property

        Private Shared Function GetSession(id As Guid) As Session
            Dim s As Session = Nothing
            If Not _sessions.TryGetValue(id, s) Then Throw New ArgumentException("Unknown session " & id.ToString & ".")
            Return s
        End Function

        Private Shared Sub Drop(id As Guid)
            SyncLock _lock
                Dim s As Session = Nothing
                If _sessions.TryGetValue(id, s) Then
                    _sessions.Remove(id)
                    s.Pushes.CompleteAdding()
                End If
            End SyncLock
        End Sub

        ''' <summary>Sends one notification to every client: pushed, or queued for a passive one.</summary>
        Friend Shared Sub Notify(n As Object)
            SyncLock _lock
                For Each s As Session In _sessions.Values
                    If s.Active Then s.Pushes.Add(Copy(n)) Else s.Queue.Add(Copy(n))
                Next
            End SyncLock
        End Sub

        ''' <summary>Delivers an active client's notifications in order; a failed push drops the client.</summary>
        Private Shared Sub PushLoop(id As Guid, s As Session)
            Try
                For Each n As Object In s.Pushes.GetConsumingEnumerable()
                    Deliver(s.Callback, n)
                Next
            Catch ex As Exception When Not TypeOf ex Is ThreadAbortException
                Console.WriteLine("Dropped client " & id.ToString & ": " & ex.Message)
                Drop(id)
            End Try
        End Sub

        Private Shared Sub Deliver(cb As SchedulerApplication, n As Object)
            If TypeOf n Is Notifications.tPlayer Then
                Dim e As Notifications.tPlayer = n
                Select Case e.Action
                    Case Notifications.EventAction.Added : cb.PlayerAdded(e.Player)
                    Case Notifications.EventAction.Changed : cb.PlayerChanged(e.Player)
                    Case Notifications.EventAction.Deleted : cb.PlayerDeleted(e.Player)
                End Select
            ElseIf TypeOf n Is Notifications.tGroup Then
                Dim e As Notifications.tGroup = n
                Select Case e.Action
                    Case Notifications.EventAction.Added : cb.GroupAdded(e.Group)
                    Case Notifications.EventAction.Changed : cb.GroupChanged(e.Group)
                    Case Notifications.EventAction.Deleted : cb.GroupDeleted(e.Group)
                End Select
            ElseIf TypeOf n Is Notifications.tGroupPlayer Then
                Dim e As Notifications.tGroupPlayer = n
                If e.Action = Notifications.EventAction.Added Then cb.GroupPlayerAdded(e.GroupPlayer) Else cb.GroupPlayerDeleted(e.GroupPlayer)
            ElseIf TypeOf n Is Notifications.tPlaylist Then
                Dim e As Notifications.tPlaylist = n
                Select Case e.Action
                    Case Notifications.EventAction.Added : cb.PlaylistAdded(e.Playlist)
                    Case Notifications.EventAction.Changed : cb.PlaylistChanged(e.Playlist)
                    Case Notifications.EventAction.Deleted : cb.PlaylistDeleted(e.Playlist)
                End Select
            ElseIf TypeOf n Is Notifications.tPlaylistItem Then
                Dim e As Notifications.tPlaylistItem = n
                Select Case e.Action
                    Case Notifications.EventAction.Added : cb.PlaylistItemAdded(e.PlaylistItem)
                    Case Notifications.EventAction.Changed : cb.PlaylistItemChanged(e.PlaylistItem)
                    Case Notifications.EventAction.Deleted : cb.PlaylistItemDeleted(e.PlaylistItem)
                End Select
            ElseIf TypeOf n Is Notifications.tTicker Then
                Dim e As Notifications.tTicker = n
                Select Case e.Action
                    Case Notifications.EventAction.Added : cb.TickerAdded(e.Ticker)
                    Case Notifications.EventAction.Changed : cb.TickerChanged(e.Ticker)
                    Case Notifications.EventAction.Deleted : cb.TickerDeleted(e.Ticker)
                End Select
            ElseIf TypeOf n Is Notifications.tAssignment Then
                Dim e As Notifications.tAssignment = n
                Select Case e.Action
                    Case Notifications.EventAction.Added : cb.AssignmentAdded(e.Assignment)
                    Case Notifications.EventAction.Changed : cb.AssignmentChanged(e.Assignment)
                    Case Notifications.EventAction.Deleted : cb.AssignmentDeleted(e.Assignment)
                End Select
            ElseIf TypeOf n Is Notifications.tLogServerMessage Then
                Dim e As Notifications.tLogServerMessage = n
                cb.LogServerMessage(e.EventType, e.Message)
            ElseIf TypeOf n Is Notifications.tLogPlayerMessage Then
                Dim e As Notifications.tLogPlayerMessage = n
                cb.LogPlayerMessage(e.EventType, e.Player, e.Message)
            ElseIf TypeOf n Is Notifications.tServerSettingEvent Then
                Dim e As Notifications.tServerSettingEvent = n
                cb.ServerSetting(e.Name, e.Value)
            ElseIf TypeOf n Is Notifications.tIsAlive Then
                cb.PlayerIsAlive(DirectCast(n, Notifications.tIsAlive).ID)
            ElseIf TypeOf n Is Notifications.tPlayerConnected Then
                cb.PlayerConnected(DirectCast(n, Notifications.tPlayerConnected).ID)
            ElseIf TypeOf n Is Notifications.tPlayerDisconnected Then
                cb.PlayerDisconnected(DirectCast(n, Notifications.tPlayerDisconnected).ID)
            ElseIf TypeOf n Is Notifications.tPlayerPlaylistInfo Then
                Dim e As Notifications.tPlayerPlaylistInfo = n
                cb.PlayerPlaylistInfo(e.Player, e.CurrentPlaylistName, e.CurrentPlaylistFilename, e.CurrentPlaylistSequence, e.NextPlaylistName, e.NextPlaylistAt)
            ElseIf TypeOf n Is Notifications.tPlayerThumbnail Then
                Dim e As Notifications.tPlayerThumbnail = n
                cb.PlayerThumbnail(e.Player, e.Thumbnail)
            End If
        End Sub

        ''' <summary>A server log line, on this console and to every client.</summary>
        Friend Shared Sub Record(message As String)
            Console.WriteLine(message)
            Notify(New Notifications.tLogServerMessage(EventLogEntryType.Information, message))
        End Sub
#End Region

#Region "Licence"
        ' The stand-in grants no licence.
        Public Overrides Function IsDemo(id As Guid) As Boolean
            Return False
        End Function

        Public Overrides Function IsLicensed(id As Guid) As Boolean
            Return False
        End Function

        Public Overrides Function EndDate(id As Guid) As Date
            Return #1/1/2000#
        End Function

        Public Overrides Function MaxSchedulers(id As Guid) As Double
            Return 0
        End Function

        Public Overrides Function MaxPlayers(id As Guid) As Double
            Return 0
        End Function
#End Region

#Region "Settings"
        Public Overrides Function GetSetting(id As Guid, name As String) As String
            SyncLock _lock
                Dim value As String = Nothing
                _settings.TryGetValue(name, value)
                Return value
            End SyncLock
        End Function

        Public Overrides Sub SaveSetting(id As Guid, name As String, value As String)
            SyncLock _lock
                _settings(name) = value
                Notify(New Notifications.tServerSettingEvent(name, value))
            End SyncLock
        End Sub
#End Region

#Region "Players and groups"
        Public Overrides Function Players(id As Guid) As Collection
            Return ToCollection(_players)
        End Function

        Public Overrides Sub AddPlayer(id As Guid, value As Player)
            SyncLock _lock
                Dim p As Player = Copy(value)
                p.DBID = NewDBID()
                _players.Add(p)
                Notify(New Notifications.tPlayer(Notifications.EventAction.Added, p))
            End SyncLock
        End Sub

        Public Overrides Sub EditPlayer(id As Guid, value As Player)
            SyncLock _lock
                Dim i As Integer = IndexOf(_players, value.DBID, "Player")
                Dim oldName As String = _players(i).Name
                _players(i) = Copy(value)
                For Each a As Assignment In _assignments
                    If a.Player = oldName Then a.Player = value.Name
                Next
                For Each names As List(Of String) In _members.Values
                    Dim j As Integer = names.IndexOf(oldName)
                    If j >= 0 Then names(j) = value.Name
                Next
                Notify(New Notifications.tPlayer(Notifications.EventAction.Changed, _players(i)))
            End SyncLock
        End Sub

        Public Overrides Sub DeletePlayer(id As Guid, value As Player)
            SyncLock _lock
                Dim p As Player = _players(IndexOf(_players, value.DBID, "Player"))
                _players.Remove(p)
                For Each a As Assignment In _assignments.FindAll(Function(x) x.Player = p.Name)
                    _assignments.Remove(a)
                    Notify(New Notifications.tAssignment(Notifications.EventAction.Deleted, a))
                Next
                For Each g As Group In _groups
                    If _members(g.DBID).Remove(p.Name) Then
                        Notify(New Notifications.tGroupPlayer(Notifications.EventAction.Deleted, New GroupPlayer With {.Group = g.Name, .Player = p.Name}))
                    End If
                Next
                Notify(New Notifications.tPlayer(Notifications.EventAction.Deleted, p))
            End SyncLock
        End Sub

        Public Overrides Function Groups(id As Guid) As Collection
            Return ToCollection(_groups)
        End Function

        Public Overrides Sub AddGroup(id As Guid, value As Group)
            SyncLock _lock
                Dim g As Group = Copy(value)
                g.DBID = NewDBID()
                _groups.Add(g)
                _members.Add(g.DBID, New List(Of String))
                Notify(New Notifications.tGroup(Notifications.EventAction.Added, g))
            End SyncLock
        End Sub

        Public Overrides Sub EditGroup(id As Guid, value As Group)
            SyncLock _lock
                Dim i As Integer = IndexOf(_groups, value.DBID, "Group")
                Dim oldName As String = _groups(i).Name
                _groups(i) = Copy(value)
                For Each a As Assignment In _assignments
                    If a.Group = oldName Then a.Group = value.Name
                Next
                Notify(New Notifications.tGroup(Notifications.EventAction.Changed, _groups(i)))
            End SyncLock
        End Sub

        Public Overrides Sub DeleteGroup(id As Guid, value As Group)
            SyncLock _lock
                Dim g As Group = _groups(IndexOf(_groups, value.DBID, "Group"))
                _groups.Remove(g)
                _members.Remove(g.DBID)
                For Each a As Assignment In _assignments.FindAll(Function(x) x.Group = g.Name)
                    _assignments.Remove(a)
                    Notify(New Notifications.tAssignment(Notifications.EventAction.Deleted, a))
                Next
                Notify(New Notifications.tGroup(Notifications.EventAction.Deleted, g))
            End SyncLock
        End Sub

        Public Overrides Function GroupPlayers(id As Guid, groupDBID As Double) As Collection
            SyncLock _lock
                Dim g As Group = _groups(IndexOf(_groups, groupDBID, "Group"))
                Dim result As New Collection
                For Each name As String In _members(g.DBID)
                    result.Add(New GroupPlayer With {.Group = g.Name, .Player = name})
                Next
                Return result
            End SyncLock
        End Function

        ''' <summary>The group's members become exactly the named players.</summary>
        Public Overrides Sub SaveGroupPlayers(id As Guid, group As Group, players As Collection)
            SyncLock _lock
                Dim g As Group = _groups(IndexOf(_groups, group.DBID, "Group"))
                Dim members As List(Of String) = _members(g.DBID)
                Dim names As New List(Of String)
                For Each name As Object In players
                    names.Add(CStr(name))
                Next
                For Each name As String In members.Except(names).ToList
                    members.Remove(name)
                    Notify(New Notifications.tGroupPlayer(Notifications.EventAction.Deleted, New GroupPlayer With {.Group = g.Name, .Player = name}))
                Next
                For Each name As String In names.Except(members).ToList
                    members.Add(name)
                    Notify(New Notifications.tGroupPlayer(Notifications.EventAction.Added, New GroupPlayer With {.Group = g.Name, .Player = name}))
                Next
            End SyncLock
        End Sub
#End Region

#Region "Playlists and tickers"
        Public Overrides Function Playlists(id As Guid) As Collection
            Return ToCollection(_playlists)
        End Function

        Public Overrides Sub AddPlaylist(id As Guid, value As Playlist)
            SyncLock _lock
                Dim p As Playlist = Copy(value)
                p.DBID = NewDBID()
                _playlists.Add(p)
                Notify(New Notifications.tPlaylist(Notifications.EventAction.Added, p))
            End SyncLock
        End Sub

        Public Overrides Sub EditPlaylist(id As Guid, value As Playlist)
            SyncLock _lock
                Dim i As Integer = IndexOf(_playlists, value.DBID, "Playlist")
                Dim oldName As String = _playlists(i).Name
                _playlists(i) = Copy(value)
                For Each a As Assignment In _assignments
                    If a.Playlist = oldName Then a.Playlist = value.Name
                Next
                Notify(New Notifications.tPlaylist(Notifications.EventAction.Changed, _playlists(i)))
            End SyncLock
        End Sub

        Public Overrides Sub DeletePlaylist(id As Guid, value As Playlist)
            SyncLock _lock
                Dim p As Playlist = _playlists(IndexOf(_playlists, value.DBID, "Playlist"))
                _playlists.Remove(p)
                _items.RemoveAll(Function(x) x.PlaylistID = p.DBID)
                Notify(New Notifications.tPlaylist(Notifications.EventAction.Deleted, p))
            End SyncLock
        End Sub

        Public Overrides Function PlaylistItems(id As Guid, playlistDBID As Double, flag As Boolean) As Collection
            SyncLock _lock
                Return ToCollection(_items.FindAll(Function(x) x.PlaylistID = playlistDBID).OrderBy(Function(x) x.Sequence))
            End SyncLock
        End Function

        ''' <summary>The playlist's items become exactly this list, Sequence = position (1-based).</summary>
        Public Overrides Sub SavePlaylistItems(id As Guid, playlist As Playlist, items As Collection)
            SyncLock _lock
                Dim old As List(Of PlaylistItem) = _items.FindAll(Function(x) x.PlaylistID = playlist.DBID)
                Dim kept As New List(Of Double)
                Dim position As Integer = 0
                For Each value As PlaylistItem In items
                    Dim item As PlaylistItem = Copy(value)
                    position += 1
                    item.PlaylistID = playlist.DBID
                    item.Sequence = position
                    Dim i As Integer = _items.FindIndex(Function(x) x.DBID = item.DBID AndAlso x.PlaylistID = playlist.DBID)
                    If item.DBID <= 0 OrElse i < 0 Then
                        item.DBID = NewDBID()
                        _items.Add(item)
                        Notify(New Notifications.tPlaylistItem(Notifications.EventAction.Added, item))
                    Else
                        _items(i) = item
                        Notify(New Notifications.tPlaylistItem(Notifications.EventAction.Changed, item))
                    End If
                    kept.Add(item.DBID)
                Next
                For Each item As PlaylistItem In old
                    If Not kept.Contains(item.DBID) Then
                        _items.Remove(item)
                        Notify(New Notifications.tPlaylistItem(Notifications.EventAction.Deleted, item))
                    End If
                Next
            End SyncLock
        End Sub

        Public Overrides Function Tickers(id As Guid) As Collection
            Return ToCollection(_tickers)
        End Function

        Public Overrides Sub AddTicker(id As Guid, value As Ticker)
            SyncLock _lock
                Dim t As Ticker = Copy(value)
                t.DBID = NewDBID()
                _tickers.Add(t)
                Notify(New Notifications.tTicker(Notifications.EventAction.Added, t))
            End SyncLock
        End Sub

        Public Overrides Sub EditTicker(id As Guid, value As Ticker)
            SyncLock _lock
                Dim i As Integer = IndexOf(_tickers, value.DBID, "Ticker")
                Dim oldName As String = _tickers(i).Name
                _tickers(i) = Copy(value)
                For Each a As Assignment In _assignments
                    If a.Ticker = oldName Then a.Ticker = value.Name
                Next
                Notify(New Notifications.tTicker(Notifications.EventAction.Changed, _tickers(i)))
            End SyncLock
        End Sub

        Public Overrides Sub DeleteTicker(id As Guid, value As Ticker)
            SyncLock _lock
                Dim t As Ticker = _tickers(IndexOf(_tickers, value.DBID, "Ticker"))
                _tickers.Remove(t)
                Notify(New Notifications.tTicker(Notifications.EventAction.Deleted, t))
            End SyncLock
        End Sub
#End Region

#Region "Assignments"
        Public Overrides Function Assignments(id As Guid) As Collection
            Return ToCollection(_assignments)
        End Function

        ''' <summary>The assignments of one player (by its name).</summary>
        Public Overrides Function Assignments(id As Guid, playerDBID As Double, flag As Boolean) As Collection
            SyncLock _lock
                Dim name As String = _players(IndexOf(_players, playerDBID, "Player")).Name
                Return ToCollection(_assignments.FindAll(Function(x) x.Player = name))
            End SyncLock
        End Function

        ''' <summary>A playlist assignment sent without a type takes its playlist's (1 video, 2 audio).</summary>
        Public Overrides Sub AddAssignment(id As Guid, value As Assignment)
            SyncLock _lock
                Dim a As Assignment = Copy(value)
                a.DBID = NewDBID()
                If a.Type = 0 Then
                    Dim p As Playlist = _playlists.Find(Function(x) x.Name = a.Playlist)
                    If p IsNot Nothing Then a.Type = p.Type
                End If
                _assignments.Add(a)
                Notify(New Notifications.tAssignment(Notifications.EventAction.Added, a))
            End SyncLock
        End Sub

        ''' <summary>
        ''' Replaces the assignments of a group (groupDBID not 0) or a player: DBID &lt;= 0 is
        ''' inserted, one of the set is updated, the ones of the set not in the list are deleted.
        ''' </summary>
        Public Overrides Sub SaveAssignments(id As Guid, groupDBID As Double, playerDBID As Double, assignments As Collection)
            SyncLock _lock
                Dim owner As String
                If groupDBID <> 0 Then
                    owner = _groups(IndexOf(_groups, groupDBID, "Group")).Name
                Else
                    owner = _players(IndexOf(_players, playerDBID, "Player")).Name
                End If
                Dim isOwned As Predicate(Of Assignment) = Function(x) If(groupDBID <> 0, x.Group = owner, x.Player = owner)
                Dim old As List(Of Assignment) = _assignments.FindAll(isOwned)
                Dim kept As New List(Of Double)
                For Each value As Assignment In assignments
                    Dim a As Assignment = Copy(value)
                    If groupDBID <> 0 Then
                        a.Group = owner : a.Player = ""
                    Else
                        a.Player = owner : a.Group = ""
                    End If
                    Dim i As Integer = _assignments.FindIndex(Function(x) x.DBID = a.DBID AndAlso isOwned(x))
                    If a.DBID <= 0 OrElse i < 0 Then
                        a.DBID = NewDBID()
                        _assignments.Add(a)
                        Notify(New Notifications.tAssignment(Notifications.EventAction.Added, a))
                    Else
                        _assignments(i) = a
                        Notify(New Notifications.tAssignment(Notifications.EventAction.Changed, a))
                    End If
                    kept.Add(a.DBID)
                Next
                For Each a As Assignment In old
                    If Not kept.Contains(a.DBID) Then
                        _assignments.Remove(a)
                        Notify(New Notifications.tAssignment(Notifications.EventAction.Deleted, a))
                    End If
                Next
            End SyncLock
        End Sub
#End Region

#Region "Files and usage"
        ''' <summary>A one-level listing of a folder of this machine.</summary>
        Public Overrides Function FolderInfo(id As Guid, path As String, flag As Boolean) As IODirectoryInfo
            Dim d As New DirectoryInfo(LocalPath(path))
            Dim dirs As IODirectoryInfo() = d.GetDirectories().OrderBy(Function(x) x.Name).Select(Function(x) New IODirectoryInfo(x.Name, {}, {})).ToArray
            Dim files As IOFileInfo() = d.GetFiles().OrderBy(Function(x) x.Name).Select(Function(x) New IOFileInfo With {.Name = x.Name}).ToArray
            Return New IODirectoryInfo(d.Name, dirs, files)
        End Function

        ''' <summary>The folder this stand-in keeps for a player's files.</summary>
        Public Shared Function PlayerFolder(playerName As String) As String
            Return System.IO.Path.Combine(System.IO.Path.GetTempPath(), "IPointServer", "Players", playerName)
        End Function

        ''' <summary>Writes a file for a player, at path relative to the player's folder.</summary>
        Public Overrides Sub PutFile(id As Guid, playerName As String, path As String, data As Byte())
            Dim file As String = System.IO.Path.Combine(PlayerFolder(playerName), LocalPath(path))
            Directory.CreateDirectory(System.IO.Path.GetDirectoryName(file))
            System.IO.File.WriteAllBytes(file, data)
        End Sub

        ''' <summary>The usage rows of these players and types whose Start falls on startDate..endDate.</summary>
        Public Overrides Function GetUsage(id As Guid, players As String(), types As Double(), startDate As Date, endDate As Date) As DataTable
            SyncLock _lock
                Dim result As DataTable = _usage.Clone
                For Each r As DataRow In _usage.Select("", "Start")
                    If players.Contains(CStr(r("Player"))) AndAlso types.Contains(CDbl(r("Type"))) AndAlso
                       CDate(r("Start")) >= startDate.Date AndAlso CDate(r("Start")) < endDate.Date.AddDays(1) Then
                        result.ImportRow(r)
                    End If
                Next
                result.AcceptChanges()
                Return result
            End SyncLock
        End Function

        Private Shared Function NewUsageTable() As DataTable
            Dim t As New DataTable("Usage")
            t.Columns.Add("Player", GetType(String))
            t.Columns.Add("Playlist", GetType(String))
            t.Columns.Add("Type", GetType(Integer))
            t.Columns.Add("Item", GetType(String))
            t.Columns.Add("Start", GetType(Date))
            t.Columns.Add("Stop", GetType(Date))
            Return t
        End Function

        Friend Shared Sub AddUsage(player As String, playlist As String, type As Integer, item As String, start As Date, [stop] As Date)
            SyncLock _lock
                _usage.Rows.Add(player, playlist, type, item, start, [stop])
                _usage.AcceptChanges()
            End SyncLock
        End Sub

        ''' <summary>Paths come with backslashes; use this machine's separator.</summary>
        Private Shared Function LocalPath(path As String) As String
            Return path.Replace("\"c, System.IO.Path.DirectorySeparatorChar)
        End Function
#End Region

#Region "Player commands"
        Public Overrides Sub RebootPlayer(id As Guid, playerName As String)
            Record("Reboot sent to player " & playerName & ".")
        End Sub

        Public Overrides Sub ShutdownPlayer(id As Guid, playerName As String)
            Record("Shutdown sent to player " & playerName & ".")
        End Sub

        Public Overrides Sub RestartPlayer(id As Guid, playerName As String)
            Record("Restart of the software sent to player " & playerName & ".")
        End Sub

        Public Overrides Sub StartViewer(id As Guid, playerName As String)
            Record("Start viewer sent to player " & playerName & ".")
        End Sub

        Public Overrides Sub StopViewer(id As Guid, playerName As String)
            Record("Stop viewer sent to player " & playerName & ".")
        End Sub

        Public Overrides Sub SynchronizeFolder(id As Guid, playerName As String)
            Record("Synchronize folder sent to player " & playerName & ".")
        End Sub
#End Region

#Region "Helpers"
        ''' <summary>The stored player of that name (a copy), for the host's player commands.</summary>
        Friend Shared Function FindPlayer(name As String) As Player
            SyncLock _lock
                Dim p As Player = _players.Find(Function(x) x.Name = name)
                If p Is Nothing Then Throw New ArgumentException("Unknown player " & name & ".")
                Return Copy(p)
            End SyncLock
        End Function

        ''' <summary>Keeps what a player reports it is playing.</summary>
        Friend Shared Sub SetPlaylistInfo(info As Notifications.tPlayerPlaylistInfo)
            SyncLock _lock
                Dim p As Player = _players(IndexOf(_players, info.Player.DBID, "Player"))
                p.CurrentPlaylist = info.CurrentPlaylistName
                p.CurrentPlaylistFilename = info.CurrentPlaylistFilename
                p.CurrentPlaylistSequence = info.CurrentPlaylistSequence
                p.NextPlaylist = info.NextPlaylistName
                p.NextPlaylistAt = info.NextPlaylistAt
                info.Player = Copy(p)
                Notify(info)
            End SyncLock
        End Sub

        ''' <summary>Forgets all data, settings and usage rows; connections stay.</summary>
        Friend Shared Sub Clear()
            SyncLock _lock
                _settings.Clear() : _players.Clear() : _groups.Clear() : _members.Clear()
                _playlists.Clear() : _items.Clear() : _tickers.Clear() : _assignments.Clear()
                _usage.Clear()
            End SyncLock
        End Sub

        Private Shared Function NewDBID() As Double
            _lastDBID += 1
            Return _lastDBID
        End Function

        Private Shared Function IndexOf(Of T)(list As List(Of T), dbid As Double, kind As String) As Integer
            Dim i As Integer = list.FindIndex(Function(x) CObj(x).DBID = dbid)
            If i < 0 Then Throw New ArgumentException(kind & " " & dbid & " does not exist.")
            Return i
        End Function

        ''' <summary>A 1-based VB Collection of copies, so callers never share the stored objects.</summary>
        Private Shared Function ToCollection(Of T)(list As IEnumerable(Of T)) As Collection
            SyncLock _lock
                Dim result As New Collection
                For Each x As T In list
                    result.Add(Copy(x))
                Next
                Return result
            End SyncLock
        End Function

        Private Shared Function Copy(Of T)(value As T) As T
            Using ms As New MemoryStream
                Dim bf As New BinaryFormatter
                bf.Serialize(ms, value)
                ms.Position = 0
                Return DirectCast(bf.Deserialize(ms), T)
            End Using
        End Function
#End Region

    End Class

End Namespace
