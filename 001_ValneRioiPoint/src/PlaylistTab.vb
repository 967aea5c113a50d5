' Hosts one playlist being edited inside a tab. A PlaylistProperties object holds the playlist's
' settings and is shown in the main form's property grid, while a PlaylistDetails control fills
' the tab with the item list. Setting Playlist builds the properties object, and setting
' PlaylistItems builds the details control and links the two, so Playlist must be assigned first.
' Change events from either side set Modified, which marks the title and drives the save buttons;
' Save sends settings and items to the server and reloads the items.
Imports ValneRio.iPoint.Server.Playlists

Partial Public Class PlaylistTab
    Inherits System.Windows.Forms.TabPage

    Public Server As IPoint.Server

    Public ParentObject As frmMain

    Private _Playlist As Server.Playlist

    Private WithEvents _properties As PlaylistProperties
    Private WithEvents _details As PlaylistDetails

    Private _isModified As Boolean = False
    ''' <summary>
    ''' Limits the modified-warning dialog to at most one showing per tab, however often the tab is
    ''' marked modified.
    ''' </summary>
    Private _ModifiedWarningShown As Boolean = False

    Public Property Playlist As Server.Playlist
        Get
            ' Copies every edited setting from the properties object back onto the stored playlist
            ' before returning it, so Save always sends the current edits; this needs Playlist to
            ' have been set first.
            _Playlist.Name = _properties.Name
            _Playlist.Description = _properties.Description
            _Playlist.Type = _properties.Type
            _Playlist.Selection = _properties.Selection
            _Playlist.FolderFiles = _properties.FolderFiles
            _Playlist.CopyLocal = _properties.CopyLocal
            _Playlist.Randomize = _properties.Randomize
            _Playlist.AdvanceTime = _properties.AdvanceTime
            _Playlist.PlaylistSignalBegin = _properties.PlaylistSignalBegin
            _Playlist.PlaylistSignalEnd = _properties.PlaylistSignalEnd
            _Playlist.PlaylistSendSignals = _properties.PlaylistSendSignals
            _Playlist.PlaylistSignalCOMPort = _properties.PlaylistSignalCOMPort
            _Playlist.PlaylistSignalSource = _properties.PlaylistSignalSource
            _Playlist.PlaylistSignalWait = _properties.PlaylistSignalWait
            Return _Playlist
        End Get
        Set(value As Server.Playlist)
            _Playlist = value
            Me.Text = "Playlist " & value.Name
            _properties = New PlaylistProperties(_Playlist)
        End Set
    End Property
    Public Property PlaylistItems As Collection
        Get
            Return _details.PlaylistItems
        End Get
        Set(value As Collection)
            _details = New PlaylistDetails

            _details.Server = Server
            _details.ParentObject = ParentObject
            _details.Left = 0
            _details.Top = 0
            _details.Dock = DockStyle.Fill

            ' The two objects are linked both ways so each can reach the other; if Playlist was
            ' not set beforehand, the details control gets no properties object and the back link
            ' is skipped.
            _details._playlistproperties = _properties

            _details.PlaylistItems = value
            _details.Playlist = _Playlist

            If Not _properties Is Nothing Then _properties.PlaylistDetails = _details

            Me.Controls.Add(_details)
        End Set
    End Property

    Public Sub ShowProperties()
        Me.ParentObject.PropertyGrid1.SelectedObject = _properties
    End Sub

    Private Sub _properties_Changed() Handles _properties.Changed
        Modified = True
    End Sub

    Public Property Modified As Boolean
        Get
            Return _isModified
        End Get
        Set(Value As Boolean)
            _isModified = Value
            ' The title carries an asterisk while unsaved; for example, a playlist named Lobby
            ' reads "Playlist Lobby *" until a Save succeeds.
            If _isModified = False Then
                Me.Text = "Playlist " & _Playlist.Name
            Else
                Me.Text = "Playlist " & _Playlist.Name & " *"

                ' The flag is set before the modal dialog opens; ticking the do-not-show box
                ' clears _ShowWarningPlaylistModified, which suppresses this dialog from then on.
                If _ModifiedWarningShown = False And _ShowWarningPlaylistModified = True Then
                    Dim wf As New frmWarningPlaylistModified
                    _ModifiedWarningShown = True
                    wf.ShowDialog()
                    If wf.chbDoNotShow.Checked = True Then
                        _ShowWarningPlaylistModified = False
                    End If
                    wf.Dispose()
                End If
            End If

            ' The save controls follow the flag; this reads _details, so PlaylistItems must be
            ' assigned before Modified is set.
            ParentObject.DropDownCommandSave.Enabled = _isModified
            ParentObject.QATBSave.Enabled = ParentObject.DropDownCommandSave.Enabled

            _details.btnSave.Enabled = ParentObject.DropDownCommandSave.Enabled
       End Set
    End Property

    Public Sub Save()
        Try
            Server.EditPlaylist(_clientid, Playlist)
            Server.SavePlaylistItems(_clientid, Playlist, _details.PlaylistItems)
            If _details.PlaylistItems.Count = 0 Then
                MsgBox("This playlist contains no files nor folders.", vbInformation, ccProgramName)
            End If
            ' After both server calls, the items are reloaded by the playlist's DBID so the list
            ' shows what was stored. Modified is cleared only if every call succeeded; otherwise
            ' the error is shown and the tab stays marked.
            _details.PlaylistItems = Server.PlaylistItems(_clientid, Playlist.DBID, False)
            Modified = False
        Catch ex As Exception
            MsgBox(ex.Message, vbExclamation, ccProgramName)
        End Try
    End Sub

    Private Sub _details_Changed() Handles _details.Changed
        Modified = True
    End Sub

    Private Sub _details_ShowProperties() Handles _details.ShowProperties
        ShowProperties()
    End Sub

    Private Sub _properties_ClearItemList() Handles _properties.ClearItemList
        ' Empties the details list whenever the properties object raises ClearItemList.
        _details.PlaylistItems = Nothing
    End Sub

    Private Sub PlaylistTab_Enter(sender As Object, e As EventArgs) Handles MyClass.Enter
        ' Save is enabled on entry only if this tab has unsaved changes, and Close only while the
        ' tab is active; Leave turns both off again.
        Me.ParentObject.DropDownCommandSave.Enabled = _isModified
        Me.ParentObject.QATBSave.Enabled = Me.ParentObject.DropDownCommandSave.Enabled
        Me.ParentObject.DropDownCommandClose.Enabled = True
    End Sub

    Private Sub PlaylistTab_Leave(sender As Object, e As EventArgs) Handles MyClass.Leave
        Me.ParentObject.DropDownCommandSave.Enabled = False
        Me.ParentObject.QATBSave.Enabled = Me.ParentObject.DropDownCommandSave.Enabled
        Me.ParentObject.DropDownCommandClose.Enabled = False
    End Sub

    Private Sub PlaylistTab_LostFocus(sender As Object, e As EventArgs) Handles MyClass.LostFocus
    End Sub
End Class
