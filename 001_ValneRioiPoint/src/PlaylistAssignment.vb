' A dialog that edits one playlist schedule entry for either a single player or a group, and
' converts between its controls and a server Assignment object. The caller first sets Group or
' Player to fix the target, or Players to offer a choice, and sets Playlists to fill the playlist
' list. It may then set Assignment to show an existing entry. Reading Assignment copies the
' current control values into the stored object. The private flag written by the Group and Player
' setters decides whether the chosen name is saved as the group or as the player. The OK handler
' keeps the dialog open until every input passes its check.
Imports ValneRio.IPoint.Server

Public Class PlaylistAssignment

#Region "Privates"

    ''' <summary>
    ''' "P" means the target list holds player names and "G" means it holds a group name; the
    ''' Assignment getter reads it. It starts as "P", so a form given only Players writes player
    ''' assignments.
    ''' </summary>
    Private _PorG As String = "P"
    Private _group As ValneRio.IPoint.Server.Group
    Private _player As ValneRio.IPoint.Server.Player
    ''' <summary>
    ''' Only the names of these collections' items reach the combo boxes; the collections themselves
    ''' are just stored.
    ''' </summary>
    Private _players As Collection
    Private _assignment As ValneRio.IPoint.Server.Assignment
    Private _playlists As Collection

#End Region

    Public Property Group() As ValneRio.IPoint.Server.Group
        Get
            Return _group
        End Get
        Set(ByVal Value As ValneRio.IPoint.Server.Group)
            ' Switches to group mode, adds the group's name to the target list, selects the first
            ' entry and locks the list so the target can't be changed.
            _PorG = "G"
            lblPorG.Text = "Group:"
            _group = Value
            ComboBoxPlayer.Items.Add(Value.Name)
            ComboBoxPlayer.SelectedIndex = 0
            ComboBoxPlayer.Enabled = False
        End Set
    End Property

    Public Property Player() As ValneRio.IPoint.Server.Player
        Get
            Return _player
        End Get
        Set(ByVal Value As ValneRio.IPoint.Server.Player)
            ' Same as the Group setter, but in player mode.
            _PorG = "P"
            lblPorG.Text = "Player:"
            _player = Value
            ComboBoxPlayer.Items.Add(Value.Name)
            ComboBoxPlayer.SelectedIndex = 0
            ComboBoxPlayer.Enabled = False
        End Set
    End Property

    Public Property Playlists() As Collection
        Get
            Return _playlists
        End Get
        Set(ByVal Value As Collection)
            _playlists = Value
            If Not (Value Is Nothing) Then
                ' Each item must be a Playlist or the cast throws. Names are added in collection
                ' order and the first one is selected. Nothing leaves the list empty, which the OK
                ' handler then reports.
                For Each playlistItem As ValneRio.IPoint.Server.Playlist In Value
                    ComboBoxPlaylist.Items.Add(playlistItem.Name)
                Next
                If ComboBoxPlaylist.Items.Count > 0 Then
                    ComboBoxPlaylist.SelectedIndex = 0
                End If
            End If

        End Set
    End Property

    Public Property Players() As Collection
        Get
            Return _players
        End Get
        Set(ByVal Value As Collection)
            ' Fills the target list for the user to choose from and leaves the list enabled and
            ' the mode flag unchanged.
            _players = Value
            If Not (Value Is Nothing) Then
                For Each playerItem As ValneRio.IPoint.Server.Player In Value
                    ComboBoxPlayer.Items.Add(playerItem.Name)
                Next
                If ComboBoxPlayer.Items.Count > 0 Then
                    ComboBoxPlayer.SelectedIndex = 0
                End If
            End If
        End Set
    End Property

    Public Property Assignment() As ValneRio.IPoint.Server.Assignment
        Get
            ' A new object is created only when none was set. Otherwise the object passed to the
            ' setter is updated in place, so the caller's instance has every field rewritten from
            ' the controls on each read.
            If _assignment Is Nothing Then
                _assignment = New ValneRio.IPoint.Server.Assignment
            End If
            With _assignment
                ' Only the active one of Group and Player receives the chosen name; the other is
                ' cleared.
                If (_PorG = "P") Then
                    .Group = ""
                    .Player = ComboBoxPlayer.SelectedItem
                Else
                    .Group = ComboBoxPlayer.SelectedItem
                    .Player = ""
                End If
                .Playlist = ComboBoxPlaylist.SelectedItem
                .Priority = ComboBoxPriority.SelectedItem
                .DateFrom = DateTimePickerDateFrom.Value
                .DateTo = DateTimePickerDateTo.Value
                ' All day is stored as a start and an end of 00:00, which is the pair the setter
                ' recognises to tick the box again.
                If CheckBoxAllDay.Checked Then
                    .TimeFrom = New TimeSpan(0, 0, 0)
                    .TimeTo = New TimeSpan(0, 0, 0)
                Else
                    ' The start keeps only hours and minutes, while the end also keeps seconds;
                    ' "08:00" gives 8 hours and 0 minutes.
                    Dim dt As Date = MaskedTextBoxTimeFrom.Text
                    .TimeFrom = New TimeSpan(dt.Hour, dt.Minute, 0)
                    dt = MaskedTextBoxTimeTo.Text
                    .TimeTo = New TimeSpan(dt.Hour, dt.Minute, dt.Second)
                End If
                ' The day check boxes are labelled Monday first when the system's week starts on
                ' Monday, else Sunday first (see New). The setter below must keep the same mapping.
                If System.Globalization.DateTimeFormatInfo.CurrentInfo.FirstDayOfWeek = DayOfWeek.Monday Then
                    .Mondays = CheckBoxDay1.Checked
                    .Tuesdays = CheckBoxDay2.Checked
                    .Wednesdays = CheckBoxDay3.Checked
                    .Thursdays = CheckBoxDay4.Checked
                    .Fridays = CheckBoxDay5.Checked
                    .Saturdays = CheckBoxDay6.Checked
                    .Sundays = CheckBoxDay7.Checked
                Else
                    .Mondays = CheckBoxDay2.Checked
                    .Tuesdays = CheckBoxDay3.Checked
                    .Wednesdays = CheckBoxDay4.Checked
                    .Thursdays = CheckBoxDay5.Checked
                    .Fridays = CheckBoxDay6.Checked
                    .Saturdays = CheckBoxDay7.Checked
                    .Sundays = CheckBoxDay1.Checked
                End If
            End With
            Return _assignment
        End Get
        Set(ByVal Value As ValneRio.IPoint.Server.Assignment)
            _assignment = Value
            If Not (Value Is Nothing) Then
                ' The selection is made by name, so Playlists must be set before Assignment for a
                ' match to be found.
                ComboBoxPlaylist.SelectedItem = Value.Playlist
                DateTimePickerDateFrom.Value = Value.DateFrom
                DateTimePickerDateTo.Value = Value.DateTo
                ' The five priority entries are added in New in a fixed order. The index is the
                ' value's offset from the video base when the value lies in the video range, and
                ' otherwise its offset from the audio base. For example, a value two above either
                ' base selects index 2, the third entry.
                If Value.Priority >= PlaylistPriority.VideoPlaylistHighestPriority And Value.Priority < PlaylistPriority.AudioPlaylistHighestPriority Then
                    ComboBoxPriority.SelectedIndex = Value.Priority - PlaylistPriority.VideoPlaylistHighestPriority
                Else
                    ComboBoxPriority.SelectedIndex = Value.Priority - PlaylistPriority.AudioPlaylistHighestPriority
                End If
                ' Only hours and minutes are compared, so a start of 00:00:30 with an end of
                ' 00:00:00 also counts as all day. In that case the time boxes keep their current
                ' text.
                If Value.TimeFrom.Hours = 0 And Value.TimeFrom.Minutes = 0 And Value.TimeTo.Hours = 0 And Value.TimeTo.Minutes = 0 Then
                    CheckBoxAllDay.Checked = True
                Else
                    CheckBoxAllDay.Checked = False
                    MaskedTextBoxTimeFrom.Text = Value.TimeFrom.ToString
                    MaskedTextBoxTimeTo.Text = Value.TimeTo.ToString
                End If
                ' Uses the same box-to-day mapping as the getter, so an entry that is written and
                ' read back lands on the same boxes.
                If System.Globalization.DateTimeFormatInfo.CurrentInfo.FirstDayOfWeek = DayOfWeek.Monday Then
                    CheckBoxDay1.Checked = Value.Mondays
                    CheckBoxDay2.Checked = Value.Tuesdays
                    CheckBoxDay3.Checked = Value.Wednesdays
                    CheckBoxDay4.Checked = Value.Thursdays
                    CheckBoxDay5.Checked = Value.Fridays
                    CheckBoxDay6.Checked = Value.Saturdays
                    CheckBoxDay7.Checked = Value.Sundays
                Else
                    CheckBoxDay2.Checked = Value.Mondays
                    CheckBoxDay3.Checked = Value.Tuesdays
                    CheckBoxDay4.Checked = Value.Wednesdays
                    CheckBoxDay5.Checked = Value.Thursdays
                    CheckBoxDay6.Checked = Value.Fridays
                    CheckBoxDay7.Checked = Value.Saturdays
                    CheckBoxDay1.Checked = Value.Sundays
                End If
            End If
        End Set
    End Property

#Region "Assignment events"

    Private Sub Assignment_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Try to load iPoint icon
        On Error Resume Next
        On Error Resume Next
        ' The icon file is looked for beside the running assembly. Any error is skipped by On
        ' Error, so the form keeps its default icon.
        Dim iPointPath As String
        iPointPath = System.Reflection.Assembly.GetExecutingAssembly().Location
        iPointPath = System.IO.Path.GetDirectoryName(iPointPath) & "\icon.ico"
        If (System.IO.File.Exists(iPointPath)) Then
            Me.Icon = New Icon(iPointPath)
        End If
    End Sub

    Private Sub SetControls()
        ' The time boxes are editable only when All day is unticked. New and the All day handler
        ' both call this.
        MaskedTextBoxTimeFrom.Enabled = Not (CheckBoxAllDay.Checked)
        MaskedTextBoxTimeTo.Enabled = Not (CheckBoxAllDay.Checked)
    End Sub
    Private Sub CheckBoxAllDay_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxAllDay.CheckedChanged
        SetControls()
        ' Unticking All day moves the cursor straight to the start time so it can be typed in.
        If (Not CheckBoxAllDay.Checked) AndAlso MaskedTextBoxTimeFrom.Enabled Then
            MaskedTextBoxTimeFrom.Focus()
        End If
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            ' In group or single-player mode the list holds one locked, selected name, so this
            ' check only trips when Players supplied no names.
            If ComboBoxPlayer.SelectedIndex = -1 Then
                MsgBox("No player selected.", MsgBoxStyle.Exclamation, ccProgramName)
                ' The dialog closes with OK only once every check has passed; None keeps it open
                ' so the user can correct the entry.
                Me.DialogResult = Windows.Forms.DialogResult.None
                Exit Sub
            End If
            If ComboBoxPlaylist.SelectedIndex = -1 Then
                MsgBox("No playlist selected.", MsgBoxStyle.Exclamation, ccProgramName)
                Me.DialogResult = Windows.Forms.DialogResult.None
                Exit Sub
            End If
            If ComboBoxPriority.SelectedIndex = -1 Then
                MsgBox("No priority selected.", MsgBoxStyle.Exclamation, ccProgramName)
                Me.DialogResult = Windows.Forms.DialogResult.None
                Exit Sub
            End If
            ' Compares the full picker values, so equal days pass.
            If DateTimePickerDateTo.Value < DateTimePickerDateFrom.Value Then
                MsgBox("Date from must be before Date to.", MsgBoxStyle.Exclamation, ccProgramName)
                Me.DialogResult = Windows.Forms.DialogResult.None
                Exit Sub
            End If
            ' The implicit String-to-Date conversion throws on text that is not a time, and the
            ' Catch below warns and keeps the dialog open.
            Dim dt As Date = MaskedTextBoxTimeFrom.Text
            Dim tsFrom As New TimeSpan(dt.Hour, dt.Minute, dt.Second)
            dt = MaskedTextBoxTimeTo.Text
            Dim tsTo As New TimeSpan(dt.Hour, dt.Minute, dt.Second)
            ' An end of 18:00 with a start of 08:00 passes, while the reverse is rejected. The
            ' times are parsed and checked even when All day is ticked.
            If (tsTo < tsFrom) And Not (tsFrom = New TimeSpan(0, 0, 0) And tsFrom = tsTo) Then
                MsgBox("Start time must be before End time.", MsgBoxStyle.Exclamation, ccProgramName)
                Me.DialogResult = Windows.Forms.DialogResult.None
                Exit Sub
            End If
            ' At least one day must be ticked; the order of the boxes makes no difference here.
            If Not (CheckBoxDay1.Checked) And Not (CheckBoxDay2.Checked) And Not (CheckBoxDay3.Checked) And Not (CheckBoxDay4.Checked) And _
                Not (CheckBoxDay5.Checked) And Not (CheckBoxDay6.Checked) And Not (CheckBoxDay7.Checked) Then
                MsgBox("There are no days of the week selected. Choose at least one.", MsgBoxStyle.Exclamation, ccProgramName)
                Me.DialogResult = Windows.Forms.DialogResult.None
                Exit Sub
            End If
            Me.DialogResult = Windows.Forms.DialogResult.OK
        Catch ex As Exception
            ' Any exception, such as a failed time parse, is shown with its message and leaves the
            ' dialog open.
            If Not (ex Is Nothing) Then
                MsgBox("Error occured: " & ex.Message, MsgBoxStyle.Exclamation, ccProgramName)
                Me.DialogResult = Windows.Forms.DialogResult.None
            Else
                Exit Sub
            End If
        End Try

    End Sub

#End Region

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        Me.InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        DateTimePickerDateFrom.Value = Now.Date
        ' Both dates start as today; the server option below may push the end date forward.
        DateTimePickerDateTo.Value = Now.Date
        ' The default allocation period sets the end date: seven days ahead for a week, one
        ' calendar month or year ahead for those periods. A value not listed leaves the end date
        ' as today.
        Select Case _DefaultAllocationPeriod
            Case ServerOptions.enumDefaultAllocationPeriod.OneDay
                DateTimePickerDateTo.Value = Now.Date
            Case ServerOptions.enumDefaultAllocationPeriod.OneWeek
                DateTimePickerDateTo.Value = Now.Date.AddDays(7)
            Case ServerOptions.enumDefaultAllocationPeriod.OneMonth
                DateTimePickerDateTo.Value = Now.Date.AddMonths(1)
            Case ServerOptions.enumDefaultAllocationPeriod.OneYear
                DateTimePickerDateTo.Value = Now.Date.AddYears(1)
            Case ServerOptions.enumDefaultAllocationPeriod.Infinitive
                ' A fixed far-future end date stands for an allocation with no end.
                DateTimePickerDateTo.Value = New Date(2100, 12, 31)
        End Select
        ' The default window is 08:00 to 18:00, which passes the OK handler's time check.
        MaskedTextBoxTimeFrom.Text = "08:00"
        MaskedTextBoxTimeTo.Text = "18:00"
        ' The order of these items sets the index offsets that the Assignment setter relies on.
        ComboBoxPriority.Items.Add(PlaylistPriority.VeryHighest)
        ComboBoxPriority.Items.Add(PlaylistPriority.Highest)
        ComboBoxPriority.Items.Add(PlaylistPriority.High)
        ComboBoxPriority.Items.Add(PlaylistPriority.AboveNormal)
        ComboBoxPriority.Items.Add(PlaylistPriority.Normal)
        ComboBoxPriority.SelectedItem = PlaylistPriority.High
        ' Monday first when the system's week starts on Monday, else Sunday first: the order the
        ' Assignment property reads and writes the boxes in.
        Dim firstDay As FirstDayOfWeek = If(System.Globalization.DateTimeFormatInfo.CurrentInfo.FirstDayOfWeek = DayOfWeek.Monday, FirstDayOfWeek.Monday, FirstDayOfWeek.Sunday)
        ' Day 1 is Monday when the week starts on Monday and Sunday otherwise, which matches the
        ' mapping that the Assignment getter and setter use.
        CheckBoxDay1.Text = WeekdayName(1, False, firstDay)
        CheckBoxDay2.Text = WeekdayName(2, False, firstDay)
        CheckBoxDay3.Text = WeekdayName(3, False, firstDay)
        CheckBoxDay4.Text = WeekdayName(4, False, firstDay)
        CheckBoxDay5.Text = WeekdayName(5, False, firstDay)
        CheckBoxDay6.Text = WeekdayName(6, False, firstDay)
        CheckBoxDay7.Text = WeekdayName(7, False, firstDay)
        ' All days start ticked, so the OK handler's day check passes unless the user clears them
        ' all.
        CheckBoxDay1.Checked = True
        CheckBoxDay2.Checked = True
        CheckBoxDay3.Checked = True
        CheckBoxDay4.Checked = True
        CheckBoxDay5.Checked = True
        CheckBoxDay6.Checked = True
        CheckBoxDay7.Checked = True
        ' Brings the time boxes' enabled state in line with the All day box as it stands after the
        ' designer's setup.
        SetControls()
    End Sub

    Private Sub MaskedTextBoxTimeFrom_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles MaskedTextBoxTimeFrom.GotFocus
        ' Puts the caret at the start of the mask so that typing fills the time from its first
        ' position.
        MaskedTextBoxTimeFrom.SelectionStart = 0
    End Sub
    ''' <summary>
    ''' Only warns: e.Cancel is never set, so focus still leaves the box, and the OK handler makes
    ''' the binding check.
    ''' </summary>
    Private Sub MaskedTextBoxTimeFrom_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MaskedTextBoxTimeFrom.Validating
        Try
            Dim dt As Date = MaskedTextBoxTimeFrom.Text
        Catch ex As Exception
            MsgBox("Start time is invalid.", MsgBoxStyle.Exclamation, ccProgramName)
        End Try
    End Sub
    Private Sub MaskedTextBoxTimeTo_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles MaskedTextBoxTimeTo.GotFocus
        MaskedTextBoxTimeTo.SelectionStart = 0
    End Sub
    ''' <summary>
    ''' Only warns, like the start-time handler; the OK handler rejects an unparsable end time.
    ''' </summary>
    Private Sub MaskedTextBoxTimeTo_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MaskedTextBoxTimeTo.Validating
        Try
            Dim dt As Date = MaskedTextBoxTimeTo.Text
        Catch ex As Exception
            MsgBox("End time is invalid.", MsgBoxStyle.Exclamation, ccProgramName)
        End Try
    End Sub

    Private Sub DateTimePickerDateFrom_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePickerDateFrom.ValueChanged
        Try
            ' Keeps the end date from falling before the start by moving it forward. For example,
            ' moving the start to day 10 while the end is day 5 moves the end to day 10. Errors
            ' from setting the picker are ignored.
            If DateTimePickerDateTo.Value < DateTimePickerDateFrom.Value Then
                DateTimePickerDateTo.Value = DateTimePickerDateFrom.Value
            End If
        Catch ex As Exception
        End Try
    End Sub
End Class
