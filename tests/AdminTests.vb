Imports System.IO

''' <summary>
''' Server and television options, mail alerts, licences, software distribution, usage,
''' about and the main editor tabs, each from its ribbon command; then the rules they rest on.
''' </summary>
Public Class AdminTests

    ''' <summary>
    ''' Stores "Archive Value" as 5 before the dialog opens, so a Threshold of 5.0 in the dialog
    ''' shows that setting is read into Threshold. The UsageDelete of 30 set in the dialog must come
    ''' back as the string "30" under "Usage Permanent Delete".
    ''' </summary>
    <Fact>
    Public Sub ServerOptionsShowsAndSavesTheSettings()
        Dim f As frmMain = Ready()
        Try
            f._server.SaveSetting(_clientid, "Archive Value", "5")
            Dim shown As Double
            ' The handler is registered before the ribbon click that opens the dialog, so it is in
            ' place when the dialog shows; shown is read only after the click has returned.
            Answer(Of frmServerOptions)(Sub(d)
                                            shown = d.Properties.Threshold
                                            d.Properties.UsageDelete = 30
                                            d.btnOK.PerformClick()
                                        End Sub)
            f.ButtonCommandServerOptions.PerformClick()
            Assert.Equal(5.0, shown)
            Assert.Equal("30", f._server.GetSetting(_clientid, "Usage Permanent Delete"))
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub ServerOptionsMappedDrivesEditorEditsTheFolders()
        Dim f As frmMain = Ready()
        Try
            ' This handler answers the drive editor that EditInGrid opens from inside the options
            ' dialog's handler below. Setting the folder of list item 1 is expected to end up in
            ' "Mapped Network Drive D", so the second entry of the list stands for drive D.
            Answer(Of MappedDriveEditor)(Sub(m)
                                             m.ListBoxItems.SelectedIndex = 1
                                             CType(m.PropertyGrid1.SelectedObject, MappedDriveProperties).Folder = "\\nas\media"
                                             m.btnOK.PerformClick()
                                         End Sub)
            Answer(Of frmServerOptions)(Sub(d)
                                            EditInGrid(d.PropertyGrid1, "MappedDrives")
                                            d.btnOK.PerformClick()
                                        End Sub)
            f.ButtonCommandServerOptions.PerformClick()
            Assert.Equal("\\nas\media", f._server.GetSetting(_clientid, "Mapped Network Drive D"))
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub TelevisionOptionsSavesChannelsThatTheVideoSignalDialogOffers()
        Dim f As frmMain = Ready()
        Try
            ' With the minimum channel at 2, row 0 of the channel grid is channel 2 and row 1 is
            ' channel 3. Naming row 1 "News" is therefore expected to be saved as "Television
            ' channel 3".
            Answer(Of ChannelEditor)(Sub(c)
                                         c.DataGridViewChannels.Rows(1).Cells(1).Value = "News"
                                         c.btnOK.PerformClick()
                                     End Sub)
            Answer(Of frmTelevisionOptions)(Sub(d)
                                                ' The range is set before the channel editor opens,
                                                ' so the editor's rows start at the new minimum of 2
                                                ' and stop at the maximum of 4.
                                                d.Properties.MinimumChannel = 2 : d.Properties.MaximumChannel = 4
                                                EditInGrid(d.PropertyGrid1, "Channel names")
                                                d.btnOK.PerformClick()
                                            End Sub)
            f.ButtonCommandTelevisionOptions.PerformClick()
            Assert.Equal("4", f._server.GetSetting(_clientid, "Maximum television channel"))
            Assert.Equal("News", f._server.GetSetting(_clientid, "Television channel 3"))
            Dim offered As New List(Of String)
            ' The assignment dialog should offer each channel from 2 to 4, with a named channel
            ' shown as number, " - " and name; a cancel keeps the assignment unchanged.
            Answer(Of VideoSignalAssignment)(Sub(v)
                                                 offered.AddRange(v.ComboboxTVChannel.Items.Cast(Of String))
                                                 v.btnCancel.PerformClick()
                                             End Sub)
            ' Calls the form's private click handler by name, because no ribbon command opens this
            ' dialog.
            Invoke(f, "LinkLabelAssignTelevision_Click", Nothing, EventArgs.Empty)
            Assert.Equal({"2", "3 - News", "4"}, offered)
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub MailAlertsShowsAndSavesTheSettings()
        Dim f As frmMain = Ready()
        Try
            ' Only the SMTP server is stored. The port shows "25" with nothing saved for it, so
            ' the dialog fills in that value when the port setting is absent.
            f._server.SaveSetting(_clientid, "Mail Alert SMTP Server", "localhost")
            Dim smtp As String = Nothing, port As String = Nothing
            Answer(Of frmMailAlerts)(Sub(d)
                                         smtp = d.TextBoxSMTP.Text : port = d.TextBoxPort.Text
                                         d.CheckBoxEnabled.Checked = True
                                         d.TextBoxTo.Text = "admin@localhost"
                                         d.btnOK.PerformClick()
                                     End Sub)
            f.ButtonCommandMailAlerts.PerformClick()
            Assert.Equal("localhost", smtp)
            Assert.Equal("25", port)
            ' The checked Enabled box is saved as the string "1".
            Assert.Equal("1", f._server.GetSetting(_clientid, "Mail Alert Enabled"))
            Assert.Equal("admin@localhost", f._server.GetSetting(_clientid, "Mail Alert To Address"))
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub LicencesShowsTheRefusal()
        Dim f As frmMain = Ready()
        Try
            ' licensed starts True, so the test passes only when the dialog handler has run and
            ' found both boxes unchecked.
            Dim licensed As Boolean = True, players As String = Nothing, ends As String = Nothing
            Answer(Of frmLicenses)(Sub(d)
                                       licensed = d.chkLicensed.Checked Or d.chkIsDemo.Checked
                                       players = d.txtMaxPlayers.Text : ends = d.txtEndDate.Text
                                       d.btnOK.PerformClick()
                                   End Sub)
            f.ButtonCommandLicenses.PerformClick()
            Assert.False(licensed)
            Assert.Equal("0", players)
            ' CStr formats the expected end date with the current culture, the same way the
            ' dialog's text box is expected to show it.
            Assert.Equal(CStr(#1/1/2000#), ends)
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub DistributionSendsTheFilesToLivePlayersAndRestartsThem()
        Dim f As frmMain = Ready()
        Dim folder As String = NewSoftwareFolder()
        Try
            AddPlayers(f, "P1", "P2")
            ' Only P1 is reported alive, and P2 stays silent. The wizard is expected to list just
            ' the live players, which the check on players below confirms.
            ServerHost.Execute("alive P1")
            Assert.True(WaitFor(Function() f.PlayerIsAlive("P1")))
            Dim players As New List(Of String), texts As List(Of String) = Nothing, offThread As Boolean
            Answer(Of frmSoftwareDistribution)(Sub(w)
                                                   ToPlayersPage(w, folder)
                                                   players.AddRange(w.chlbP4SelectedPlayers.Items.Cast(Of String))
                                                   ' The report table, bound to the grid, changes on the wizard's thread only.
                                                   AddHandler w.DataGridView1.DataSourceChanged, Sub() AddHandler CType(w.DataGridView1.DataSource, DataTable).ColumnChanged, Sub() offThread = offThread Or w.InvokeRequired
                                                   ' RunToEnd selects all listed players, runs the
                                                   ' distribution, waits for the closing message and
                                                   ' closes the wizard, returning the message texts it
                                                   ' collected.
                                                   texts = RunToEnd(w)
                                               End Sub)
            f.ButtonCommandDistributeNewSoftware.PerformClick()
            Assert.Equal({"P1"}, players)
            ' offThread becomes True if any ColumnChanged event of the report table was raised
            ' while InvokeRequired was True on the wizard. False shows that every change came in
            ' on the wizard's own thread.
            Assert.False(offThread)
            ' The main form must be enabled again once the wizard has closed.
            Assert.True(f.Enabled)
            Assert.Equal("Distribution completed without errors.", texts(0))
            ' bin/a.dll is expected in P1's folder, but config.xml is not, so the configuration
            ' file is left out of what gets copied.
            Assert.True(IO.File.Exists(Path.Combine(Server.PlayerFolder("P1"), "bin", "a.dll")))
            Assert.False(IO.File.Exists(Path.Combine(Server.PlayerFolder("P1"), "config.xml")))
            Assert.Contains("Restart of the software sent to player P1.", f.OutputServerApplication.TextBox1.Text)
        Finally
            f.Close()
            Directory.Delete(folder, True)
            ' Player folders may hold copied files from the run, so they are removed to keep later
            ' tests from seeing them.
            If Directory.Exists(Server.PlayerFolder("P1")) Then Directory.Delete(Server.PlayerFolder("P1"), True)
        End Try
    End Sub

    <Fact>
    Public Sub UsageShowsMergedRowsAndExportsThem()
        Dim f As frmMain = Ready()
        Dim file As String = Path.Combine(Path.GetTempPath(), "usage-p9.xml")
        Try
            AddPlayers(f, "P1")
            ' The two rows for a.jpg, 08:00-08:05 and 08:05-08:10, meet end to start, so
            ' consolidation should merge them into a single row.
            AddUsage("P1 Morning|1|a.jpg|08:00|08:05", "P1 Morning|1|a.jpg|08:05|08:10")
            Dim rows As DataRow() = Nothing
            Answer(Of frmUsage)(Sub(u)
                                    u.ButtonSelectAll.PerformClick()
                                    u.CheckBoxConsolidate.Checked = True
                                    u.ButtonRetrieve.PerformClick()
                                    rows = CType(u.DataGridView1.DataSource, DataTable).Select()
                                    ' The file dialog answer must be armed before the Export
                                    ' click, which shows the dialog and does not return until the
                                    ' dialog is answered.
                                    AnswerFileDialog(u.SaveFileDialog1, file)
                                    u.ButtonExport.PerformClick()
                                    u.OK_Button.PerformClick()
                                End Sub)
            f.ButtonCommandUsage.PerformClick()
            Assert.Single(rows)
            ' The merged row keeps the later Stop of the pair, which is 08:10 today.
            Assert.Equal(Today.AddHours(8).AddMinutes(10), rows(0)("Stop"))
            Assert.Contains("<Item>a.jpg</Item>", IO.File.ReadAllText(file))
        Finally
            f.Close()
            IO.File.Delete(file)
        End Try
    End Sub

    <Fact>
    Public Sub AboutShowsTheProgram()
        Dim f As frmMain = Ready()
        Try
            Dim name As String = Nothing
            Answer(Of frmAbout)(Sub(d)
                                    name = d.lblProgramName.Text
                                    d.btnOK.PerformClick()
                                End Sub)
            f.ButtonCommandAbout.PerformClick()
            ' ccProgramName is the program name constant that the About label is expected to show.
            Assert.Equal(ccProgramName, name)
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub MainTabsSaveFromTheRibbonAndCloseFromTheTabMenu()
        Dim f As frmMain = Ready()
        Try
            AddPlayers(f, "P1")
            ' With the modified-player warning switched on, the first edit in the tab shows
            ' frmWarningPlayerModified. That is why its handler is registered before Edit.
            _ShowWarningPlayerModified = True
            f.OpenPlayerInfo("P1")
            Dim warned As Boolean
            Answer(Of frmWarningPlayerModified)(Sub(d)
                                                    warned = True
                                                    d.btnOK.PerformClick()
                                                End Sub)
            Edit(f, "Hall")
            Assert.True(warned)
            f.DropDownCommandSave.PerformClick()
            ' Players is indexed from 1 here: P1 is the only player, and it is read at index 1.
            ' The save finishes later, so the test polls for the new description.
            Assert.True(WaitFor(Function() f._server.Players(_clientid)(1).Description = "Hall"))
            Assert.False(f.DropDownCommandSave.Enabled)
            f.ContextMenuStripMainClose.PerformClick()
            ' After the player tab is closed, only the first tab is left, which
            ' CloseAllButClosesTheOtherEditorTabs shows to be "Start".
            Assert.Equal(1, f.TabControlMain.TabPages.Count)
        Finally
            f.Close()
        End Try
    End Sub

    ' The rules the commands above rest on.

    <Fact>
    Public Sub ServerOptionsRefuseValuesOutOfRange()
        ' ArchiveDelete of 0 and SendInterval of 1 are accepted. A negative Threshold or
        ' UsageDelete is refused, and so is a SendInterval of 0.5.
        Dim o As New ServerOptions With {.Threshold = 3, .ArchiveDelete = 0, .SendInterval = 1}
        Assert.Throws(Of Exception)(Sub() o.Threshold = -1)
        Assert.Throws(Of Exception)(Sub() o.UsageDelete = -1)
        Assert.Throws(Of Exception)(Sub() o.SendInterval = 0.5)
        ' Each refused set leaves the earlier value in place, so the values are still 3, 0 and 1.
        Assert.Equal({3.0, 0.0, 1.0}, {o.Threshold, o.ArchiveDelete, o.SendInterval})
    End Sub

    <Fact>
    Public Sub TelevisionOptionsRefuseAMinimumAboveTheMaximum()
        Dim f As frmMain = Ready()
        Try
            Dim texts As List(Of String) = Nothing, kept As Boolean
            Answer(Of frmTelevisionOptions)(Sub(d)
                                                d.Properties.MinimumChannel = 5 : d.Properties.MaximumChannel = 2
                                                ' The message answer is armed before OK. Minimum 5
                                                ' above maximum 2 makes OK show the message and
                                                ' leaves the dialog's DialogResult at None, so the
                                                ' dialog stays open until Cancel.
                                                texts = AnswerMessage(DialogResult.OK)
                                                d.btnOK.PerformClick()
                                                kept = (d.DialogResult = DialogResult.None)
                                                d.btnCancel.PerformClick()
                                            End Sub)
            f.ButtonCommandTelevisionOptions.PerformClick()
            Assert.True(kept)
            Assert.Equal("The value of the maximum channel number must be larger than the minimum channel number.", texts(0))
            ' No minimum was ever stored, so a Null here shows that the refused values were not
            ' saved.
            Assert.Null(f._server.GetSetting(_clientid, "Minimum television channel"))
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub UsageLabelsRowsWithTheTypeAskedFor()
        Dim f As frmMain = Ready()
        Try
            AddPlayers(f, "P1")
            ' The second row has an empty playlist name after "P1 " and type 3. Exactly one of the
            ' two rows should come back, and it should carry the label of the only type that is
            ' checked.
            AddUsage("P1 News|4|Headlines|08:00|08:05", "P1 |3|Channel 3|09:00|09:05")
            Dim labels As New List(Of String)
            Answer(Of frmUsage)(Sub(u)
                                    u.ButtonSelectAll.PerformClick()
                                    ' Only "Ticker" stays checked among the first five playlist
                                    ' types, so the list must hold at least five items.
                                    For i As Integer = 0 To 4
                                        u.CheckedListBoxPlaylistTypes.SetItemChecked(i, u.CheckedListBoxPlaylistTypes.Items(i) = "Ticker")
                                    Next
                                    u.ButtonRetrieve.PerformClick()
                                    labels.AddRange(CType(u.DataGridView1.DataSource, DataTable).Select().Select(Function(r) CStr(r("Playlist type"))))
                                    u.OK_Button.PerformClick()
                                End Sub)
            f.ButtonCommandUsage.PerformClick()
            Assert.Equal({"Ticker"}, labels)
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub UsageMergeJoinsOnlyBackToBackRowsAndKeepsTheRest()
        Dim f As frmMain = Ready()
        Try
            AddPlayers(f, "P1", "O'Neil")
            ' Both 08:05 pairs merge, one per player. a.jpg at 10:00 does not touch 08:10, and
            ' b.jpg is a different item, so both of those stay separate. The second player's name
            ' contains an apostrophe.
            AddUsage("P1 Morning|1|a.jpg|08:00|08:05", "P1 Morning|1|a.jpg|08:05|08:10", "P1 Morning|1|a.jpg|10:00|10:05",
                     "P1 Morning|1|b.jpg|09:00|09:05", "O'Neil Morning|1|c.jpg|08:00|08:05", "O'Neil Morning|1|c.jpg|08:05|08:10")
            Dim rows As New List(Of String)
            Answer(Of frmUsage)(Sub(u)
                                    u.ButtonSelectAll.PerformClick()
                                    u.CheckBoxConsolidate.Checked = True
                                    u.ButtonRetrieve.PerformClick()
                                    For Each r As DataRow In CType(u.DataGridView1.DataSource, DataTable).Rows
                                        rows.Add(r("Player") & " " & r("Item") & " " & CDate(r("Start")).ToString("HH:mm") & "-" & CDate(r("Stop")).ToString("HH:mm"))
                                    Next
                                    u.OK_Button.PerformClick()
                                End Sub)
            f.ButtonCommandUsage.PerformClick()
            ' The rows are sorted ordinally because the table's row order is not part of the rule
            ' being tested.
            Assert.Equal({"O'Neil c.jpg 08:00-08:10", "P1 a.jpg 08:00-08:10", "P1 a.jpg 10:00-10:05", "P1 b.jpg 09:00-09:05"}, rows.OrderBy(Function(x) x, StringComparer.Ordinal))
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub DistributionKeepsThePlayersAfterBack()
        Dim f As frmMain = Ready()
        Dim folder As String = NewSoftwareFolder()
        Try
            AddPlayers(f, "P1")
            ServerHost.Execute("alive P1")
            Assert.True(WaitFor(Function() f.PlayerIsAlive("P1")))
            Dim players As New List(Of String)
            Answer(Of frmSoftwareDistribution)(Sub(w)
                                                   ToPlayersPage(w, folder)
                                                   ' Going back a page and then forward again must not
                                                   ' add the players a second time, so the list is
                                                   ' still only P1.
                                                   w.btnBack.PerformClick() : w.btnNext.PerformClick()
                                                   players.AddRange(w.chlbP4SelectedPlayers.Items.Cast(Of String))
                                                   w.btnCancel.PerformClick()
                                               End Sub)
            f.ButtonCommandDistributeNewSoftware.PerformClick()
            Assert.Equal({"P1"}, players)
        Finally
            f.Close()
            Directory.Delete(folder, True)
        End Try
    End Sub

    <Fact>
    Public Sub DistributionStopsWhenCancelled()
        Dim f As frmMain = Ready()
        Dim folder As String = NewSoftwareFolder()
        Try
            AddPlayers(f, "P1", "P2")
            ServerHost.Execute("alive P1") : ServerHost.Execute("alive P2")
            Assert.True(WaitFor(Function() f.PlayerIsAlive("P1") AndAlso f.PlayerIsAlive("P2")))
            Dim w As frmSoftwareDistribution = Nothing
            Answer(Of frmSoftwareDistribution)(Sub(d)
                                                   w = d
                                                   ToPlayersPage(d, folder)
                                                   ' The wizard is cancelled right after Run, so the
                                                   ' background worker has to stop before it reaches
                                                   ' every player.
                                                   d.btnP4Select.PerformClick() : d.btnNext.PerformClick()
                                                   d.btnRun.PerformClick() : d.btnCancel.PerformClick()
                                               End Sub)
            f.ButtonCommandDistributeNewSoftware.PerformClick()
            ' w is captured inside the handler so that its worker can still be polled after the
            ' wizard has closed.
            Assert.True(WaitFor(Function() Not w.BackgroundWorker1.IsBusy, 5))
            ' P2's folder must not have received a.dll, and no restart may be sent, so the cancel
            ' stops both copying and restarting.
            Assert.False(IO.File.Exists(Path.Combine(Server.PlayerFolder("P2"), "bin", "a.dll")))
            Assert.DoesNotContain("Restart of the software", f.OutputServerApplication.TextBox1.Text)
        Finally
            f.Close()
            Directory.Delete(folder, True)
            For Each p As String In {"P1", "P2"}
                If Directory.Exists(Server.PlayerFolder(p)) Then Directory.Delete(Server.PlayerFolder(p), True)
            Next
        End Try
    End Sub

    <Fact>
    Public Sub OptionsTellWhenTheStoredSettingsCannotBeRead()
        Dim f As frmMain = Ready()
        Try
            ' Two stored values are set that the options dialogs cannot use: an upload mode of
            ' "ftp" and a minimum channel of "40000". Each dialog is expected to report its own
            ' value in one message, two in all.
            f._server.SaveSetting(_clientid, "FTP upload mode", "ftp")
            f._server.SaveSetting(_clientid, "Minimum television channel", "40000")
            Dim texts = AnswerMessages(DialogResult.OK, DialogResult.OK)
            f.ButtonCommandServerOptions.PerformClick()
            f.ButtonCommandTelevisionOptions.PerformClick()
            Assert.Equal(2, texts.Count)
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub ClosingTheProgramAsksToSaveEachModifiedTab()
        Dim f As frmMain = Ready()
        Try
            AddPlayers(f, "P1", "P2")
            ' The warning is switched off during the edits so that no frmWarningPlayerModified
            ' appears, then switched back on so that closing asks about each modified tab.
            _ShowWarningPlayerModified = False
            f.OpenPlayerInfo("P1") : Edit(f, "Hall")
            f.OpenPlayerInfo("P2") : Edit(f, "Entrance")
            _ShowWarningPlayerModified = True
            ' Yes saves P1 and Cancel on P2 stops the close. The form stays visible with the Start
            ' tab and P2's tab.
            Dim texts = AnswerMessages(DialogResult.Yes, DialogResult.Cancel)
            f.Close()
            Assert.Equal(2, texts.Count)
            Assert.True(f.Visible)
            Assert.Equal(2, f.TabControlMain.TabPages.Count)
            texts = AnswerMessages(DialogResult.No)
            f.Close()
            Assert.False(f.Visible)
            ' After the second close is answered No, P1 keeps "Hall" and P2 was never saved, so
            ' its description is Nothing.
            Dim saved = f._server.Players(_clientid).Cast(Of Server.Player).Select(Function(p) p.Description)
            Assert.Equal({"Hall", Nothing}, saved)
        Finally
            ' _ShowWarningPlayerModified is shared by the tests, so it is restored even when an
            ' assert fails.
            _ShowWarningPlayerModified = True
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub ClosingTheProgramStaysOpenWhenASaveFails()
        Dim f As frmMain = Ready()
        Try
            AddPlayers(f, "P1")
            _ShowWarningPlayerModified = False
            f.OpenPlayerInfo("P1") : Edit(f, "Hall")
            ' The server is no longer reached, so the save fails.
            CType(f.TabControlMain.SelectedTab, PlayerTab).Server = Activator.GetObject(GetType(Server), "tcp://localhost:1/Connect")
            ' Yes tries the save. The save fails against the unreachable endpoint at port 1, and
            ' OK answers the error message that follows, so the close is abandoned.
            Dim texts = AnswerMessages(DialogResult.Yes, DialogResult.OK)
            f.Close()
            Assert.Equal(2, texts.Count)
            Assert.True(f.Visible)
            Assert.Equal(2, f.TabControlMain.TabPages.Count)
        Finally
            _ShowWarningPlayerModified = True
            ' If the form is still open, the pending save prompt is answered No so that Close can
            ' end the form.
            If f.Visible Then AnswerMessages(DialogResult.No)
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub ClosingAModifiedTabAsksToSaveAndCancelKeepsIt()
        Dim f As frmMain = Ready()
        Try
            AddPlayers(f, "P1")
            _ShowWarningPlayerModified = False
            f.OpenPlayerInfo("P1") : Edit(f, "Hall")
            ' Cancel on the first close keeps the tab. Yes on the second close saves the tab and
            ' closes it.
            Dim texts = AnswerMessages(DialogResult.Cancel, DialogResult.Yes)
            f.ContextMenuStripMainClose.PerformClick()
            Assert.Equal(2, f.TabControlMain.TabPages.Count)
            f.ContextMenuStripMainClose.PerformClick()
            Assert.Equal({"Do you want to save the changes?", "Do you want to save the changes?"}, texts)
            Assert.Equal(1, f.TabControlMain.TabPages.Count)
            Assert.True(WaitFor(Function() f._server.Players(_clientid)(1).Description = "Hall"))
        Finally
            _ShowWarningPlayerModified = True
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub CloseAllButClosesTheOtherEditorTabs()
        Dim f As frmMain = Ready()
        Try
            AddPlayers(f, "P1", "P2", "P3")
            _ShowWarningPlayerModified = False
            f.OpenPlayerInfo("P1") : Edit(f, "Hall")
            ' P2 is opened last, so it is the selected tab, and the one that CloseAllBut keeps.
            f.OpenPlayerInfo("P3") : f.OpenPlayerInfo("P2")
            Dim texts = AnswerMessages(DialogResult.No)
            f.ContextMenuStripMainCloseAllBut.PerformClick()
            ' Only P1 was modified, so a single prompt is shown and answered No. The Start tab is
            ' kept as well as the selected P2.
            Assert.Single(texts)
            Assert.Equal({"Start", "Player P2"}, f.TabControlMain.TabPages.Cast(Of TabPage).Select(Function(t) t.Text))
        Finally
            _ShowWarningPlayerModified = True
            f.Close()
        End Try
    End Sub

    ''' <summary>Loaded, then the controls set as the connection tick does after loading.</summary>
    Private Shared Function Ready() As frmMain
        ' Loaded builds the form, and SetControls is then called by name through Invoke.
        Dim f As frmMain = Loaded()
        Invoke(f, "SetControls")
        Return f
    End Function

    ''' <summary>Adds players on the server and waits until the window has them.</summary>
    Private Shared Sub AddPlayers(f As frmMain, ParamArray names As String())
        For Each name As String In names
            f._server.AddPlayer(_clientid, New Server.Player With {.Name = name})
        Next
        ' Polls until the form's own list has the players. This assumes the list held no players
        ' before the call.
        Assert.True(WaitFor(Function() f._players.Count = names.Length))
    End Sub

    ''' <summary>Usage rows "PLAYER PLAYLIST|TYPE|ITEM|HH:mm|HH:mm" of today, as a player reports them.</summary>
    Private Shared Sub AddUsage(ParamArray rows As String())
        ' The trailing space joins the date to each time. For example, "P1
        ' Morning|1|a.jpg|08:00|08:05" becomes "usage P1 Morning|1|a.jpg|", then today's date and
        ' " 08:00|", then today's date and " 08:05".
        Dim d As String = Today.ToString("yyyy-MM-dd ")
        For Each row As String In rows
            Dim f As String() = row.Split("|"c)
            ServerHost.Execute("usage " & f(0) & "|" & f(1) & "|" & f(2) & "|" & d & f(3) & "|" & d & f(4))
        Next
    End Sub

    ''' <summary>Edits the description of the selected player tab in the property grid.</summary>
    Private Shared Sub Edit(f As frmMain, description As String)
        CType(f.PropertyGrid1.SelectedObject, PlayerProperties).Description = description
        ' Pump lets queued window messages run, so the form reacts to the property change before
        ' the caller goes on.
        Pump()
    End Sub

    ''' <summary>A new software version: bin/a.dll and a configuration file config.xml.</summary>
    Private Shared Function NewSoftwareFolder() As String
        ' The folder name is fixed. Files written here overwrite earlier ones, and the tests
        ' delete the folder in Finally.
        Dim folder As String = Path.Combine(Path.GetTempPath(), "software-p9")
        Directory.CreateDirectory(Path.Combine(folder, "bin"))
        IO.File.WriteAllText(Path.Combine(folder, "bin", "a.dll"), "new")
        IO.File.WriteAllText(Path.Combine(folder, "config.xml"), "<config/>")
        Return folder
    End Function

    ''' <summary>Wizard pages 1-3: agree, choose the folder, keep the proposed files.</summary>
    Private Shared Sub ToPlayersPage(w As frmSoftwareDistribution, folder As String)
        w.chkAgree.Checked = True : w.btnNext.PerformClick()
        w.txtP2SelectedFolder.Text = folder : w.btnNext.PerformClick()
        ' The third Next keeps the file list that page 3 proposes.
        w.btnNext.PerformClick()
    End Sub

    ''' <summary>Wizard pages 4-5: all players, run, wait for the closing message, close.</summary>
    Private Shared Function RunToEnd(w As frmSoftwareDistribution) As List(Of String)
        w.btnP4Select.PerformClick() : w.btnNext.PerformClick()
        ' The message answer is armed before Run, so the message shown at the end of the run is
        ' answered OK and its text collected.
        Dim texts As List(Of String) = AnswerMessage(DialogResult.OK)
        w.btnRun.PerformClick()
        ' The wait ends at the first message or at the limit of 60. Its result is not checked, so
        ' an empty list shows up in the caller as a failed texts(0).
        WaitFor(Function() texts.Count > 0, 60)
        ' The Run button is clicked a second time after the run has ended, which is expected to
        ' close the wizard.
        w.btnRun.PerformClick()
        Return texts
    End Function

    ''' <summary>Answers the next message boxes in turn with these results; collects their texts.</summary>
    Private Shared Function AnswerMessages(ParamArray results As DialogResult()) As List(Of String)
        ' answered stops one message box from being counted twice while it is still closing.
        Dim texts As New List(Of String), answered As New List(Of Form)
        ' The timer ticks on the UI thread while the modal message box runs its loop, so it can
        ' reach the box after the caller's click is still waiting.
        Dim tmr As New System.Windows.Forms.Timer With {.Interval = 50}
        AddHandler tmr.Tick, Sub()
                                 Dim dlg = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(x) x.Visible AndAlso x.GetType().Name = "MessageBoxForm" AndAlso Not answered.Contains(x))
                                 If dlg Is Nothing Then Return
                                 answered.Add(dlg)
                                 ' msgbox_text is a private field of the message box form, read
                                 ' through GetField.
                                 texts.Add(CStr(GetField(dlg, "msgbox_text")))
                                 ' texts has just grown, so its count minus 1 picks the result in
                                 ' turn. The first box gets results(0), the second gets
                                 ' results(1).
                                 dlg.DialogResult = results(texts.Count - 1)
                                 ' The timer stops after the last result. If fewer boxes appear,
                                 ' it keeps polling, and the list keeps only the texts it saw.
                                 If texts.Count = results.Length Then tmr.Stop()
                             End Sub
        tmr.Start()
        ' The list is returned empty and filled later by the ticks, so callers read it only after
        ' the actions that show the boxes.
        Return texts
    End Function

    ''' <summary>When the file dialog shows, the file name is typed in it and Open/Save clicked.</summary>
    Private Shared Sub AnswerFileDialog(dialog As FileDialog, file As String)
        ' Mono's dialog otherwise opens in the folder it last used, which may be gone.
        dialog.InitialDirectory = Path.GetDirectoryName(file)
        ' Reads the dialog's private fields through reflection. Each field is looked up on the
        ' class that declares it, CommonDialog or FileDialog.
        Dim field = Function(t As Type, name As String) t.GetField(name, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(dialog)
        Dim tmr As New System.Windows.Forms.Timer With {.Interval = 50}
        AddHandler tmr.Tick, Sub()
                                 ' Nothing is done until the dialog's form is visible, so the
                                 ' timer may be armed well before the dialog opens.
                                 If Not CType(field(GetType(CommonDialog), "form"), Form).Visible Then Return
                                 ' The timer stops before the click, so a tick that comes while
                                 ' the click is being handled does not answer the dialog again.
                                 tmr.Stop()
                                 CType(field(GetType(FileDialog), "fileNameComboBox"), ComboBox).Text = file
                                 CType(field(GetType(FileDialog), "openSaveButton"), Button).PerformClick()
                             End Sub
        tmr.Start()
    End Sub

    ''' <summary>Opens the editor of the grid row with this label, as its "..." button does, and keeps the result.</summary>
    Private Shared Sub EditInGrid(grid As PropertyGrid, label As String)
        Dim root As GridItem = grid.SelectedGridItem
        Do While root.Parent IsNot Nothing
            root = root.Parent
        Loop
        ' Looks only two levels below the root, at the properties inside each category, and takes
        ' the first whose label matches. First throws if no row has that label.
        Dim row As GridItem = root.GridItems.Cast(Of GridItem).SelectMany(Function(c) c.GridItems.Cast(Of GridItem)).First(Function(x) x.Label = label)
        Dim editor = CType(row.PropertyDescriptor.GetEditor(GetType(Drawing.Design.UITypeEditor)), Drawing.Design.UITypeEditor)
        ' EditValue shows the editor through EditorService. Its result is written back through the
        ' property descriptor, as the grid does with an edited value.
        row.PropertyDescriptor.SetValue(grid.SelectedObject, editor.EditValue(Nothing, New EditorService, row.Value))
    End Sub

    ''' <summary>Shows a property editor's dialog as the property grid does.</summary>
    Private Class EditorService
        Implements IServiceProvider, System.Windows.Forms.Design.IWindowsFormsEditorService

        Public Function GetService(serviceType As Type) As Object Implements IServiceProvider.GetService
            ' Returns itself for every service type, so an editor asking for
            ' IWindowsFormsEditorService gets this object.
            Return Me
        End Function

        Public Function ShowDialog(dialog As Form) As DialogResult Implements System.Windows.Forms.Design.IWindowsFormsEditorService.ShowDialog
            ' Shows the editor modally, so the Answer handlers registered for the editor's form
            ' can answer it.
            Return dialog.ShowDialog()
        End Function

        ''' <summary>
        ''' Drop-down editors get no drop-down here: the control is never shown, and CloseDropDown
        ''' below does nothing.
        ''' </summary>
        Public Sub DropDownControl(control As Control) Implements System.Windows.Forms.Design.IWindowsFormsEditorService.DropDownControl
        End Sub

        Public Sub CloseDropDown() Implements System.Windows.Forms.Design.IWindowsFormsEditorService.CloseDropDown
        End Sub
    End Class
End Class
