Imports System.Runtime.Remoting
Imports System.Runtime.Remoting.Channels
Imports System.Timers
Imports Janus.Windows.TimeLine

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Copies each part of the date into a SYSTEMTIME structure as it stands, with no time zone
    ''' conversion. Any failure, such as a conversion error, is written to the application output
    ''' window and not raised to the caller.
    ''' </summary>
    Public Sub SetSystemTime(ByVal value As Date)
        Try
            Dim time As SYSTEMTIME
            time = New SYSTEMTIME
            time.wYear = CUShort(value.Year)
            time.wMonth = CUShort(value.Month)
            time.wDay = CUShort(value.Day)
            time.wHour = CUShort(value.Hour)
            time.wMinute = CUShort(value.Minute)
            time.wSecond = CUShort(value.Second)
            time.wMilliseconds = CUShort(value.Millisecond)
            ' The argument here is a SYSTEMTIME, not a Date, so this call goes to the overload
            ' that takes the structure rather than back into this method.
            SetSystemTime(time)
        Catch ex As Exception
            OutputWindowApplication.Add("Error setting system time: " & ex.Message)
        End Try
    End Sub

    Private Sub frmMain_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        ' Each time the form becomes active, focus returns to the add-player link.
        LinkLabelAddANewPlayer.Focus()
    End Sub

    ''' <summary>
    ''' Runs in three steps: it saves the UI settings, then walks every tab to resolve unsaved
    ''' changes, and then disconnects from the server. A Cancel answer, a failed save or an error in
    ''' the tab loop stops the close before the disconnect.
    ''' </summary>
    Private Sub frmMain_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Settings are stored before the tab loop, so they are kept even when the user later
        ' cancels the close.
        SaveApplicationSettings()

        Try
            ' The pages are copied into an ArrayList first because tabs are removed from
            ' TabControlMain inside the loop, and removing from the live collection while
            ' enumerating it would break the loop.
            For Each tab As TabPage In New ArrayList(TabControlMain.TabPages)
                Dim isModified As Boolean = False

                ' Each of the five tab types is checked and cast separately. A tab of any other
                ' type counts as unmodified and is not removed below.
                If TypeOf tab Is PlayerTab Then
                    With DirectCast(tab, PlayerTab)
                        isModified = .Modified
                    End With
                ElseIf TypeOf tab Is GroupTab Then
                    With DirectCast(tab, GroupTab)
                        isModified = .Modified
                    End With
                ElseIf TypeOf tab Is PlaylistTab Then
                    With DirectCast(tab, PlaylistTab)
                        isModified = .Modified
                    End With
                ElseIf TypeOf tab Is TickerTab Then
                    With DirectCast(tab, TickerTab)
                        isModified = .Modified
                    End With
                ElseIf TypeOf tab Is TickerTabNoPreview Then
                    With DirectCast(tab, TickerTabNoPreview)
                        isModified = .Modified
                    End With
                End If

                If isModified Then
                    ' The prompt is shown once per modified tab, in tab order. Yes saves the tab,
                    ' No drops its changes and moves on, and Cancel stops the close.
                    Select Case MsgBox("Do you want to save the changes?", MsgBoxStyle.Question + MsgBoxStyle.YesNoCancel, ccProgramName)
                        Case vbYes
                            If TypeOf tab Is PlayerTab Then
                                With DirectCast(tab, PlayerTab)
                                    .Save()
                                End With
                            ElseIf TypeOf tab Is GroupTab Then
                                With DirectCast(tab, GroupTab)
                                    .Save()
                                End With
                            ElseIf TypeOf tab Is PlaylistTab Then
                                With DirectCast(tab, PlaylistTab)
                                    .Save()
                                End With
                            ElseIf TypeOf tab Is TickerTab Then
                                With DirectCast(tab, TickerTab)
                                    .Save()
                                End With
                            ElseIf TypeOf tab Is TickerTabNoPreview Then
                                With DirectCast(tab, TickerTabNoPreview)
                                    .Save()
                                End With
                            End If
                            ' A save that failed has shown its error and left the tab modified: stay open.
                            If CObj(tab).Modified Then e.Cancel = True : Return
                        Case vbCancel
                            ' Returning here also skips the server disconnect, so the client stays
                            ' registered while the form remains open.
                            e.Cancel = True

                            Return
                    End Select
                End If

                ' A tab is removed once its changes are saved or discarded. If a later tab cancels
                ' the close, only the tabs not yet handled stay open.
                If TypeOf tab Is PlayerTab Then
                    With DirectCast(tab, PlayerTab)
                        TabControlMain.TabPages.Remove(tab)
                    End With
                ElseIf TypeOf tab Is GroupTab Then
                    With DirectCast(tab, GroupTab)
                        TabControlMain.TabPages.Remove(tab)
                    End With
                ElseIf TypeOf tab Is PlaylistTab Then
                    With DirectCast(tab, PlaylistTab)
                        TabControlMain.TabPages.Remove(tab)
                    End With
                ElseIf TypeOf tab Is TickerTab Then
                    With DirectCast(tab, TickerTab)
                        TabControlMain.TabPages.Remove(tab)
                    End With
                ElseIf TypeOf tab Is TickerTabNoPreview Then
                    With DirectCast(tab, TickerTabNoPreview)
                        TabControlMain.TabPages.Remove(tab)
                    End With
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, ccProgramName)
            ' Any exception in the tab loop shows its message and cancels the close. Tabs already
            ' removed stay removed.
            e.Cancel = True
            Return
        End Try

        Try
            ' _clientid is the id returned by Connect, so the disconnect is only attempted while
            ' registered. Errors here are ignored and the form still closes.
            If _running Then
                _server.Disconnect(_clientid)
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub frmMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        On Error GoTo LoadError
        Dim objThreadExceptionHandler As New ThreadExceptionHandler()
        ' Unhandled exceptions on the UI thread go to this handler object.
        AddHandler Application.ThreadException, AddressOf objThreadExceptionHandler.Application_ThreadException

        RibbonGroup4.Visible = False

        ' Strips two folder levels from the per-user application data path and puts the
        ' program-named XML file there. For example, a path ending in \A\B\C gives \A\<program
        ' name>.xml.
        _configfile = IO.Path.GetDirectoryName(IO.Path.GetDirectoryName(My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData)) & "\" & ccProgramName & ".xml"

        'Command line arguments
        For i As Integer = 0 To My.Application.CommandLineArgs.Count - 1
            ' Only the first argument is used, and it replaces the default config file only when
            ' it names a file that exists.
            If i = 0 Then
                Dim s As String = My.Application.CommandLineArgs.Item(i)
                If Not s Is Nothing Then
                    If (s <> "") Then
                        If IO.File.Exists(s) Then
                            _configfile = s
                        End If
                    End If
                End If
            End If
        Next

        ' Each setting is read twice, once to test it and once to assign it. A missing setting
        ' leaves the current value unchanged.
        If GetConfigFileSetting(_configfile, "ServerComputerName") IsNot Nothing Then
            ServerComputerName = GetConfigFileSetting(_configfile, "ServerComputerName")
        End If

        If GetConfigFileSetting(_configfile, "ServerPortNumber") IsNot Nothing Then
            ' A non-numeric port makes CInt fail. The error handler then reports it and resumes,
            ' so the port keeps its previous value.
            ServerPortNumber = CInt(GetConfigFileSetting(_configfile, "ServerPortNumber"))
        End If

        If GetConfigFileSetting(_configfile, "PublicMachineName") IsNot Nothing Then
            ServerPublicMachineName = GetConfigFileSetting(_configfile, "PublicMachineName")
        End If

        If GetConfigFileSetting(_configfile, "ServerAuthenticationString") IsNot Nothing Then
            ServerAuthenticationString = GetConfigFileSetting(_configfile, "ServerAuthenticationString")
        End If

        ' A missing setting compares equal to "" in Visual Basic, so "1", empty or missing all
        ' turn the active connection on. "0" turns it off, and any other value leaves it
        ' unchanged.
        Select Case GetConfigFileSetting(_configfile, "ServerActiveConnection")
            Case "1", ""
                ServerActiveConnection = True
            Case "0"
                ServerActiveConnection = False
        End Select

        Me.Text = ccProgramName

        Dim iconPath As String = Reflection.Assembly.GetExecutingAssembly.Location
        ' The icon is optional. It is loaded only if icon.ico sits next to the running assembly.
        iconPath = IO.Path.GetDirectoryName(iconPath) & "\icon.ico"
        If IO.File.Exists(iconPath) Then
            Me.Icon = New Icon(iconPath)
            ButtonCommandAbout.Icon = New Icon(iconPath)
        End If

        ReadApplicationSettings()

        ButtonCommandAbout.Text = ccProgramGroupName

        OutputWindowApplication.Add("Starting application")
        OutputWindowApplication.Add("Version " & Application.ProductVersion)

        Control.CheckForIllegalCrossThreadCalls = False

        tssServer.Text = "Disconnected from server"

        _tmr = New Timers.Timer
        ' Each tick touches controls and may show a dialog, so it runs on this window's thread.
        _tmr.SynchronizingObject = Me
        _tmr.Interval = 1000
        ' With AutoReset False the timer fires once, one second after Start. Any further tick
        ' needs another start.
        _tmr.AutoReset = False
        _tmr.Start()

        ' The property grid starts from the name and port read from the config file above.
        _serverproperties = New ServerProperties(ServerComputerName, CStr(ServerPortNumber))
        PropertyGrid1.SelectedObject = _serverproperties

        ' The comparison is case-insensitive. For any other company value, the update, help and
        ' website commands and RibbonGroup3 are hidden.
        Select Case ccProgramCompany.ToUpper()
            Case "VALNERIO"
                'Ok
            Case Else
                ButtonCommandCheckForUpdates.Visible = False
                ButtonCommandHelp.Visible = False
                ButtonCommandWebsite.Visible = False
                RibbonGroup3.Visible = False
        End Select

        QATBSave = New Janus.Windows.Ribbon.ButtonCommand
        QATBSave.Text = DropDownCommandSave.Text
        QATBSave.Image = DropDownCommandSave.Image
        QATBSave.QuickAccessVisibility = Janus.Windows.Ribbon.QuickAccessVisibility.Visible
        ' The quick-access save button copies its text and image from the Save drop-down and
        ' starts disabled.
        QATBSave.Enabled = False : Ribbon1.QuickAccessCommands.Add(QATBSave)


        ' This timer has no SynchronizingObject, so unlike _tmr its Elapsed event runs on a
        ' thread-pool thread. Setting Enabled to True already starts it, as Start does.
        _tmrThumbnails = New Timers.Timer
        With _tmrThumbnails
            .Interval = 1000
            .Enabled = True
            .AutoReset = False
            .Start()
        End With
        ' Exit Sub keeps normal flow from falling into the error handler.
        Exit Sub
LoadError:
        ' A step that fails is reported, and the start goes on with the next one.
        MsgBox(Err.Description, MsgBoxStyle.Exclamation, ccProgramName)
        Resume Next
    End Sub

    ''' <summary>
    ''' Makes sure a server name and port exist, asking through a dialog and saving the answers when
    ''' the name is empty. It then registers a TCP channel once, gets a proxy for the remote Server
    ''' object and registers this client. Finally it records the license state, and on any failure
    ''' it resets the connection state and throws again.
    ''' </summary>
    Private Sub ConnectServer()
        Try
            Dim tProp As Hashtable
            Dim frmConn As frmConnection

            ' For an Integer, Nothing is 0, so an unset port becomes 8000.
            If ServerPortNumber = Nothing Then
                ServerPortNumber = 8000
            End If

            ' Length is used as a Boolean, where any non-zero length is True. The dialog therefore
            ' appears only when the name is missing or empty.
            If ServerComputerName IsNot Nothing AndAlso ServerComputerName.Length Then
                'Ok
            Else
                frmConn = New frmConnection
                frmConn.ComputerName = ServerComputerName
                frmConn.PortNumber = ServerPortNumber
                frmConn.AuthenticationString = ServerAuthenticationString
                frmConn.ActiveConnection = ServerActiveConnection

                ' If the dialog is cancelled, the current values are kept and the connection
                ' attempt still goes ahead.
                If frmConn.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    ServerComputerName = frmConn.ComputerName
                    ServerPortNumber = frmConn.PortNumber
                    ServerAuthenticationString = frmConn.AuthenticationString
                    ServerActiveConnection = frmConn.ActiveConnection

                    SaveConfigFileSetting(_configfile, "ServerComputerName", ServerComputerName)
                    SaveConfigFileSetting(_configfile, "ServerPortNumber", CStr(ServerPortNumber))
                    SaveConfigFileSetting(_configfile, "ServerAuthenticationString", ServerAuthenticationString)
                    ' The flag is stored as "1" or "0", the two values Load maps back.
                    Select Case ServerActiveConnection
                        Case True
                            SaveConfigFileSetting(_configfile, "ServerActiveConnection", "1")
                        Case False
                            SaveConfigFileSetting(_configfile, "ServerActiveConnection", "0")
                    End Select
                End If
            End If

            _serverproperties.ServerName = ServerComputerName
            _serverproperties.PortNumber = CStr(ServerPortNumber)

            OutputWindowApplication.Add("Connecting to " & ServerComputerName & ":" & ServerPortNumber)
            tssServerInfo.Text = ServerComputerName & ":" & ServerPortNumber

            Dim serverProv As Channels.BinaryServerFormatterSinkProvider
            Dim clientProv As Channels.BinaryClientFormatterSinkProvider
            Dim props As Collections.IDictionary

            ' The channel is registered only when no channel exists at all, so a reconnect reuses
            ' the first one.
            If Channels.ChannelServices.RegisteredChannels.Length = 0 Then
                serverProv = New Channels.BinaryServerFormatterSinkProvider
                clientProv = New Channels.BinaryClientFormatterSinkProvider
                props = New Hashtable
                ' The server calls back with plain data only: what reaches this port is read at the low level.
                serverProv.TypeFilterLevel = Runtime.Serialization.Formatters.TypeFilterLevel.Low
                props.Add("name", ccProgramName)
                ' Port 0 lets the system choose a free port for the server's callbacks.
                props.Add("port", 0)
                If ServerPublicMachineName <> "" Then props.Add("machineName", ServerPublicMachineName)
                _channel = New Channels.Tcp.TcpChannel(props, clientProv, serverProv)
                Channels.ChannelServices.RegisterChannel(_channel, False)
            End If

            _channelstring = "tcp://" & ServerComputerName & ":" & ServerPortNumber & "/Connect"

            ' Activator.GetObject only builds a proxy without contacting the server, so a wrong
            ' host or port first fails at the Connect call below.
            _server = CType(Activator.GetObject(GetType(Server), _channelstring), IServer)
            OutputWindowApplication.Add("Connected to " & ServerComputerName & ":" & ServerPortNumber)

            ' The hosting object holds a reference to this form and is passed to the server in
            ' Connect.
            _client = New Hoster
            _client.Main = Me

            OutputWindowApplication.Add("Registering application")

            tProp = New Hashtable

            Dim i As Integer
            For i = 1 To 1
                If ServerActiveConnection Then
                    ' The returned id is passed to every later server call and to Disconnect. The
                    ' third argument carries the active-connection flag.
                    _clientid = _server.Connect("*", My.Computer.Name, True, _client, ServerAuthenticationString, tProp)
                Else
                    _clientid = _server.Connect("*", My.Computer.Name, False, _client, ServerAuthenticationString, tProp)
                End If
                OutputWindowApplication.Add("Application registered")

                _running = True
            Next
            tssServer.Text = "Connected to server"

            _progressbarValue += 1 : UpdateProgressBarThread()

            _firsttimeconnectionerror = True

            _serverproperties.Connected = True : _serverproperties.ConnectedSince = Now
            ' Demo servers pass 1 and licensed servers pass 2 with their end date and limits. If
            ' neither applies, the license info is left as it was.
            If _server.IsDemo(_clientid) Then
                _serverproperties.LicenseInfo(1, _server.EndDate(_clientid), _server.MaxSchedulers(_clientid), _server.MaxPlayers(_clientid))
            ElseIf _server.IsLicensed(_clientid) Then
                _serverproperties.LicenseInfo(2, _server.EndDate(_clientid), _server.MaxSchedulers(_clientid), _server.MaxPlayers(_clientid))
            End If

            Me.Refresh()

            Try
                If _firsttimeconnect Then
                    _firsttimeconnect = False

                    Dim servertime As DateTime = _server.SystemTime

                    Dim machinetime As DateTime = DateTime.UtcNow
                End If
            Catch ex As Exception

            End Try
        Catch ex As Exception
            ' Clearing _running and _clientid makes FormClosing skip the disconnect.
            _running = False : _clientid = Nothing

            OutputWindowApplication.Add("Failed to connect to server: " & ex.Message)
            tssServer.Text = "Disconnected from server" : _progressbarValue = 0


            If _firsttimeconnectionerror Then
                _firsttimeconnectionerror = False

            End If

            ' The new exception carries only the message, so callers lose the original exception
            ' type and stack.
            Throw New Exception(ex.Message)
        End Try
    End Sub
End Class
