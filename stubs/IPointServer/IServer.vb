' Stand-in for the signage server: the contract between the scheduler client and the server
' (the data objects it hands over by value, their enums and the calls it offers).
' Server (Server.vb) is the in-memory stand-in that implements it.
Namespace ValneRio.iPoint

    ''' <summary>
    ''' The server as the client sees it. A class rather than an interface, so that the client can
    ''' write Server.Player, IServer.Player and import it (Imports ValneRio.IPoint.Server).
    ''' </summary>
    Public MustInherit Class IServer
        Inherits MarshalByRefObject

#Region "Enums"
        Public Enum PlayerProgramType
            Normal = 1
        End Enum

        Public Enum PlayerScreenCapture
            FirstScreen = 1
        End Enum

        Public Enum PlayerDisplayMonitor
            AllMonitors = 0
        End Enum

        Public Enum PlayerSynchronizeSchedule
            Never = 0
        End Enum

        Public Enum TVInput
            None = 0
        End Enum

        ''' <summary>1 video (also called multimedia), 2 audio.</summary>
        Public Enum PlaylistType
            Video = 1
            Multimedia = 1
            Normal = 1
            Playlist = 1
            Audio = 2
        End Enum

        Public Enum PlaylistSelection
            Files = 1
            Folder = 2
            Folders = 2
        End Enum

        Public Enum PlaylistFolderFiles
            All = 1
        End Enum

        Public Enum PlaylistImageAnimation
            Play_Next = 1
        End Enum

        Public Enum PlaylistImageAnimationSpeed
            FAST = 3
        End Enum

        Public Enum TickerDisplayMode
            Fixed = 0
            Database = 1
            RealTimeDatabaseOnly = 2
        End Enum

        ''' <summary>The mode a new ticker gets: the fixed text.</summary>
        Public Enum TickerMode
            USB = TickerDisplayMode.Fixed
        End Enum

        Public Enum TickerDirection
            RightToLeft = 0
            LeftToRight = 1
        End Enum

        Public Enum TickerLocation
            Bottom = 0
            Top = 1
        End Enum

        Public Enum FTPUploadPlayersMode
            AllPlayers = 0
            fromIP = 1
        End Enum

        ''' <summary>
        ''' Assignment types (Assignment.Type): Type.Video 1, Type.Audio 2, Type.VideoSignal 3,
        ''' Type.Ticker 4, Type.MMS 5. A shared value rather than an enum type, so that in files
        ''' importing the server a bare "As Type" still names System.Type.
        ''' </summary>
        Public Shared ReadOnly Type As New AssignmentTypes

        <Serializable()>
        Public Class AssignmentTypes
            Public ReadOnly Video As Integer = 1
            Public ReadOnly Audio As Integer = 2
            Public ReadOnly VideoSignal As Integer = 3
            Public ReadOnly Ticker As Integer = 4
            Public ReadOnly MMS As Integer = 5
        End Class

        ''' <summary>
        ''' Assignment priorities: a lower number wins. Video 100-104, audio 150-154, streaming
        ''' video 175-179, video signal 200, tickers 300. The dialogs offer the 100-106 scale.
        ''' </summary>
        Public Enum PlaylistPriority
            VeryHighest = 100
            Highest = 101
            High = 102
            AboveNormal = 103
            Normal = 104
            Low = 105
            Lowest = 106
            VideoPlaylistHighestPriority = 100
            VideoPlaylistHigherPriority = 101
            VideoPlaylistMediumPriority = 102
            VideoPlaylistLowerPriority = 103
            VideoPlaylistLowestPriority = 104
            AudioPlaylistHighestPriority = 150
            AudioPlaylistHigherPriority = 151
            AudioPlaylistMediumPriority = 152
            AudioPlaylistLowerPriority = 153
            AudioPlaylistLowestPriority = 154
            MMSHighestPriority = 175
            MMSHigherPriority = 176
            MMSMediumPriority = 177
            MMSLowerPriority = 178
            MMSLowestPriority = 179
            VideoSignal = 200
            Tickers = 300
        End Enum
#End Region

#Region "Data objects"
        <Serializable()>
        Public Class Player
            Public Property DBID As Double
            Public Property Name As String
            Public Property Description As String
            Public Property ProgramType As Double
            Public Property HideRecycleBin As Boolean
            Public Property AutoLogon As Boolean
            Public Property AutoLogonUsername As String
            Public Property AutoLogonPassword As String
            Public Property MonitorEnergySaveMode As Boolean
            Public Property MonitorScreenCapture As Double
            Public Property DisplayMonitor As Double
            Public Property PowerPointObjectResize As Boolean
            Public Property FolderSynchronization As Boolean
            Public Property SynchronizeSchedule As Double
            Public Property SynchronizeAt As Double
            Public Property RemoteFolder As String
            Public Property LocalFolder As String
            Public Property TVInput As Double
            Public Property FTPUpload As Boolean
            Public Property FTPServer As String
            Public Property FTPFolder As String
            Public Property FTPUsername As String
            Public Property FTPPassword As String
            Public Property FTPFilename As String
            Public Property LogUsage As Boolean
            Public Property HomeFolder As String
            Public Property TempFolder As String
            Public Property BackColor As System.Drawing.Color
            Public Property Version As String
            Public Property ScreenWidth As Integer
            Public Property ScreenHeight As Integer
            Public Property PlaylistSendSignals As Boolean
            Public Property PlaylistSignalCOMPort As String
            Public Property PlaylistSignalBegin As String
            Public Property PlaylistSignalEnd As String
            Public Property PlaylistSignalSource As String
            Public Property PlaylistSignalWait As Double
            Public Property SoundEnabled As Boolean
            Public Property SoundVolume As Double
            Public Property CurrentPlaylist As String
            Public Property CurrentPlaylistFilename As String
            Public Property CurrentPlaylistSequence As String
            Public Property NextPlaylist As String
            Public Property NextPlaylistAt As Date
        End Class

        <Serializable()>
        Public Class Group
            Public Property DBID As Double
            Public Property Name As String
            Public Property Description As String
        End Class

        ''' <summary>Membership of a player (by name) in a group (by name).</summary>
        <Serializable()>
        Public Class GroupPlayer
            Public Property Group As String
            Public Property Player As String
        End Class

        <Serializable()>
        Public Class Playlist
            Public Property DBID As Double
            Public Property Name As String
            Public Property Description As String
            Public Property Type As PlaylistType
            Public Property Selection As PlaylistSelection
            Public Property FolderFiles As PlaylistFolderFiles
            Public Property CopyLocal As Boolean
            Public Property Randomize As Boolean
            Public Property AdvanceTime As Double
            Public Property Animation As PlaylistImageAnimation
            Public Property AnimationSpeed As PlaylistImageAnimationSpeed
            Public Property PlaylistSendSignals As Boolean
            Public Property PlaylistSignalCOMPort As String
            Public Property PlaylistSignalBegin As String
            Public Property PlaylistSignalEnd As String
            Public Property PlaylistSignalSource As String
            Public Property PlaylistSignalWait As Double
        End Class

        ''' <summary>One file or folder of a playlist; Expiration 9999-12-31 means never.</summary>
        <Serializable()>
        Public Class PlaylistItem
            Public Property DBID As Double
            Public Property PlaylistID As Double
            Public Property Sequence As Integer
            Public Property Folder As String
            Public Property FileName As String
            Public Property Description As String
            Public Property Expiration As Date
        End Class

        <Serializable()>
        Public Class Ticker
            Public Property DBID As Double
            Public Property Name As String
            Public Property Description As String
            Public Property Mode As TickerDisplayMode
            Public Property Text As String
            Public Property BackColor As System.Drawing.Color
            Public Property FontColor As System.Drawing.Color
            Public Property Font As String
            Public Property Location As TickerLocation
            Public Property Size As Integer
            Public Property Speed As Integer
            Public Property Direction As TickerDirection
            Public Property Database As String
            Public Property DataObject As String
            Public Property DataField As String
            Public Property RecordSeparator As String
            Public Property RefreshRate As Double
        End Class

        ''' <summary>
        ''' What plays on a player or a group (by name; the other is ""): a playlist, ticker, video
        ''' signal or stream, between DateFrom and DateTo (inclusive), TimeFrom to TimeTo (both
        ''' 00:00 = all day) on the ticked weekdays.
        ''' </summary>
        <Serializable()>
        Public Class Assignment
            Public Property DBID As Double
            Public Property Type As Integer
            Public Property Priority As Integer
            Public Property Player As String
            Public Property Group As String
            Public Property Playlist As String
            Public Property Ticker As String
            Public Property MMSChannel As String
            Public Property MMSMode As Integer
            Public Property MMSLeft As Integer
            Public Property MMSTop As Integer
            Public Property MMSWidth As Integer
            Public Property MMSHeight As Integer
            Public Property TVChannel As Integer
            Public Property TVMode As Integer
            Public Property TVLeft As Integer
            Public Property TVTop As Integer
            Public Property TVWidth As Integer
            Public Property TVHeight As Integer
            Public Property DateFrom As Date
            Public Property DateTo As Date
            Public Property TimeFrom As TimeSpan
            Public Property TimeTo As TimeSpan
            Public Property Mondays As Boolean
            Public Property Tuesdays As Boolean
            Public Property Wednesdays As Boolean
            Public Property Thursdays As Boolean
            Public Property Fridays As Boolean
            Public Property Saturdays As Boolean
            Public Property Sundays As Boolean
        End Class

        ''' <summary>Named in the callbacks only; this stand-in keeps no text messages.</summary>
        <Serializable()>
        Public Class TextMessage
        End Class

        ''' <summary>Named in the callbacks only; this stand-in keeps no text messages.</summary>
        <Serializable()>
        Public Class TextMessageAssignment
        End Class
#End Region

#Region "Calls"
        Public MustOverride Function Connect(scheduler As String, machineName As String, active As Boolean, callback As SchedulerApplication, authentication As String, properties As Hashtable) As Guid
        Public MustOverride Sub Disconnect(id As Guid)
        Public MustOverride Function IsAlive(id As Guid) As Boolean
        Public MustOverride Function GetNotifications(id As Guid) As ArrayList
        Public MustOverride ReadOnly Property SystemTime As Date

        Public MustOverride Function IsDemo(id As Guid) As Boolean
        Public MustOverride Function IsLicensed(id As Guid) As Boolean
        Public MustOverride Function EndDate(id As Guid) As Date
        Public MustOverride Function MaxSchedulers(id As Guid) As Double
        Public MustOverride Function MaxPlayers(id As Guid) As Double

        Public MustOverride Function GetSetting(id As Guid, name As String) As String
        Public MustOverride Sub SaveSetting(id As Guid, name As String, value As String)

        ''' <summary>
        ''' The application settings of this machine (Microsoft.VisualBasic.Interaction), for files
        ''' that import the server and call GetSetting/SaveSetting bare with four arguments.
        ''' </summary>
        Public Shared Function GetSetting(AppName As String, Section As String, Key As String, Optional [Default] As String = "") As String
            Return Interaction.GetSetting(AppName, Section, Key, [Default])
        End Function

        Public Shared Sub SaveSetting(AppName As String, Section As String, Key As String, Setting As String)
            Interaction.SaveSetting(AppName, Section, Key, Setting)
        End Sub

        Public MustOverride Function Players(id As Guid) As Collection
        Public MustOverride Sub AddPlayer(id As Guid, value As Player)
        Public MustOverride Sub EditPlayer(id As Guid, value As Player)
        Public MustOverride Sub DeletePlayer(id As Guid, value As Player)

        Public MustOverride Function Groups(id As Guid) As Collection
        Public MustOverride Sub AddGroup(id As Guid, value As Group)
        Public MustOverride Sub EditGroup(id As Guid, value As Group)
        Public MustOverride Sub DeleteGroup(id As Guid, value As Group)
        Public MustOverride Function GroupPlayers(id As Guid, groupDBID As Double) As Collection
        Public MustOverride Sub SaveGroupPlayers(id As Guid, group As Group, players As Collection)

        Public MustOverride Function Playlists(id As Guid) As Collection
        Public MustOverride Sub AddPlaylist(id As Guid, value As Playlist)
        Public MustOverride Sub EditPlaylist(id As Guid, value As Playlist)
        Public MustOverride Sub DeletePlaylist(id As Guid, value As Playlist)
        Public MustOverride Function PlaylistItems(id As Guid, playlistDBID As Double, expired As Boolean) As Collection
        Public MustOverride Sub SavePlaylistItems(id As Guid, playlist As Playlist, items As Collection)

        Public MustOverride Function Tickers(id As Guid) As Collection
        Public MustOverride Sub AddTicker(id As Guid, value As Ticker)
        Public MustOverride Sub EditTicker(id As Guid, value As Ticker)
        Public MustOverride Sub DeleteTicker(id As Guid, value As Ticker)

        Public MustOverride Function Assignments(id As Guid) As Collection
        Public MustOverride Function Assignments(id As Guid, playerDBID As Double, withGroups As Boolean) As Collection
        Public MustOverride Sub AddAssignment(id As Guid, value As Assignment)
        Public MustOverride Sub SaveAssignments(id As Guid, groupDBID As Double, playerDBID As Double, assignments As Collection)

        Public MustOverride Function FolderInfo(id As Guid, path As String, recursive As Boolean) As IODirectoryInfo
        Public MustOverride Sub PutFile(id As Guid, playerName As String, path As String, data As Byte())
        Public MustOverride Function GetUsage(id As Guid, players As String(), types As Double(), startDate As Date, endDate As Date) As DataTable

        Public MustOverride Sub RebootPlayer(id As Guid, playerName As String)
        Public MustOverride Sub ShutdownPlayer(id As Guid, playerName As String)
        Public MustOverride Sub RestartPlayer(id As Guid, playerName As String)
        Public MustOverride Sub StartViewer(id As Guid, playerName As String)
        Public MustOverride Sub StopViewer(id As Guid, playerName As String)
        Public MustOverride Sub SynchronizeFolder(id As Guid, playerName As String)
#End Region

    End Class

    ''' <summary>A folder of the server machine, listed one level deep on the server.</summary>
    <Serializable()>
    Public Class IODirectoryInfo
        Public Property Name As String
        Private _directories As IODirectoryInfo()
        Private _files As IOFileInfo()

        Public Sub New(name As String, directories As IODirectoryInfo(), files As IOFileInfo())
            Me.Name = name
            _directories = directories
            _files = files
        End Sub

        Public Function GetDirectories() As IODirectoryInfo()
            Return _directories
        End Function

        Public Function GetFiles() As IOFileInfo()
            Return _files
        End Function
    End Class

    ''' <summary>A file of the server machine; Name is the bare file name.</summary>
    <Serializable()>
    Public Class IOFileInfo
        Public Property Name As String
    End Class

End Namespace
