''' <summary>
''' Values shared by the main form, the tabs and the dialogs.
''' </summary>
Public Module modVar

    ' Session id returned by IServer.Connect; Guid.Empty while not connected.
    Public _clientid As Guid

    ' Server connection, read from and saved to the config file _configfile.
    Public ServerComputerName As String
    Public ServerPortNumber As Integer
    Public ServerPublicMachineName As String
    Public ServerAuthenticationString As String
    Public ServerActiveConnection As Boolean
    Public _configfile As String

    ' Server settings, filled by frmMain.GetServerSettings. Times are in seconds.
    Public _PlayerSendThumbnailsEnabled As Boolean = True
    Public _PlayerSendThumbnailsInterval As Double = 30
    Public _PlayerSendAliveInterval As Double = 30
    Public _PlayerDeadAfter As Double = 60
    ''' <summary>
    ''' Channel number as four digits ("0007") to channel name.
    ''' </summary>
    Public _TelevisionChannels As New SortedList
    Public _ServerHomeFolder As String = ""
    Public _FTPUpload As Integer
    Public _FTPServer As String
    Public _FTPFolder As String
    Public _FTPUsername As String
    Public _FTPPassword As String
    Public _DefaultAllocationPeriod As ServerOptions.enumDefaultAllocationPeriod = ServerOptions.enumDefaultAllocationPeriod.OneWeek

    ' User interface state.
    Public _ToolStripMenuItemSize As Integer = 1
    Public _ToolStripMenuItemPlayerSize As Integer = 1
    Public AssignmentInterval As Janus.Windows.TimeLine.TimeLineInterval = Janus.Windows.TimeLine.TimeLineInterval.Day
    Public AssignmentIntervalSize As Integer = 100
    Public _AssignmentVideoIncluded As Boolean = True
    Public _AssignmentAudioIncluded As Boolean = True
    Public _AssignmentTickersIncluded As Boolean = True
    Public _AssignmentVideoSignalIncluded As Boolean = True
    Public _ShowWarningPlayerModified As Boolean = True
    Public _ShowWarningPlaylistModified As Boolean = True
    Public _ShowWarningTickerModified As Boolean = True

End Module
