' Lets the user view and edit the scheduled assignments of one player or one group on a Janus
' timeline. Assignments are held in the keyed collection _Assignments. TimeLineRedraw turns each
' one into rows of _dt, which is bound to the timeline with one row per bar, and each row carries
' the assignment's DBID so that bars, rows and stored assignments can be matched.
' FormatTimeLineItems then colours the bars by priority and greys those that have ended; it runs
' after each redraw, on activation and from a timer. New and edited assignments come back from
' modal dialogs, new ones get negative DBIDs from minID, and the Save button hands the whole set
' to the server with the audio and streaming priority offsets taken off again.
Imports ValneRio.IPoint.Server
Imports Janus.Windows.TimeLine
Imports System.Globalization

Public Class AssignmentEditor

    ''' <summary>
    ''' Backing field of Changed. It is public, so writing it directly skips the Save button update
    ''' that the Changed property performs.
    ''' </summary>
    Public _Changed As Boolean
    ''' <summary>
    ''' Gate for the Save button: Changed enables the button only while this is True. Nothing in
    ''' this class sets it.
    ''' </summary>
    Public _CanSave As Boolean
    Public _fmain As frmMain
    ''' <summary>
    ''' Server the Save button writes to. While it is Nothing, Save does nothing and the button
    ''' stays enabled.
    ''' </summary>
    Public _server As ValneRio.IPoint.IServer

    Public Sub New()
        InitializeComponent()

        ' The timeline can be scrolled from 90 days back to three years ahead, and it opens on the
        ' last 24 hours. Scrolling that changes FirstDate or LastDate fires handlers below that
        ' redraw every assignment.
        TimeLine.MinDate = Now.AddDays(-90)
        TimeLine.MaxDate = Now.AddYears(3)
        TimeLine.FirstDate = Now.AddHours(-24)

        ' _dtPriority is a lookup from priority value to readable text; _dt holds the rows the
        ' timeline draws.
        _dtPriority = New DataTable
        _dt = New DataTable

        _dtPriority.Columns.Add("Priority", GetType(Integer))
        _dtPriority.Columns.Add("Text", GetType(String))

        ' Seventeen rows, one per priority: five levels each for video playlists, audio playlists
        ' and streaming video, then ticker and video signal.
        Dim row As DataRow = _dtPriority.NewRow
        row("Priority") = PlaylistPriority.VideoPlaylistHighestPriority
        row("Text") = "Video playlist - Highest priority"
        _dtPriority.Rows.Add(row)
        row = _dtPriority.NewRow
        row("Priority") = PlaylistPriority.VideoPlaylistHigherPriority
        row("Text") = "Video playlist - Higher priority"
        _dtPriority.Rows.Add(row)
        row = _dtPriority.NewRow
        row("Priority") = PlaylistPriority.VideoPlaylistMediumPriority
        row("Text") = "Video playlist - Medium priority"
        _dtPriority.Rows.Add(row)
        row = _dtPriority.NewRow
        row("Priority") = PlaylistPriority.VideoPlaylistLowerPriority
        row("Text") = "Video playlist - Lower priority"
        _dtPriority.Rows.Add(row)
        row = _dtPriority.NewRow
        row("Priority") = PlaylistPriority.VideoPlaylistLowestPriority
        row("Text") = "Video playlist - Lowest priority"
        _dtPriority.Rows.Add(row)
        row = _dtPriority.NewRow
        row("Priority") = PlaylistPriority.AudioPlaylistHighestPriority
        row("Text") = "Audio playlist - Highest priority"
        _dtPriority.Rows.Add(row)
        row = _dtPriority.NewRow
        row("Priority") = PlaylistPriority.AudioPlaylistHigherPriority
        row("Text") = "Audio playlist - Higher priority"
        _dtPriority.Rows.Add(row)
        row = _dtPriority.NewRow
        row("Priority") = PlaylistPriority.AudioPlaylistMediumPriority
        row("Text") = "Audio playlist - Medium priority"
        _dtPriority.Rows.Add(row)
        row = _dtPriority.NewRow
        row("Priority") = PlaylistPriority.AudioPlaylistLowerPriority
        row("Text") = "Audio playlist - Lower priority"
        _dtPriority.Rows.Add(row)
        row = _dtPriority.NewRow
        row("Priority") = PlaylistPriority.AudioPlaylistLowestPriority
        row("Text") = "Audio playlist - Lowest priority"
        _dtPriority.Rows.Add(row)
        row = _dtPriority.NewRow
        row("Priority") = PlaylistPriority.MMSHighestPriority
        row("Text") = "Streaming video - Highest priority"
        _dtPriority.Rows.Add(row)
        row = _dtPriority.NewRow
        row("Priority") = PlaylistPriority.MMSHigherPriority
        row("Text") = "Streaming video - Higher priority"
        _dtPriority.Rows.Add(row)
        row = _dtPriority.NewRow
        row("Priority") = PlaylistPriority.MMSMediumPriority
        row("Text") = "Streaming video - Medium priority"
        _dtPriority.Rows.Add(row)
        row = _dtPriority.NewRow
        row("Priority") = PlaylistPriority.MMSLowerPriority
        row("Text") = "Streaming video - Lower priority"
        _dtPriority.Rows.Add(row)
        row = _dtPriority.NewRow
        row("Priority") = PlaylistPriority.MMSLowestPriority
        row("Text") = "Streaming video - Lowest priority"
        _dtPriority.Rows.Add(row)
        row = _dtPriority.NewRow
        row("Priority") = PlaylistPriority.Tickers
        row("Text") = "Ticker"
        _dtPriority.Rows.Add(row)
        row = _dtPriority.NewRow
        row("Priority") = PlaylistPriority.VideoSignal
        row("Text") = "Video signal"
        _dtPriority.Rows.Add(row)

        ' One row per bar. DBID links the bar back to its entry in _Assignments. An assignment
        ' with a daily time window or chosen weekdays gets one row per matching day, and all of
        ' those rows share the same DBID.
        _dt.Columns.Add("DBID", GetType(Integer))
        _dt.Columns.Add("DateTimeFrom", GetType(DateTime))
        _dt.Columns.Add("DateTimeTo", GetType(DateTime))
        _dt.Columns.Add("Display", GetType(String))
        _dt.Columns.Add("Playlist", GetType(String))
        _dt.Columns.Add("Ticker", GetType(String))
        _dt.Columns.Add("ToolTip", GetType(String))
        _dt.Columns.Add("Priority", GetType(Integer))

        ' Binding maps the start, end, text and tooltip columns onto the bars, and the alpha mode
        ' with an Alpha of 100 draws the items semi-transparent.
        TimeLine.DataSource = _dt
        TimeLine.StartTimeMember = "DateTimeFrom"
        TimeLine.EndTimeMember = "DateTimeTo"
        TimeLine.TextMember = "Display"
        TimeLine.ToolTipMember = "ToolTip"
        TimeLine.ItemsFormatStyle.BackColorAlphaMode = Janus.Windows.TimeLine.AlphaMode.UseAlpha
        TimeLine.ItemsFormatStyle.Alpha = 100

        ' The Priority field gets a value list. It is filled first from the fifteen playlist and
        ' streaming values, then from _dtPriority's view, which pairs each of the seventeen values
        ' with its Text column. Grouping on this field is by exact value.
        Dim priorityField As TimeLineField = TimeLine.Fields("Priority")
        priorityField.HasValueList = True
        Dim valueList As TimeLineValueListItemCollection = priorityField.ValueList
        Dim priorities As New Collection
        priorities.Add(PlaylistPriority.VideoPlaylistHighestPriority)
        priorities.Add(PlaylistPriority.VideoPlaylistHigherPriority)
        priorities.Add(PlaylistPriority.VideoPlaylistMediumPriority)
        priorities.Add(PlaylistPriority.VideoPlaylistLowerPriority)
        priorities.Add(PlaylistPriority.VideoPlaylistLowestPriority)
        priorities.Add(PlaylistPriority.AudioPlaylistHighestPriority)
        priorities.Add(PlaylistPriority.AudioPlaylistHigherPriority)
        priorities.Add(PlaylistPriority.AudioPlaylistMediumPriority)
        priorities.Add(PlaylistPriority.AudioPlaylistLowerPriority)
        priorities.Add(PlaylistPriority.AudioPlaylistLowestPriority)
        priorities.Add(PlaylistPriority.MMSHighestPriority)
        priorities.Add(PlaylistPriority.MMSHigherPriority)
        priorities.Add(PlaylistPriority.MMSMediumPriority)
        priorities.Add(PlaylistPriority.MMSLowerPriority)
        priorities.Add(PlaylistPriority.MMSLowestPriority)
        valueList.PopulateValueList(priorities, "Priority")
        valueList.PopulateValueList(_dtPriority.DefaultView, "Priority", "Text")
        priorityField.CompareTarget = FieldCompareTarget.Default
        priorityField.DefaultGroupInterval = GroupInterval.Value

        ' The first refresh comes after 5 seconds; TimerRefresh_Tick then reschedules itself to
        ' the next whole minute.
        TimerRefresh.Interval = 5000
        TimerRefresh.Enabled = True

        ' With nothing selected yet, SetControls disables Open and Delete; FormatTimeLineItems
        ' finds no items in the empty _dt.
        SetControls()
        FormatTimeLineItems()
    End Sub

#Region "Properties"
    ''' <summary>
    ''' Holds "P" or "G", set by whichever of Player or Group was assigned last, and starts as "P".
    ''' The New and Open methods read it to pass either the player or the group to each dialog.
    ''' </summary>
    Dim _PorG As String = "P"
    Public Property Group() As Server.Group
        Get
            Return _Group
        End Get
        Set(ByVal value As Server.Group)
            ' Both the Group and Player setters also set the window caption from value.Name, so
            ' value must not be Nothing.
            _PorG = "G"
            _Group = value
            Me.Text = value.Name & " playlists"
        End Set
    End Property
    Private _Group As Server.Group
    Public Property Player() As ValneRio.IPoint.Server.Player
        Get
            Return _Player
        End Get
        Set(ByVal value As ValneRio.IPoint.Server.Player)
            _PorG = "P"
            _Player = value
            Me.Text = value.Name & " playlists"
        End Set
    End Property
    Private _Player As Server.Player
    ''' <summary>
    ''' All playlists available for assignment. The New and Open methods filter it by PlaylistType
    ''' before handing it to PlaylistAssignment, so it must be set before any of them runs, since
    ''' For Each over Nothing throws.
    ''' </summary>
    Public Property Playlists() As Collection
        Get
            Return _Playlists
        End Get
        Set(ByVal value As Collection)
            _Playlists = value
        End Set
    End Property
    Private _Playlists As Collection
    ''' <summary>
    ''' Ticker list handed unfiltered to TickerAssignment whenever a ticker assignment is created or
    ''' opened.
    ''' </summary>
    Public Property Tickers() As Collection
        Get
            Return _Tickers
        End Get
        Set(ByVal value As Collection)
            _Tickers = value
        End Set
    End Property
    Private _Tickers As Collection
    ''' <summary>
    ''' Working set of assignments, keyed by DBID as a string. Lookups use CStr(DBID), which must
    ''' give the same text as the key used in Add. A second Add with a key already present raises an
    ''' error, so edits remove the old entry first.
    ''' </summary>
    Private _Assignments As New Collection
    ''' <summary>
    ''' Objects passed to the setter are copied, so edits made here do not touch the caller's
    ''' objects; the caller sees the result only by reading the property again, as Save does.
    ''' </summary>
    Public Property Assignments() As Collection
        Get
            ' The getter hands back copies of the held objects. It removes the offset added by the
            ' setter, so type 2 loses 50 and type 5 loses 75. For example, 151 is handed back as
            ' 101.
            Dim c As New Collection
            For Each ass As ValneRio.IPoint.Server.Assignment In _Assignments
                ass = CopyOf(ass)
                If ass.Type = Type.Audio Then
                    ass.Priority = ass.Priority - 50
                ElseIf ass.Type = Type.MMS Then
                    ass.Priority = ass.Priority - 75
                End If
                c.Add(ass)
            Next
            Return c
        End Get
        Set(ByVal value As Collection)
            If value IsNot Nothing Then
                ' Offsets are applied before each item is added and drawn. The drawing and
                ' colouring code reads the offset priority, so the order matters. They go on
                ' copies, so the caller's objects keep their priorities after a Cancel.
                For Each ass As ValneRio.IPoint.Server.Assignment In value
                    ass = CopyOf(ass)
                    If ass.Type = Type.Audio Then
                        ass.Priority = ass.Priority + 50
                    ElseIf ass.Type = Type.MMS Then
                        ass.Priority = ass.Priority + 75
                    End If
                    ' Collection keys are strings, so DBID is converted here. The passed items are
                    ' appended to what is already held rather than replacing it, so none may share
                    ' a DBID with an entry already in the collection.
                    _Assignments.Add(ass, ass.DBID)
                    TimeLineRedraw(ass, False)
                    ' minID tracks the lowest DBID seen, starting at 0. New assignments take minID
                    ' - 1, so with held DBIDs 4, 9 and -2 the next new one gets -3.
                    If ass.DBID < minID Then minID = ass.DBID
                Next
            Else
                ' Nothing replaces the store with an empty collection; rows already in _dt are not
                ' deleted here.
                _Assignments = New Collection
            End If
            ' Runs even when value is Nothing, re-colouring whatever bars remain.
            FormatTimeLineItems()
        End Set
    End Property

    ''' <summary>A copy of the assignment, made through serialization.</summary>
    Private Shared Function CopyOf(ByVal ass As ValneRio.IPoint.Server.Assignment) As ValneRio.IPoint.Server.Assignment
        Using ms As New System.IO.MemoryStream
            Dim bf As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
            ' Assignment and everything it references must be serializable, or Serialize throws.
            ' Rewinding to 0 lets Deserialize read back what was just written.
            bf.Serialize(ms, ass)
            ms.Position = 0
            Return bf.Deserialize(ms)
        End Using
    End Function

    Public Property Changed() As Boolean
        Get
            Return _Changed
        End Get
        Set(ByVal value As Boolean)
            _Changed = value
            ' Setting True enables Save only when _CanSave is also True; setting False leaves the
            ' button as it is.
            If _Changed And _CanSave Then SaveToolStripButton.Enabled = True
        End Set
    End Property
    ''' <summary>
    ''' _dtPriority is used only to fill the Priority value list in the constructor.
    ''' </summary>
    Dim _dtPriority As DataTable
    Dim _dt As DataTable
    ''' <summary>
    ''' Rebuilds the bars of one assignment. Every row with its DBID is deleted, and unless Deleted
    ''' is True, new rows are built from the assignment's dates, weekday flags and time window. Rows
    ''' are added only while the toolbar toggle for the assignment's Type is checked, so the include
    ''' buttons hide a type by redrawing. Display text and colour follow ass.Priority, which must
    ''' already carry the audio or streaming offset.
    ''' </summary>
    Private Sub TimeLineRedraw(ByVal ass As ValneRio.IPoint.Server.Assignment, ByVal Deleted As Boolean)
        'Delete the existing row ******************************************************************
        ' A copy of the items is walked, since each deleted row leaves the bound items at once.
        For Each ti As TimeLineItem In TimeLine.Items.Cast(Of TimeLineItem).ToArray
            Dim r As DataRow = CType(ti.DataRow, Data.DataRowView).Row
            If r.Item("DBID") = ass.DBID Then r.Delete()
        Next

        If Deleted = False Then
            ' Every-day case: both times are at midnight and all seven day flags are set. Then a
            ' single bar covers the whole date range.
            If ass.TimeFrom = New TimeSpan(0, 0, 0) And ass.TimeTo = New TimeSpan(0, 0, 0) And ass.Mondays And ass.Tuesdays And ass.Wednesdays And ass.Thursdays And ass.Fridays And ass.Saturdays And ass.Sundays Then
                'IsEveryDay *********************************************************************************************
                Dim row As DataRow = _dt.NewRow
                row.Item("DBID") = ass.DBID
                row.Item("DateTimeFrom") = ass.DateFrom
                ' DateTo is inclusive, so one day is added. DateFrom at day 1 and DateTo at day 3,
                ' both at midnight, give one bar from the start of day 1 to the start of day 4.
                row.Item("DateTimeTo") = ass.DateTo.AddDays(1)
                ' Bar text by priority family: the playlist name for video and audio, the channel
                ' for streaming, TVChannelName for a video signal and the ticker name for a
                ' ticker. A priority outside these cases leaves Display unset.
                Select Case ass.Priority 'make playlist name
                    Case PlaylistPriority.VideoPlaylistHigherPriority, PlaylistPriority.VideoPlaylistHighestPriority, PlaylistPriority.VideoPlaylistLowerPriority, PlaylistPriority.VideoPlaylistLowestPriority, PlaylistPriority.VideoPlaylistMediumPriority
                        row.Item("Display") = ass.Playlist
                    Case PlaylistPriority.AudioPlaylistHigherPriority, PlaylistPriority.AudioPlaylistHighestPriority, PlaylistPriority.AudioPlaylistLowerPriority, PlaylistPriority.AudioPlaylistLowestPriority, PlaylistPriority.AudioPlaylistMediumPriority
                        row.Item("Display") = ass.Playlist
                    Case PlaylistPriority.MMSHigherPriority, PlaylistPriority.MMSHighestPriority, PlaylistPriority.MMSLowerPriority, PlaylistPriority.MMSLowestPriority, PlaylistPriority.MMSMediumPriority
                        row.Item("Display") = ass.MMSChannel
                    Case PlaylistPriority.VideoSignal
                        row.Item("Display") = TVChannelName(ass.TVChannel)
                    Case PlaylistPriority.Tickers
                        row.Item("Display") = ass.Ticker
                End Select
                row.Item("Priority") = ass.Priority
                row.Item("ToolTip") = GetToolTip(ass)

                ' included stays False for a Type not listed below, so such an assignment gets no
                ' bar.
                Dim included As Boolean
                Select Case ass.Type
                    Case Type.Video
                        included = ToolStripButtonVideoIncluded.Checked
                    Case Type.Audio
                        included = ToolStripButtonAudioIncluded.Checked
                    Case Type.MMS
                        included = ToolStripButtonMMSIncluded.Checked
                    Case Type.VideoSignal
                        included = ToolStripButtonVideoSignalIncluded.Checked
                    Case Type.Ticker
                        included = ToolStripButtonTickersIncluded.Checked
                End Select
                If included Then _dt.Rows.Add(row)
            Else
                'not isEveryDay  **************************************************************************************
                Dim D1 As Date = ass.DateFrom, D2 As Date = ass.DateFrom, lastDay As Date = ass.DateTo

                If D2 < TimeLine.FirstDate Then D2 = TimeLine.FirstDate.Date

                ' Days are expanded only up to one day past the last visible date, which is why
                ' the FirstDate and LastDate handlers redraw everything. The loop itself still
                ' starts from DateFrom.
                If lastDay > TimeLine.LastDate.AddDays(1) Then lastDay = TimeLine.LastDate.AddDays(1)

                ' Walks the range one calendar day at a time, with D1 keeping DateFrom's time of
                ' day; a bar is made for each day whose weekday flag is set.
                While D1 <= lastDay
                    D2 = D1
                    If (D2.DayOfWeek = DayOfWeek.Monday And ass.Mondays) Or (D2.DayOfWeek = DayOfWeek.Tuesday And ass.Tuesdays) Or (D2.DayOfWeek = DayOfWeek.Wednesday And ass.Wednesdays) Or (D2.DayOfWeek = DayOfWeek.Thursday And ass.Thursdays) Or (D2.DayOfWeek = DayOfWeek.Friday And ass.Fridays) Or (D2.DayOfWeek = DayOfWeek.Saturday And ass.Saturdays) Or (D2.DayOfWeek = DayOfWeek.Sunday And ass.Sundays) Then
                        ' Start is the day plus TimeFrom's hours, minutes and seconds; any whole
                        ' days inside the TimeSpan are dropped. With TimeFrom 08:00 and TimeTo
                        ' 17:30 on a Monday, the bar runs from 08:00 to 17:30 that Monday.
                        D2 = D2.AddHours(ass.TimeFrom.Hours)
                        D2 = D2.AddMinutes(ass.TimeFrom.Minutes)
                        D2 = D2.AddSeconds(ass.TimeFrom.Seconds)
                        Dim dd As Date = D1
                        dd = dd.AddHours(ass.TimeTo.Hours)
                        dd = dd.AddMinutes(ass.TimeTo.Minutes)
                        dd = dd.AddSeconds(ass.TimeTo.Seconds)
                        ' Equal start and end mean a full day. TimeFrom and TimeTo both at 00:00
                        ' on a Tuesday give a bar from Tuesday 00:00 to Wednesday 00:00, which is
                        ' how all-day assignments limited to some weekdays are drawn.
                        If D2 = dd Then dd = dd.AddDays(1)
                        Dim row As DataRow = _dt.NewRow
                        row.Item("DBID") = ass.DBID
                        row.Item("DateTimeFrom") = D2
                        row.Item("DateTimeTo") = dd
                        Select Case ass.Priority 'make playlist name
                            Case PlaylistPriority.VideoPlaylistHigherPriority, PlaylistPriority.VideoPlaylistHighestPriority, PlaylistPriority.VideoPlaylistLowerPriority, PlaylistPriority.VideoPlaylistLowestPriority, PlaylistPriority.VideoPlaylistMediumPriority
                                row.Item("Display") = ass.Playlist
                            Case PlaylistPriority.AudioPlaylistHigherPriority, PlaylistPriority.AudioPlaylistHighestPriority, PlaylistPriority.AudioPlaylistLowerPriority, PlaylistPriority.AudioPlaylistLowestPriority, PlaylistPriority.AudioPlaylistMediumPriority
                                row.Item("Display") = ass.Playlist
                            Case PlaylistPriority.MMSHigherPriority, PlaylistPriority.MMSHighestPriority, PlaylistPriority.MMSLowerPriority, PlaylistPriority.MMSLowestPriority, PlaylistPriority.MMSMediumPriority
                                row.Item("Display") = ass.MMSChannel
                            Case PlaylistPriority.VideoSignal
                                row.Item("Display") = TVChannelName(ass.TVChannel)
                            Case PlaylistPriority.Tickers
                                row.Item("Display") = ass.Ticker
                        End Select
                        row.Item("Priority") = ass.Priority
                        row.Item("ToolTip") = GetToolTip(ass)

                        ' The same include test as in the every-day branch, applied to each day's
                        ' bar.
                        Dim included As Boolean

                        Select Case ass.Type
                            Case Type.Video
                                included = ToolStripButtonVideoIncluded.Checked
                            Case Type.Audio
                                included = ToolStripButtonAudioIncluded.Checked
                            Case Type.MMS
                                included = ToolStripButtonMMSIncluded.Checked
                            Case Type.VideoSignal
                                included = ToolStripButtonVideoSignalIncluded.Checked
                            Case Type.Ticker
                                included = ToolStripButtonTickersIncluded.Checked
                        End Select
                        If included Then _dt.Rows.Add(row)

                    End If
                    D1 = D1.AddDays(1)
                End While
            End If

        End If
        ' Colours are reapplied after every redraw, so the new bars get their priority colour and
        ' their Tag.
        FormatTimeLineItems()
    End Sub

    ''' <summary>
    ''' Text for a video signal channel: "Ch " and the number, plus the name stored in
    ''' _TelevisionChannels in brackets when there is one. The lookup key is the number padded to
    ''' four digits, so channel 7 is looked up as "0007" and, with a stored name " News ", is shown
    ''' as "Ch 7 (News)".
    ''' </summary>
    Private Function TVChannelName(ByVal value As Double) As String
        Dim str As String = "Ch " & value,
            tvchannel As String = Format(value, "0000")
        If _TelevisionChannels.Contains(tvchannel) Then
            If _TelevisionChannels(tvchannel) <> "" Then str += " (" & Trim(_TelevisionChannels(tvchannel)) & ")"
        End If
        Return str
    End Function
    ''' <summary>
    ''' Colours every bar from its row's Priority and ties the bar to its assignment. Bars that are
    ''' still running or lie ahead of Now get a colour by level, the same for the video, audio and
    ''' streaming families: highest red, higher orange, medium green, lower yellow-green, lowest
    ''' yellow. Video signal bars are black and ticker bars blue. Once Now passes EndTime, the bar
    ''' turns light gray; the timer calls this each minute so bars grey as they end.
    ''' </summary>
    Private Sub FormatTimeLineItems()
        Dim item As TimeLineItem
        For Each item In TimeLine.Items
            Dim r As DataRow = CType(item.DataRow, Data.DataRowView).Row
            ' A stored value that matches no case below keeps whatever colour the bar already had.
            Dim priority As PlaylistPriority = CInt(r.Item("Priority"))
            Dim col As System.Drawing.Color = Drawing.Color.LightGray 'Me color that applies when the assigment has past, when the priority is least than now
            Select Case priority
                Case PlaylistPriority.VideoPlaylistHighestPriority
                    If Now <= item.EndTime Then item.ItemBarFomatStyle.BackColor = Drawing.Color.Red Else item.ItemBarFomatStyle.BackColor = col
                Case PlaylistPriority.VideoPlaylistHigherPriority
                    If Now <= item.EndTime Then item.ItemBarFomatStyle.BackColor = Drawing.Color.Orange Else item.ItemBarFomatStyle.BackColor = col
                Case PlaylistPriority.VideoPlaylistMediumPriority
                    If Now <= item.EndTime Then item.ItemBarFomatStyle.BackColor = Drawing.Color.Green Else item.ItemBarFomatStyle.BackColor = col
                Case PlaylistPriority.VideoPlaylistLowerPriority
                    If Now <= item.EndTime Then item.ItemBarFomatStyle.BackColor = Drawing.Color.YellowGreen Else item.ItemBarFomatStyle.BackColor = col
                Case PlaylistPriority.VideoPlaylistLowestPriority
                    If Now <= item.EndTime Then item.ItemBarFomatStyle.BackColor = Drawing.Color.Yellow Else item.ItemBarFomatStyle.BackColor = col

                Case PlaylistPriority.AudioPlaylistHighestPriority
                    If Now <= item.EndTime Then item.ItemBarFomatStyle.BackColor = Drawing.Color.Red Else item.ItemBarFomatStyle.BackColor = col
                Case PlaylistPriority.AudioPlaylistHigherPriority
                    If Now <= item.EndTime Then item.ItemBarFomatStyle.BackColor = Drawing.Color.Orange Else item.ItemBarFomatStyle.BackColor = col
                Case PlaylistPriority.AudioPlaylistMediumPriority
                    If Now <= item.EndTime Then item.ItemBarFomatStyle.BackColor = Drawing.Color.Green Else item.ItemBarFomatStyle.BackColor = col
                Case PlaylistPriority.AudioPlaylistLowerPriority
                    If Now <= item.EndTime Then item.ItemBarFomatStyle.BackColor = Drawing.Color.YellowGreen Else item.ItemBarFomatStyle.BackColor = col
                Case PlaylistPriority.AudioPlaylistLowestPriority
                    If Now <= item.EndTime Then item.ItemBarFomatStyle.BackColor = Drawing.Color.Yellow Else item.ItemBarFomatStyle.BackColor = col

                Case PlaylistPriority.MMSHighestPriority
                    If Now <= item.EndTime Then item.ItemBarFomatStyle.BackColor = Drawing.Color.Red Else item.ItemBarFomatStyle.BackColor = col
                Case PlaylistPriority.MMSHigherPriority
                    If Now <= item.EndTime Then item.ItemBarFomatStyle.BackColor = Drawing.Color.Orange Else item.ItemBarFomatStyle.BackColor = col
                Case PlaylistPriority.MMSMediumPriority
                    If Now <= item.EndTime Then item.ItemBarFomatStyle.BackColor = Drawing.Color.Green Else item.ItemBarFomatStyle.BackColor = col
                Case PlaylistPriority.MMSLowerPriority
                    If Now <= item.EndTime Then item.ItemBarFomatStyle.BackColor = Drawing.Color.YellowGreen Else item.ItemBarFomatStyle.BackColor = col
                Case PlaylistPriority.MMSLowestPriority
                    If Now <= item.EndTime Then item.ItemBarFomatStyle.BackColor = Drawing.Color.Yellow Else item.ItemBarFomatStyle.BackColor = col

                Case PlaylistPriority.VideoSignal
                    If Now <= item.EndTime Then item.ItemBarFomatStyle.BackColor = Drawing.Color.Black Else item.ItemBarFomatStyle.BackColor = col
                Case PlaylistPriority.Tickers
                    If Now <= item.EndTime Then item.ItemBarFomatStyle.BackColor = Drawing.Color.Blue Else item.ItemBarFomatStyle.BackColor = col
            End Select
            ' The Tag holds the DBID, which TimeLine_ItemRemoved reads back as the collection key.
            item.Tag = r.Item("DBID")
            Dim str As String = r.Item("Playlist") & " "
            ' The tooltip text comes from GetToolTip through the row's ToolTip column; DataTable
            ' column names are matched without regard to case.
            item.ToolTipText = CType(r.Item("Tooltip"), String)
        Next
    End Sub

    ''' <summary>
    ''' Clicking the button part of New adds a video playlist assignment.
    ''' </summary>
    Private Sub NewToolStripButton_ButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewToolStripButton.ButtonClick
        OpenNewVideoPlaylistAssignment()
    End Sub
    Private Sub TimeLine_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimeLine.DoubleClick
        OpenCurrentAssignment()
    End Sub

    ''' <summary>
    ''' Adds a video playlist assignment. The dialog gets the player or group and only the video
    ''' playlists. On OK the result is typed Video, given the next negative DBID, stored, drawn, and
    ''' the editor is marked changed; Cancel leaves everything as it was.
    ''' </summary>
    Private Sub OpenNewVideoPlaylistAssignment()
        Dim frm As New PlaylistAssignment
        If _PorG = "P" Then frm.Player = _Player Else frm.Group = _Group ' Set the Player or the Group to frm (PlaylistAssigment form)
        'need to take all the playlists that are type of video
        Dim c As Collection = Playlists 'c has all the playlists
        Dim ColectionOfVideoPlaylists As New Collection
        For Each v As ValneRio.IPoint.Server.Playlist In c
            If v.Type = PlaylistType.Video Then ColectionOfVideoPlaylists.Add(v) 'make a new colecction with the playlist that are type of video
        Next
        frm.Playlists = ColectionOfVideoPlaylists
        If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim ass As ValneRio.IPoint.Server.Assignment = frm.Assignment
            ass.Type = Type.Video
            ' Decrementing first keeps each new DBID below every DBID already held, so it cannot
            ' match a stored key.
            minID -= 1
            ass.DBID = minID
            _Assignments.Add(ass, ass.DBID)
            TimeLineRedraw(ass, False)
            SetControls()

            Changed = True
        End If
    End Sub

    ''' <summary>
    ''' Same flow as the video version, with only audio playlists offered.
    ''' </summary>
    Private Sub OpenNewAudioPlaylistAssignment()
        Dim frm As New PlaylistAssignment
        If _PorG = "P" Then frm.Player = _Player Else frm.Group = _Group ' Set the Player or the Group to frm (PlaylistAssigment form)
        'need to take all the playlists that are type of audio
        Dim c As Collection = Playlists 'c has all the playlists
        Dim ColectionOfAudioPlaylists As New Collection
        For Each v As ValneRio.IPoint.Server.Playlist In c
            If v.Type = PlaylistType.Audio Then ColectionOfAudioPlaylists.Add(v) 'make a new colecction with the playlist that are type of audio
        Next
        frm.Playlists = ColectionOfAudioPlaylists
        If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim ass As ValneRio.IPoint.Server.Assignment = frm.Assignment
            ass.Type = Type.Audio
            ' Adds the audio offset so the stored value has the form that TimeLineRedraw and
            ' FormatTimeLineItems match on.
            ass.Priority = ass.Priority + 50
            minID -= 1
            ass.DBID = minID
            _Assignments.Add(ass, ass.DBID)
            TimeLineRedraw(ass, False)
            SetControls()

            Changed = True
        End If
    End Sub

    ''' <summary>
    ''' Adds a video signal assignment. The dialog's assignment is stored as returned: no Type is
    ''' set and no priority offset is applied here.
    ''' </summary>
    Private Sub OpenNewTelevisionAssignment()
        Dim frm As New VideoSignalAssignment
        If _PorG = "P" Then frm.Player = _Player Else frm.Group = _Group
        If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim ass As ValneRio.IPoint.Server.Assignment = frm.Assignment
            minID -= 1
            ass.DBID = minID
            _Assignments.Add(ass, ass.DBID)
            TimeLineRedraw(ass, False)
            SetControls()
            Changed = True
        End If
    End Sub

    ''' <summary>
    ''' Adds a streaming assignment. As with video signals, the Type comes from the dialog, but the
    ''' priority gets the streaming offset of 75.
    ''' </summary>
    Private Sub OpenNewMMSAssignment()
        Dim frm As New MMSAssignment
        If _PorG = "P" Then frm.Player = _Player Else frm.Group = _Group
        If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim ass As ValneRio.IPoint.Server.Assignment = frm.Assignment
            ass.Priority = ass.Priority + 75
            minID -= 1
            ass.DBID = minID
            _Assignments.Add(ass, ass.DBID)
            TimeLineRedraw(ass, False)
            SetControls()
            Changed = True
        End If
    End Sub

    ''' <summary>
    ''' Opens the assignment behind the first selected bar in the dialog for its Type. On OK the
    ''' returned assignment replaces the entry with the same DBID and is redrawn, and audio and
    ''' streaming results get their offset added again. Nothing happens when no bar is selected.
    ''' </summary>
    Private Sub OpenCurrentAssignment()

        'take asignment item data from dt  **********************************************************************
        If Me.TimeLine.SelectedItems.Count > 0 AndAlso TypeOf Me.TimeLine.SelectedItems(0) Is Janus.Windows.TimeLine.TimeLineItem Then
            Dim dr As DataRowView = CType(Me.TimeLine.SelectedItems(0).DataRow, DataRowView)
            If dr.Row IsNot Nothing Then

                Dim r As DataRow = dr.Row
                Dim ass As ValneRio.IPoint.Server.Assignment = CType(_Assignments.Item(CStr(r("dbid"))), Server.Assignment)
                Select Case ass.Type
                    Case Type.Video, Type.Audio
                        Dim pa As New PlaylistAssignment
                        If _PorG = "P" Then pa.Player = _Player Else pa.Group = _Group
                        'need to take all the playlists that are type of video
                        Dim c As Collection = Playlists 'c has all the playlists
                        Dim ColectionOfPlaylists As New Collection
                        ' Only playlists of the assignment's own type are offered, so an audio
                        ' assignment cannot be moved to a video playlist here.
                        For Each v As ValneRio.IPoint.Server.Playlist In c
                            'v.Type = 1 video playlist
                            'v.Type = 2 audio playlist
                            Select Case ass.Type
                                Case Type.Video
                                    If v.Type = PlaylistType.Video Then ColectionOfPlaylists.Add(v) 'make a new colecction with the playlist that are type of video
                                Case Type.Audio
                                    If v.Type = PlaylistType.Audio Then ColectionOfPlaylists.Add(v) 'make a new colecction with the playlist that are type of audio
                            End Select
                        Next
                        pa.Playlists = ColectionOfPlaylists


                        pa.Assignment = ass
                        If pa.ShowDialog() = Windows.Forms.DialogResult.OK Then
                            Dim _ass As ValneRio.IPoint.Server.Assignment = pa.Assignment
                            ' Video results are stored as returned; only audio gets the 50 offset
                            ' back.
                            If _ass.Type = Type.Audio Then _ass.Priority += 50
                            ' Remove comes before Add because Add with a key already present
                            ' throws. TimeLineRedraw then deletes every old bar with this DBID
                            ' before drawing the new ones.
                            _Assignments.Remove(CStr(_ass.DBID))
                            _Assignments.Add(_ass, _ass.DBID)
                            TimeLineRedraw(_ass, False)
                            Changed = True

                        End If
                    Case Type.MMS
                        Dim pa As New MMSAssignment
                        If _PorG = "P" Then pa.Player = _Player Else pa.Group = _Group
                        pa.Assignment = ass
                        If pa.ShowDialog() = Windows.Forms.DialogResult.OK Then
                            Dim _ass As ValneRio.IPoint.Server.Assignment = pa.Assignment
                            ' Streaming results get the 75 offset again before being stored.
                            _ass.Priority += 75
                            _Assignments.Remove(CStr(_ass.DBID))
                            _Assignments.Add(_ass, _ass.DBID)
                            TimeLineRedraw(_ass, False)
                            Changed = True

                        End If
                    Case Type.VideoSignal
                        Dim pa As New VideoSignalAssignment
                        If _PorG = "P" Then pa.Player = _Player Else pa.Group = _Group
                        pa.Assignment = ass
                        If pa.ShowDialog() = Windows.Forms.DialogResult.OK Then
                            Dim _ass As ValneRio.IPoint.Server.Assignment = pa.Assignment
                            _Assignments.Remove(CStr(_ass.DBID))
                            _Assignments.Add(_ass, _ass.DBID)
                            TimeLineRedraw(_ass, False)
                            Changed = True
                        End If

                    Case Type.Ticker
                        Dim pa As New TickerAssignment

                        If _PorG = "P" Then pa.Player = _Player Else pa.Group = _Group
                        pa.Tickers = Tickers
                        pa.Assignment = ass

                        If pa.ShowDialog() = Windows.Forms.DialogResult.OK Then
                            Dim _ass As ValneRio.IPoint.Server.Assignment = pa.Assignment
                            _Assignments.Remove(CStr(_ass.DBID))
                            _Assignments.Add(_ass, _ass.DBID)
                            TimeLineRedraw(_ass, False)
                            Changed = True

                        End If
                End Select
            End If
        End If
    End Sub

    ''' <summary>
    ''' Deletes the assignment behind the first selected bar after a Yes/No/Cancel prompt that names
    ''' its kind and name. Only Yes deletes; No and Cancel just refresh the buttons.
    ''' </summary>
    Private Sub DeleteCurrentAssignment()

        If Me.TimeLine.SelectedItems.Count > 0 AndAlso TypeOf Me.TimeLine.SelectedItems(0) Is Janus.Windows.TimeLine.TimeLineItem Then
            Dim dr As DataRowView = CType(Me.TimeLine.SelectedItems(0).DataRow, DataRowView)
            If dr IsNot Nothing Then
                If dr.Row IsNot Nothing Then
                    Dim dtr As DataRow = dr.Row

                    'take asignment item data from dt  **********************************************************************
                    For indx As Integer = 1 To _Assignments.Count
                        ' A linear search by 1-based index finds the match, so Remove can take the
                        ' index. The sub exits right after the first match, so removing inside the
                        ' loop does not shift any index still to be read.
                        Dim ass As ValneRio.IPoint.Server.Assignment = CType(_Assignments.Item(indx), Server.Assignment)
                        If ass.DBID = dtr("dbid") Then
                            ' The placeholders are filled by type: a video playlist named Lobby
                            ' gives "Are you sure to delete playlist Lobby?".
                            Dim message As String = "Are you sure to delete %1 %2?"
                            Select Case ass.Type
                                Case Type.Video, Type.Audio
                                    message = message.Replace("%1", "playlist")
                                    message = message.Replace("%2", ass.Playlist)
                                Case Type.VideoSignal
                                    message = message.Replace("%1", "video signal")
                                    message = message.Replace("%2", TVChannelName(ass.TVChannel))
                                Case Type.MMS
                                    message = message.Replace("%1", "streaming video")
                                    message = message.Replace("%2", ass.MMSChannel)
                                Case Type.Ticker
                                    message = message.Replace("%1", "ticker")
                                    message = message.Replace("%2", ass.Ticker)

                            End Select
                            Select Case MsgBox(message, MsgBoxStyle.Question + MsgBoxStyle.YesNoCancel, ccProgramName)
                                Case MsgBoxResult.Cancel
                                    Exit Select
                                Case MsgBoxResult.Yes
                                    ' The store entry, the selected row and then every other bar
                                    ' of the assignment are removed, and Changed is set so that
                                    ' Save can be enabled.
                                    _Assignments.Remove(indx)
                                    dtr.Delete()
                                    Changed = True
                                    TimeLineRedraw(ass, True) 'pass the deleted assignment object and lock
                                    'see the function TimeLineRedraw for details
                                    TimeLine.SelectedItems.Clear()
                            End Select
                            SetControls()
                            Exit Sub
                        End If
                    Next
                End If
            End If
        End If
    End Sub

    Private Sub OpenToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenToolStripButton.Click
        OpenCurrentAssignment()
    End Sub

    Private Sub TimeLine_ItemDrag(ByVal sender As Object, ByVal e As Janus.Windows.TimeLine.ItemDragEventArgs) Handles TimeLine.ItemDrag
        ' Dragging bars is refused, so times change only through the dialogs.
        e.Cancel = True
    End Sub

    Private Sub TimeLine_ItemRemoved(ByVal sender As Object, ByVal e As Janus.Windows.TimeLine.ItemEventArgs) Handles TimeLine.ItemRemoved
        ' The Tag set in FormatTimeLineItems is the key, as a string. Another bar of the same
        ' assignment may already have removed it, along with all its bars.
        If Not _Assignments.Contains(CStr(e.Item.Tag)) Then Exit Sub
        Dim ass As ValneRio.IPoint.Server.Assignment = CType(_Assignments.Item(CStr(e.Item.Tag)), Server.Assignment)

        ' After the entry is removed, TimeLineRedraw with Deleted True clears the remaining bars
        ' of the same assignment, which keeps the bars and the store in step.
        If _Assignments.Contains(CStr(ass.DBID)) Then _Assignments.Remove(CStr(ass.DBID))
        TimeLineRedraw(ass, True) 'pass the deleted assignment object and lock
        'see the function TimeLineRedraw for details
        SetControls()
    End Sub

    ''' <summary>
    ''' Repeating assignments are expanded only up to the visible range, so a change at either
    ''' visible edge rebuilds the bars of every assignment.
    ''' </summary>
    Private Sub TimeLine_FirstDateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimeLine.FirstDateChanged
        For Each ass As ValneRio.IPoint.Server.Assignment In _Assignments
            TimeLineRedraw(ass, False)
        Next
    End Sub

    ''' <summary>
    ''' Same rebuild as for a change of FirstDate.
    ''' </summary>
    Private Sub TimeLine_LastDateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimeLine.LastDateChanged
        For Each ass As ValneRio.IPoint.Server.Assignment In _Assignments
            TimeLineRedraw(ass, False)
        Next
    End Sub
    ''' <summary>
    ''' A right click shows the name of the event argument's type in a message box.
    ''' </summary>
    Private Sub TimeLine_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TimeLine.MouseClick
        If e.Button = Windows.Forms.MouseButtons.Right Then

            MsgBox(e.GetType.ToString)
        End If
    End Sub

    ''' <summary>
    ''' Each mouse press replaces the selection with the bar under the pointer, if there is one; a
    ''' press anywhere else clears the selection.
    ''' </summary>
    Private Sub TimeLine_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TimeLine.MouseDown
        Me.TimeLine.SelectedItems.Clear()

        If Me.TimeLine.HitTest = TimeLineArea.ItemsArea Then
            Dim item As TimeLineItem = Me.TimeLine.GetItemAt
            If Not item Is Nothing Then Me.TimeLine.SelectedItems.Add(item)

        End If
        SetControls()
    End Sub

    ''' <summary>
    ''' When exactly one bar is selected, its Item is marked Selected; the buttons are refreshed in
    ''' every case.
    ''' </summary>
    Private Sub TimeLine_SelectedItemsChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimeLine.SelectedItemsChanged
        If Not Me.TimeLine.SelectedItems Is Nothing Then
            If Me.TimeLine.SelectedItems.Count = 1 Then
                If TypeOf Me.TimeLine.SelectedItems(0) Is Janus.Windows.TimeLine.TimeLineItem Then
                    Dim a As Double = Me.TimeLine.SelectedItems(0).Item.Tag
                    Me.TimeLine.SelectedItems(0).Item.Selected = True
                End If
            End If
        End If
        SetControls()
    End Sub

    ''' <summary>
    ''' Open and Delete, as both buttons and menu items, are enabled only while the first selected
    ''' thing is a bar; adding a video playlist is enabled on every call.
    ''' </summary>
    Private Sub SetControls()
        Me.AddVideoPlaylistToolStripMenuItem.Enabled = True
        Me.OpenToolStripButton.Enabled = (Me.TimeLine.SelectedItems.Count > 0 AndAlso TypeOf Me.TimeLine.SelectedItems(0) Is Janus.Windows.TimeLine.TimeLineItem)
        Me.DeleteToolStripButton.Enabled = (Me.TimeLine.SelectedItems.Count > 0 AndAlso TypeOf Me.TimeLine.SelectedItems(0) Is Janus.Windows.TimeLine.TimeLineItem)

        Me.OpenToolStripMenuItem.Enabled = (Me.TimeLine.SelectedItems.Count > 0 AndAlso TypeOf Me.TimeLine.SelectedItems(0) Is Janus.Windows.TimeLine.TimeLineItem)
        Me.DeleteToolStripMenuItem.Enabled = (Me.TimeLine.SelectedItems.Count > 0 AndAlso TypeOf Me.TimeLine.SelectedItems(0) Is Janus.Windows.TimeLine.TimeLineItem)
    End Sub

    Private Sub OpenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenToolStripMenuItem.Click
        OpenCurrentAssignment()
    End Sub

    Private Sub AddVideoPlaylistToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddVideoPlaylistToolStripMenuItem.Click
        OpenNewVideoPlaylistAssignment()
    End Sub

    Private Sub AddAudioPlaylistToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddAudioPlaylistToolStripMenuItem.Click
        OpenNewAudioPlaylistAssignment()
    End Sub

    Private Sub AddMMSToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddMMSToolStripMenuItem.Click
        OpenNewMMSAssignment()
    End Sub

    Private Sub DeleteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteToolStripMenuItem.Click
        DeleteCurrentAssignment()
    End Sub

    Private Sub AssignmentEditor_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Re-colouring on activation greys the bars that ended since the last refresh.
        FormatTimeLineItems()
    End Sub

    Private Sub AssignmentEditor_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' The Delete key goes through the same prompt as the Delete button.
        If e.KeyCode = Keys.Delete Then If TimeLine.SelectedItems.Count > 0 Then DeleteCurrentAssignment()
    End Sub

    ''' <summary>
    ''' Restores the timeline scale, the interval size and the include toggles from the saved
    ''' values, using the properties that also tick the matching menu items.
    ''' </summary>
    Private Sub AssignmentEditor_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' On Error Resume Next skips any failing statement below, so a bad icon file or setting
        ' does not stop the form from loading.
        On Error Resume Next
        'set icon
        Dim p As String = System.Reflection.Assembly.GetExecutingAssembly.Location
        ' The icon is looked up as icon.ico beside the running assembly and used only if that file
        ' exists.
        p = System.IO.Path.GetDirectoryName(p) & "\icon.ico"
        If System.IO.File.Exists(p) Then Me.Icon = New Drawing.Icon(p)

        TimeLineBottomTierInterval = AssignmentInterval
        TimeLineIntervalSize = AssignmentIntervalSize
        ToolStripButtonVideoIncluded.Checked = _AssignmentVideoIncluded
        ToolStripButtonAudioIncluded.Checked = _AssignmentAudioIncluded
        ToolStripButtonTickersIncluded.Checked = _AssignmentTickersIncluded
        ToolStripButtonVideoSignalIncluded.Checked = _AssignmentVideoSignalIncluded
    End Sub

    ''' <summary>
    ''' Sends the assignments for the player if one is set, else for the group, and passes 0 for the
    ''' id that is not used. Assignments is read through its getter, so the server gets copies with
    ''' the audio and streaming offsets removed. Save is disabled only after the call returns
    ''' without error.
    ''' </summary>
    Private Sub SaveToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripButton.Click
        Try
            If Not _server Is Nothing Then
                If Not _Player Is Nothing Then
                    _server.SaveAssignments(_clientid, 0, _Player.DBID, Assignments)
                ElseIf Not _Group Is Nothing Then
                    _server.SaveAssignments(_clientid, _Group.DBID, 0, Assignments)
                End If
                Me.SaveToolStripButton.Enabled = False
            End If
        Catch ex As Exception
            ' On failure the message is shown and the Save button stays enabled, so the user can
            ' try again.
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, ccProgramName)
        End Try
    End Sub

    Private Sub DeleteToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteToolStripButton.Click
        DeleteCurrentAssignment()
    End Sub

    ''' <summary>
    ''' Builds a tooltip of up to four lines: the name by priority family, the date range, the time
    ''' window when either time is not midnight, and the weekdays when not all seven are set. For
    ''' TimeFrom 08:00 and TimeTo 17:00, the third line reads "08:00:00 17:00:00".
    ''' </summary>
    Private Function GetToolTip(ByVal ass As ValneRio.IPoint.Server.Assignment) As String
        Dim tooltip As String = ""
        'Make tiptool

        Select Case ass.Priority
            Case PlaylistPriority.VideoPlaylistHigherPriority, PlaylistPriority.VideoPlaylistHighestPriority, PlaylistPriority.VideoPlaylistLowerPriority, PlaylistPriority.VideoPlaylistLowestPriority, PlaylistPriority.VideoPlaylistMediumPriority
                tooltip = ass.Playlist & vbCrLf
            Case PlaylistPriority.AudioPlaylistHigherPriority, PlaylistPriority.AudioPlaylistHighestPriority, PlaylistPriority.AudioPlaylistLowerPriority, PlaylistPriority.AudioPlaylistLowestPriority, PlaylistPriority.AudioPlaylistMediumPriority
                tooltip = ass.Playlist & vbCrLf
            Case PlaylistPriority.MMSHigherPriority, PlaylistPriority.MMSHighestPriority, PlaylistPriority.MMSLowerPriority, PlaylistPriority.MMSLowestPriority, PlaylistPriority.MMSMediumPriority
                tooltip = ass.MMSChannel & vbCrLf
            Case PlaylistPriority.Tickers
                tooltip = ass.Ticker & vbCrLf
            Case PlaylistPriority.VideoSignal
                tooltip = TVChannelName(ass.TVChannel) & vbCrLf
        End Select

        ' The dates are joined by implicit conversion, so they appear in the current culture's
        ' format.
        tooltip += ass.DateFrom & " " & ass.DateTo & vbCrLf
        If Not (ass.TimeFrom = New TimeSpan(0, 0, 0) And ass.TimeTo = New TimeSpan(0, 0, 0)) Then
            tooltip += ass.TimeFrom.ToString & " " & ass.TimeTo.ToString & vbCrLf
        End If
        If Not (ass.Mondays And ass.Tuesdays And ass.Wednesdays And ass.Thursdays And ass.Fridays And ass.Saturdays And ass.Sundays) Then
            tooltip += "on "
            Dim on_days As String = ""
            ' Days are listed Monday first when the system's week starts on Monday, else Sunday
            ' first. With Monday first, Mondays and Fridays give "on Monday, Friday".
            If DateTimeFormatInfo.CurrentInfo.FirstDayOfWeek = DayOfWeek.Monday Then
                If ass.Mondays Then on_days += WeekdayName(1, , FirstDayOfWeek.System) & ", "
                If ass.Tuesdays Then on_days += WeekdayName(2, , FirstDayOfWeek.System) & ", "
                If ass.Wednesdays Then on_days += WeekdayName(3, , FirstDayOfWeek.System) & ", "
                If ass.Thursdays Then on_days += WeekdayName(4, , FirstDayOfWeek.System) & ", "
                If ass.Fridays Then on_days += WeekdayName(5, , FirstDayOfWeek.System) & ", "
                If ass.Saturdays Then on_days += WeekdayName(6, , FirstDayOfWeek.System) & ", "
                If ass.Sundays Then on_days += WeekdayName(7, , FirstDayOfWeek.System) & ", "
            Else
                If ass.Sundays Then on_days += WeekdayName(1, , FirstDayOfWeek.Sunday) & ", "
                If ass.Mondays Then on_days += WeekdayName(2, , FirstDayOfWeek.Sunday) & ", "
                If ass.Tuesdays Then on_days += WeekdayName(3, , FirstDayOfWeek.Sunday) & ", "
                If ass.Wednesdays Then on_days += WeekdayName(4, , FirstDayOfWeek.Sunday) & ", "
                If ass.Thursdays Then on_days += WeekdayName(5, , FirstDayOfWeek.Sunday) & ", "
                If ass.Fridays Then on_days += WeekdayName(6, , FirstDayOfWeek.Sunday) & ", "
                If ass.Saturdays Then on_days += WeekdayName(7, , FirstDayOfWeek.Sunday) & ", "
            End If
            ' Strips the final ", ". If no day flag is set at all, the line is just "on ".
            If on_days.EndsWith(", ") Then on_days = on_days.Substring(0, Len(on_days) - 2)
            tooltip += on_days
        End If
        Return tooltip

    End Function

    Private Sub ToolStripSplitButtonInterval_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripSplitButtonInterval.DoubleClick
        ' A double-click steps to the next finer scale, Month to Week to Day to Hour to Minute,
        ' and stays at Minute. Unlike the drop-down, it does not update AssignmentInterval.
        If ToolStripSplitButtonIntervalMonth.Checked Then TimeLineBottomTierInterval = TimeLineInterval.Week _
        Else If ToolStripSplitButtonIntervalWeek.Checked Then TimeLineBottomTierInterval = TimeLineInterval.Day _
        Else If ToolStripSplitButtonIntervalDay.Checked Then TimeLineBottomTierInterval = TimeLineInterval.Hour _
        Else If ToolStripSplitButtonIntervalHour.Checked Then TimeLineBottomTierInterval = TimeLineInterval.Minute
    End Sub

    Private Sub ToolStripSplitButtonInterval_DropDownItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolStripSplitButtonInterval.DropDownItemClicked
        ' Matches the clicked item's text in lower case, so the items must read Month, Week, Day,
        ' Hour or Minute in any letter case; other text changes nothing. The resulting interval is
        ' then stored in AssignmentInterval.
        Select Case e.ClickedItem.ToString.ToLower
            Case "month"
                TimeLineBottomTierInterval = TimeLineInterval.Month
            Case "week"
                TimeLineBottomTierInterval = TimeLineInterval.Week
            Case "day"
                TimeLineBottomTierInterval = TimeLineInterval.Day
            Case "hour"
                TimeLineBottomTierInterval = TimeLineInterval.Hour
            Case "minute"
                TimeLineBottomTierInterval = TimeLineInterval.Minute
        End Select
        AssignmentInterval = TimeLine.BottomTier.Interval
    End Sub

    Private Sub ToolStripSplitButtonIntervalSize_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripSplitButtonIntervalSize.DoubleClick
        ' Cycles the interval size through 50, 75, 100, 125, 150, 175, 200, 250 and 500, then back
        ' to 50, starting from whichever item is ticked. The new size is not saved to
        ' AssignmentIntervalSize.
        If ToolStripSplitButtonIntervalSize50.Checked Then
            TimeLineIntervalSize = 75
        ElseIf ToolStripSplitButtonIntervalSize75.Checked Then
            TimeLineIntervalSize = 100
        ElseIf ToolStripSplitButtonIntervalSize100.Checked Then
            TimeLineIntervalSize = 125
        ElseIf ToolStripSplitButtonIntervalSize125.Checked Then
            TimeLineIntervalSize = 150
        ElseIf ToolStripSplitButtonIntervalSize150.Checked Then
            TimeLineIntervalSize = 175
        ElseIf ToolStripSplitButtonIntervalSize175.Checked Then
            TimeLineIntervalSize = 200
        ElseIf ToolStripSplitButtonIntervalSize200.Checked Then
            TimeLineIntervalSize = 250
        ElseIf ToolStripSplitButtonIntervalSize250.Checked Then
            TimeLineIntervalSize = 500
        ElseIf ToolStripSplitButtonIntervalSize500.Checked Then
            TimeLineIntervalSize = 50
        End If
    End Sub

    Private Sub ToolStripSplitButtonIntervalSize_DropDownItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolStripSplitButtonIntervalSize.DropDownItemClicked
        ' The item's text is converted to Integer, so it must be a number such as "125"; the size
        ' is then saved to AssignmentIntervalSize.
        TimeLineIntervalSize = e.ClickedItem.ToString
        AssignmentIntervalSize = TimeLineIntervalSize
    End Sub

    ''' <summary>
    ''' Setting the bottom tier also sets the middle tier one step coarser, ticks the matching menu
    ''' item and captions the split button. Month has no middle tier, and Minute gets Hour above it.
    ''' A value outside the five listed leaves nothing ticked and the middle tier at Month.
    ''' </summary>
    Private Property TimeLineBottomTierInterval() As TimeLineInterval
        Get
            Return TimeLine.BottomTier.Interval
        End Get
        Set(ByVal value As TimeLineInterval)
            ToolStripSplitButtonIntervalMonth.Checked = False
            ToolStripSplitButtonIntervalWeek.Checked = False
            ToolStripSplitButtonIntervalDay.Checked = False
            ToolStripSplitButtonIntervalHour.Checked = False
            ToolStripSplitButtonIntervalMinute.Checked = False
            TimeLineMiddleTierInterval = TimeLineInterval.Month

            TimeLine.BottomTier.Interval = value
            Select Case TimeLine.BottomTier.Interval
                Case TimeLineInterval.Month
                    TimeLineMiddleTierInterval = TimeLineInterval.None
                    ToolStripSplitButtonIntervalMonth.Checked = True
                    ToolStripSplitButtonInterval.Text = "Month"
                Case TimeLineInterval.Week
                    TimeLineMiddleTierInterval = TimeLineInterval.Month
                    ToolStripSplitButtonIntervalWeek.Checked = True
                    ToolStripSplitButtonInterval.Text = "Week"
                Case TimeLineInterval.Day
                    TimeLineMiddleTierInterval = TimeLineInterval.Week
                    ToolStripSplitButtonIntervalDay.Checked = True
                    ToolStripSplitButtonInterval.Text = "Day"
                Case TimeLineInterval.Hour
                    TimeLineMiddleTierInterval = TimeLineInterval.Day
                    ToolStripSplitButtonIntervalHour.Checked = True
                    ToolStripSplitButtonInterval.Text = "Hour"
                Case TimeLineInterval.Minute
                    TimeLineMiddleTierInterval = TimeLineInterval.Hour
                    ToolStripSplitButtonIntervalMinute.Checked = True
                    ToolStripSplitButtonInterval.Text = "Minute"
            End Select

        End Set
    End Property
    Private Property TimeLineMiddleTierInterval() As TimeLineInterval
        Get
            Return TimeLine.MiddleTier.Interval
        End Get
        Set(ByVal value As TimeLineInterval)
            TimeLine.MiddleTier.Interval = value
        End Set
    End Property
    ''' <summary>
    ''' Setting the size ticks the matching item among the nine sizes and shows the size as the
    ''' button caption; any other size leaves nothing ticked.
    ''' </summary>
    Private Property TimeLineIntervalSize() As Integer
        Get
            Return TimeLine.IntervalSize
        End Get
        Set(ByVal value As Integer)

            ToolStripSplitButtonIntervalSize50.Checked = False
            ToolStripSplitButtonIntervalSize75.Checked = False
            ToolStripSplitButtonIntervalSize100.Checked = False
            ToolStripSplitButtonIntervalSize125.Checked = False
            ToolStripSplitButtonIntervalSize150.Checked = False
            ToolStripSplitButtonIntervalSize175.Checked = False
            ToolStripSplitButtonIntervalSize200.Checked = False
            ToolStripSplitButtonIntervalSize250.Checked = False
            ToolStripSplitButtonIntervalSize500.Checked = False

            TimeLine.IntervalSize = value
            ToolStripSplitButtonIntervalSize.Text = TimeLine.IntervalSize

            Select Case TimeLine.IntervalSize
                Case 50
                    ToolStripSplitButtonIntervalSize50.Checked = True
                Case 75
                    ToolStripSplitButtonIntervalSize75.Checked = True
                Case 100
                    ToolStripSplitButtonIntervalSize100.Checked = True
                Case 125
                    ToolStripSplitButtonIntervalSize125.Checked = True
                Case 150
                    ToolStripSplitButtonIntervalSize150.Checked = True
                Case 175
                    ToolStripSplitButtonIntervalSize175.Checked = True
                Case 200
                    ToolStripSplitButtonIntervalSize200.Checked = True
                Case 250
                    ToolStripSplitButtonIntervalSize250.Checked = True
                Case 500
                    ToolStripSplitButtonIntervalSize500.Checked = True
            End Select
        End Set
    End Property

    Private Sub NewPlaylistToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewVideoPlaylistToolStripMenuItem.Click
        OpenNewVideoPlaylistAssignment()
    End Sub
    Private Sub NewAudioToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewAudioPlaylistToolStripMenuItem.Click
        OpenNewAudioPlaylistAssignment()
    End Sub

    Private Sub NewTelevisionToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewTelevisionToolStripMenuItem.Click
        OpenNewTelevisionAssignment()
    End Sub

    Private Sub AddTelevisionToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddVideoSignalToolStripMenuItem.Click
        OpenNewTelevisionAssignment()
    End Sub

    Private Sub AddTickerToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddTickerToolStripMenuItem.Click
        OpenNewTickerAssignment()
    End Sub


    ''' <summary>
    ''' Adds a ticker assignment. The dialog gets the player or group and the full ticker list, and
    ''' the result is stored as returned with a new negative DBID.
    ''' </summary>
    Private Sub OpenNewTickerAssignment()
        Dim frm As New TickerAssignment
        If _PorG = "P" Then frm.Player = _Player Else frm.Group = _Group
        frm.Tickers = Tickers
        If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim ass As ValneRio.IPoint.Server.Assignment = frm.Assignment
            minID -= 1
            ass.DBID = minID
            _Assignments.Add(ass, ass.DBID)
            TimeLineRedraw(ass, False)
            SetControls()
            Changed = True
        End If
    End Sub

    ''' <summary>
    ''' Re-colours the bars once a minute. The timer is stopped while working and restarted in
    ''' Finally, so a failure in FormatTimeLineItems is swallowed and refreshing carries on.
    ''' </summary>
    Private Sub TimerRefresh_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerRefresh.Tick
        Try
            TimerRefresh.Stop()
            FormatTimeLineItems()
        Catch ex As Exception
        Finally
            Dim n As Date = Now
            ' Milliseconds left until the next whole minute: at 42.300 seconds past the minute, r
            ' = (60 - 42) * 1000 - 300 = 17700, so ticks land on minute boundaries.
            Dim r As Double = (60 - n.Second) * 1000 - n.Millisecond
            ' Falls back to one second if r comes out negative.
            If r < 0 Then r = 1000
            TimerRefresh.Interval = r
            TimerRefresh.Start()
        End Try
    End Sub

    Private Sub NewTickerToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewTickerToolStripMenuItem.Click
        OpenNewTickerAssignment()
    End Sub

    Private Sub btnDeleteAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteAll.Click
        DeleteAllAssignments()
    End Sub
    ''' <summary>
    ''' Asks before clearing every bar from the timeline; only Yes clears the bars and marks the
    ''' editor changed. Nothing happens when the timeline is already empty.
    ''' </summary>
    Private Sub DeleteAllAssignments()
        If Me.TimeLine.Items.Count > 0 Then
            Select Case MsgBox("Are you sure to delete all assignments?", MsgBoxStyle.Question + MsgBoxStyle.YesNoCancel, ccProgramName)
                Case MsgBoxResult.Cancel
                    Exit Select
                Case MsgBoxResult.Yes
                    TimeLine.Items.Clear()
                    Changed = True
            End Select
            SetControls()
        End If
    End Sub

    ''' <summary>
    ''' Each include toggle rebuilds all assignments. TimeLineRedraw reads the toggles as they stand
    ''' after the click, so an unchecked type loses its bars and a checked one gets them back.
    ''' </summary>
    Private Sub ToolStripButtonVideoIncluded_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButtonVideoIncluded.Click
        For Each ass As ValneRio.IPoint.Server.Assignment In _Assignments
            TimeLineRedraw(ass, False)
        Next
    End Sub

    Private Sub ToolStripButtonAudioIncluded_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButtonAudioIncluded.Click
        For Each ass As ValneRio.IPoint.Server.Assignment In _Assignments
            TimeLineRedraw(ass, False)
        Next
    End Sub


    Private Sub ToolStripButtonTickersIncluded_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButtonTickersIncluded.Click
        For Each ass As ValneRio.IPoint.Server.Assignment In _Assignments
            TimeLineRedraw(ass, False)
        Next
    End Sub

    Private Sub ToolStripButtonVideoSignalIncluded_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButtonVideoSignalIncluded.Click
        For Each ass As ValneRio.IPoint.Server.Assignment In _Assignments
            TimeLineRedraw(ass, False)
        Next
    End Sub

    Private Sub ToolStripButtonMMSIncluded_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButtonMMSIncluded.Click
        For Each ass As ValneRio.IPoint.Server.Assignment In _Assignments
            TimeLineRedraw(ass, False)
        Next
    End Sub

    Private Sub NewMMSToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewMMSToolStripMenuItem.Click
        OpenNewMMSAssignment()
    End Sub

#End Region


#Region "new code 22.11.2010  (add playlist)"

    ''' <summary>
    ''' Lowest DBID handed out or held so far, starting at 0. It only goes down: the Assignments
    ''' setter lowers it to the smallest DBID passed in, and each New method decrements it before
    ''' use.
    ''' </summary>
    Dim minID As Double = 0

#End Region


End Class
