' Stand-in for the signage server: the callback object a scheduler client registers with Connect.
' The client derives from it (Hoster); the server calls these members to push notifications.
Namespace ValneRio.iPoint

    Public MustInherit Class SchedulerApplication
        Inherits MarshalByRefObject

        ''' <summary>Lives as long as the connection: no lease.</summary>
        Public Overrides Function InitializeLifetimeService() As Object
            Return Nothing
        End Function

        Public MustOverride ReadOnly Property SchedulerName As String
        Public MustOverride Sub LogServerMessage(EventType As EventLogEntryType, s As String)
        Public MustOverride Sub LogPlayerMessage(EventType As EventLogEntryType, name As String, s As String)
        Public MustOverride Sub SetSystemTime(value As DateTime)

        Public MustOverride Sub PlayerAdded(value As IServer.Player)
        Public MustOverride Sub PlayerChanged(value As IServer.Player)
        Public MustOverride Sub PlayerDeleted(value As IServer.Player)
        Public MustOverride Sub GroupAdded(value As IServer.Group)
        Public MustOverride Sub GroupChanged(value As IServer.Group)
        Public MustOverride Sub GroupDeleted(value As IServer.Group)
        Public MustOverride Sub GroupPlayerAdded(value As IServer.GroupPlayer)
        Public MustOverride Sub GroupPlayerDeleted(value As IServer.GroupPlayer)
        Public MustOverride Sub PlaylistAdded(value As IServer.Playlist)
        Public MustOverride Sub PlaylistChanged(value As IServer.Playlist)
        Public MustOverride Sub PlaylistDeleted(value As IServer.Playlist)
        Public MustOverride Sub PlaylistItemAdded(value As IServer.PlaylistItem)
        Public MustOverride Sub PlaylistItemChanged(value As IServer.PlaylistItem)
        Public MustOverride Sub PlaylistItemDeleted(value As IServer.PlaylistItem)
        Public MustOverride Sub TickerAdded(value As IServer.Ticker)
        Public MustOverride Sub TickerChanged(value As IServer.Ticker)
        Public MustOverride Sub TickerDeleted(value As IServer.Ticker)
        Public MustOverride Sub TextMessageAdded(value As IServer.TextMessage)
        Public MustOverride Sub TextMessageChanged(value As IServer.TextMessage)
        Public MustOverride Sub TextMessageDeleted(value As IServer.TextMessage)
        Public MustOverride Sub TextMessageAssignmentAdded(value As IServer.TextMessageAssignment)
        Public MustOverride Sub TextMessageAssignmentChanged(value As IServer.TextMessageAssignment)
        Public MustOverride Sub TextMessageAssignmentDeleted(value As IServer.TextMessageAssignment)
        Public MustOverride Sub AssignmentAdded(value As IServer.Assignment)
        Public MustOverride Sub AssignmentChanged(value As IServer.Assignment)
        Public MustOverride Sub AssignmentDeleted(value As IServer.Assignment)

        Public MustOverride Sub PlayerPlaylistInfo(value As IServer.Player, CurrentPlaylist As String, CurrentPlaylistFilename As String, CurrentPlaylistSequence As String, NextPlaylist As String, NextPlaylistAt As Date)
        ''' <summary>Thumbnail: a System.Drawing.Bitmap serialized with BinaryFormatter.</summary>
        Public MustOverride Sub PlayerThumbnail(value As IServer.Player, Thumbnail() As Byte)
        Public MustOverride Sub ServerSetting(name As String, value As Object)
        Public MustOverride Sub PlayerIsAlive(id As Double)
        Public MustOverride Sub PlayerConnected(id As Double)
        Public MustOverride Sub PlayerDisconnected(id As Double)
    End Class

End Namespace
