''' <summary>
''' Shows a playlist's entries in a list box and keeps each entry's property object in a parallel
''' keyed collection, which the parent form's property grid edits. An entry is a file path or a
''' folder path, depending on the playlist's selection mode. Entries arrive through local dialogs, a
''' server browsing dialog, drag and drop, or the PlaylistItems setter, and leave through remove,
''' clear and the PlaylistItems getter, which rebuilds server items in list order. List position n
''' (zero based) is always paired with key CStr(n+1) in _itemproperties, and every add, remove and
''' move path rewrites keys to keep that pairing. The owner must set Server, ParentObject and
''' _playlistproperties before items are loaded or added.
''' </summary>
Public Class PlaylistDetails

    ''' <summary>
    ''' Raised after the entry list or an entry's properties change; only the control-event handlers
    ''' and _currentproperties_Changed check _loading before raising it.
    ''' </summary>
    Public Event Changed()
    Public Event ShowProperties()
    Public Server As Server
    Public ParentObject As frmMain

    Public Playlist As Server.Playlist
    ''' <summary>
    ''' Supplies Selection (files or folder) and Type (audio or not), which decide list text, dialog
    ''' kind and file filter throughout; it must be set before any item is loaded or added.
    ''' </summary>
    Public _playlistproperties As PlaylistProperties

    ''' <summary>
    ''' Holds whatever collection was last passed to the PlaylistItems setter; the getter does not
    ''' read it and builds fresh items instead.
    ''' </summary>
    Public _playlistitems As Collection
    ''' <summary>
    ''' Property objects keyed by 1-based list position as a string, e.g. the third row is key "3";
    ''' a Collection rejects a duplicate key, so re-keying always removes before adding.
    ''' </summary>
    Public _itemproperties As New Collection
    ''' <summary>
    ''' Mirrors ListBoxItems.SelectedIndex, with -1 meaning no selection; MoveUp, MoveDown and
    ''' _currentproperties_Changed use it as the row to act on.
    ''' </summary>
    Private _currentitemindex As Double
    ''' <summary>
    ''' WithEvents, so assigning a row's property object here routes its Changed event to
    ''' _currentproperties_Changed.
    ''' </summary>
    Private WithEvents _currentproperties As PlaylistItemProperties

    ''' <summary>
    ''' While True, Changed is not raised from the control-event handlers or from property edits;
    ''' BeginLoad and EndLoad set and clear it.
    ''' </summary>
    Private _loading As Boolean

    Public Sub BeginLoad()
        _loading = True
    End Sub

    Public Sub EndLoad()
        _loading = False
    End Sub

    ''' <summary>
    ''' The getter walks list rows 1..Count, fetches each property object by key CStr(i) and copies
    ''' its fields into a new Server.PlaylistItem, with Sequence set to i and PlaylistID taken from
    ''' Playlist, which must therefore be set.
    ''' </summary>
    Public Property PlaylistItems() As Collection
        Get
            Dim x As New Collection
            For i As Integer = 1 To Me.ListBoxItems.Items.Count
                Dim a As New Server.PlaylistItem
                Dim b As PlaylistItemProperties = _itemproperties(CStr(i))
                a.DBID = b.dbid
                a.PlaylistID = Playlist.DBID
                a.Sequence = i
                a.Folder = b.Folder
                a.FileName = b.FileName
                a.Description = b.Description
                a.Expiration = b.Expiration
                x.Add(a)
            Next
            Return x
        End Get
        Set(ByVal value As Collection)
            ' The setter replaces both the list and the keyed collection, so rows and keys start
            ' out paired from key "1".
            _playlistitems = value

            Me.ListBoxItems.Items.Clear()
            _itemproperties = New Collection

            ' A Nothing value leaves an empty list rather than failing.
            If Not _playlistitems Is Nothing Then
                For Each a As Server.PlaylistItem In _playlistitems

                    If Me._playlistproperties.Selection = Server.PlaylistSelection.Files Then
                        Me.ListBoxItems.Items.Add(a.FileName)
                    ElseIf Me._playlistproperties.Selection = Server.PlaylistSelection.Folder Then
                        Me.ListBoxItems.Items.Add(a.Folder)
                    End If

                    ' The key is the row count just after the row was added, so the first item
                    ' gets "1", the second "2", and so on.
                    _itemproperties.Add(New PlaylistItemProperties(a), CStr(Me.ListBoxItems.Items.Count))
                Next

            End If

            ' Refreshes button state, since the setter adds rows without going through the add
            ' paths.
            Me.SetControls()
        End Set
    End Property

    ''' <summary>
    ''' ControlAdded and ControlRemoved are WinForms child-control events; the add, remove and move
    ''' paths raise Changed themselves.
    ''' </summary>
    Private Sub ListBoxItems_ControlAdded(sender As Object, e As System.Windows.Forms.ControlEventArgs) Handles ListBoxItems.ControlAdded
        Me.SetControls()
        If Not _loading Then
            RaiseEvent Changed()
        End If
    End Sub

    Private Sub ListBoxItems_ControlRemoved(sender As Object, e As System.Windows.Forms.ControlEventArgs) Handles ListBoxItems.ControlRemoved
        Me.SetControls()
        If Not _loading Then
            RaiseEvent Changed()
        End If
    End Sub


    ''' <summary>
    ''' Derives every button and menu state from the row count and the selection; e.g. with 3 rows
    ''' and row 2 selected, Up is enabled and Down is not, because 2 &lt; 3 - 1 fails.
    ''' </summary>
    Private Sub SetControls()
        Me.btnAdd.Enabled = True 'can always add
        Me.btnAddServer.Enabled = Me.btnAdd.Enabled
        ' Removing needs a selected row; SelectedIndex is -1 when nothing is selected.
        Me.btnRemove.Enabled = Me.ListBoxItems.Items.Count > 0 And Me.ListBoxItems.SelectedIndex <> -1
        Me.btnClear.Enabled = Me.ListBoxItems.Items.Count > 0

        Me.AddFileToolStripMenuItem.Enabled = Me.btnAdd.Enabled
        Me.RemoveFileToolStripMenuItem.Enabled = Me.btnRemove.Enabled

        ' Moving up needs a row above, and moving down needs a row below; these guards are the
        ' preconditions that MoveUp and MoveDown rely on.
        Me.btnUp.Enabled = Me.ListBoxItems.Items.Count > 1 And Me.ListBoxItems.SelectedIndex > 0
        Me.btnDown.Enabled = Me.ListBoxItems.Items.Count > 1 And Me.ListBoxItems.SelectedIndex <> -1 And Me.ListBoxItems.SelectedIndex < (Me.ListBoxItems.Items.Count - 1)

        Me.MoveUpToolStripMenuItem.Enabled = Me.btnUp.Enabled
        Me.MoveDownToolStripMenuItem.Enabled = Me.btnDown.Enabled

    End Sub

    Private Sub btnAdd_Click(sender As Object, e As EventArgs) Handles btnAdd.Click
        Me.AddItem()
    End Sub

    Private Sub btnAddServer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddServer.Click
        Me.AddServerItem()
    End Sub

    ''' <summary>
    ''' Adds entries from the local file system: in files mode it uses a multi-select file dialog,
    ''' in folder mode a folder browser. New rows get keys continuing from the current count.
    ''' </summary>
    Private Sub AddItem()

        ' Any runtime error in this method makes execution continue at the next statement instead
        ' of propagating.
        On Error Resume Next

        If _playlistproperties.Selection = Server.PlaylistSelection.Files Then
            Dim openFileDialog1 As New OpenFileDialog
            Dim firstdetail As PlaylistItemProperties = Nothing
            Dim firstindex As Integer = -1
            openFileDialog1.Multiselect = True
            If _playlistproperties.Type = Server.PlaylistType.Audio Then
                openFileDialog1.Filter = "Music files|*.mp2;*.mp3;*.mp4;*.wav;*.wma|All Files|*.*"
            Else

                openFileDialog1.Filter = "Multimedia files|*.bmp;*.jpg;*.gif;*.png;*.ppt;*.pps;*.pptx;*.ppsx;*.pptm;*.avi;*.mov;*.mp4;*.wmv;*.mpeg;*.asf;*.wmd;*.mpg;*.divx;*.vob;*asx;*.wax;*.m3u;*.wvx;*.wmx;*.mid;*.m1v;*.mpa;*.mpe;*.ifo;*.asf;*.wm|Images|*.bmp;*.jpg;*.gif;*.png|Microsoft PowerPoint presentations|*.ppt;*.pps;*.pptx;*.ppsx;*.pptm|Video files|*.avi;*.wmv;*.mpeg;*.asf;*.wmd;*.mpg;*.divx;*.vob;*asx;*.wax;*.m3u;*.wvx;*.wmx;*.mid;*.m1v;*.mpa;*.mpe;*.ifo;*.asf;*.wm|All Files|*.*"
            End If

            ' Starts the file dialog in the directory of the last row when that directory exists.
            If Me.ListBoxItems.Items.Count > 0 Then
                Dim lastitem = Me.ListBoxItems.Items(Me.ListBoxItems.Items.Count - 1)
                If System.IO.Directory.Exists(System.IO.Path.GetDirectoryName(lastitem)) Then
                    openFileDialog1.InitialDirectory = System.IO.Path.GetDirectoryName(lastitem)
                End If
            End If

            If openFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' FileNames is walked by its own bounds, so every selected file becomes a row in
                ' dialog order.
                For i As Integer = openFileDialog1.FileNames.GetLowerBound(0) To openFileDialog1.FileNames.GetUpperBound(0)

                    Me.ListBoxItems.Items.Add(openFileDialog1.FileNames(i))
                    Dim b As New Server.PlaylistItem
                    b.FileName = openFileDialog1.FileNames(i)
                    ' Every add path gives a new item this same tick-count expiration.
                    b.Expiration = New Date(3155378112000000000)

                    Dim deta As New PlaylistItemProperties(b)
                    If firstdetail Is Nothing Then
                        firstdetail = deta
                    End If
                    If firstindex = -1 Then
                        firstindex = Me.ListBoxItems.Items.Count - 1
                    End If
                    ' The key equals the new row count, which matches the row just added.
                    _itemproperties.Add(deta, CStr(Me.ListBoxItems.Items.Count))

                Next
                ' The first added entry is shown in the grid and selected, so one click adding
                ' several files leaves the top of the new batch current.
                Me.ParentObject.PropertyGrid1.SelectedObject = firstdetail
                Me.ListBoxItems.SelectedIndex = firstindex
                RaiseEvent Changed()
            End If
        ElseIf _playlistproperties.Selection = Server.PlaylistSelection.Folder Then
            Dim FolderBrowserDialog1 As New FolderBrowserDialog
            FolderBrowserDialog1.Description = "Select a folder you want to use."
            FolderBrowserDialog1.RootFolder = Environment.SpecialFolder.MyComputer
            ' The folder browser starts at _ServerHomeFolder unless the last row is an existing
            ' directory, which then takes precedence.
            FolderBrowserDialog1.SelectedPath = _ServerHomeFolder
            If Me.ListBoxItems.Items.Count > 0 Then
                Dim lastitem = Me.ListBoxItems.Items(Me.ListBoxItems.Items.Count - 1)
                If System.IO.Directory.Exists(lastitem) Then
                    FolderBrowserDialog1.SelectedPath = lastitem
                End If
            End If

            If FolderBrowserDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then

                Me.ListBoxItems.Items.Add(FolderBrowserDialog1.SelectedPath)

                Dim b As New Server.PlaylistItem
                b.Folder = FolderBrowserDialog1.SelectedPath
                b.Expiration = New DateTime(3155378112000000000)

                Dim deta As New PlaylistItemProperties(b)
                ' Same keying as the files branch: the new folder's key is the new row count.
                _itemproperties.Add(deta, CStr(Me.ListBoxItems.Items.Count))

                Me.ParentObject.PropertyGrid1.SelectedObject = deta
                Me.ListBoxItems.SelectedIndex = Me.ListBoxItems.Items.Count - 1

                RaiseEvent Changed()

            End If
        End If
        Me.SetControls()
    End Sub


    ''' <summary>
    ''' Copies the edited FileName or Folder back into the selected row's text, so the list shows
    ''' what the grid changed.
    ''' </summary>
    Private Sub _currentproperties_Changed() Handles _currentproperties.Changed
        If _playlistproperties.Selection = Server.PlaylistSelection.Files Then
            Me.ListBoxItems.Items(CInt(_currentitemindex)) = _currentproperties.FileName
        ElseIf _playlistproperties.Selection = Server.PlaylistSelection.Folder Then
            Me.ListBoxItems.Items(CInt(_currentitemindex)) = _currentproperties.Folder

        End If

        ' Unlike the add paths, an edit made during loading does not raise Changed.
        If Not _loading Then
            RaiseEvent Changed()
        End If
        Me.SetControls()
    End Sub

    ''' <summary>
    ''' Accepts files dropped from outside; in files mode it keeps only existing files, and in
    ''' folder mode only existing directories. Any exception is caught and ignored, so a bad drop
    ''' changes nothing further.
    ''' </summary>
    Private Sub ListBoxItems_DragDrop(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles ListBoxItems.DragDrop
        Try

            If (e.Data.GetDataPresent(DataFormats.FileDrop)) Then
                ' Get the files names.
                Dim files() As String
                Dim i As Integer

                ' Assign the files to an array.
                files =
                    CType(e.Data.GetData(DataFormats.FileDrop),
                    String())

                Dim firstdetail As PlaylistItemProperties = Nothing
                Dim firstindex As Integer = -1

                Select Case Me._playlistproperties.Selection
                    Case Server.PlaylistSelection.Files
                        For i = 0 To files.Length - 1
                            ' Paths that fail the existence check are skipped without adding a row
                            ' or key, which keeps rows and keys paired.
                            If System.IO.File.Exists(files(i)) = True Then
                                Me.ListBoxItems.Items.Add(files(i))

                                Dim b As New Server.PlaylistItem
                                b.FileName = files(i)
                                b.Expiration = New Date(3155378112000000000)

                                Dim deta As New PlaylistItemProperties(b)
                                If firstdetail Is Nothing Then
                                    firstdetail = deta
                                End If
                                If firstindex = -1 Then
                                    firstindex = Me.ListBoxItems.Items.Count - 1
                                End If
                                ' Keyed by the new row count, as in AddItem.
                                _itemproperties.Add(deta, CStr(Me.ListBoxItems.Items.Count))
                            End If
                        Next
                    Case Server.PlaylistSelection.Folder
                        For i = 0 To files.Length - 1
                            If System.IO.Directory.Exists(files(i)) Then

                                Me.ListBoxItems.Items.Add(files(i))

                                Dim b As New Server.PlaylistItem
                                b.Folder = files(i)
                                b.Expiration = New DateTime(3155378112000000000)

                                Dim deta As New PlaylistItemProperties(b)
                                _itemproperties.Add(deta, CStr(Me.ListBoxItems.Items.Count))
                            End If
                        Next
                End Select

                ' Selects and shows the first accepted file of the drop.
                Me.ParentObject.PropertyGrid1.SelectedObject = firstdetail
                Me.ListBoxItems.SelectedIndex = firstindex

                RaiseEvent Changed()

            End If


        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Without setting Effect here the drop is refused, so only drags that carry a file list reach
    ''' DragDrop.
    ''' </summary>
    Private Sub ListBoxItems_DragEnter(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles ListBoxItems.DragEnter
        If (e.Data.GetDataPresent(DataFormats.FileDrop)) Then
            e.Effect = DragDropEffects.All
        End If
    End Sub


    ''' <summary>
    ''' Selects the row under the pointer before any context menu opens; IndexFromPoint returns -1
    ''' over empty space, which clears the selection.
    ''' </summary>
    Private Sub ListBoxItems_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles ListBoxItems.MouseDown
        Me.ListBoxItems.SelectedIndex = Me.ListBoxItems.IndexFromPoint(e.X, e.Y)

    End Sub

    ''' <summary>
    ''' Keeps _currentitemindex and _currentproperties in step with the list, and shows the selected
    ''' row's properties in the parent's grid or clears the grid.
    ''' </summary>
    Private Sub ListBoxItems_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListBoxItems.SelectedIndexChanged
        _currentitemindex = Me.ListBoxItems.SelectedIndex

        If Me.ListBoxItems.SelectedIndex <> -1 Then

            ' Row n maps to key n+1, e.g. selected index 0 reads key "1".
            _currentproperties = _itemproperties(CStr(_currentitemindex + 1))
            ' Gives the row's property object the playlist settings before the grid shows it.
            _currentproperties.PlaylistProperties = _playlistproperties
            Me.ParentObject.PropertyGrid1.SelectedObject = _currentproperties

        Else

            _currentproperties = Nothing
            Me.ParentObject.PropertyGrid1.SelectedObject = Nothing

        End If

        Me.SetControls()
    End Sub

    Private Sub PlaylistDetails_Click(sender As Object, e As System.EventArgs) Handles MyBase.Click
        RaiseEvent ShowProperties()
    End Sub

    Private Sub PlaylistDetails_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        SetControls()
    End Sub

    Private Sub btnDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDown.Click
        Me.MoveDown()
    End Sub

    Private Sub btnUp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUp.Click
        Me.MoveUp()
    End Sub

    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        Me.RemoveItem()
    End Sub

    ''' <summary>
    ''' Removes the selected row and its key, then shifts every later key down by one so keys stay
    ''' contiguous from "1".
    ''' </summary>
    Private Sub RemoveItem()
        ' Assumes a selected row, which SetControls enforces by enabling Remove only then.
        Dim index As Double = Me.ListBoxItems.SelectedIndex
        Dim item = Me.ListBoxItems.Items(CInt(index))
        Me.ListBoxItems.Items.RemoveAt(CInt(index))
        _itemproperties.Remove(CStr(index + 1))

        ' Trace with keys "1","2","3" and index 0: key "1" is removed and Count becomes 2; i=1
        ' re-adds "2" as "1", then i=2 re-adds "3" as "2".
        For i As Integer = CInt(index + 1) To _itemproperties.Count
            _itemproperties.Add(_itemproperties(CStr(i + 1)), CStr(i))

            _itemproperties.Remove(CStr(i + 1))
        Next

        ' Keeps a selection after removal: the same position if a row is still there, otherwise
        ' the new last row.
        If Me.ListBoxItems.Items.Count > 0 Then
            If index < (Me.ListBoxItems.Items.Count - 1) Then
                Me.ListBoxItems.SelectedIndex = CInt(index)
            Else
                Me.ListBoxItems.SelectedIndex = Me.ListBoxItems.Items.Count - 1
            End If
        End If

        Me.SetControls()
        RaiseEvent Changed()
    End Sub

    Private Sub AddFileToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AddFileToolStripMenuItem.Click
        Me.AddItem()
    End Sub

    Private Sub RemoveFileToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RemoveFileToolStripMenuItem.Click
        Me.RemoveItem()
    End Sub

    ''' <summary>
    ''' Swaps the selected row with the one above in both the list and the keyed collection, then
    ''' keeps the moved row selected; it needs a selected row that is not the first.
    ''' </summary>
    Private Sub MoveUp()
        ' The index is copied into a local before the list changes, so the keys used below do not
        ' follow any selection events raised by RemoveAt or Insert.
        Dim index As Double = _currentitemindex

        Dim currentitem = Me.ListBoxItems.Items(CInt(index))
        ' Key index is the entry above the selection and key index+1 is the selected entry. The
        ' re-add below swaps them. With index 2, key "2" ends up holding the entry that was
        ' selected.
        Dim previtemprop As PlaylistItemProperties = _itemproperties(CStr(index))
        Dim currentitemprop As PlaylistItemProperties = _itemproperties(CStr(index + 1))

        ' Removing first and then inserting at index-1 puts the selected row above its former
        ' neighbour.
        Me.ListBoxItems.Items.RemoveAt(CInt(index))

        Me.ListBoxItems.Items.Insert(CInt(index - 1), currentitem)

        ' Both keys are removed before either is re-added, because adding an existing key fails.
        _itemproperties.Remove(CStr(index))
        _itemproperties.Remove(CStr(index + 1))

        _itemproperties.Add(currentitemprop, CStr(index))
        _itemproperties.Add(previtemprop, CStr(index + 1))

        Me.ListBoxItems.SelectedIndex = CInt(index - 1)

        Me.SetControls()
        RaiseEvent Changed()
    End Sub

    ''' <summary>
    ''' Mirror of MoveUp: swaps the selected row with the one below and needs a selected row that is
    ''' not the last.
    ''' </summary>
    Private Sub MoveDown()
        ' Copied into a local for the same reason as in MoveUp.
        Dim index As Double = _currentitemindex

        Dim currentitem = Me.ListBoxItems.Items(CInt(index))
        ' Trace with index 1: key "2" holds the selected row and key "3" the one below; after the
        ' swap "2" holds the lower row and "3" the selected one.
        Dim currentitemprop As PlaylistItemProperties = _itemproperties(CStr(index + 1))
        Dim nextitemprop As PlaylistItemProperties = _itemproperties(CStr(index + 2))

        Me.ListBoxItems.Items.RemoveAt(CInt(index))

        Me.ListBoxItems.Items.Insert(CInt(index + 1), currentitem)

        ' Both keys go before re-adding, as in MoveUp.
        _itemproperties.Remove(CStr(index + 1))
        _itemproperties.Remove(CStr(index + 2))

        _itemproperties.Add(nextitemprop, CStr(index + 1))
        _itemproperties.Add(currentitemprop, CStr(index + 2))

        ' The selection follows the moved row, which refreshes the grid and _currentitemindex.
        Me.ListBoxItems.SelectedIndex = CInt(index + 1)

        Me.SetControls()
        RaiseEvent Changed()
    End Sub

    Private Sub MoveUpToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MoveUpToolStripMenuItem.Click
        Me.MoveUp()
    End Sub

    Private Sub MoveDownToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MoveDownToolStripMenuItem.Click
        Me.MoveDown()
    End Sub

    Private Sub PlayListPropertiesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PlayListPropertiesToolStripMenuItem.Click
        RaiseEvent ShowProperties()
    End Sub

    ''' <summary>
    ''' Empties the list and the keyed collection together, so the next add starts again at key "1".
    ''' </summary>
    Private Sub btnClear_Click(sender As Object, e As EventArgs) Handles btnClear.Click
        Me.ListBoxItems.Items.Clear()
        _itemproperties.Clear()
        Me.SetControls()
        RaiseEvent Changed()
    End Sub

    ''' <summary>
    ''' The same context-menu items serve both modes, so their labels are reset to match the
    ''' playlist's selection each time the menu opens.
    ''' </summary>
    Private Sub ContextMenuStripFiles_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStripFiles.Opening
        Select Case _playlistproperties.Selection
            Case Server.PlaylistSelection.Files
                Me.AddFileToolStripMenuItem.Text = "Add file"
                Me.RemoveFileToolStripMenuItem.Text = "Remove file"
            Case Server.PlaylistSelection.Folder
                Me.AddFileToolStripMenuItem.Text = "Add folder"
                Me.RemoveFileToolStripMenuItem.Text = "Remove folder"
        End Select
    End Sub

    ''' <summary>
    ''' Saving is left to the parent form.
    ''' </summary>
    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        ParentObject.ControlMainSaveSelectedTab()
    End Sub

    Private Sub AddServerFileToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AddServerFileToolStripMenuItem.Click
        Me.AddServerItem()
    End Sub

    ''' <summary>
    ''' Like AddItem, but picks one file or one folder from the server through
    ''' OpenServerFileDialogue; errors make execution continue at the next statement.
    ''' </summary>
    Private Sub AddServerItem()
        On Error Resume Next

        If _playlistproperties.Selection = Server.PlaylistSelection.Files Then
            Dim openFileDialog1 As New OpenServerFileDialogue
            Dim firstdetail As PlaylistItemProperties = Nothing
            Dim firstindex As Integer = -1
            ' The dialog is given the session id and server connection and then loads its folder
            ' data with GetFolderInfo before it is shown.
            openFileDialog1.SessionID = _clientid
            openFileDialog1.Server = Server
            openFileDialog1.IncludeFiles = True
            If _playlistproperties.Type = Server.PlaylistType.Audio Then
                openFileDialog1.Filter = "Music files|*.mp2;*.mp3;*.mp4;*.wav;*.wma|All Files|*.*"
            Else

                openFileDialog1.Filter = "Multimedia files|*.bmp;*.jpg;*.gif;*.png;*.ppt;*.pps;*.pptx;*.ppsx;*.pptm;*.avi;*.mov;*.mp4;*.wmv;*.mpeg;*.asf;*.wmd;*.mpg;*.divx;*.vob;*asx;*.wax;*.m3u;*.wvx;*.wmx;*.mid;*.m1v;*.mpa;*.mpe;*.ifo;*.asf;*.wm|Images|*.bmp;*.jpg;*.gif;*.png|Microsoft PowerPoint presentations|*.ppt;*.pps;*.pptx;*.ppsx;*.pptm|Video files|*.avi;*.wmv;*.mpeg;*.asf;*.wmd;*.mpg;*.divx;*.vob;*asx;*.wax;*.m3u;*.wvx;*.wmx;*.mid;*.m1v;*.mpa;*.mpe;*.ifo;*.asf;*.wm|All Files|*.*"
            End If

            openFileDialog1.GetFolderInfo()

            If openFileDialog1.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                ' Adds nothing when the dialog returns OK without a selection.
                If Not openFileDialog1.SelectedFileName Is Nothing Then


                    Me.ListBoxItems.Items.Add(openFileDialog1.SelectedFileName)
                    Dim b As New Server.PlaylistItem
                    b.FileName = openFileDialog1.SelectedFileName
                    b.Expiration = New Date(3155378112000000000)

                    Dim deta As New PlaylistItemProperties(b)
                    If firstdetail Is Nothing Then
                        firstdetail = deta
                    End If
                    If firstindex = -1 Then
                        firstindex = Me.ListBoxItems.Items.Count - 1
                    End If
                    ' Keyed by the new row count, as on the other add paths.
                    _itemproperties.Add(deta, CStr(Me.ListBoxItems.Items.Count))

                    Me.ParentObject.PropertyGrid1.SelectedObject = firstdetail
                    Me.ListBoxItems.SelectedIndex = firstindex
                    RaiseEvent Changed()
                End If
            End If
            ' The dialog is disposed whether or not a file was chosen.
            openFileDialog1.Dispose()
        ElseIf _playlistproperties.Selection = Server.PlaylistSelection.Folder Then
            Dim folderbrowserdialog1 As New OpenServerFileDialogue
            Dim firstdetail As PlaylistItemProperties = Nothing
            Dim firstindex As Integer = -1
            folderbrowserdialog1.SessionID = _clientid
            folderbrowserdialog1.Server = Server

            folderbrowserdialog1.IncludeFiles = False
            If _playlistproperties.Type = Server.PlaylistType.Audio Then
                folderbrowserdialog1.Filter = "Music files|*.mp2;*.mp3;*.mp4;*.wav;*.wma|All Files|*.*"
            Else

                folderbrowserdialog1.Filter = "Multimedia files|*.bmp;*.jpg;*.gif;*.png;*.ppt;*.pps;*.pptx;*.ppsx;*.pptm;*.avi;*.mov;*.mp4;*.wmv;*.mpeg;*.asf;*.wmd;*.mpg;*.divx;*.vob;*asx;*.wax;*.m3u;*.wvx;*.wmx;*.mid;*.m1v;*.mpa;*.mpe;*.ifo;*.asf;*.wm|Images|*.bmp;*.jpg;*.gif;*.png|Microsoft PowerPoint presentations|*.ppt;*.pps;*.pptx;*.ppsx;*.pptm|Video files|*.avi;*.wmv;*.mpeg;*.asf;*.wmd;*.mpg;*.divx;*.vob;*asx;*.wax;*.m3u;*.wvx;*.wmx;*.mid;*.m1v;*.mpa;*.mpe;*.ifo;*.asf;*.wm|All Files|*.*"
            End If

            folderbrowserdialog1.GetFolderInfo()

            If folderbrowserdialog1.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                If Not folderbrowserdialog1.SelectedFolder Is Nothing Then

                    Me.ListBoxItems.Items.Add(folderbrowserdialog1.SelectedFolder)

                    Dim b As New Server.PlaylistItem
                    b.Folder = folderbrowserdialog1.SelectedFolder
                    b.Expiration = New DateTime(3155378112000000000)

                    Dim deta As New PlaylistItemProperties(b)
                    If firstdetail Is Nothing Then
                        firstdetail = deta
                    End If
                    If firstindex = -1 Then
                        firstindex = Me.ListBoxItems.Items.Count - 1
                    End If
                    _itemproperties.Add(deta, CStr(Me.ListBoxItems.Items.Count))

                    Me.ParentObject.PropertyGrid1.SelectedObject = firstdetail
                    Me.ListBoxItems.SelectedIndex = firstindex

                    RaiseEvent Changed()
                End If

            End If
            folderbrowserdialog1.Dispose()

        End If
        Me.SetControls()
    End Sub
End Class
