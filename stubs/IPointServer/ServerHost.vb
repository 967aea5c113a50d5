' Stand-in for the signage server: the console host. It serves Server at tcp://localhost:<port>/Connect
' on 127.0.0.1 only, and takes lines on standard input that play a player (what a display PC would
' send): alive/connected/disconnected signals, thumbnails, playlist info, log lines and usage rows.
Imports System.Globalization
Imports System.IO
Imports System.Runtime.Remoting
Imports System.Runtime.Remoting.Channels
Imports System.Runtime.Remoting.Channels.Tcp
Imports System.Runtime.Serialization.Formatters
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Threading

Namespace ValneRio.iPoint
    Public Module ServerHost

        Private _port As Integer

        ''' <summary>mono IPointServer.exe [port]: serves, then reads player commands until input ends.</summary>
        Public Sub Main(args As String())
            Dim port As Integer = 8000
            If args.Length > 0 Then port = CInt(args(0))
            Start(port)
            Console.WriteLine("Signage server stand-in listening on 127.0.0.1:" & port & " (tcp://localhost:" & port & "/Connect)")
            Dim line As String = Console.ReadLine()
            While line IsNot Nothing
                Try
                    Execute(line)
                Catch ex As Exception
                    Console.WriteLine("Error: " & ex.Message)
                End Try
                line = Console.ReadLine()
            End While
            Thread.Sleep(Timeout.Infinite)
        End Sub

        ''' <summary>Registers the channel on 127.0.0.1 and Server at "Connect" (once per process).</summary>
        Public Sub Start(port As Integer)
            If _port <> 0 Then Return
            Dim props As New Hashtable
            props("name") = "IPointServer"
            props("port") = port
            props("bindTo") = "127.0.0.1"
            props("machineName") = "localhost"
            Dim serverProvider As New BinaryServerFormatterSinkProvider
            serverProvider.TypeFilterLevel = TypeFilterLevel.Full
            ChannelServices.RegisterChannel(New TcpChannel(props, New BinaryClientFormatterSinkProvider, serverProvider), False)
            RemotingConfiguration.CustomErrorsMode = CustomErrorsModes.Off
            RemotingConfiguration.RegisterWellKnownServiceType(GetType(Server), "Connect", WellKnownObjectMode.Singleton)
            _port = port
        End Sub

        ''' <summary>Forgets all players, groups, playlists, tickers, assignments, settings and usage rows.</summary>
        Public Sub Reset()
            Server.Clear()
        End Sub

        ''' <summary>
        ''' One player command:
        '''   alive PLAYER | connected PLAYER | disconnected PLAYER
        '''   thumbnail PLAYER IMAGEFILE
        '''   playlist PLAYER CURRENT|FILE|SEQUENCE|NEXT|NEXTAT
        '''   log PLAYER Information|Warning|Error TEXT
        '''   usage PLAYER PLAYLIST|TYPE|ITEM|START|STOP
        ''' Dates are yyyy-MM-dd HH:mm[:ss]; usage times are UTC.
        ''' </summary>
        Public Sub Execute(line As String)
            Dim parts As String() = line.Trim.Split(New Char() {" "c}, 3, StringSplitOptions.RemoveEmptyEntries)
            If parts.Length = 0 Then Return
            If parts.Length < 2 Then Throw New ArgumentException("Usage: " & parts(0) & " PLAYER ...")
            Dim command As String = parts(0).ToLowerInvariant
            Dim player As Server.Player = Server.FindPlayer(parts(1))
            Dim rest As String = If(parts.Length > 2, parts(2), "")
            Select Case command
                Case "alive"
                    Server.Notify(New Notifications.tIsAlive(player.DBID))
                Case "connected"
                    Server.Notify(New Notifications.tPlayerConnected(player.DBID))
                Case "disconnected"
                    Server.Notify(New Notifications.tPlayerDisconnected(player.DBID))
                Case "thumbnail"
                    Using image As Image = Image.FromFile(rest), bitmap As New Bitmap(image), ms As New MemoryStream
                        Dim bf As New BinaryFormatter
                        bf.Serialize(ms, bitmap)
                        Server.Notify(New Notifications.tPlayerThumbnail(player, ms.ToArray))
                    End Using
                Case "playlist"
                    Dim f As String() = Fields(rest, 5)
                    Server.SetPlaylistInfo(New Notifications.tPlayerPlaylistInfo With {.Player = player,
                        .CurrentPlaylistName = f(0), .CurrentPlaylistFilename = f(1), .CurrentPlaylistSequence = f(2),
                        .NextPlaylistName = f(3), .NextPlaylistAt = ParseDate(f(4))})
                Case "log"
                    Dim f As String() = rest.Split(New Char() {" "c}, 2)
                    Dim level As EventLogEntryType = [Enum].Parse(GetType(EventLogEntryType), f(0), True)
                    Server.Notify(New Notifications.tLogPlayerMessage(level, player.Name, If(f.Length > 1, f(1), "")))
                Case "usage"
                    Dim f As String() = Fields(rest, 5)
                    Server.AddUsage(player.Name, f(0), CInt(f(1)), f(2), ParseDate(f(3)), ParseDate(f(4)))
                Case Else
                    Throw New ArgumentException("Unknown command " & parts(0) & ". Commands: alive, connected, disconnected, thumbnail, playlist, log, usage.")
            End Select
        End Sub

        Private Function Fields(text As String, count As Integer) As String()
            Dim f As String() = text.Split("|"c)
            If f.Length <> count Then Throw New ArgumentException("Expected " & count & " fields separated by |.")
            Return f
        End Function

        Private Function ParseDate(text As String) As Date
            Return Date.Parse(text, CultureInfo.InvariantCulture)
        End Function

    End Module
End Namespace
