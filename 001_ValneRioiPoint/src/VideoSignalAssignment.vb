' Provides a dialog that edits one video-signal assignment, meaning a TV channel, a screen
' placement, a date range, daily times and weekdays, for a single player, a single group, or a
' player picked from a list. The caller first sets Group, Player or Players to fill and lock the
' name list, then may set Assignment to load an existing record into the controls. After the
' dialog closes with OK, the caller reads Assignment back. Its getter copies the current control
' values into the stored record each time it is read. The setter, the Load handler and the
' constructor all depend on the same day-box order, which follows the system's first day of the
' week.
Imports System.IO
Imports System.Reflection
Imports ValneRio.IPoint.Server

Public Class VideoSignalAssignment

    ''' <summary>
    ''' Holds "P" or "G". It decides whether the getter writes the selected name to Player or to
    ''' Group. It starts as "P", so a dialog filled through Players writes player names.
    ''' </summary>
    Private _PorG As String = "P"
    Private _group As Group
    Private _player As Player
    Private _players As Collection
    Private _assignment As Assignment
    Private _playlists As Collection

    ''' <summary>
    ''' Setting this switches the dialog to group mode and shows only this group's name, with the
    ''' list locked.
    ''' </summary>
    Public Property Group As Group
        Get
            Return _group
        End Get
        Set(value As Group)
            _PorG = "G"
            Me.lblPorG.Text = "Group:"
            _group = value
            ' The name is appended to the list and index 0 is then selected. The locked list
            ' therefore shows this name only when the list was empty beforehand.
            Me.ComboBoxPlayer.Items.Add(value.Name)
            Me.ComboBoxPlayer.SelectedIndex = 0
            Me.ComboBoxPlayer.Enabled = False
        End Set
    End Property

    ''' <summary>
    ''' Setting this puts the dialog in player mode for one fixed player, with the same list
    ''' handling as Group.
    ''' </summary>
    Public Property Player As Player
        Get
            Return _player
        End Get
        Set(value As Player)
            _PorG = "P"
            Me.lblPorG.Text = "Player:"
            _player = value
            Me.ComboBoxPlayer.Items.Add(value.Name)
            Me.ComboBoxPlayer.SelectedIndex = 0
            Me.ComboBoxPlayer.Enabled = False
        End Set
    End Property

    ''' <summary>
    ''' Fills the list with every player's name so the user can choose one. A Nothing collection
    ''' leaves the list untouched, and an empty one leaves nothing selected.
    ''' </summary>
    Public Property Players As Collection
        Set(value As Collection)
            Dim p As Player
            _players = value
            If _players IsNot Nothing Then
                For Each p In _players
                    Me.ComboBoxPlayer.Items.Add(p.Name)
                Next
                If Me.ComboBoxPlayer.Items.Count > 0 Then Me.ComboBoxPlayer.SelectedIndex = 0
            End If
        End Set
        Get
            Return _players
        End Get
    End Property

    ''' <summary>
    ''' Returns the channel number taken from a list entry's text, which is the part before the
    ''' first space. For example, "12 - News" gives 12 and "7" gives 7. Nothing gives Nothing, which
    ''' is 0 as a Short.
    ''' </summary>
    Private Function getTVChannel(value As String) As Short
        If value IsNot Nothing Then
            Return value.Split(" ")(0)
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Each read writes the control values into the stored record and returns that same object,
    ''' creating it first if none was set. A field whose controls give no value keeps its earlier
    ''' content.
    ''' </summary>
    Public Property Assignment As Assignment
        Get
            If _assignment Is Nothing Then
                _assignment = New Assignment
            End If

            With _assignment
                ' Only one of Group and Player is filled and the other is set to an empty string,
                ' so the record names a single target.
                If _PorG = "P" Then
                    .Group = ""
                    .Player = Me.ComboBoxPlayer.SelectedItem
                Else
                    .Group = Me.ComboBoxPlayer.SelectedItem
                    .Player = ""
                End If
                .Priority = PlaylistPriority.VideoSignal
                .Type = Type.VideoSignal
                ' With no channel selected, TVChannel keeps whatever value the record already had.
                If Me.ComboboxTVChannel.SelectedIndex <> -1 Then .TVChannel = getTVChannel(Me.ComboboxTVChannel.SelectedItem)
                ' When neither radio button is checked, TVMode and the position values stay as
                ' they were.
                If Me.RadioButtonFullScreen.Checked Then
                    .TVMode = 1 'Full screen
                ElseIf Me.RadioButtonManualSize.Checked Then
                    .TVMode = 2 'Manual size
                    .TVLeft = Me.NumericUpDownLeft.Value
                    .TVTop = Me.NumericUpDownTop.Value
                    .TVWidth = Me.NumericUpDownWidth.Value
                    .TVHeight = Me.NumericUpDownHeight.Value
                End If

                .DateFrom = Me.DateTimePickerDateFrom.Value
                .DateTo = Me.DateTimePickerDateTo.Value

                ' The all-day case is stored as 00:00 to 00:00, and the setter reads that pair
                ' back as all day.
                If Me.CheckBoxAllDay.Checked = True Then
                    .TimeFrom = New TimeSpan(0, 0, 0)
                    .TimeTo = New TimeSpan(0, 0, 0)
                Else
                    Dim timeLocal As Date
                    ' The text is converted to a Date and only its time part is kept. The start
                    ' time drops its seconds while the end time keeps them.
                    timeLocal = Me.MaskedTextBoxTimeFrom.Text
                    .TimeFrom = New TimeSpan(timeLocal.Hour, timeLocal.Minute, 0)
                    timeLocal = Me.MaskedTextBoxTimeTo.Text
                    .TimeTo = New TimeSpan(timeLocal.Hour, timeLocal.Minute, timeLocal.Second)
                End If

                ' The boxes are labelled in New Monday first when the system's week starts on
                ' Monday, else Sunday first. This mapping must match the one in the setter.
                If Globalization.DateTimeFormatInfo.CurrentInfo.FirstDayOfWeek = DayOfWeek.Monday Then
                    .Mondays = Me.CheckBoxDay1.Checked
                    .Tuesdays = Me.CheckBoxDay2.Checked
                    .Wednesdays = Me.CheckBoxDay3.Checked
                    .Thursdays = Me.CheckBoxDay4.Checked
                    .Fridays = Me.CheckBoxDay5.Checked
                    .Saturdays = Me.CheckBoxDay6.Checked
                    .Sundays = Me.CheckBoxDay7.Checked
                Else
                    .Mondays = Me.CheckBoxDay2.Checked
                    .Tuesdays = Me.CheckBoxDay3.Checked
                    .Wednesdays = Me.CheckBoxDay4.Checked
                    .Thursdays = Me.CheckBoxDay5.Checked
                    .Fridays = Me.CheckBoxDay6.Checked
                    .Saturdays = Me.CheckBoxDay7.Checked
                    .Sundays = Me.CheckBoxDay1.Checked
                End If
            End With
            Return _assignment
        End Get
        Set(value As Assignment)
            ' Rebuilds the channel list, then moves each field of the record into its control. A
            ' Nothing value only clears the state, and the getter will later create a new record.
            _assignment = value

            Dim channel As Object
            Me.ComboboxTVChannel.Items.Clear()

            For Each channel In _TelevisionChannels
                If channel.key IsNot Nothing Then 'first item is not used
                    ' Converting the key to Short and then to String drops any formatting, so each
                    ' entry starts with the bare number that getTVChannel reads back.
                    Dim s As String = CType(channel.key, Short)
                    If channel.value <> "" Then
                        s &= " - " & channel.value
                    End If
                    Me.ComboboxTVChannel.Items.Add(s)
                End If
            Next

            If value IsNot Nothing Then
                'set items
                If Me.ComboboxTVChannel.Items.Count = 0 Then
                    ' No channels are set up: nothing to select, and the getter keeps the channel.
                ElseIf (value.TVChannel >= getTVChannel(Me.ComboboxTVChannel.Items(0))) And (value.TVChannel <= getTVChannel(Me.ComboboxTVChannel.Items(Me.ComboboxTVChannel.Items.Count - 1))) Then
                    ' Selects the entry whose number equals the stored channel. If no entry
                    ' matches within the range, the list was just cleared and so stays with
                    ' nothing selected.
                    For i As Double = 0 To Me.ComboboxTVChannel.Items.Count - 1
                        If getTVChannel(Me.ComboboxTVChannel.Items(i)) = value.TVChannel Then
                            Me.ComboboxTVChannel.SelectedIndex = i
                        End If
                    Next
                Else
                    ' A stored channel outside the listed numbers falls back to the first entry.
                    ' For example, channel 99 with entries 1 to 20 selects 1.
                    Me.ComboboxTVChannel.SelectedIndex = 0
                End If

                Me.DateTimePickerDateFrom.Value = value.DateFrom
                Me.DateTimePickerDateTo.Value = value.DateTo

                If value.TVMode = 1 Then 'Full screen
                    Me.RadioButtonFullScreen.Checked = True
                ElseIf value.TVMode = 2 Then 'Manual size
                    Me.RadioButtonManualSize.Checked = True
                    Me.NumericUpDownLeft.Value = value.TVLeft
                    Me.NumericUpDownTop.Value = value.TVTop
                    Me.NumericUpDownWidth.Value = value.TVWidth
                    Me.NumericUpDownHeight.Value = value.TVHeight
                End If

                ' Seconds are ignored here. A record running from 00:00 to 00:00:30 still shows as
                ' all day.
                If value.TimeFrom.Hours = 0 And value.TimeFrom.Minutes = 0 And value.TimeTo.Hours = 0 And value.TimeTo.Minutes = 0 Then
                    Me.CheckBoxAllDay.Checked = True
                Else
                    Me.CheckBoxAllDay.Checked = False
                    ' The TimeSpan text, such as "08:00:00", is put into the masked box, whose
                    ' mask decides how much of it is kept.
                    Me.MaskedTextBoxTimeFrom.Text = value.TimeFrom.ToString
                    Me.MaskedTextBoxTimeTo.Text = value.TimeTo.ToString
                End If

                If Globalization.DateTimeFormatInfo.CurrentInfo.FirstDayOfWeek = DayOfWeek.Monday Then
                    Me.CheckBoxDay1.Checked = value.Mondays
                    Me.CheckBoxDay2.Checked = value.Tuesdays
                    Me.CheckBoxDay3.Checked = value.Wednesdays
                    Me.CheckBoxDay4.Checked = value.Thursdays
                    Me.CheckBoxDay5.Checked = value.Fridays
                    Me.CheckBoxDay6.Checked = value.Saturdays
                    Me.CheckBoxDay7.Checked = value.Sundays
                Else
                    Me.CheckBoxDay2.Checked = value.Mondays
                    Me.CheckBoxDay3.Checked = value.Tuesdays
                    Me.CheckBoxDay4.Checked = value.Wednesdays
                    Me.CheckBoxDay5.Checked = value.Thursdays
                    Me.CheckBoxDay6.Checked = value.Fridays
                    Me.CheckBoxDay7.Checked = value.Saturdays
                    Me.CheckBoxDay1.Checked = value.Sundays
                End If

                ' Brings the enabled state of the time and position boxes in line with the check
                ' box and radio button just loaded.
                SetControls()
            End If
        End Set
    End Property

    Private Sub Assignment_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Any error in this handler is skipped, so a missing or unreadable icon, or a failed
        ' channel list, does not stop the dialog from opening.
        On Error Resume Next

        ' The icon is looked for as icon.ico in the folder of the running assembly.
        Dim value As String = Assembly.GetExecutingAssembly.Location
        value = Path.GetDirectoryName(value) & "\icon.ico"
        If File.Exists(value) Then Me.Icon = New Icon(value)

        ' Filled here only if the Assignment setter has not already filled the list, so the
        ' setter's selection survives Load. A new assignment starts on the first channel.
        If Me.ComboboxTVChannel.Items.Count = 0 And _TelevisionChannels.Count > 0 Then
            Dim channel As Object
            Me.ComboboxTVChannel.Items.Clear()

            For Each channel In _TelevisionChannels
                If channel.key IsNot Nothing Then 'first item is not used
                    Dim s As String = CType(channel.key, Short)
                    If channel.value <> "" Then
                        s &= " - " & channel.value
                    End If
                    Me.ComboboxTVChannel.Items.Add(s)
                End If
            Next
            ' A non-empty source list can still give no entries if every key is Nothing, and the
            ' error is then skipped by On Error Resume Next.
            Me.ComboboxTVChannel.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Enables the time boxes only when All day is unchecked, and the four position boxes only in
    ''' manual-size mode.
    ''' </summary>
    Private Sub SetControls()
        Me.MaskedTextBoxTimeFrom.Enabled = Not CheckBoxAllDay.Checked
        Me.MaskedTextBoxTimeTo.Enabled = Not CheckBoxAllDay.Checked

        If Me.RadioButtonFullScreen.Checked Then
            Me.NumericUpDownLeft.Enabled = False
            Me.NumericUpDownTop.Enabled = False
            Me.NumericUpDownWidth.Enabled = False
            Me.NumericUpDownHeight.Enabled = False
            Exit Sub
        End If

        ' When neither radio button is checked, the position boxes keep their current enabled
        ' state.
        If Me.RadioButtonManualSize.Checked Then
            Me.NumericUpDownLeft.Enabled = True
            Me.NumericUpDownTop.Enabled = True
            Me.NumericUpDownWidth.Enabled = True
            Me.NumericUpDownHeight.Enabled = True
        End If
    End Sub

    Private Sub CheckBoxAllDay_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxAllDay.CheckedChanged
        Me.SetControls()
        ' After unchecking All day, focus moves to the start time so it can be typed at once.
        If Not CheckBoxAllDay.Checked AndAlso Me.MaskedTextBoxTimeFrom.Enabled Then Me.MaskedTextBoxTimeFrom.Focus()
    End Sub

    ''' <summary>
    ''' Runs the checks in order and stops at the first failure, which shows a warning. Only when
    ''' every check passes is DialogResult set to OK.
    ''' </summary>
    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Try
            If Me.ComboBoxPlayer.SelectedIndex = -1 Then
                MsgBox("No player selected.", MsgBoxStyle.Exclamation, ccProgramName)
                ' The dialog closes with OK only once every check has passed; None keeps it open
                ' for correction.
                Me.DialogResult = Windows.Forms.DialogResult.None
                Return
            End If

            If Me.RadioButtonManualSize.Checked AndAlso (Me.NumericUpDownLeft.Value < 0) Then
                MsgBox("Left position must be greater or equal to 0.", MsgBoxStyle.Exclamation, ccProgramName)
                Me.DialogResult = Windows.Forms.DialogResult.None
                Return
            End If

            If Me.RadioButtonManualSize.Checked AndAlso (Me.NumericUpDownTop.Value < 0) Then
                MsgBox("Top position must be greater or equal to 0.", MsgBoxStyle.Exclamation, ccProgramName)
                Me.DialogResult = Windows.Forms.DialogResult.None
                Return
            End If

            If Me.RadioButtonManualSize.Checked AndAlso (Me.NumericUpDownWidth.Value < 0) Then
                MsgBox("Width position must be greater or equal to 0.", MsgBoxStyle.Exclamation, ccProgramName)
                Me.DialogResult = Windows.Forms.DialogResult.None
                Return
            End If

            If Me.RadioButtonManualSize.Checked AndAlso (Me.NumericUpDownHeight.Value < 0) Then
                MsgBox("Height position must be greater or equal to 0.", MsgBoxStyle.Exclamation, ccProgramName)
                Me.DialogResult = Windows.Forms.DialogResult.None
                Return
            End If

            ' The pickers' full values are compared, so a start date equal to the end date passes.
            If Me.DateTimePickerDateTo.Value < Me.DateTimePickerDateFrom.Value Then
                MsgBox("Date from must be before Date to.", MsgBoxStyle.Exclamation, ccProgramName)
                Me.DialogResult = Windows.Forms.DialogResult.None
                Return
            End If

            Dim timeLocal As Date
            ' A text that does not convert to a Date throws here, and the Catch below warns and
            ' keeps the dialog open.
            timeLocal = CType(Me.MaskedTextBoxTimeFrom.Text, Date)
            Dim timeFrom As TimeSpan = New TimeSpan(timeLocal.Hour, timeLocal.Minute, timeLocal.Second)
            timeLocal = CType(Me.MaskedTextBoxTimeTo.Text, Date)
            Dim timeTo As TimeSpan = New TimeSpan(timeLocal.Hour, timeLocal.Minute, timeLocal.Second)
            ' This rejects an end time earlier than the start, for example 18:00 to 08:00. Equal
            ' times pass, as with the all-day 00:00 to 00:00.
            If timeTo < timeFrom And Not (timeFrom = New TimeSpan(0, 0, 0) And timeFrom = timeTo) Then
                MsgBox("Start time must be before End time.", MsgBoxStyle.Exclamation, ccProgramName)
                Me.DialogResult = Windows.Forms.DialogResult.None
                Return
            End If

            ' At least one weekday box must be checked, whatever day each box stands for.
            If Not (Me.CheckBoxDay1.Checked Or Me.CheckBoxDay2.Checked Or Me.CheckBoxDay3.Checked Or Me.CheckBoxDay4.Checked Or Me.CheckBoxDay5.Checked Or Me.CheckBoxDay6.Checked Or Me.CheckBoxDay7.Checked) Then
                MsgBox("There are no days of the week selected. Choose at least one.", MsgBoxStyle.Exclamation, ccProgramName)
                Me.DialogResult = Windows.Forms.DialogResult.None
                Return
            End If
            Me.DialogResult = Windows.Forms.DialogResult.OK
        Catch ex As Exception
            ' Any exception, including a failed time conversion, is shown with its message and
            ' keeps the dialog open.
            MsgBox("Error occured: " & ex.Message, MsgBoxStyle.Exclamation, ccProgramName)
            Me.DialogResult = Windows.Forms.DialogResult.None
        End Try
    End Sub

    ''' <summary>
    ''' Sets the defaults that apply when no Assignment is loaded: today as the start date, an end
    ''' date from the server option, 08:00 to 18:00, full weekdays, and the matching control states.
    ''' </summary>
    Sub New()

        InitializeComponent()

        'default date from today
        Me.DateTimePickerDateFrom.Value = Now.Date
        Me.DateTimePickerDateTo.Value = Now.Date

        ' The end date follows the default allocation period. For example, OneWeek gives today
        ' plus 7 days and OneMonth gives the same day next month. Any other option leaves the end
        ' date at today.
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
                DateTimePickerDateTo.Value = #12/31/2100#
        End Select

        Me.MaskedTextBoxTimeFrom.Text = "08:00"
        Me.MaskedTextBoxTimeTo.Text = "18:00"

        ' Box 1 is Monday when the system's week starts on Monday, else Sunday, as the Assignment
        ' property maps the boxes.
        Dim firstDay As FirstDayOfWeek = If(Globalization.DateTimeFormatInfo.CurrentInfo.FirstDayOfWeek = DayOfWeek.Monday, FirstDayOfWeek.Monday, FirstDayOfWeek.Sunday)
        ' WeekdayName numbers the days from the chosen first day. With Monday first, box 1 reads
        ' Monday and box 7 Sunday; otherwise box 1 reads Sunday.
        Me.CheckBoxDay1.Text = WeekdayName(1, False, firstDay)
        Me.CheckBoxDay2.Text = WeekdayName(2, False, firstDay)
        Me.CheckBoxDay3.Text = WeekdayName(3, False, firstDay)
        Me.CheckBoxDay4.Text = WeekdayName(4, False, firstDay)
        Me.CheckBoxDay5.Text = WeekdayName(5, False, firstDay)
        Me.CheckBoxDay6.Text = WeekdayName(6, False, firstDay)
        Me.CheckBoxDay7.Text = WeekdayName(7, False, firstDay)

        ' Every day starts checked, so a new assignment passes the weekday check in the OK
        ' handler.
        Me.CheckBoxDay1.Checked = True
        Me.CheckBoxDay2.Checked = True
        Me.CheckBoxDay3.Checked = True
        Me.CheckBoxDay4.Checked = True
        Me.CheckBoxDay5.Checked = True
        Me.CheckBoxDay6.Checked = True
        Me.CheckBoxDay7.Checked = True
        SetControls()
    End Sub

    ''' <summary>
    ''' Places the cursor at the start of the masked text so typing begins with the hours.
    ''' </summary>
    Private Sub MaskedTextBoxTimeFrom_GotFocus(sender As Object, e As EventArgs) Handles MaskedTextBoxTimeFrom.GotFocus
        Me.MaskedTextBoxTimeFrom.SelectionStart = 0
    End Sub

    ''' <summary>
    ''' Only warns about a start time that does not convert. The event is not cancelled, so focus
    ''' still moves on and the OK handler checks the time again.
    ''' </summary>
    Private Sub MaskedTextBoxTimeFrom_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles MaskedTextBoxTimeFrom.Validating
        Try
            Dim timeLocal As Date
            timeLocal = CType(Me.MaskedTextBoxTimeFrom.Text, Date)
        Catch ex As Exception
            MsgBox("Start time is invalid.", MsgBoxStyle.Exclamation, ccProgramName)
        End Try
    End Sub

    Private Sub MaskedTextBoxTimeTo_GotFocus(sender As Object, e As EventArgs) Handles MaskedTextBoxTimeTo.GotFocus
        Me.MaskedTextBoxTimeTo.SelectionStart = 0
    End Sub

    ''' <summary>
    ''' Only warns about an end time that does not convert, in the same way as the start-time check,
    ''' and lets focus leave.
    ''' </summary>
    Private Sub MaskedTextBoxTimeTo_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles MaskedTextBoxTimeTo.Validating
        Try
            Dim timeLocal As Date
            timeLocal = CType(Me.MaskedTextBoxTimeTo.Text, Date)
        Catch ex As Exception
            MsgBox("End time is invalid.", MsgBoxStyle.Exclamation, ccProgramName)
        End Try
    End Sub

    ''' <summary>
    ''' Each size-mode click refreshes the enabled state of the position boxes through SetControls.
    ''' </summary>
    Private Sub RadioButtonFullScreen_Click(sender As Object, e As EventArgs) Handles RadioButtonFullScreen.Click
        Me.SetControls()
    End Sub

    Private Sub RadioButtonManualSize_Click(sender As Object, e As EventArgs) Handles RadioButtonManualSize.Click
        Me.SetControls()
    End Sub
End Class
