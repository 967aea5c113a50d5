' Stand-in for the signage server: the notifications it sends to scheduler clients, pushed to the
' callback of an active connection or queued for GetNotifications of a passive one.
Namespace ValneRio.iPoint

    Public Class Notifications

        Public Enum EventAction
            Added
            Changed
            Deleted
        End Enum

        <Serializable()>
        Public Class tPlayer
            Public Action As EventAction
            Public Player As IServer.Player
            Public Sub New(action As EventAction, player As IServer.Player)
                Me.Action = action : Me.Player = player
            End Sub
        End Class

        <Serializable()>
        Public Class tGroup
            Public Action As EventAction
            Public Group As IServer.Group
            Public Sub New(action As EventAction, group As IServer.Group)
                Me.Action = action : Me.Group = group
            End Sub
        End Class

        <Serializable()>
        Public Class tGroupPlayer
            Public Action As EventAction
            Public GroupPlayer As IServer.GroupPlayer
            Public Sub New(action As EventAction, groupPlayer As IServer.GroupPlayer)
                Me.Action = action : Me.GroupPlayer = groupPlayer
            End Sub
        End Class

        <Serializable()>
        Public Class tPlaylist
            Public Action As EventAction
            Public Playlist As IServer.Playlist
            Public Sub New(action As EventAction, playlist As IServer.Playlist)
                Me.Action = action : Me.Playlist = playlist
            End Sub
        End Class

        <Serializable()>
        Public Class tPlaylistItem
            Public Action As EventAction
            Public PlaylistItem As IServer.PlaylistItem
            Public Sub New(action As EventAction, playlistItem As IServer.PlaylistItem)
                Me.Action = action : Me.PlaylistItem = playlistItem
            End Sub
        End Class

        <Serializable()>
        Public Class tTicker
            Public Action As EventAction
            Public Ticker As IServer.Ticker
            Public Sub New(action As EventAction, ticker As IServer.Ticker)
                Me.Action = action : Me.Ticker = ticker
            End Sub
        End Class

        <Serializable()>
        Public Class tAssignment
            Public Action As EventAction
            Public Assignment As IServer.Assignment
            Public Sub New(action As EventAction, assignment As IServer.Assignment)
                Me.Action = action : Me.Assignment = assignment
            End Sub
        End Class

        ''' <summary>Never sent by this stand-in; the client ignores it.</summary>
        <Serializable()>
        Public Class tTickerTextChanged
        End Class

        <Serializable()>
        Public Class tLogServerMessage
            Public EventType As EventLogEntryType
            Public Message As String
            Public Sub New(eventType As EventLogEntryType, message As String)
                Me.EventType = eventType : Me.Message = message
            End Sub
        End Class

        <Serializable()>
        Public Class tLogPlayerMessage
            Public EventType As EventLogEntryType
            Public Player As String
            Public Message As String
            Public Sub New(eventType As EventLogEntryType, player As String, message As String)
                Me.EventType = eventType : Me.Player = player : Me.Message = message
            End Sub
        End Class

        <Serializable()>
        Public Class tServerSettingEvent
            Public Name As String
            Public Value As Object
            Public Sub New(name As String, value As Object)
                Me.Name = name : Me.Value = value
            End Sub
        End Class

        <Serializable()>
        Public Class tIsAlive
            Public ID As Double
            Public Sub New(id As Double)
                Me.ID = id
            End Sub
        End Class

        <Serializable()>
        Public Class tPlayerConnected
            Public ID As Double
            Public Sub New(id As Double)
                Me.ID = id
            End Sub
        End Class

        <Serializable()>
        Public Class tPlayerDisconnected
            Public ID As Double
            Public Sub New(id As Double)
                Me.ID = id
            End Sub
        End Class

        <Serializable()>
        Public Class tPlayerPlaylistInfo
            Public Player As IServer.Player
            Public CurrentPlaylistName As String
            Public CurrentPlaylistFilename As String
            Public CurrentPlaylistSequence As String
            Public NextPlaylistName As String
            Public NextPlaylistAt As Date
        End Class

        <Serializable()>
        Public Class tPlayerThumbnail
            Public Player As IServer.Player
            Public Thumbnail As Byte()
            Public Sub New(player As IServer.Player, thumbnail As Byte())
                Me.Player = player : Me.Thumbnail = thumbnail
            End Sub
        End Class

    End Class

End Namespace
