' Dialog that edits one ticker assignment for a single player, a single group or a player chosen
' from a list. The caller fills the combo boxes through Player, Group, Players and Tickers, may
' load an existing assignment through the Assignment setter, and after OK reads the result back
' through the Assignment getter. The constructor fills defaults first: dates from the configured
' allocation period, 08:00 to 18:00, and every weekday ticked. A loaded assignment then overrides
' these defaults. btnOK_Click keeps the dialog open until the player, date, time and weekday
' checks pass, and the private _PorG flag, set by the Player and Group setters, decides whether
' the chosen name is stored as player or group.
Imports System.Globalization
Imports ValneRio.Utilities.Utils
Imports ValneRio.IPoint.Server

Public Class TickerAssignment

#Region "Constructor & destructor"
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        DateTimePickerDateFrom.Value = Now.Date
        DateTimePickerDateTo.Value = Now.Date
        ' DateTo is derived from the configured default allocation period. For OneWeek it lands
        ' seven days after today, and for OneMonth on the same day next month. Any value not
        ' listed leaves it equal to today, as set above.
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
                DateTimePickerDateTo.Value = New Date(2100, 12, 31)
        End Select

        ' Default working-hours window; the time boxes only matter when All day is unchecked.
        MaskedTextBoxTimeFrom.Text = "08:00"
        MaskedTextBoxTimeTo.Text = "18:00"

        ' Monday first when the system's week starts on Monday, else Sunday first, as the
        ' Assignment property maps the boxes.
        Dim firstDay As FirstDayOfWeek = If(DateTimeFormatInfo.CurrentInfo.FirstDayOfWeek = DayOfWeek.Monday, FirstDayOfWeek.Monday, FirstDayOfWeek.Sunday)
        CheckBoxDay1.Text = WeekdayName(1, , firstDay)
        CheckBoxDay2.Text = WeekdayName(2, , firstDay)
        CheckBoxDay3.Text = WeekdayName(3, , firstDay)
        CheckBoxDay4.Text = WeekdayName(4, , firstDay)
        CheckBoxDay5.Text = WeekdayName(5, , firstDay)
        CheckBoxDay6.Text = WeekdayName(6, , firstDay)
        CheckBoxDay7.Text = WeekdayName(7, , firstDay)

        ' Every weekday starts ticked, so a new assignment runs daily unless the user narrows it.
        CheckBoxDay1.Checked = True
        CheckBoxDay2.Checked = True
        CheckBoxDay3.Checked = True
        CheckBoxDay4.Checked = True
        CheckBoxDay5.Checked = True
        CheckBoxDay6.Checked = True
        CheckBoxDay7.Checked = True

        ' Matches the time boxes' enabled state to the initial state of All day.
        SetControls()
    End Sub

#End Region

#Region "Properties and private variables"
    ''' <summary>
    ''' Holds "P" or "G" and chooses whether the Assignment getter stores the selected name as
    ''' Player or as Group. It defaults to player, so setting only Players gives a player
    ''' assignment.
    ''' </summary>
    Private _PorG As String = "P"
    Public Property Group() As Server.Group
        Get
            Return _group
        End Get
        Set(ByVal Value As Server.Group)
            ' Binds the dialog to this group: its name is added, selected and the combo is locked
            ' so the user cannot pick another entry.
            _PorG = "G"
            lblPorG.Text = "Group:"
            _group = Value
            ComboBoxPlayer.Items.Add(Value.Name)
            ComboBoxPlayer.SelectedIndex = 0
            ComboBoxPlayer.Enabled = False
        End Set
    End Property
    Private _group As Server.Group

    Public Property Player() As Server.Player
        Get
            Return _player
        End Get
        Set(ByVal Value As Server.Player)
            ' Same as the Group setter, but marks the selected name to be stored as a player.
            _PorG = "P"
            lblPorG.Text = "Player:"
            _player = Value
            ComboBoxPlayer.Items.Add(Value.Name)
            ComboBoxPlayer.SelectedIndex = 0
            ComboBoxPlayer.Enabled = False
        End Set
    End Property
    Private _player As Server.Player

    Public Property Players() As Collection
        Get
            Return _players
        End Get
        Set(ByVal Value As Collection)
            ' Only the names go into the combo, so the Assignment getter copies the selected name,
            ' not the player object. A Nothing collection leaves the combo as it was.
            _players = Value
            If Not Value Is Nothing Then
                Dim oPlayer As Server.Player
                For Each oPlayer In Value
                    ComboBoxPlayer.Items.Add(oPlayer.Name)
                Next
                If ComboBoxPlayer.Items.Count > 0 Then
                    ComboBoxPlayer.SelectedIndex = 0
                End If
            End If
        End Set
    End Property
    Private _players As Collection

    Public Property Tickers() As Collection
        Get
            Return _tickers
        End Get
        Set(ByVal Value As Collection)
            ' Ticker names fill the combo in collection order and the first is preselected. Set
            ' this before the Assignment setter, which selects its ticker by matching the name
            ' against these items.
            _tickers = Value
            If Not Value Is Nothing Then
                Dim oTicker As Server.Ticker
                For Each oTicker In Value
                    ComboboxTicker.Items.Add(oTicker.Name)
                Next
                If ComboboxTicker.Items.Count > 0 Then
                    ComboboxTicker.SelectedIndex = 0
                End If
            End If
        End Set
    End Property
    Private _tickers As Collection

    Public Property Assignment() As Server.Assignment
        Get
            ' A new object is built on first read only. After the setter has run, the instance
            ' passed in is the one overwritten with the dialog's values.
            If _assignment Is Nothing Then _assignment = New Server.Assignment
            With _assignment
                If _PorG = "P" Then
                    .Group = ""
                    .Player = CStr(ComboBoxPlayer.SelectedItem)
                Else
                    .Group = CStr(ComboBoxPlayer.SelectedItem)
                    .Player = ""
                End If
                ' Priority and type are fixed, so this dialog only produces ticker assignments.
                .Priority = PlaylistPriority.Tickers
                .Type = Type.Ticker
                .Ticker = CStr(ComboboxTicker.SelectedItem)

                .DateFrom = DateTimePickerDateFrom.Value
                .DateTo = DateTimePickerDateTo.Value

                ' Time
                If CheckBoxAllDay.Checked Then
                    ' All day is encoded as 00:00 to 00:00, the same pair the setter and
                    ' btnOK_Click treat as all day.
                    .TimeFrom = New TimeSpan(0, 0, 0)
                    .TimeTo = New TimeSpan(0, 0, 0)
                Else
                    ' The start keeps only hour and minute, while the end also keeps any seconds
                    ' in the parsed text.
                    Dim tempTime As DateTime = CDate(MaskedTextBoxTimeFrom.Text)
                    .TimeFrom = New TimeSpan(tempTime.Hour, tempTime.Minute, 0)
                    tempTime = CDate(MaskedTextBoxTimeTo.Text)
                    .TimeTo = New TimeSpan(tempTime.Hour, tempTime.Minute, tempTime.Second)
                End If

                ' When the system's week starts on Monday, Day1 to Day7 are labelled and map to
                ' Monday to Sunday. Otherwise Day1 is Sunday and Day2 to Day7 are Monday to
                ' Saturday. New labels them and the setter below maps them the same way.
                If DateTimeFormatInfo.CurrentInfo.FirstDayOfWeek = DayOfWeek.Monday Then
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
        Set(ByVal Value As Server.Assignment)
            _assignment = Value
            If Not Value Is Nothing Then
                ComboboxTicker.SelectedItem = Value.Ticker
                DateTimePickerDateFrom.Value = Value.DateFrom
                DateTimePickerDateTo.Value = Value.DateTo

                ' Time
                If Value.TimeFrom.Hours = 0 And Value.TimeFrom.Minutes = 0 And _
                        Value.TimeTo.Hours = 0 And Value.TimeTo.Minutes = 0 Then
                    ' A 00:00 to 00:00 pair is read back as all day, matching the getter's
                    ' encoding. For example, 08:00 to 18:00 fills the two boxes, while 00:00 to
                    ' 00:00 only ticks All day and leaves the boxes at their defaults.
                    CheckBoxAllDay.Checked = True
                Else
                    CheckBoxAllDay.Checked = False
                    MaskedTextBoxTimeFrom.Text = Value.TimeFrom.ToString
                    MaskedTextBoxTimeTo.Text = Value.TimeTo.ToString
                End If

                If DateTimeFormatInfo.CurrentInfo.FirstDayOfWeek = DayOfWeek.Monday Then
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
                ' Called directly because CheckedChanged does not fire when All day keeps the
                ' value it already had.
                SetControls()
            End If
        End Set
    End Property
    Private _assignment As Server.Assignment

#End Region

    Private Sub Assignment_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Errors such as an unreadable icon file are skipped, so the form still loads with its
        ' default icon.
        On Error Resume Next
        On Error Resume Next

        ' The icon is looked up as icon.ico beside the running assembly and is loaded only if that
        ' file exists.
        Dim sIconPath As String = Reflection.Assembly.GetExecutingAssembly.Location
        sIconPath = System.IO.Path.GetDirectoryName(sIconPath) + "\icon.ico"

        If System.IO.File.Exists(sIconPath) Then
            Me.Icon = New Drawing.Icon(sIconPath)
        End If
    End Sub

    ''' <summary>
    ''' Time boxes are editable only while All day is unchecked. This runs from the constructor, the
    ''' Assignment setter and the All day handler.
    ''' </summary>
    Private Sub SetControls()
        MaskedTextBoxTimeFrom.Enabled = Not CheckBoxAllDay.Checked
        MaskedTextBoxTimeTo.Enabled = Not CheckBoxAllDay.Checked
    End Sub

    Private Sub CheckBoxAllDay_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxAllDay.CheckedChanged
        SetControls()
        If Not CheckBoxAllDay.Checked Then
            ' After unticking All day, focus moves to the start time so the user can type the
            ' window at once.
            If MaskedTextBoxTimeFrom.Enabled Then
                MaskedTextBoxTimeFrom.Focus()
            End If
        End If
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            ' SelectedIndex stays -1 when no Player, Group or Players entry was added to the
            ' combo.
            If ComboBoxPlayer.SelectedIndex = -1 Then
                MsgBox("No player selected.", MsgBoxStyle.Exclamation, ccProgramName)
                ' The dialog closes with OK only once every check has passed; None keeps it open
                ' after a failed check.
                Me.DialogResult = DialogResult.None
                Return
            End If

            ' Only a To date earlier than From is rejected, so equal dates give a one-day range.
            If DateTimePickerDateTo.Value < DateTimePickerDateFrom.Value Then
                MsgBox("Date from must be before Date to.", MsgBoxStyle.Exclamation, ccProgramName)
                Me.DialogResult = DialogResult.None
                Return
            End If

            ' Times are parsed even when All day is checked, so the boxes must still hold valid
            ' text. A parse failure lands in the Catch, which warns and keeps the dialog open.
            Dim tempDate As Date = CDate(MaskedTextBoxTimeFrom.Text)
            Dim timTimeFrom As New TimeSpan(tempDate.Hour, tempDate.Minute, tempDate.Second)
            tempDate = CDate(MaskedTextBoxTimeTo.Text)
            Dim timTimeTo As New TimeSpan(tempDate.Hour, tempDate.Minute, tempDate.Second)

            ' An end before the start is rejected unless both are 00:00, the all-day pair. For
            ' example, 18:00 to 08:00 fails, 22:00 to 00:00 fails because the start is not zero,
            ' and 10:00 to 10:00 passes because the end is not less than the start.
            If timTimeTo < timTimeFrom And Not (timTimeFrom = New TimeSpan(0, 0, 0) And _
                    timTimeFrom = timTimeTo) Then
                MsgBox("Start time must be before End time.", MsgBoxStyle.Exclamation, ccProgramName)
                Me.DialogResult = DialogResult.None
                Return
            End If

            ' At least one box must be ticked, whichever weekday each box stands for under the
            ' current week start.
            If Not CheckBoxDay1.Checked And Not CheckBoxDay2.Checked And _
                    Not CheckBoxDay3.Checked And Not CheckBoxDay4.Checked And _
                    Not CheckBoxDay5.Checked And Not CheckBoxDay6.Checked And Not CheckBoxDay7.Checked Then
                MsgBox("There are no days of the week selected. Choose at least one.", _
                    MsgBoxStyle.Exclamation, ccProgramName)
                Me.DialogResult = DialogResult.None
                Return
            End If
            ' Reached only when every check above passed; the caller then reads the Assignment
            ' property.
            Me.DialogResult = DialogResult.OK
        Catch ex As Exception
            If Not ex Is Nothing Then
                MsgBox("Error occured: " + ex.Message, MsgBoxStyle.Exclamation, ccProgramName)
                Me.DialogResult = DialogResult.None
            End If
        End Try
    End Sub

    Private Sub MaskedTextBoxTimeFrom_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles MaskedTextBoxTimeFrom.GotFocus
        ' Puts the caret at the first mask position, so typing starts with the hour.
        MaskedTextBoxTimeFrom.SelectionStart = 0
    End Sub

    Private Sub MaskedTextBoxTimeFrom_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MaskedTextBoxTimeFrom.Validating
        Try
            ' The parse only tests the text. A failure shows a warning, and btnOK_Click parses the
            ' same text again before accepting.
            Dim tempTime As DateTime = CDate(MaskedTextBoxTimeFrom.Text)
        Catch ex As Exception
            If Not ex Is Nothing Then
                MsgBox("Start time is invalid.", MsgBoxStyle.Exclamation, ccProgramName)
            End If
        End Try
    End Sub

    Private Sub MaskedTextBoxTimeTo_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles MaskedTextBoxTimeTo.GotFocus
        MaskedTextBoxTimeTo.SelectionStart = 0
    End Sub

    Private Sub MaskedTextBoxTimeTo_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MaskedTextBoxTimeTo.Validating
        Try
            ' The end time gets the same test-only parse as the start, with its own warning text.
            Dim tempTime As DateTime = CDate(MaskedTextBoxTimeTo.Text)
        Catch ex As Exception
            If Not ex Is Nothing Then
                MsgBox("End time is invalid.", MsgBoxStyle.Exclamation, ccProgramName)
            End If
        End Try
    End Sub

    Private Sub RadioButtonFullScreen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        SetControls()
    End Sub

    Private Sub RadioButtonManualSize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        SetControls()
    End Sub
End Class
