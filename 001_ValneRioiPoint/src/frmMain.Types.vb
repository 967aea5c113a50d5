' Adds to the main form small read-only event-argument carriers, the mail-alert settings dialog,
' the player display-name menu handlers and the handling of player liveness signals. Mail-alert
' settings are read from the server for the current client id, shown in a modal dialog, and
' written back only when the dialog returns OK, with on/off flags stored as "0" or "1". A player
' signal, handled under a lock on the player collection, refreshes that player's UTC timestamp,
' adds a missing thumbnail, then tells the matching thumbnail and player tab that the player is
' alive. A thumbnail record stamps its update time whenever its image is replaced.
Imports System.Collections.Generic
Imports System.Data.SqlClient
Imports System.Threading
Imports ValneRio.IPoint.Server
Imports Janus.Windows.UI.Dock

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    Private Class PlayerDescription

    End Class

    ''' <summary>
    ''' Each of these argument classes takes its value only through the constructor and exposes it
    ''' through a read-only property, so a handler cannot swap the object it was given.
    ''' </summary>
    Private Class PlayerEventArgs
        Inherits EventArgs

        Private _value As Player

        Public Sub New(value As Player)
            _value = value
        End Sub

        Public ReadOnly Property Value() As Player
            Get
                Return _value
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Carries the player together with the liveness flag chosen by whoever raised the event.
    ''' </summary>
    Private Class PlayerThumbnailEventArgs
        Inherits EventArgs

        Private _value As Player
        Private _isAlive As Boolean

        Public Sub New(value As Player, IsAlive As Boolean)
            _value = value
            _isAlive = IsAlive
        End Sub

        Public ReadOnly Property Value() As Player
            Get
                Return _value
            End Get
        End Property

        Public ReadOnly Property IsAlive() As Boolean
            Get
                Return _isAlive
            End Get
        End Property
    End Class

    Private Class GroupEventArgs
        Inherits EventArgs

        Private _value As [Group]

        Public Sub New(value As [Group])
            _value = value
        End Sub

        Public ReadOnly Property Value() As [Group]
            Get
                Return _value
            End Get
        End Property
    End Class

    Private Class PlaylistEventArgs
        Inherits EventArgs

        Private _value As Playlist

        Public Sub New(value As Playlist)
            _value = value
        End Sub

        Public ReadOnly Property Value() As Playlist
            Get
                Return _value
            End Get
        End Property
    End Class

    Private Class TickerEventArgs
        Inherits EventArgs

        Private _value As Ticker

        Public Sub New(value As Ticker)
            _value = value
        End Sub

        Public ReadOnly Property Value() As Ticker
            Get
                Return _value
            End Get
        End Property
    End Class

    Private Class AssignmentEventArgs
        Inherits EventArgs

        Private _value As Server.Assignment

        Public Sub New(value As Server.Assignment)
            _value = value
        End Sub

        Public ReadOnly Property Value() As Server.Assignment
            Get
                Return _value
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Fills the dialog from stored settings before showing it, so the user edits current values,
    ''' and saves every field back only on OK.
    ''' </summary>
    Private Sub ButtonCommandMailAlerts_Click(sender As System.Object, e As Janus.Windows.Ribbon.CommandEventArgs) Handles ButtonCommandMailAlerts.Click
        Dim window As New frmMailAlerts
        Dim value As String

        With window
            ' Starts unchecked so that a missing setting (Nothing from GetSetting) leaves alerts
            ' off.
            .CheckBoxEnabled.Checked = False

            value = Nothing
            value = _server.GetSetting(_clientid, "Mail Alert Enabled")
            If Not value Is Nothing Then
                ' Only the exact string "1" checks the box; any other stored text, such as "true",
                ' leaves it unchecked.
                .CheckBoxEnabled.Checked = (value = "1")
            End If

            .TextBoxFrom.Text = _server.GetSetting(_clientid, "Mail Alert From Address")
            .TextBoxTo.Text = _server.GetSetting(_clientid, "Mail Alert To Address")
            .TextBoxCc.Text = _server.GetSetting(_clientid, "Mail Alert Cc Address")

            .TextBoxSMTP.Text = _server.GetSetting(_clientid, "Mail Alert SMTP Server")

            .TextBoxPort.Text = _server.GetSetting(_clientid, "Mail Alert SMTP Port")
            ' In VB a Nothing string also equals "", so a port that was never saved shows the
            ' standard SMTP port 25.
            If .TextBoxPort.Text = "" Then
                .TextBoxPort.Text = "25"
            End If

            value = Nothing
            value = _server.GetSetting(_clientid, "Mail Alert SMTP Requires Authentication")
            ' Unlike the enabled box, this box is not reset first, so when the setting is absent
            ' it keeps its state from the dialog's designer.
            If Not value Is Nothing Then
                .CheckBoxRequiresAuthentication.Checked = (value = "1")
            End If

            .TextBoxUserName.Text = _server.GetSetting(_clientid, "Mail Alert SMTP Username")

            .TextBoxPassword.Text = _server.GetSetting(_clientid, "Mail Alert SMTP Password")

            value = Nothing
            value = _server.GetSetting(_clientid, "Mail Alert SMTP SSL")
            If Not value Is Nothing Then
                .CheckBoxSSL.Checked = (value = "1")
            End If
        End With

        ' Handed over before ShowDialog so the dialog can reach the server while it is open.
        window.Server = _server

        ' Cancelling or closing the dialog any other way leaves every stored setting untouched.
        If window.ShowDialog() = Windows.Forms.DialogResult.OK Then
            With window
                ' Flags are written as "0" or "1" to match the parse on load, so a round trip
                ' keeps each box's state.
                If .CheckBoxEnabled.Checked = False Then
                    _server.SaveSetting(_clientid, "Mail Alert Enabled", "0")
                Else
                    _server.SaveSetting(_clientid, "Mail Alert Enabled", "1")
                End If

                _server.SaveSetting(_clientid, "Mail Alert From Address", .TextBoxFrom.Text)
                _server.SaveSetting(_clientid, "Mail Alert To Address", .TextBoxTo.Text)
                _server.SaveSetting(_clientid, "Mail Alert Cc Address", .TextBoxCc.Text)

                _server.SaveSetting(_clientid, "Mail Alert SMTP Server", .TextBoxSMTP.Text)
                _server.SaveSetting(_clientid, "Mail Alert SMTP Port", .TextBoxPort.Text)

                If .CheckBoxRequiresAuthentication.Checked = False Then
                    _server.SaveSetting(_clientid, "Mail Alert SMTP Requires Authentication", "0")
                Else
                    _server.SaveSetting(_clientid, "Mail Alert SMTP Requires Authentication", "1")
                End If

                _server.SaveSetting(_clientid, "Mail Alert SMTP Username", .TextBoxUserName.Text)
                _server.SaveSetting(_clientid, "Mail Alert SMTP Password", .TextBoxPassword.Text)

                If .CheckBoxSSL.Checked = False Then
                    _server.SaveSetting(_clientid, "Mail Alert SMTP SSL", "0")
                Else
                    _server.SaveSetting(_clientid, "Mail Alert SMTP SSL", "1")
                End If
            End With
        End If
    End Sub

    ''' <summary>
    ''' Called when a player reports in with its database id; the id is compared against DBID and
    ''' thumbnail tags and turned into a string for keyed lookups.
    ''' </summary>
    Public Sub PlayerSignalReceived(id As Double)
        Dim logMessage As String
        Try
            ' The collection doubles as the lock object, so the method does nothing until it
            ' exists.
            If _players Is Nothing Then
                Return
            End If

            ' Serialises signals arriving on different threads, so the timestamp update, thumbnail
            ' creation and player scan don't interleave.
            SyncLock _players
                logMessage = "PlayerSignalReceived " & id
                LogDebug(logMessage)
                If Not _playerAliveTimestamps Is Nothing Then
                    ' Replaces any earlier entry for this id, keyed by the id string, so each
                    ' player keeps a single, latest UTC timestamp.
                    If _playerAliveTimestamps.Contains(CStr(id)) Then
                        _playerAliveTimestamps.Remove(CStr(id))
                    End If
                    _playerAliveTimestamps.Add(Now.ToUniversalTime, CStr(id))

                    'Update player thumbnails
                    If Not FlowLayoutPanel1 Is Nothing Then
                        ' Thumbnail controls are looked up by the id string; for id 42, a panel
                        ' with no control keyed "42" triggers the player scan below.
                        If Not FlowLayoutPanel1.Controls.ContainsKey(CStr(id)) Then
                            ' thumbnail is not there, add it.
                            ' Collection indexes start at 1, so the loop runs from 1 to Count
                            ' inclusive.
                            For j As Integer = 1 To _players.Count
                                Dim p As Player = _players.Item(j)
                                ' Skips empty slots; a found player's thumbnail is added already
                                ' marked alive.
                                If Not p Is Nothing AndAlso p.DBID = id Then
                                    AddPlayerThumbnailThread(p, True)
                                End If
                            Next
                        End If
                        ' Finds the thumbnail whose Tag equals the id and stops at the first
                        ' match.
                        For Each pt As PlayerThumbnail In FlowLayoutPanel1.Controls
                            If pt.Tag = id Then
                                ' The delegate takes no arguments, so this object carries the
                                ' thumbnail to the method it runs.
                                Dim ptThread As New PTAliveThread
                                Dim d As New PlayerThumbnail.AliveDel(AddressOf ptThread.Start)
                                ptThread.pt = pt
                                ' BeginInvoke queues Alive on the thumbnail's owning thread and
                                ' returns at once, so the caller does not wait on the UI while
                                ' holding the lock.
                                pt.BeginInvoke(d)
                                Exit For
                            End If
                        Next
                    End If

                    'Update player tabs
                    If Not TabControlMain Is Nothing Then
                        For Each pt As TabPage In TabControlMain.TabPages
                            ' Only player tabs are checked; other tab pages are passed over.
                            If TypeOf pt Is PlayerTab Then
                                Dim pt2 As PlayerTab = pt
                                If pt2.Player.DBID = id Then
                                    ' Unlike the thumbnail, the tab's Alive is called directly on
                                    ' the signalling thread.
                                    pt2.Alive()
                                    Exit For
                                End If
                            End If
                        Next
                    End If
                End If
            End SyncLock
        Catch ex As Exception
            ' Any failure is only logged with its message, so a bad signal never reaches the
            ' caller.
            logMessage = "PlayerSignalReceived error: " & ex.Message
            LogDebug(logMessage)
        End Try
    End Sub

    ''' <summary>
    ''' This and the three handlers below store the chosen naming style, save settings, then rebuild
    ''' the player and group lists so names redraw in that style; any exception is dropped and no
    ''' message is shown.
    ''' </summary>
    Private Sub ToolStripMenuItemDisplayAsComputerName_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItemDisplayAsComputerName.Click
        Try
            My.Settings.DisplayPlayerNameAs = iPoint.DisplayPlayerNameAs.ComputerName
            My.Settings.Save()
            PopulatePlayersThread()
            PopulateGroupsThread()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ToolStripMenuItemDisplayAsComputerDescription_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItemDisplayAsComputerDescription.Click
        Try
            My.Settings.DisplayPlayerNameAs = iPoint.DisplayPlayerNameAs.ComputerDescription
            My.Settings.Save()
            PopulatePlayersThread()
            PopulateGroupsThread()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ToolStripMenuItemDisplayAsComputerNameAndDescription_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItemDisplayAsComputerNameAndDescription.Click
        Try
            My.Settings.DisplayPlayerNameAs = iPoint.DisplayPlayerNameAs.ComputerNameAndDescription
            My.Settings.Save()
            PopulatePlayersThread()
            PopulateGroupsThread()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ToolStripMenuItemDisplayAsDescriptionAndComputername_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItemDisplayAsDescriptionAndComputername.Click
        Try
            My.Settings.DisplayPlayerNameAs = iPoint.DisplayPlayerNameAs.DescriptionAndComputerName
            My.Settings.Save()
            PopulatePlayersThread()
            PopulateGroupsThread()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Runs before the new node is selected: the player commands are enabled only when that node
    ''' carries a Tag, so a node without one disables open, assignments, logging, special actions
    ''' and delete together.
    ''' </summary>
    Private Sub tvPlayers_BeforeSelect(sender As System.Object, e As System.Windows.Forms.TreeViewCancelEventArgs) Handles tvPlayers.BeforeSelect
        ToolStripPlayersOpen.Enabled = (Not e.Node.Tag Is Nothing)
        ToolStripMenuItemAssignments.Enabled = (Not e.Node.Tag Is Nothing)
        ToolStripMenuItemPlayersLogging.Enabled = (Not e.Node.Tag Is Nothing)
        ToolStripMenuItemPlayersSpecialActions.Enabled = (Not e.Node.Tag Is Nothing)
        ToolStripPlayersDelete.Enabled = (Not e.Node.Tag Is Nothing)
    End Sub

    ''' <summary>
    ''' Start runs on whichever thread invokes its delegate; pt must be assigned first, or Start
    ''' fails on a null reference.
    ''' </summary>
    Private Class PTAliveThread
        Public pt As PlayerThumbnail

        Public Sub Start()
            pt.Alive()
        End Sub
    End Class

    ''' <summary>
    ''' Eight 16-bit fields in the order of the Win32 SYSTEMTIME layout; reordering them would
    ''' change that layout.
    ''' </summary>
    Private Structure SYSTEMTIME
        Public wYear As UInt16
        Public wMonth As UInt16
        Public wDayOfWeek As UInt16
        Public wDay As UInt16
        Public wHour As UInt16
        Public wMinute As UInt16
        Public wSecond As UInt16
        Public wMilliseconds As UInt16
    End Structure

    ''' <summary>
    ''' Members start at 1, so an unassigned variable of this type (value 0) matches neither mode.
    ''' </summary>
    Public Enum ShowPlayersMode
        ShowAll = 1
        ShowActiveOnly = 2
    End Enum

End Class

''' <summary>
''' Setting Image is the only way LastUpdated changes, so the timestamp always marks the most recent
''' image assignment; before any assignment it holds Date's default value.
''' </summary>
Public Class clsThumbnailInfo
    Public DBID As Double
    Private _Image As System.Drawing.Bitmap
    Public Property Image As Bitmap
        Get
            Return _Image
        End Get
        Set(value As Bitmap)
            _Image = value
            ' Stored in UTC, like the alive timestamps kept for player signals.
            _LastUpdated = DateTime.UtcNow
            LogDebug("clsThumbnailInfo " & DBID & " image set, _lastupdated = " & _LastUpdated.ToString)
        End Set
    End Property

    Private _LastUpdated As Date
    Public ReadOnly Property LastUpdated As DateTime
        Get
            Return _LastUpdated
        End Get
    End Property
End Class

Friend Class ThreadExceptionHandler

    ' Handles the exception event. 
    Public Sub Application_ThreadException(
            sender As Object, e As Threading.ThreadExceptionEventArgs)
    End Sub

    ' Creates and displays the error message.
    Private Function ShowThreadExceptionDialog(
            ex As Exception) As DialogResult
        ' Shows the message, the exception type and the stack trace, separated by blank lines, and
        ' returns whichever of Abort, Retry or Ignore the user presses.
        Return MessageBox.Show("Unhandled Exception:" & vbCrLf & vbCrLf & ex.Message _
            & vbCrLf & vbCrLf & ex.GetType().ToString() & vbCrLf & vbCrLf _
            & "Stack Trace:" & vbCrLf & ex.StackTrace, _
            "Application Error", _
            MessageBoxButtons.AbortRetryIgnore, _
            MessageBoxIcon.Stop)
    End Function
End Class
