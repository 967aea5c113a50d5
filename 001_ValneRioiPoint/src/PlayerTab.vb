' Wraps one player record in a tab: the Player setter builds a property-grid object and a details
' control from the record and starts a five-second liveness timer, and the Player getter copies
' grid edits back into the record for Save to send to the server. Alive and AliveTimestamp push a
' UTC deadline forward, and when a tick finds that deadline passed, the tab shows the player as
' dead and clears its playlist text and thumbnail. Each playlist setter stores its value and
' rebuilds one of the text labels under the thumbnail. ParentObject must be set before Player, and
' Player before Playlists, Tickers and Assignments.
Imports ValneRio.IPoint.IServer

Public Class PlayerTab

    Public Server As Server
    Public ParentObject As frmMain
    Public Tab As System.Windows.Forms.TabPage
    ''' <summary>
    ''' The collection setters below hand these to the grid object; each getter returns the
    ''' collection last set here, not one read back from the grid.
    ''' </summary>
    Private _Playlists, _Tickers, _Assignments As Microsoft.VisualBasic.Collection

    Private _player As Server.Player
    Public WithEvents _properties As PlayerProperties
    Private WithEvents _details As PlayerDetails
    Private WithEvents _tmrInfo As System.Timers.Timer
    ''' <summary>
    ''' UTC moment after which the player counts as dead; starting it a full alive interval plus
    ''' dead window ahead gives a new tab that grace period before a tick can mark the player dead.
    ''' </summary>
    Private _InfoDeadAt As DateTime = (Now()).ToUniversalTime.AddSeconds(_PlayerSendAliveInterval + _PlayerDeadAfter)

    Private _isModified As Boolean = False
    Private _playlistinfo_currentplaylist, _playlistinfo_currentplaylistfilename, _playlistinfo_currentplaylistsequence, _playlistinfo_nextplaylist As String
    Private _playlistinfo_nextplaylistat As Date
    Private _ModifiedWarningShown As Boolean = False

    Public Property Player As Server.Player
        Get
            ' Remembers the last message shown, so a repeated failure pops up only once, while a
            ' different message is shown again.
            Static sLastError As String = ""
            Try
                ' Copies each grid value back into the stored record before returning it, so
                ' callers get the edits; sound settings are not copied, so values set through the
                ' InternalUpdate_Sound properties survive this.
                _player.Name = _properties.Name
                _player.Description = _properties.Description
                _player.ProgramType = CDbl(_properties.ProgramType)
                _player.HideRecycleBin = _properties.HideRecycleBin
                _player.AutoLogon = _properties.AutoLogon
                _player.AutoLogonUsername = _properties.AutoLogonUsername
                _player.AutoLogonPassword = _properties.AutoLogonPassword
                _player.MonitorEnergySaveMode = _properties.EnergySaveMode
                _player.MonitorScreenCapture = CDbl(_properties.ScreenCapture)
                _player.DisplayMonitor = CDbl(_properties.DisplayMonitor)
                _player.PowerPointObjectResize = _properties.ObjectResize
                _player.FolderSynchronization = _properties.Enabled
                _player.SynchronizeSchedule = CDbl(_properties.Schedule)
                _player.SynchronizeAt = _properties.TimeStringToNumeric
                _player.RemoteFolder = _properties.RemoteFolder
                _player.LocalFolder = _properties.LocalFolder
                _player.TVInput = CDbl(_properties.Input)
                _player.FTPUpload = _properties.Upload
                _player.FTPServer = _properties.Server
                _player.FTPFolder = _properties.Folder
                _player.FTPUsername = _properties.Username
                _player.FTPPassword = _properties.Password
                _player.FTPFilename = _properties.Filename
                _player.LogUsage = _properties.LogUsage
                _player.HomeFolder = _properties.HomeFolder
                _player.TempFolder = _properties.TempFolder
                _player.BackColor = _properties.BackColor
                _player.PlaylistSendSignals = _properties.PlaylistSendSignals
                _player.PlaylistSignalCOMPort = _properties.PlaylistSignalCOMPort
                _player.PlaylistSignalBegin = _properties.PlaylistSignalBegin
                _player.PlaylistSignalEnd = _properties.PlaylistSignalEnd
                _player.PlaylistSignalSource = _properties.PlaylistSignalSource
                _player.PlaylistSignalWait = _properties.PlaylistSignalWait
                Return _player
            Catch ex As Exception
                If sLastError <> ex.Message Then
                    sLastError = ex.Message
                    MsgBox(ex.Message, MsgBoxStyle.Exclamation, ccProgramName)
                End If
            End Try
        End Get
        Set(ByVal value As Server.Player)
            ' Each assignment builds a fresh grid object, details control and timer from the new
            ' record and clears the modified flag.
            _player = value
            Me.Text = "Player " & value.Name
            _properties = New PlayerProperties(_player)
            _details = New PlayerDetails
            _details.Left = 0
            _details.Top = 0
            _details.Dock = DockStyle.Fill
            ' ParentObject must already be set here, since both the details control and the
            ' timer's SynchronizingObject take it.
            _details.ParentObject = ParentObject
            _details.ParentTab = Me
            _details.Player = value
            Me.Controls.Add(_details)
            _isModified = False
            _tmrInfo = New System.Timers.Timer
            With _tmrInfo
                ' Each tick touches controls and the main window's thumbnail cache, so it runs on
                ' the main window's thread.
                .SynchronizingObject = ParentObject
                .AutoReset = True
                ' Every five seconds the tick compares the current UTC time with _InfoDeadAt.
                .Interval = 5000
                .Start()
            End With
        End Set
    End Property

    Public WriteOnly Property Thumbnail As System.Drawing.Image
        Set(ByVal value As System.Drawing.Image)
            Static sLastError As String = ""

            On Error GoTo Err_Handler

            ' Fails if Player has not been set yet, because _details is created there; the error
            ' is shown once per distinct message and logged.
            _details.PictureBoxThumbnail.Image = value
            _details.Refresh()

            Exit Property

Err_Handler:

            If sLastError <> Err.Description Then
                sLastError = Err.Description
                MsgBox(Err.Description, MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, ccProgramName)
            End If

            LogError(Err)

        End Set
    End Property

    Public Sub Alive()
        Static sLastError As String = ""

        On Error GoTo Err_Handler

        ' If the alive interval were 30 and the dead window 60, a call at 10:00:00 UTC would keep
        ' the player alive until 10:01:30 UTC unless called again.
        _InfoDeadAt = (Now()).ToUniversalTime.AddSeconds(_PlayerSendAliveInterval + _PlayerDeadAfter)
        _details.IsAlive = True

        Exit Sub

Err_Handler:

        If sLastError <> Err.Description Then
            sLastError = Err.Description
            MsgBox(Err.Description, MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, ccProgramName)
        End If

        LogError(Err)

    End Sub

    Public Function IsAlive() As Boolean
        Static sLastError As String = ""

        On Error GoTo Err_Handler

        ' Reads the flag kept on the details control, which Alive, AliveTimestamp and the timer
        ' tick all set.
        IsAlive = _details.IsAlive

        Exit Function

Err_Handler:

        If sLastError <> Err.Description Then
            sLastError = Err.Description
            MsgBox(Err.Description, MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, ccProgramName)
        End If

        LogError(Err)

    End Function

    Public WriteOnly Property AliveTimestamp As Date
        Set(ByVal value As Date)
            Static sLastError As String = ""

            On Error GoTo Err_Handler

            ' The value is compared against the current UTC time, so it must be a UTC time; a
            ' timestamp older than the combined window marks the player dead at once instead of
            ' waiting for the next tick.
            _InfoDeadAt = value.AddSeconds(_PlayerSendAliveInterval + _PlayerDeadAfter)
            If _InfoDeadAt < Now().ToUniversalTime Then
                _details.IsAlive = False
            Else
                _details.IsAlive = True
            End If

            Exit Property

Err_Handler:

            If sLastError <> Err.Description Then
                sLastError = Err.Description
                MsgBox(Err.Description, MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, ccProgramName)
            End If

            LogError(Err)

        End Set
    End Property

    Public WriteOnly Property SizeFactor() As Integer
        Set(value As Integer)
            ' Scales a 200 by 150 thumbnail and places the four labels 20 pixels apart, starting
            ' 11 below it: with factor 2 the thumbnail is 400 by 300 and the labels sit at 311,
            ' 331, 351 and 371.
            _details.PictureBoxThumbnail.Size = New Point(200 * value, 150 * value)
            _details.lblPlaylistInfo1.Location = New Point(4, _details.PictureBoxThumbnail.Height + 4 + 7)
            _details.lblPlaylistInfo2.Location = New Point(4, _details.PictureBoxThumbnail.Height + 4 + 27)
            _details.lblPlaylistInfo3.Location = New Point(4, _details.PictureBoxThumbnail.Height + 4 + 47)
            _details.lblPlaylistInfo4.Location = New Point(4, _details.PictureBoxThumbnail.Height + 4 + 67)
        End Set
    End Property

    Public WriteOnly Property CurrentPlaylist() As String
        Set(value As String)
            _playlistinfo_currentplaylist = value
            ' Rebuilds only the first label, which holds the current playlist name.
            WritePlaylistInfo(1)
        End Set
    End Property

    Public WriteOnly Property CurrentPlaylistFilename() As String
        Set(value As String)
            _playlistinfo_currentplaylistfilename = value
            ' Nothing leaves the second label unchanged even though the stored filename is
            ' cleared.
            If value IsNot Nothing Then
                WritePlaylistInfo(2)
            End If
        End Set
    End Property

    Public WriteOnly Property CurrentPlaylistSequence() As String
        Set(value As String)
            ' A sequence of "0" counts as no sequence, so the label shows the filename alone.
            If value = "0" Then value = ""
            _playlistinfo_currentplaylistsequence = value
            WritePlaylistInfo(2)
        End Set
    End Property

    Public WriteOnly Property NextPlaylist() As String
        Set(value As String)
            _playlistinfo_nextplaylist = value
            WritePlaylistInfo(3)
        End Set
    End Property

    Public WriteOnly Property NextPlaylistAt() As DateTime
        Set(value As DateTime)
            ' The time is stored and the third label is rebuilt from the stored next-playlist
            ' name.
            _playlistinfo_nextplaylistat = value
            WritePlaylistInfo(3)
        End Set
    End Property

    Private Sub WritePlaylistInfo(line As Integer)
        Dim sPlaylist, sFilename, sNextplaylist As String
        sPlaylist = ""
        sFilename = ""
        sNextplaylist = ""

        ' Each case rebuilds one label from the stored fields, so a setter refreshes only the
        ' label its value appears in.
        Select Case line
            Case 1
                ' In VB a Nothing string compares equal to "", so an unset playlist also shows as
                ' None.
                If _playlistinfo_currentplaylist = "" Then
                    sPlaylist = "Current playlist: None"
                    sFilename = ""
                Else
                    sPlaylist = "Current playlist: " & _playlistinfo_currentplaylist
                End If
                _details.lblPlaylistInfo1.Text = sPlaylist
            Case 2
                ' For example, filename "show.pptx" with sequence "3" gives "show.pptx (3)"; with
                ' no sequence the filename appears alone.
                If _playlistinfo_currentplaylistsequence = "" Then
                    sFilename = _playlistinfo_currentplaylistfilename
                Else
                    sFilename = _playlistinfo_currentplaylistfilename & " (" & _playlistinfo_currentplaylistsequence & ")"
                End If
                _details.lblPlaylistInfo2.Text = sFilename
            Case 3

                If _playlistinfo_nextplaylist = "" Then
                    sNextplaylist = "Next playlist: None"
                Else
                    sNextplaylist = "Next playlist: " & _playlistinfo_nextplaylist
                End If
                _details.lblPlaylistInfo3.Text = sNextplaylist
        End Select

    End Sub

    Public Property Playlists As Microsoft.VisualBasic.Collection
        Get
            Return _Playlists
        End Get
        Set(value As Collection)
            _Playlists = value
            ' Before Player is set there is no grid object, so the collection is only stored and
            ' the grid created later does not receive it.
            If _properties IsNot Nothing Then
                _properties.Playlists = _Playlists
            End If
        End Set
    End Property

    Public Property Tickers As Microsoft.VisualBasic.Collection
        Get
            Return _Tickers
        End Get
        Set(value As Microsoft.VisualBasic.Collection)
            _Tickers = value
            If _properties IsNot Nothing Then
                _properties.Tickers = _Tickers
            End If
        End Set
    End Property

    Public Property Assignments As Microsoft.VisualBasic.Collection
        Get
            Return _Assignments
        End Get
        Set(value As Microsoft.VisualBasic.Collection)
            _Assignments = value
            If _properties IsNot Nothing Then
                _properties.Assignments = _Assignments
            End If
        End Set
    End Property


    Public WriteOnly Property InternalUpdate_SoundEnabled As Boolean
        Set(ByVal value As Boolean)

            ' Written straight into the record without marking the tab modified.
            _player.SoundEnabled = value


        End Set
    End Property

    Public WriteOnly Property InternalUpdate_SoundVolume As Double
        Set(ByVal value As Double)

            _player.SoundVolume = value


        End Set
    End Property

    Public Sub ShowProperties()
        ' Grid edits then raise Changed, which marks this tab modified.
        ParentObject.PropertyGrid1.SelectedObject = _properties

    End Sub

    Private Sub _properties_Changed() Handles _properties.Changed
        Modified = True
    End Sub

    Public Property Modified As Boolean
        Get
            Modified = _isModified
        End Get
        Set(ByVal value As Boolean)
            _isModified = value
            If Not _isModified Then
                Me.Text = "Player " & _player.Name
            Else
                Me.Text = "Player " & _player.Name & " *"
                ' Shows the warning only if it has not yet been shown for this tab and the shared
                ' setting still allows it; ticking the checkbox turns that setting off for every
                ' tab.
                If Not (_ModifiedWarningShown Or Not _ShowWarningPlayerModified) Then
                    Dim f As New frmWarningPlayerModified
                    _ModifiedWarningShown = True
                    f.ShowDialog()
                    If f.chbDoNotShow.Checked Then _ShowWarningPlayerModified = False
                End If
            End If
            ' The main window's save commands mirror this tab's flag.
            ParentObject.DropDownCommandSave.Enabled = _isModified
            ParentObject.QATBSave.Enabled = ParentObject.DropDownCommandSave.Enabled
        End Set
    End Property

    Public Sub Save()
        Try
            ' Reading Player copies the grid values into the record first.
            Dim edited As Server.Player = Player
            ' The getter returns Nothing once it has shown why a grid value could not be read; then
            ' nothing is sent and the tab stays modified.
            If edited Is Nothing Then Exit Sub
            Server.EditPlayer(_clientid, edited)
            ' Assignments go to the server only when the grid reports they changed, and that flag
            ' is cleared only after the send succeeds.
            If _properties.AssignmentsChanged Then
                Server.SaveAssignments(_clientid, 0, _player.DBID, _properties.Assignments)
                _properties.AssignmentsChanged = False
            End If
            ' Reached only when every server call succeeds; if one throws, the message is shown
            ' and the tab stays modified.
            Modified = False
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, ccProgramName)
        End Try
    End Sub

    Private Sub _tmrInfo_Elapsed(sender As Object, e As System.Timers.ElapsedEventArgs) Handles _tmrInfo.Elapsed

        Try
            ' Stopping while the work runs keeps ticks from overlapping; Finally restarts the
            ' timer even when the body throws.
            _tmrInfo.Stop()
            ' Both sides are UTC, matching how Alive and AliveTimestamp set the deadline.
            If Now.ToUniversalTime > _InfoDeadAt Then
                _playlistinfo_currentplaylist = ""
                _playlistinfo_currentplaylistfilename = ""
                _playlistinfo_currentplaylistsequence = ""
                _playlistinfo_nextplaylist = ""
                _playlistinfo_nextplaylistat = #12:00:00 PM#
                _details.IsAlive = False
                _details.PictureBoxThumbnail.Image = Nothing
                ' All three labels are rebuilt from the cleared fields, so they read None and an
                ' empty filename.
                WritePlaylistInfo(1)
                WritePlaylistInfo(2)
                WritePlaylistInfo(3)
                ' Removes this player's thumbnail from the main window's cache, which is keyed by
                ' the DBID as text.
                If ParentObject._playerThumbnails.Contains(_player.DBID) Then
                    LogDebug("_tmrInfo_Elapsed x1 " & _player.DBID)
                    ParentObject._playerThumbnails.Remove(CStr(_player.DBID))

                End If
            End If
        Catch ex As Exception
            'ignore errors
        Finally
            _tmrInfo.Start()
        End Try

    End Sub

    Private Sub PlayerTab_Enter(sender As System.Object, e As System.EventArgs) Handles Me.Enter
        ' Save and close commands are enabled only while this tab has focus; on entry Save follows
        ' this tab's modified flag.
        ParentObject.DropDownCommandSave.Enabled = _isModified
        ParentObject.QATBSave.Enabled = ParentObject.DropDownCommandSave.Enabled
        ParentObject.DropDownCommandClose.Enabled = True
    End Sub

    Private Sub PlayerTab_Leave(sender As System.Object, e As System.EventArgs) Handles Me.Leave
        ' Leaving the tab disables both commands until another tab's Enter enables them again.
        ParentObject.DropDownCommandSave.Enabled = False
        ParentObject.QATBSave.Enabled = ParentObject.DropDownCommandSave.Enabled
        ParentObject.DropDownCommandClose.Enabled = False
    End Sub

End Class
