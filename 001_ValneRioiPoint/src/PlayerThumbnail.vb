' A WinForms control that shows one player as a tile: a thumbnail picture, a name label coloured
' by liveness, a sound toggle, a volume slider and a context menu whose commands are passed to the
' owning main form. Liveness rests on two UTC deadlines: Alive pushes _DeadAt forward, the
' Thumbnail setter pushes _ThumbnailDeadAt forward, and RefreshInfo compares both with the current
' time. RefreshInfo is not scheduled here, so it only acts when the owner calls it. Sound and
' volume edits are not saved at once; they enable tmrUpdate, whose tick writes them to the player,
' saves through the server and copies them into the matching PlayerTab. ParentObject, Player and
' Server must be assigned before the user interacts, because the menu, click and timer handlers
' use them without checking for Nothing.
Imports System.ComponentModel

Public Class PlayerThumbnail

    Public Delegate Sub AliveDel()

    Public ParentObject As frmMain

    ''' <summary>
    ''' Stays False until the owner sets it, so volume changes made while the tile is being filled
    ''' (such as the Player setter) do not start a save.
    ''' </summary>
    Public Loaded As Boolean = False
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        lblComputerName.ForeColor = Color.Red

        ' Reparenting onto the picture box draws these controls over the thumbnail, and their
        ' Location becomes relative to pbThumbnail.
        tbVolume.Parent = pbThumbnail
        pbSoundEnabled.Parent = pbThumbnail
        pbAssignments.Parent = pbThumbnail
        ' Sets the Tag to "ON" so the SoundEnabled getter has a defined state before any player is
        ' assigned.
        SoundEnabled = True
        pbSoundEnabled.Visible = True
        tbVolume.Visible = True
    End Sub

    Private _PlayerName As String

    ''' <summary>
    ''' Both deadlines start a year ahead, so a new tile is neither declared dead nor has its image
    ''' cleared before the first alive or thumbnail message arrives.
    ''' </summary>
    Private _DeadAt As Date = Now.AddYears(1)
    Private _ThumbnailDeadAt As Date = Now.AddYears(1)
    Private _isAlive As Boolean = False

    Public ReadOnly Property IsAlive As Boolean
        Get
            IsAlive = _isAlive
        End Get
    End Property
    ''' <summary>
    ''' Set only when RefreshInfo declares the player dead, so that Alive can tell a recovery from
    ''' first contact.
    ''' </summary>
    Private _connlost As Boolean = False
    Private _server As Server

    Public Property Server As Server
        Get
            Server = _server
        End Get
        Set(ByVal Value As Server)
            _server = Value

        End Set
    End Property

    Private _player As Server.Player

    Public Property Player As Server.Player
        Get
            Player = _player
        End Get
        Set(value As Server.Player)
            _player = value
            ' Assigning tbVolume.Value raises ValueChanged, which only starts a save if Loaded is
            ' already True.
            SoundEnabled = _player.SoundEnabled
            ' The volume must fit the track bar's Minimum..Maximum range; otherwise the assignment
            ' throws, outside the Try, and the tooltips below are not set.
            tbVolume.Value = CInt(_player.SoundVolume)
            Try
                If _player IsNot Nothing AndAlso _player.Description IsNot Nothing Then
                    ' The tooltip goes on the control and on both children, because hovering over
                    ' a child does not show the parent's tooltip; any error here is swallowed.
                    ToolTip1.SetToolTip(Me, _player.Description)
                    ToolTip1.SetToolTip(lblComputerName, _player.Description)
                    ToolTip1.SetToolTip(pbThumbnail, _player.Description)
                End If
            Catch ex As Exception

            End Try

        End Set
    End Property

    ''' <summary>
    ''' Playlists and Tickers are only held so that OpenAssignments can hand them to the
    ''' AssignmentEditor.
    ''' </summary>
    Private _playlists As Collection
    Public Property Playlists As Collection
        Get
            Playlists = _playlists
        End Get
        Set(Value As Collection)
            _playlists = Value
        End Set
    End Property

    Private _tickers As Collection
    Public Property Tickers As Collection
        Get
            Tickers = _tickers
        End Get
        Set(Value As Collection)
            _tickers = Value
        End Set
    End Property

    Public Property PlayerName() As String
        Get
            PlayerName = _PlayerName
        End Get
        Set(value As String)
            _PlayerName = value
        End Set
    End Property

    ''' <summary>
    ''' Kept in the label rather than a field and separate from PlayerName, which is the key that
    ''' every command sends to the main form.
    ''' </summary>
    Public Property DisplayAs As String
        Get
            DisplayAs = lblComputerName.Text
        End Get
        Set(value As String)
            lblComputerName.Text = value
        End Set
    End Property

    Public WriteOnly Property Thumbnail As Image
        Set(value As Image)
            LogDebug("PlayerThumbnail " & _player.Name & " Thumbnail")

            pbThumbnail.Image = value
            pbThumbnail.Refresh()

            ' Short intervals get a fixed 10 s window; longer ones allow one missed send, e.g. an
            ' interval of 30 gives 30*2+1 = 61 s, and an interval of 5 gives 11 s.
            If _PlayerSendThumbnailsInterval < 5 Then
                _ThumbnailDeadAt = Now().ToUniversalTime().AddSeconds(10)
            Else
                _ThumbnailDeadAt = Now().ToUniversalTime().AddSeconds(_PlayerSendThumbnailsInterval * 2 + 1)
            End If


        End Set
    End Property

    ''' <summary>
    ''' Called for each alive message; with _PlayerDeadAfter = 30 the player counts as dead if no
    ''' further call comes within 31 s (UTC).
    ''' </summary>
    Public Sub Alive()

        ' The beep and the "re-established" message fire only after an earlier loss, not on first
        ' contact.
        If Not (_isAlive) And _connlost Then
            Beep()
            If ParentObject IsNot Nothing Then
                ParentObject.OutputWindowApplication.Add("Communication with player " & _PlayerName & " re-established.")
            End If
        End If
        lblComputerName.ForeColor = Color.Green
        lblComputerName.Visible = True
        _isAlive = True
        _connlost = False
        _DeadAt = Now().ToUniversalTime().AddSeconds(_PlayerDeadAfter + 1)
        LogDebug("Alive " & _PlayerName & " new deadat " & _DeadAt & " " & _PlayerSendAliveInterval & " " & _PlayerDeadAfter)
    End Sub

    ''' <summary>
    ''' Checks both deadlines against UTC now; the player deadline and the thumbnail deadline expire
    ''' independently.
    ''' </summary>
    Public Sub RefreshInfo()
        If _DeadAt < Now().ToUniversalTime() Then
            ' Pushing the expired deadline a year ahead makes the dead transition (beep, message,
            ' thread removal) happen once per loss instead of on every later refresh until Alive
            ' is called again.
            _DeadAt = _DeadAt.AddYears(1)
            Beep()
            lblComputerName.ForeColor = Color.Red
            _isAlive = False
            _connlost = True
            LogDebug("PlayerThumbnail " & _player.Name & " Refresh info set thumbnail nothing")

            pbThumbnail.Image = Nothing
            If ParentObject IsNot Nothing Then
                ParentObject.DeletePlayerThumbnailThread(_player)
                ParentObject.OutputWindowApplication.Add("Communication with player " & _PlayerName & " is dead.")
            End If
        End If

        If _ThumbnailDeadAt < Now().ToUniversalTime() Then

            ' Clearing only when an image is present means a stale thumbnail is logged and removed
            ' once.
            If pbThumbnail.Image IsNot Nothing Then
                LogDebug("PlayerThumbnail " & _player.Name & " Refresh info set thumbnail nothing 2")

                pbThumbnail.Image = Nothing
            End If

        End If
    End Sub
    Private Sub RebootToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RebootToolStripMenuItem.Click
        ParentObject.RebootPlayer(_PlayerName)

    End Sub

    Private Sub ShutdownToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShutdownToolStripMenuItem.Click

        ParentObject.ShutdownPlayer(_PlayerName)

    End Sub

    Private Sub RestartSoftwareToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RestartSoftwareToolStripMenuItem.Click
        ParentObject.RestartSoftware(_PlayerName)

    End Sub

    Private Sub OpenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenToolStripMenuItem.Click
        ParentObject.OpenPlayerInfo(_PlayerName)

    End Sub

    Private Sub LoggingToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LoggingToolStripMenuItem.Click

        ParentObject.OpenPlayerLogging(_PlayerName)

    End Sub

    ''' <summary>
    ''' Child controls raise their own click events, so the control, the label and the picture box
    ''' each route clicks to PlayerSelected and double-clicks to OpenPlayerInfo.
    ''' </summary>
    Private Sub PlayerThumbnail_Click(sender As Object, e As EventArgs) Handles Me.Click

        ParentObject.PlayerSelected(_PlayerName)

    End Sub

    Private Sub PlayerThumbnail_DoubleClick(sender As Object, e As EventArgs) Handles Me.DoubleClick

        ParentObject.OpenPlayerInfo(_PlayerName)

    End Sub

    Private Sub lblComputerName_Click(sender As Object, e As EventArgs) Handles lblComputerName.Click

        ParentObject.PlayerSelected(_PlayerName)

    End Sub

    Private Sub lblComputerName_DoubleClick(sender As Object, e As EventArgs) Handles lblComputerName.DoubleClick

        ParentObject.OpenPlayerInfo(_PlayerName)

    End Sub

    Private Sub pbThumbnail_Click(sender As Object, e As EventArgs) Handles pbThumbnail.Click

        ParentObject.PlayerSelected(_PlayerName)

    End Sub

    Private Sub pbThumbnail_DoubleClick(sender As Object, e As EventArgs) Handles pbThumbnail.DoubleClick

        ParentObject.OpenPlayerInfo(_PlayerName)

    End Sub

    Private Sub ToolStripMenuItemSize1x_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItemSize1x.Click
        ' The sizes 1 to 5 set here match the cases that ContextMenuStrip1_Opening ticks.
        ParentObject.ThumbnailSize = 1

    End Sub

    Private Sub ToolStripMenuItemSize2x_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItemSize2x.Click
        ParentObject.ThumbnailSize = 2

    End Sub

    Private Sub ToolStripMenuItemSize3x_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItemSize3x.Click
        ParentObject.ThumbnailSize = 3

    End Sub

    Private Sub ToolStripMenuItemSize4x_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItemSize4x.Click
        ParentObject.ThumbnailSize = 4

    End Sub

    Private Sub ToolStripMenuItemSize5x_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItemSize5x.Click

        ParentObject.ThumbnailSize = 5

    End Sub

    ''' <summary>
    ''' Loads the player's assignments from the server, shows them in a modal editor and saves only
    ''' when the dialog returns OK and the editor reports a change; the Finally restores the cursor
    ''' on every path.
    ''' </summary>
    Private Sub OpenAssignments()
        Try
            Me.Cursor = Cursors.WaitCursor
            Dim fassignments As New AssignmentEditor
            fassignments.Player = _player
            fassignments.Playlists = _playlists
            fassignments.Tickers = _tickers
            ' A failed load goes to the Catch, so the user sees a message box and no editor is
            ' shown.
            fassignments.Assignments = _server.Assignments(_clientid, _player.DBID, False)
            fassignments._fmain = ParentObject
            fassignments._server = _server
            fassignments._CanSave = True
            Me.Cursor = Cursors.Default


            If fassignments.ShowDialog(Me) = Windows.Forms.DialogResult.OK AndAlso fassignments.Changed Then
                Me.Cursor = Cursors.WaitCursor
                _server.SaveAssignments(_clientid, 0, _player.DBID, fassignments.Assignments)
            End If
            fassignments.Dispose()
            Me.Cursor = Cursors.Default

        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, ccProgramName)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    Private Sub ToolStripMenuItemAssignments_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItemAssignments.Click

        OpenAssignments()

    End Sub

    Private Sub SynchronizeFolderToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SynchronizeFolderToolStripMenuItem.Click

        ParentObject.SynchronizeFolder(_PlayerName)

    End Sub

    ''' <summary>
    ''' Player commands are enabled only while the player is alive, and folder sync additionally
    ''' needs the player's FolderSynchronization flag.
    ''' </summary>
    Private Sub ContextMenuStrip1_Opening(sender As Object, e As CancelEventArgs) Handles ContextMenuStrip1.Opening
        If _isAlive Then
            ShutdownToolStripMenuItem.Enabled = True
            RebootToolStripMenuItem.Enabled = True
            StartViewerToolStripMenuItem.Enabled = True
            StopViewerToolStripMenuItem.Enabled = True
            RestartSoftwareToolStripMenuItem.Enabled = True
            SynchronizeFolderToolStripMenuItem.Enabled = _player.FolderSynchronization
        Else
            ShutdownToolStripMenuItem.Enabled = False
            RebootToolStripMenuItem.Enabled = False
            StartViewerToolStripMenuItem.Enabled = False
            StopViewerToolStripMenuItem.Enabled = False
            RestartSoftwareToolStripMenuItem.Enabled = False
            SynchronizeFolderToolStripMenuItem.Enabled = False
        End If

        ToolStripMenuItemSize1x.Checked = False
        ToolStripMenuItemSize2x.Checked = False
        ToolStripMenuItemSize3x.Checked = False
        ToolStripMenuItemSize4x.Checked = False
        ToolStripMenuItemSize5x.Checked = False
        ' A size outside 1..5 leaves all size items unchecked.
        Select Case ParentObject.ThumbnailSize
            Case 1
                ToolStripMenuItemSize1x.Checked = True
            Case 2
                ToolStripMenuItemSize2x.Checked = True
            Case 3
                ToolStripMenuItemSize3x.Checked = True
            Case 4
                ToolStripMenuItemSize4x.Checked = True
            Case 5
                ToolStripMenuItemSize5x.Checked = True
            Case Else

        End Select

    End Sub

    Private Sub StartViewerToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles StartViewerToolStripMenuItem.Click

        ParentObject.StartViewer(_PlayerName)

    End Sub

    Private Sub StopViewerToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles StopViewerToolStripMenuItem.Click

        ParentObject.StopViewer(_PlayerName)

    End Sub

    Private Sub pbSoundEnabled_Click(sender As Object, e As EventArgs) Handles pbSoundEnabled.Click

        ' Toggling only changes the icon and Tag; the save happens when tmrUpdate ticks.
        SoundEnabled = Not SoundEnabled
        tmrUpdate.Enabled = True
    End Sub

    Public Property SoundEnabled() As Boolean
        Get
            ' The state lives in the Tag string; any Tag other than "ON" or "OFF" makes the getter
            ' return the default False.
            Select Case pbSoundEnabled.Tag
                Case "ON"
                    SoundEnabled = True
                Case "OFF"
                    SoundEnabled = False
            End Select
        End Get
        Set(value As Boolean)
            Select Case value
                Case True
                    pbSoundEnabled.Image = My.Resources.SoundOn2
                    pbSoundEnabled.Tag = "ON"
                Case False
                    pbSoundEnabled.Image = My.Resources.SoundOff2
                    pbSoundEnabled.Tag = "OFF"
            End Select
        End Set
    End Property
    
    Private Sub tbVolume_ValueChanged(sender As Object, e As EventArgs) Handles tbVolume.ValueChanged
        If Loaded Then
            ' The tick reads the current slider value, so several changes made before it fires are
            ' sent in one save.
            tmrUpdate.Enabled = True
        End If
    End Sub

    Private Sub tmrUpdate_Tick(sender As Object, e As EventArgs) Handles tmrUpdate.Tick
        Try
            ' Disabling first makes each arming produce a single save attempt, whether or not it
            ' succeeds.
            tmrUpdate.Enabled = False
            _player.SoundEnabled = SoundEnabled
            _player.SoundVolume = tbVolume.Value
            _server.EditPlayer(_clientid, _player)

            ' The same player may be open in a tab; the first PlayerTab with a matching DBID gets
            ' the new values through its InternalUpdate_ properties.
            For Each tp As TabPage In ParentObject.TabControlMain.TabPages
                If TypeOf tp Is PlayerTab Then
                    Dim tabp As PlayerTab = CType(tp, PlayerTab)

                    If tabp.Player.DBID = _player.DBID Then
                        tabp.InternalUpdate_SoundEnabled = _player.SoundEnabled
                        tabp.InternalUpdate_SoundVolume = _player.SoundVolume
                        Exit For
                    End If
                End If
            Next
        Catch ex As Exception
            ' On failure the error is logged and shown, and nothing is retried until the next
            ' sound or volume change starts the timer again.
            LogDebug("Error PlayerThumbnail tmrUpdate: " & ex.Message)
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, ccProgramName)
        End Try
    End Sub

    Private Sub pbAssignments_Click(sender As Object, e As EventArgs) Handles pbAssignments.Click
        OpenAssignments()

    End Sub

End Class
