Imports System.ComponentModel
Imports ValneRio.iPoint.Server

Public Class PlaylistTests
    Inherits PlaylistTestBase
    <Fact>
    Public Sub NewPlaylistAddServerFileSaveDelete()
        ' The server home folder is set to this temp folder, so the server file dialog opened
        ' below lists clip.mp4 and notes.txt from it.
        Dim dir As String = TempFolder("clip.mp4", "notes.txt")
        Dim f As frmMain = Ready()
        Try
            f._server.SaveSetting(_clientid, "Server Home Folder", dir)
            ' The answer is queued before the click, because the click only returns once the
            ' dialog it opens has been answered.
            Answer(Of AddPlaylist)(Sub(a)
                a.txtName.Text = "Lobby"
                a.DialogResult = DialogResult.OK
            End Sub)
            f.ButtonCommandNewPlaylist.PerformClick()
            Assert.True(WaitFor(Function() TypeOf f.TabControlMain.SelectedTab Is PlaylistTab))
            ' Nodes(1) is the root that holds non-audio playlists; OpenPlaylist picks root 0 for
            ' Audio and 1 for every other type.
            Assert.Equal("Lobby", f.tvPlaylists.Nodes(1).Nodes(0).Text)
            Dim tab As PlaylistTab = f.TabControlMain.SelectedTab
            Dim d As PlaylistDetails = tab.Controls.OfType(Of PlaylistDetails).Single

            Answer(Of OpenServerFileDialogue)(Sub(o)
                ' Selects the first child of the first root, which the assertion below expects to
                ' be clip.mp4; only that one file is added.
                o.TreeView1.SelectedNode = o.TreeView1.Nodes(0).Nodes(0)
                o.btnOK.PerformClick()
            End Sub)
            d.btnAddServer.PerformClick()
            ' The list box shows the full path, the folder joined to the file name with a
            ' backslash.
            Assert.Equal({dir & "\clip.mp4"}, d.ListBoxItems.Items.Cast(Of String))
            d.btnSave.PerformClick()
            ' The items are read back from the server rather than the form, so this checks what
            ' Save stored; the Collection is 1-based, so saved(1) is the first item.
            Dim saved As Collection = f._server.PlaylistItems(_clientid, tab.Playlist.DBID, False)
            Assert.Equal(dir & "\clip.mp4", CType(saved(1), PlaylistItem).FileName)
            Assert.False(tab.Modified)

            ' Delete acts on the tree selection; the Yes answer confirms it, and the wait covers
            ' both the node and the open tab going away.
            f.tvPlaylists.SelectedNode = f.tvPlaylists.Nodes(1).Nodes(0)
            AnswerMessage(DialogResult.Yes)
            f.ToolStripPlaylistsDelete.PerformClick()
            Assert.True(WaitFor(Function() f.tvPlaylists.Nodes(1).Nodes.Count = 0 AndAlso Not f.TabControlMain.TabPages.OfType(Of PlaylistTab).Any))
        Finally
            Done(f)
        End Try
    End Sub

    <Fact>
    Public Sub MoveAndRemoveKeepItemPropertiesWithTheirEntries()
        Dim f As frmMain = Ready()
        Try
            ' The names include "b" twice, so the later checks show that items move and are
            ' removed by position and not by name.
            Dim d As PlaylistDetails = OpenPlaylist(f, PlaylistType.Video, PlaylistSelection.Files, "a", "b", "c", "b")
            ' Trace from [a,b,c,b] with "a" selected: Down gives [b,a,c,b], Up gives [a,b,c,b],
            ' Down gives [b,a,c,b] again, and the selection follows "a" each time.
            d.ListBoxItems.SelectedIndex = 0
            d.btnDown.PerformClick()
            d.btnUp.PerformClick()
            d.btnDown.PerformClick()
            ' Index 2 is "c". The first Remove leaves [b,a,b] with index 2 now on the second "b",
            ' and the second Remove leaves [b,a].
            d.ListBoxItems.SelectedIndex = 2
            d.btnRemove.PerformClick()
            d.btnRemove.PerformClick()
            Assert.Equal({"b", "a"}, d.ListBoxItems.Items.Cast(Of String))
            ' Each item's file name and description must follow its list box entry through the
            ' moves, and Sequence is renumbered from 1 with no gaps.
            Assert.Equal({"b", "a"}, d.PlaylistItems.Cast(Of PlaylistItem).Select(Function(x) x.FileName))
            Assert.Equal({"Item b", "Item a"}, d.PlaylistItems.Cast(Of PlaylistItem).Select(Function(x) x.Description))
            Assert.Equal({1, 2}, d.PlaylistItems.Cast(Of PlaylistItem).Select(Function(x) x.Sequence))
            ' After the last entry is removed, the selection falls back to the new last entry,
            ' index 1.
            Assert.Equal(1, d.ListBoxItems.SelectedIndex)
        Finally
            Done(f)
        End Try
    End Sub

    <Fact>
    Public Sub ClearEmptiesTheSavedList()
        Dim f As frmMain = Ready()
        Try
            Dim d As PlaylistDetails = OpenPlaylist(f, PlaylistType.Video, PlaylistSelection.Files, "a", "b")
            Dim tab As PlaylistTab = f.TabControlMain.SelectedTab
            ' Clear alone must enable Save, because an empty list is still a change.
            d.btnClear.PerformClick()
            Assert.True(d.btnSave.Enabled)
            ' Saving an empty list shows one message; OK lets the save go on, and texts collects
            ' what was shown.
            Dim texts = AnswerMessage(DialogResult.OK)
            d.btnSave.PerformClick()
            Assert.Equal({"This playlist contains no files nor folders."}, texts)
            ' The server now holds zero items for this playlist, so the earlier items are gone and
            ' not kept.
            Assert.Equal(0, f._server.PlaylistItems(_clientid, tab.Playlist.DBID, False).Count)
        Finally
            Done(f)
        End Try
    End Sub

    <Fact>
    Public Sub SwitchingSelectionAsksBeforeClearingTheList()
        Dim f As frmMain = Ready()
        Try
            Dim d As PlaylistDetails = OpenPlaylist(f, PlaylistType.Video, PlaylistSelection.Files, "a")
            Dim tab As PlaylistTab = f.TabControlMain.SelectedTab
            ' The Selection property is set through its PropertyDescriptor on the grid's selected
            ' object, which is the path a grid edit takes.
            Dim selection As PropertyDescriptor = TypeDescriptor.GetProperties(f.PropertyGrid1.SelectedObject)("Selection")
            ' No refuses the clearing, so the list keeps its one item and the tab stays
            ' unmodified.
            Dim texts = AnswerMessage(DialogResult.No)
            selection.SetValue(f.PropertyGrid1.SelectedObject, PlaylistSelection.Folder)
            Assert.Single(texts)
            Assert.Equal(1, d.ListBoxItems.Items.Count)
            Assert.False(tab.Modified)

            ' With Yes, the same change empties the list, marks the tab modified and stores the
            ' new Selection on the playlist.
            AnswerMessage(DialogResult.Yes)
            selection.SetValue(f.PropertyGrid1.SelectedObject, PlaylistSelection.Folder)
            Assert.Equal(0, d.ListBoxItems.Items.Count)
            Assert.True(tab.Modified)
            Assert.Equal(PlaylistSelection.Folder, tab.Playlist.Selection)
        Finally
            Done(f)
        End Try
    End Sub

    <Fact>
    Public Sub AudioPlaylistOffersMusicFiles()
        Dim f As frmMain = Ready()
        Try
            Dim d As PlaylistDetails = OpenPlaylist(f, PlaylistType.Audio, PlaylistSelection.Files, "a.mp3")
            d.ListBoxItems.SelectedIndex = 0
            Dim filters As New List(Of String)
            ' The file dialog is cancelled, and only the filter names it offered are kept, for the
            ' checks below.
            AnswerFileDialog(filters)
            EditInGrid(f.PropertyGrid1, "FileName")
            ' An Audio playlist must offer the music filter and not the multimedia one.
            Assert.Contains(filters, Function(x) x.StartsWith("Music files"))
            Assert.DoesNotContain(filters, Function(x) x.StartsWith("Multimedia files"))
        Finally
            Done(f)
        End Try
    End Sub

    ''' <summary>Makes a playlist with one item per file name on the server and opens it from the tree.</summary>
    Private Function OpenPlaylist(f As frmMain, type As PlaylistType, selection As PlaylistSelection, ParamArray names As String()) As PlaylistDetails
        Dim p As New Playlist With {.Name = "P", .Type = type, .Selection = selection}
        f._server.AddPlaylist(_clientid, p)
        ' Audio playlists sit under root 0 and all others under root 1.
        Dim root As TreeNode = f.tvPlaylists.Nodes(If(type = PlaylistType.Audio, 0, 1))
        ' This wait expects the root to be empty beforehand, with the new playlist as its only
        ' node.
        Assert.True(WaitFor(Function() root.Nodes.Count = 1))
        ' p is replaced by the object the tree node holds, so the items are saved against the
        ' playlist as the form knows it.
        p = root.Nodes(0).Tag
        Dim items As New Collection
        For Each name As String In names
            ' Date.MaxValue is the latest possible date, so the expiration is never reached during
            ' the test.
            items.Add(New PlaylistItem With {.FileName = name, .Description = "Item " & name, .Expiration = Date.MaxValue})
        Next
        f._server.SavePlaylistItems(_clientid, p, items)
        ' Opening goes through the tree selection and the toolbar button, as a user would do it.
        f.tvPlaylists.SelectedNode = root.Nodes(0)
        f.ToolStripPlaylistsOpen.PerformClick()
        Dim tab As PlaylistTab = f.TabControlMain.SelectedTab
        Return tab.Controls.OfType(Of PlaylistDetails).Single
    End Function
End Class

Public Class TickerTests
    Inherits PlaylistTestBase
    <Fact>
    Public Sub NewTickerEditTextAndDatabaseSaveDelete()
        Dim f As frmMain = Ready()
        Try
            Answer(Of AddTicker)(Sub(d)
                d.txtName.Text = "News"
                d.DialogResult = DialogResult.OK
            End Sub)
            f.ButtonCommandNewTicker.PerformClick()
            Assert.True(WaitFor(Function() TypeOf f.TabControlMain.SelectedTab Is TickerTabNoPreview))
            Dim tab As TickerTabNoPreview = f.TabControlMain.SelectedTab

            ' The long-string editor is given two lines joined by vbCrLf, and the saved text must
            ' keep that line break.
            Answer(Of frmEditorLongString)(Sub(d)
                d.TextBoxValue.Text = "Line 1" & vbCrLf & "Line 2"
                d.btnOK.PerformClick()
            End Sub)
            EditInGrid(f.PropertyGrid1, "Text")
            ' This dialog is found by its type name only, so AnswerForm is used; its single
            ' TextBox receives the connection string.
            AnswerForm("DataLinkDialog", Sub(d)
                                             d.Controls.OfType(Of TextBox).Single.Text = "Provider=Test;Data Source=news.db"
                                             d.AcceptButton.PerformClick()
                                         End Sub)
            EditInGrid(f.PropertyGrid1, "Database connection")
            Assert.True(tab.Modified)
            f.DropDownCommandSave.PerformClick()

            ' Index 1 is taken as the ticker this test created.
            Dim saved As Ticker = f._server.Tickers(_clientid)(1)
            Assert.Equal("Line 1" & vbCrLf & "Line 2", saved.Text)
            Assert.Equal("Provider=Test;Data Source=news.db", saved.Database)
            Assert.False(tab.Modified)

            ' Tickers sit directly at the top of their tree, with no type roots as the playlists
            ' have.
            f.tvTickers.SelectedNode = f.tvTickers.Nodes(0)
            AnswerMessage(DialogResult.Yes)
            f.ToolStripTickersDelete.PerformClick()
            Assert.True(WaitFor(Function() f.tvTickers.Nodes.Count = 0 AndAlso Not f.TabControlMain.TabPages.OfType(Of TickerTabNoPreview).Any))
        Finally
            Done(f)
        End Try
    End Sub
End Class

''' <summary>What the playlist and ticker tests share.</summary>
Public MustInherit Class PlaylistTestBase
    ''' <summary>
    ''' Loaded, then the SetControls that the connection timer runs after loading, with the shipped
    ''' config (PreviewTicker 0) and the one-time "modified" warnings off.
    ''' </summary>
    Protected Shared Function Ready() As frmMain
        Dim f As frmMain = Loaded()
        Invoke(f, "SetControls")
        ' The config file is the one next to the test binaries, so every test reads the same
        ' settings.
        _configfile = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ValneRioiPoint.xml")
        _ShowWarningPlaylistModified = False : _ShowWarningTickerModified = False
        Return f
    End Function

    ''' <summary>Closes the window with the warnings on again, as closing stores them, and no tab left to save.</summary>
    Protected Shared Sub Done(f As frmMain)
        ' The warnings are set back on before Close, because closing stores them.
        _ShowWarningPlaylistModified = True : _ShowWarningTickerModified = True
        For Each tab As TabPage In f.TabControlMain.TabPages
            ' CObj uses late binding to reach Modified on either tab type; clearing it keeps the
            ' close from asking to save.
            If TypeOf tab Is PlaylistTab OrElse TypeOf tab Is TickerTabNoPreview Then CObj(tab).Modified = False
        Next
        f.Close()
    End Sub

    Protected Shared Function TempFolder(ParamArray files As String()) As String
        ' The "N" format gives 32 hex digits with no hyphens, so each call makes a folder with a
        ' fresh name.
        Dim dir As String = IO.Path.Combine(IO.Path.GetTempPath(), "p7-" & Guid.NewGuid.ToString("N"))
        IO.Directory.CreateDirectory(dir)
        For Each name As String In files
            ' The files are empty, because only their names matter to the dialogs.
            IO.File.WriteAllText(IO.Path.Combine(dir, name), "")
        Next
        Return dir
    End Function

    ''' <summary>Clicks the "..." button of the grid row with this label, as a user does.</summary>
    Protected Shared Sub EditInGrid(grid As PropertyGrid, label As String)
        ' This calls the grid item's non-public EditValue by reflection and passes the grid's
        ' internal view field, which opens the row's editor.
        Invoke(FindInGrid(grid, label), "EditValue", GetField(grid, "property_grid_view"))
    End Sub

    Protected Shared Function FindInGrid(grid As PropertyGrid, label As String) As GridItem
        Dim root As GridItem = grid.SelectedGridItem
        ' SelectedGridItem can be any row, so the code climbs to the top item before searching.
        Do While root.Parent IsNot Nothing : root = root.Parent : Loop
        Return Find(root, label)
    End Function

    Private Shared Function Find(item As GridItem, label As String) As GridItem
        ' The search is depth-first and returns the first Property row whose label matches;
        ' category rows with the same label are skipped.
        If item.Label = label AndAlso item.GridItemType = GridItemType.Property Then Return item
        For Each child As GridItem In item.GridItems
            Dim found As GridItem = Find(child, label)
            If found IsNot Nothing Then Return found
        Next
        Return Nothing
    End Function

    ''' <summary>Like Harness.Answer, for a dialog known only by its type name.</summary>
    Protected Shared Sub AnswerForm(typeName As String, answer As Action(Of Form))
        ' The timer polls every 50 ms on the UI thread, so it can find a modal dialog while that
        ' dialog's loop is running.
        Dim tmr As New System.Windows.Forms.Timer With {.Interval = 50}
        AddHandler tmr.Tick, Sub()
                                 Dim dlg = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(x) x.Visible AndAlso x.GetType.Name = typeName)
                                 If dlg Is Nothing Then Return
                                 ' The timer stops before the answer runs, so each call answers
                                 ' only one dialog.
                                 tmr.Stop()
                                 answer(dlg)
                             End Sub
        tmr.Start()
    End Sub

    ''' <summary>Cancels the next file dialog and collects the filter names it offered.</summary>
    Protected Shared Sub AnswerFileDialog(filters As List(Of String))
        AnswerForm("DialogForm", Sub(dlg)
                                     ' All controls in the dialog, however deeply nested, are
                                     ' searched, and every item of every ComboBox is collected as
                                     ' text.
                                     filters.AddRange(All(dlg).OfType(Of ComboBox).SelectMany(Function(c) c.Items.Cast(Of Object).Select(Function(x) x.ToString)))
                                     dlg.DialogResult = DialogResult.Cancel
                                 End Sub)
    End Sub

    Private Shared Function All(c As Control) As IEnumerable(Of Control)
        ' Each control comes before its own descendants, recursively, so the whole tree is listed.
        Return c.Controls.Cast(Of Control).SelectMany(Function(x) {x}.Concat(All(x)))
    End Function
End Class
