' Stand-in for the signage server: the in-memory server (placeholder bodies).
Namespace ValneRio.iPoint
    Public Class Server
        Inherits IServer

        Public Overrides Function Connect(scheduler As String, machineName As String, active As Boolean, callback As SchedulerApplication, authentication As String, properties As Hashtable) As Guid
            Throw New NotImplementedException()
        End Function

        Public Overrides Sub Disconnect(id As Guid)
            Throw New NotImplementedException()
        End Sub

        Public Overrides Function IsAlive(id As Guid) As Boolean
            Throw New NotImplementedException()
        End Function

        Public Overrides Function GetNotifications(id As Guid) As ArrayList
            Throw New NotImplementedException()
        End Function

        Public Overrides ReadOnly Property SystemTime As Date
            Get
                Throw New NotImplementedException()
            End Get
        End Property

        Public Overrides Function IsDemo(id As Guid) As Boolean
            Throw New NotImplementedException()
        End Function

        Public Overrides Function IsLicensed(id As Guid) As Boolean
            Throw New NotImplementedException()
        End Function

        Public Overrides Function EndDate(id As Guid) As Date
            Throw New NotImplementedException()
        End Function

        Public Overrides Function MaxSchedulers(id As Guid) As Double
            Throw New NotImplementedException()
        End Function

        Public Overrides Function MaxPlayers(id As Guid) As Double
            Throw New NotImplementedException()
        End Function

        Public Overrides Function GetSetting(id As Guid, name As String) As String
            Throw New NotImplementedException()
        End Function

        Public Overrides Sub SaveSetting(id As Guid, name As String, value As String)
            Throw New NotImplementedException()
        End Sub

        Public Overrides Function Players(id As Guid) As Collection
            Throw New NotImplementedException()
        End Function

        Public Overrides Sub AddPlayer(id As Guid, value As Player)
            Throw New NotImplementedException()
        End Sub

        Public Overrides Sub EditPlayer(id As Guid, value As Player)
            Throw New NotImplementedException()
        End Sub

        Public Overrides Sub DeletePlayer(id As Guid, value As Player)
            Throw New NotImplementedException()
        End Sub

        Public Overrides Function Groups(id As Guid) As Collection
            Throw New NotImplementedException()
        End Function

        Public Overrides Sub AddGroup(id As Guid, value As Group)
            Throw New NotImplementedException()
        End Sub

        Public Overrides Sub EditGroup(id As Guid, value As Group)
            Throw New NotImplementedException()
        End Sub

        Public Overrides Sub DeleteGroup(id As Guid, value As Group)
            Throw New NotImplementedException()
        End Sub

        Public Overrides Function GroupPlayers(id As Guid, groupDBID As Double) As Collection
            Throw New NotImplementedException()
        End Function

        Public Overrides Sub SaveGroupPlayers(id As Guid, group As Group, players As Collection)
            Throw New NotImplementedException()
        End Sub

        Public Overrides Function Playlists(id As Guid) As Collection
            Throw New NotImplementedException()
        End Function

        Public Overrides Sub AddPlaylist(id As Guid, value As Playlist)
            Throw New NotImplementedException()
        End Sub

        Public Overrides Sub EditPlaylist(id As Guid, value As Playlist)
            Throw New NotImplementedException()
        End Sub

        Public Overrides Sub DeletePlaylist(id As Guid, value As Playlist)
            Throw New NotImplementedException()
        End Sub

        Public Overrides Function PlaylistItems(id As Guid, playlistDBID As Double, expired As Boolean) As Collection
            Throw New NotImplementedException()
        End Function

        Public Overrides Sub SavePlaylistItems(id As Guid, playlist As Playlist, items As Collection)
            Throw New NotImplementedException()
        End Sub

        Public Overrides Function Tickers(id As Guid) As Collection
            Throw New NotImplementedException()
        End Function

        Public Overrides Sub AddTicker(id As Guid, value As Ticker)
            Throw New NotImplementedException()
        End Sub

        Public Overrides Sub EditTicker(id As Guid, value As Ticker)
            Throw New NotImplementedException()
        End Sub

        Public Overrides Sub DeleteTicker(id As Guid, value As Ticker)
            Throw New NotImplementedException()
        End Sub

        Public Overrides Function Assignments(id As Guid) As Collection
            Throw New NotImplementedException()
        End Function

        Public Overrides Function Assignments(id As Guid, playerDBID As Double, withGroups As Boolean) As Collection
            Throw New NotImplementedException()
        End Function

        Public Overrides Sub AddAssignment(id As Guid, value As Assignment)
            Throw New NotImplementedException()
        End Sub

        Public Overrides Sub SaveAssignments(id As Guid, groupDBID As Double, playerDBID As Double, assignments As Collection)
            Throw New NotImplementedException()
        End Sub

        Public Overrides Function FolderInfo(id As Guid, path As String, recursive As Boolean) As IODirectoryInfo
            Throw New NotImplementedException()
        End Function

        Public Overrides Sub PutFile(id As Guid, playerName As String, path As String, data As Byte())
            Throw New NotImplementedException()
        End Sub

        Public Overrides Function GetUsage(id As Guid, players As String(), types As Double(), startDate As Date, endDate As Date) As DataTable
            Throw New NotImplementedException()
        End Function

        Public Overrides Sub RebootPlayer(id As Guid, playerName As String)
            Throw New NotImplementedException()
        End Sub

        Public Overrides Sub ShutdownPlayer(id As Guid, playerName As String)
            Throw New NotImplementedException()
        End Sub

        Public Overrides Sub RestartPlayer(id As Guid, playerName As String)
            Throw New NotImplementedException()
        End Sub

        Public Overrides Sub StartViewer(id As Guid, playerName As String)
            Throw New NotImplementedException()
        End Sub

        Public Overrides Sub StopViewer(id As Guid, playerName As String)
            Throw New NotImplementedException()
        End Sub

        Public Overrides Sub SynchronizeFolder(id As Guid, playerName As String)
            Throw New NotImplementedException()
        End Sub
    End Class
End Namespace
