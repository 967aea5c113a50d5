Imports ValneRio.IPoint
Imports ValneRio.IPoint.Server

Public Class AssignmentTests
    <Fact>
    Public Sub EditorFromThePlayerTreeSavesANewAudioPlaylist()
        Dim f As frmMain = Loaded()
        Try
            Dim s As IServer = Arrange(f)
            ' Selecting the only player node gives the editor a player to open; Arrange has
            ' already waited until the tree holds exactly one node.
            f.tvPlayers.SelectedNode = f.tvPlayers.Nodes(0)
            Dim bars As String = ""
            ' The editor handler is registered before the menu click that opens the editor. Inside
            ' it, the playlist-dialog answer is registered before the New Audio Playlist click for
            ' the same reason, and the bars are read before OK closes the editor.
            Answer(Of AssignmentEditor)(
                Sub(ed)
                    Answer(Of PlaylistAssignment)(Sub(d) d.btnOK.PerformClick())
                    ed.NewAudioPlaylistToolStripMenuItem.PerformClick()
                    bars = String.Join(" ", BarsOf(ed))
                    ed.btnOK.PerformClick()
                End Sub)
            f.ToolStripMenuItemAssignments.PerformClick()
            ' Assignments is a Collection, so Item(1) is the first stored assignment.
            Dim a As Assignment = s.Assignments(_clientid).Item(1)
            ' The saved audio assignment has priority 102 but is drawn in lane 152, so the audio
            ' lane adds 50 to the stored priority.
            Assert.Equal("A1/152", bars)
            ' Type 2 is the audio kind here, and the stored priority stays 102 with no lane
            ' offset.
            Assert.Equal("P1 A1 2 102", a.Player & " " & a.Playlist & " " & a.Type & " " & a.Priority)
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub QuickAudioAssignmentFromTheStartPageShowsInTheEditor()
        Dim f As frmMain = Loaded()
        Try
            Dim s As IServer = Arrange(f)
            Answer(Of PlaylistAssignment)(Sub(d) d.btnOK.PerformClick())
            ' The start page's link handler is called directly by name instead of being clicked.
            Invoke(f, "LinkLabelAddAudioAssignment_Click", f.LinkLabelAddAudioAssignment, EventArgs.Empty)
            ' Waiting is needed because the assignment reaches the server's list only after the
            ' handler returns, and exactly one assignment must exist before the editor is opened.
            Assert.True(WaitFor(Function() s.Assignments(_clientid).Count = 1))
            f.tvPlayers.SelectedNode = f.tvPlayers.Nodes(0)
            Dim bars As String = ""
            Answer(Of AssignmentEditor)(
                Sub(ed)
                    bars = String.Join(" ", BarsOf(ed))
                    ed.btnCancel.PerformClick()
                End Sub)
            f.ToolStripMenuItemAssignments.PerformClick()
            ' The quick link stores the same 102 priority as the editor path, so both show the
            ' same A1/152 bar.
            Assert.Equal("A1/152", bars)
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub BarsFollowTheDaysAndTimesAndGreyOutWhenPast()
        Dim ed As New AssignmentEditor With {.Player = New Player With {.Name = "P1"}}
        ed.Show()
        Try
            ' Assignment 1 runs 08:00–10:00 over a window from 14 days back to 14 days ahead, with
            ' every day except Monday switched off below. That window spans at least four Mondays,
            ' so two or more bars are certain whatever weekday the test runs on.
            Dim mondays As Assignment = Every(New Assignment With {.DBID = 1, .Type = 1, .Priority = 101, .Playlist = "V1",
                .DateFrom = Today.AddDays(-14), .DateTo = Today.AddDays(14), .TimeFrom = New TimeSpan(8, 0, 0), .TimeTo = New TimeSpan(10, 0, 0)})
            mondays.Tuesdays = False : mondays.Wednesdays = False : mondays.Thursdays = False
            mondays.Fridays = False : mondays.Saturdays = False : mondays.Sundays = False
            Dim allDay As Assignment = Every(New Assignment With {.DBID = 2, .Type = 4, .Priority = 300, .Ticker = "T1",
                .DateFrom = Today.AddDays(-2), .DateTo = Today.AddDays(2)})
            ' Setting Assignments is what fills the timeline, so the items read next already
            ' reflect both assignments.
            ed.Assignments = New Collection From {mondays, allDay}

            Dim items = ed.TimeLine.Items.ToList()
            ' Each bar is matched back to its assignment through the DBID column of its bound row.
            Dim monday = items.Where(Function(i) RowOf(i)("DBID") = 1).ToList()
            Assert.True(monday.Count >= 2)
            Assert.All(monday, Sub(i)
                                   Assert.Equal(DayOfWeek.Monday, CDate(RowOf(i)("DateTimeFrom")).DayOfWeek)
                                   Assert.Equal(New TimeSpan(8, 0, 0), CDate(RowOf(i)("DateTimeFrom")).TimeOfDay)
                                   Assert.Equal(New TimeSpan(2, 0, 0), CDate(RowOf(i)("DateTimeTo")) - CDate(RowOf(i)("DateTimeFrom")))
                               End Sub)
            ' The earliest Monday bar lies at least a week in the past, so it is drawn light grey.
            Assert.Equal(Color.LightGray, monday(0).ItemBarFomatStyle.BackColor)
            Dim span As Janus.Windows.TimeLine.TimeLineItem = items.Single(Function(i) RowOf(i)("DBID") = 2)
            ' Assignment 2 has no times, so it is treated as all day. Its bar ends at midnight
            ' after DateTo: Today+2 becomes Today+3.
            Assert.Equal(Today.AddDays(-2), CDate(RowOf(span)("DateTimeFrom")))
            Assert.Equal(Today.AddDays(3), CDate(RowOf(span)("DateTimeTo")))
            ' The type 4 bar (the ticker) is blue and not greyed, because its span reaches into
            ' the future.
            Assert.Equal(Color.Blue, span.ItemBarFomatStyle.BackColor)
        Finally
            ed.Close()
        End Try
    End Sub

    <Fact>
    Public Sub PriorityOffsetsStayInsideTheEditor()
        Dim f As frmMain = Loaded()
        Dim ed As New AssignmentEditor
        Try
            Dim s As IServer = Arrange(f)
            Dim audio As Assignment = Every(New Assignment With {.DBID = -1, .Type = 2, .Priority = 101, .Playlist = "A1", .DateFrom = Today, .DateTo = Today})
            Dim mms As Assignment = Every(New Assignment With {.DBID = -2, .Type = 5, .Priority = 102, .MMSChannel = "mms://localhost/a", .DateFrom = Today, .DateTo = Today})
            ed.Player = f.tvPlayers.Nodes(0).Tag
            ed.Playlists = f._playlists
            ed.Assignments = New Collection From {audio, mms}
            ' The editor gets the main window's server and is allowed to save, so the Save button
            ' below writes straight to that server.
            ed._server = f._server : ed._CanSave = True
            ed.Show()
            ' Lane offsets for the two kinds: audio 101+50 gives 151, and the streaming bar 102+75
            ' gives 177. The assignment object itself still holds 101.
            Assert.Equal("A1/151 mms://localhost/a/177", String.Join(" ", BarsOf(ed)))
            Assert.Equal(101, audio.Priority)

            ' Open the audio bar and accept it unchanged: it stays in its lane.
            ed.TimeLine.SelectedItems.Add(ed.TimeLine.Items.First())
            Answer(Of PlaylistAssignment)(Sub(d) d.btnOK.PerformClick())
            ' Opening the selected bar shows the playlist dialog, which the answer above accepts
            ' unchanged. The offset must not be added a second time, so the lanes stay 151 and
            ' 177.
            ed.OpenToolStripButton.PerformClick()
            Assert.Equal("A1/151 mms://localhost/a/177", String.Join(" ", BarsOf(ed)))

            Dim back As String = String.Join(" ", ed.Assignments.Cast(Of Assignment).Select(Function(a) a.Priority))
            Assert.Equal(back, String.Join(" ", ed.Assignments.Cast(Of Assignment).Select(Function(a) a.Priority)))
            ' Saving sends the editor's assignments to the server. The server's priorities are
            ' then compared with the editor's, to show that no lane offset was saved.
            ed.SaveToolStripButton.PerformClick()
            Assert.Equal(back, String.Join(" ", s.Assignments(_clientid).Cast(Of Assignment).Select(Function(a) a.Priority)))
            ' The stored priorities are the original 102 and 101, read back with the streaming
            ' assignment first.
            Assert.Equal("102 101", back)
        Finally
            ed.Close()
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub PlaylistDialogStaysOpenOnARefusedOKThenGivesTheSchedule()
        Dim d As New PlaylistAssignment With {.Group = New Group With {.Name = "G1"}}
        Dim texts As List(Of String) = Nothing
        ' Shown modal, as the program shows it: a refused OK leaves it open for the next step.
        Answer(Of PlaylistAssignment)(
            Sub(dlg)
                ' The message answer is set up before the first OK. That OK is refused for lack of
                ' a playlist, and the dialog stays open.
                texts = AnswerMessage(DialogResult.OK)
                dlg.btnOK.PerformClick()
                ' This second answer acts on the still-open dialog. It supplies a playlist list
                ' and a start time of 09:30 with All Day unchecked, then accepts.
                Answer(Of PlaylistAssignment)(
                    Sub(again)
                        again.Playlists = New Collection From {New Playlist With {.Name = "V1"}}
                        again.CheckBoxAllDay.Checked = False
                        again.MaskedTextBoxTimeFrom.Text = "09:30"
                        again.btnOK.PerformClick()
                    End Sub)
            End Sub)
        Try
            Assert.Equal(DialogResult.OK, d.ShowDialog())
            Assert.Equal("No playlist selected.", texts.Single())
            Dim a As Assignment = d.Assignment
            ' There is no player, so that field is empty between the bars. The default priority is
            ' 102, and the end time falls back to 18:00:00 because only the start time was typed.
            Assert.Equal("G1||V1|102|09:30:00|18:00:00", String.Join("|", a.Group, a.Player, a.Playlist, a.Priority, a.TimeFrom, a.TimeTo))
        Finally
            d.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub TickerDialogAsksForAPlayerThenGivesTheTicker()
        Dim d As New TickerAssignment With {.Players = New Collection, .Tickers = New Collection From {New Ticker With {.Name = "T1"}}}
        d.Show()
        Try
            Dim texts = AnswerMessage(DialogResult.OK)
            d.btnOK.PerformClick()
            ' An empty player collection makes OK refuse with a message and produce no assignment.
            Assert.Equal("No player selected.", texts.Single())

            ' Giving the dialog a player after the refusal is enough for the same OK button to
            ' succeed.
            d.Players = New Collection From {New Player With {.Name = "P1"}}
            d.btnOK.PerformClick()
            Dim a As Assignment = d.Assignment
            ' A ticker assignment is type 4 with priority 300, matching the blue bar above.
            Assert.Equal("P1||T1|4|300", String.Join("|", a.Player, a.Group, a.Ticker, a.Type, a.Priority))
        Finally
            d.Close()
        End Try
    End Sub

    <Fact>
    Public Sub VideoSignalDialogChecksTheDatesAndStartsOnTheFirstChannel()
        Dim channels As SortedList = _TelevisionChannels
        ' The global channel list is replaced with two keys, and the Finally block restores the
        ' old list so other tests are unaffected. Key "0003" has an empty name, which checks how
        ' an unnamed channel is shown.
        _TelevisionChannels = New SortedList From {{"0003", ""}, {"0005", "News"}}
        Dim d As New VideoSignalAssignment With {.Player = New Player With {.Name = "P1"}}
        d.Show()
        Try
            ' The combo box starts on the first key in sorted order, shown without leading zeros:
            ' "0003" becomes "3".
            Assert.Equal("3", d.ComboboxTVChannel.Text)
            Dim texts = AnswerMessage(DialogResult.OK)
            d.DateTimePickerDateTo.Value = Today.AddDays(-1)
            d.btnOK.PerformClick()
            ' A DateTo one day before today's DateFrom fails the date check.
            Assert.Equal("Date from must be before Date to.", texts.Single())

            d.DateTimePickerDateTo.Value = Today
            d.RadioButtonManualSize.Checked = True
            d.NumericUpDownLeft.Value = 10
            d.btnOK.PerformClick()
            Dim a As Assignment = d.Assignment
            ' Channel 3, mode 2 (from the manual-size radio button), left edge 10, type 3 and
            ' priority 200.
            Assert.Equal("3|2|10|3|200", String.Join("|", a.TVChannel, a.TVMode, a.TVLeft, a.Type, a.Priority))
        Finally
            d.Close()
            _TelevisionChannels = channels
        End Try
    End Sub

    <Fact>
    Public Sub StreamingDialogAsksForAnAddressPreviewsItAndKeepsItsPriorityLane()
        ' A priority of 177 is the streaming lane value (102+75), as seen in the editor. The
        ' dialog must bring it back down to 102.
        Dim held As Assignment = Every(New Assignment With {.Type = 5, .Priority = 177, .MMSChannel = "", .MMSMode = 1, .DateFrom = Today, .DateTo = Today})
        Dim d As New MMSAssignment With {.Player = New Player With {.Name = "P1"}, .Assignment = held}
        d.Show()
        Try
            Dim texts = AnswerMessage(DialogResult.OK)
            d.btnOK.PerformClick()
            Assert.Equal("No MMS channel specified.", texts.Single())

            d.TextBoxMMSChannel.Text = "mms://localhost/live"
            ' Typing an address sets the preview player's URL right away, before OK.
            Assert.Equal("mms://localhost/live", d.wmMMS.URL)
            d.btnOK.PerformClick()
            ' After OK the held assignment has type 5 and priority 102, so the lane offset is
            ' gone.
            Assert.Equal("mms://localhost/live|5|102", String.Join("|", d.Assignment.MMSChannel, held.Type, held.Priority))
            d.ComboBoxPriority.SelectedIndex = 4
            ' Picking index 4 in the priority list sets priority 100 on the assignment straight
            ' away.
            Assert.Equal(100, d.Assignment.Priority)
        Finally
            d.Close()
        End Try
    End Sub

    <Fact>
    Public Sub DialogsKeepTheDaysAsLabelledOnASaturdayWeekAndWarnOnATimeThatDoesNotConvert()
        Dim culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        Dim week = CType(Globalization.CultureInfo.GetCultureInfo("en-US").Clone(), Globalization.CultureInfo)
        ' A Saturday-first week moves where a culture-ordered day list would put each day. The
        ' checks below show that each flag still lands in the box labelled with its own day.
        week.DateTimeFormat.FirstDayOfWeek = DayOfWeek.Saturday
        Dim channels As SortedList = _TelevisionChannels
        Threading.Thread.CurrentThread.CurrentCulture = week
        Try
            For Each d As Object In {New PlaylistAssignment With {.Playlists = New Collection From {New Playlist With {.Name = "V1"}}},
                                     New TickerAssignment, New VideoSignalAssignment, New MMSAssignment}
                d.Player = New Player With {.Name = "P1"}
                ' No television channels set up; set just before use, as an earlier test's late settings notice may fill it.
                _TelevisionChannels = New SortedList
                ' Only Saturday is set. Streaming uses 177 and the rest use 102, so each dialog
                ' sees a priority in its own form. TVChannel 7 is absent from the empty channel
                ' list.
                d.Assignment = New Assignment With {.Playlist = "V1", .MMSChannel = "mms://localhost/live", .MMSMode = 1, .TVChannel = 7,
                    .Priority = If(TypeOf d Is MMSAssignment, 177, 102), .Saturdays = True, .DateFrom = Today, .DateTo = Today,
                    .TimeFrom = New TimeSpan(8, 0, 0), .TimeTo = New TimeSpan(18, 0, 0)}
                ' Each dialog names its seven day boxes CheckBoxDay1 to CheckBoxDay7. They are
                ' looked up recursively, because they sit inside containers.
                Dim boxes = Enumerable.Range(1, 7).Select(Function(i) CType(d.Controls.Find("CheckBoxDay" & i, True)(0), CheckBox)).ToList()
                Assert.Equal("Saturday", boxes.Single(Function(b) b.Checked).Text)
                boxes.Single(Function(b) b.Text = "Sunday").Checked = True
                Dim a As Assignment = d.Assignment
                ' Checking the box labelled Sunday sets Sundays and leaves Mondays clear. Channel
                ' 7 survives even though no channel by that number is set up.
                Assert.Equal("True|True|False|7", String.Join("|", a.Saturdays, a.Sundays, a.Mondays, a.TVChannel))

                d.Show()
                Dim timeTo As Control = d.Controls.Find("MaskedTextBoxTimeTo", True)(0)
                Try
                    ' 25:00 fits the mask but is not a valid time. OK then reports an "Error
                    ' occured: " message and leaves DialogResult as None, so the dialog stays
                    ' open.
                    timeTo.Text = "25:00"
                    Dim texts = AnswerMessage(DialogResult.OK)
                    CType(d.Controls.Find("btnOK", True)(0), Button).PerformClick()
                    Assert.StartsWith("Error occured: ", texts.Single())
                    Assert.Equal(DialogResult.None, d.DialogResult)
                Finally
                    timeTo.Text = "18:00" ' else closing warns of the box's own time
                    d.Close()
                End Try
            Next
            ' The editor's bar tooltip names the days the same way.
            Assert.EndsWith("on Saturday", Invoke(New AssignmentEditor, "GetToolTip", New Assignment With {.Saturdays = True}))
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = culture
            _TelevisionChannels = channels
        End Try
    End Sub

    ' Helpers.

    ''' <summary>Player P1, video playlist V1, audio playlist A1 and ticker T1 on the server, shown in the window.</summary>
    Private Function Arrange(f As frmMain) As IServer
        ' Items are added through the window's own server, and the window's tree and lists catch
        ' up afterwards.
        Dim s As IServer = f._server
        s.AddPlayer(_clientid, New Player With {.Name = "P1"})
        s.AddPlaylist(_clientid, New Playlist With {.Name = "V1", .Type = PlaylistType.Video})
        s.AddPlaylist(_clientid, New Playlist With {.Name = "A1", .Type = PlaylistType.Audio})
        s.AddTicker(_clientid, New Ticker With {.Name = "T1"})
        ' Waiting for exactly one player node, two playlists and one ticker means the tests never
        ' act on a half-filled window.
        Assert.True(WaitFor(Function() f.tvPlayers.Nodes.Count = 1 AndAlso f._playlists.Count = 2 AndAlso f._tickers.Count = 1))
        Return s
    End Function

    Private Shared Function Every(a As Assignment) As Assignment
        ' Every day is switched on, and callers switch days off afterwards.
        a.Mondays = True : a.Tuesdays = True : a.Wednesdays = True : a.Thursdays = True
        a.Fridays = True : a.Saturdays = True : a.Sundays = True
        Return a
    End Function

    Private Shared Function RowOf(item As Janus.Windows.TimeLine.TimeLineItem) As System.Data.DataRow
        ' The timeline binds each item to a DataRowView, and the underlying DataRow is what holds
        ' the columns the tests read.
        Return CType(item.DataRow, System.Data.DataRowView).Row
    End Function

    ''' <summary>"label/lane priority" of each bar, in text order.</summary>
    Private Shared Function BarsOf(items As IEnumerable(Of Janus.Windows.TimeLine.TimeLineItem)) As IEnumerable(Of String)
        Return items.Select(Function(i) CStr(RowOf(i)("Display") & "/" & RowOf(i)("Priority"))).OrderBy(Function(x) x)
    End Function

    Private Shared Function BarsOf(ed As AssignmentEditor) As IEnumerable(Of String)
        Return BarsOf(ed.TimeLine.Items)
    End Function
End Class
