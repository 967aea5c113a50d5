' Dialog for editing an MMS stream assignment for one player or group. Callers first set Player,
' Group or Players to fill the target list, then may set Assignment to load an existing record
' into the controls. btnOK_Click checks the inputs and sets DialogResult to OK only when every
' check passes. Reading Assignment then copies the controls back into the same Server.Assignment
' object, or into a new one. The _PorG flag, set by whichever target setter ran last, decides
' whether the chosen name is stored as player or group; editing the channel restarts the embedded
' preview, and closing the form stops it.
Option Explicit On

Public Class MMSAssignment
    ''' <summary>
    ''' Target mode: "P" stores the selected combo name as Player and "G" stores it as Group. It
    ''' starts as "P", so a dialog filled only through Players works in player mode.
    ''' </summary>
    Private _PorG As String = "P"

    Public Property Group() As Server.Group
        Get
            Return _group
        End Get
        Set(ByVal Value As Server.Group)
            ' Switches to group mode, so the Assignment getter writes the selected name into Group
            ' and clears Player.
            _PorG = "G"
            lblPorG.Text = "Group:"

            _group = Value

            ' After this single name is selected the combo is disabled, so the user cannot change
            ' the target; the getter reads it back through SelectedItem.
            ComboBoxPlayer.Items.Add(Value.Name)
            ComboBoxPlayer.SelectedIndex = 0
            ComboBoxPlayer.Enabled = False
        End Set
    End Property

    Public Property Player() As Server.Player
        Get
            Return _player
        End Get
        Set(ByVal Value As Server.Player)
            ' Player mode: the getter stores the selected name in Player and leaves Group empty.
            _PorG = "P"
            lblPorG.Text = "Player:"

            _player = Value

            ComboBoxPlayer.Items.Add(Value.Name)
            ComboBoxPlayer.SelectedIndex = 0
            ComboBoxPlayer.Enabled = False
        End Set
    End Property

    Public Property Players() As Collection
        Get
            Return _players
        End Get
        Set(ByVal Value As Collection)
            _players = Value
            ' A null or empty collection adds and selects nothing, so OK reports that no player is
            ' selected unless another setter has already added a name.
            If Not Value Is Nothing Then
                For Each p As Server.Player In Value
                    ComboBoxPlayer.Items.Add(p.Name)
                Next
                If ComboBoxPlayer.Items.Count > 0 Then
                    ComboBoxPlayer.SelectedIndex = 0
                End If
            End If
        End Set
    End Property

    Public Property Assignment() As Server.Assignment
        Get
            ' Reuses the object passed to the setter, so reading this property writes the edits
            ' into that same instance; a new object is created only when none was set.
            If _assignment Is Nothing Then _assignment = New Server.Assignment
            With _assignment

                ' Exactly one of Group and Player is filled, and the other gets an empty string.
                If _PorG = "P" Then
                    .Group = ""
                    .Player = ComboBoxPlayer.SelectedItem
                Else
                    .Group = ComboBoxPlayer.SelectedItem
                    .Player = ""
                End If

                ' The list runs from Lowest to Highest, and the editor adds 75: Lowest gives 104
                ' (179, its "Lowest" lane) and Highest 100 (175).
                .Priority = 104 - ComboBoxPriority.SelectedIndex
                .Type = Server.Type.MMS
                .MMSChannel = TextBoxMMSChannel.Text
                ' With neither radio button checked, MMSMode and the position values keep what the
                ' object already held. Position and size are copied only in manual mode (2).
                If RadioButtonFullScreen.Checked Then
                    .MMSMode = 1
                ElseIf RadioButtonManualSize.Checked Then
                    .MMSMode = 2
                    .MMSLeft = NumericUpDownLeft.Value
                    .MMSTop = NumericUpDownTop.Value
                    .MMSWidth = NumericUpDownWidth.Value
                    .MMSHeight = NumericUpDownHeight.Value
                End If
                .DateFrom = DateTimePickerDateFrom.Value
                .DateTo = DateTimePickerDateTo.Value

                ' All day is stored as 00:00 to 00:00, and the setter reads that same pair back as
                ' All day ticked.
                If CheckBoxAllDay.Checked Then
                    .TimeFrom = New TimeSpan(0, 0, 0)
                    .TimeTo = New TimeSpan(0, 0, 0)
                Else
                    ' Implicit String-to-Date conversion; text that is not a valid time throws
                    ' InvalidCastException out of this getter.
                    Dim DTTimeFrom As Date = MaskedTextBoxTimeFrom.Text
                    .TimeFrom = New TimeSpan(DTTimeFrom.Hour, DTTimeFrom.Minute, 0)
                    Dim DTTimeTo As Date = MaskedTextBoxTimeTo.Text
                    .TimeTo = New TimeSpan(DTTimeTo.Hour, DTTimeTo.Minute, DTTimeTo.Second)
                End If

                ' Must mirror the setter's mapping. The checkbox labels are set in New the same
                ' way: CheckBoxDay1 is Monday when the system's week starts on Monday; otherwise
                ' the boxes are labelled and read Sunday first.
                If Globalization.DateTimeFormatInfo.CurrentInfo.FirstDayOfWeek = DayOfWeek.Monday Then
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
            ' Keeps the reference, so a later read of Assignment updates this same object. Nothing
            ' is stored as well, but the controls are left unchanged.
            _assignment = Value
            If Not Value Is Nothing Then
                ' The combo index counts up from 179 (Lowest) to 175 (Highest), the order of the
                ' five items added in New; 177 selects index 2, Normal. A value outside 175 to 179
                ' makes SelectedIndex throw ArgumentOutOfRangeException.
                ComboBoxPriority.SelectedIndex = Server.PlaylistPriority.MMSLowestPriority - Value.Priority

                ' If the text differs, TextChanged already starts the preview; the explicit call
                ' also covers text that did not change.
                TextBoxMMSChannel.Text = Value.MMSChannel
                GetPreview()

                DateTimePickerDateFrom.Value = Value.DateFrom
                DateTimePickerDateTo.Value = Value.DateTo
                ' MMSMode values other than 1 or 2 leave the radio buttons in their designer
                ' state.
                If Value.MMSMode = 1 Then
                    RadioButtonFullScreen.Checked = True
                ElseIf Value.MMSMode = 2 Then
                    RadioButtonManualSize.Checked = True
                    NumericUpDownLeft.Value = Value.MMSLeft
                    NumericUpDownTop.Value = Value.MMSTop
                    NumericUpDownWidth.Value = Value.MMSWidth
                    NumericUpDownHeight.Value = Value.MMSHeight
                End If

                ' Only hours and minutes are compared, so 00:00:30 to 00:00:00 also counts as All
                ' day. For example, 08:00 to 18:00 unticks the box and fills both masked boxes
                ' from TimeSpan.ToString, giving "08:00:00".
                If Value.TimeFrom.Hours = 0 And Value.TimeFrom.Minutes = 0 And Value.TimeTo.Hours = 0 And Value.TimeTo.Minutes = 0 Then
                    CheckBoxAllDay.Checked = True
                Else
                    CheckBoxAllDay.Checked = False
                    MaskedTextBoxTimeFrom.Text = Value.TimeFrom.ToString
                    MaskedTextBoxTimeTo.Text = Value.TimeTo.ToString
                End If

                If Globalization.DateTimeFormatInfo.CurrentInfo.FirstDayOfWeek = DayOfWeek.Monday Then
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

                ' Reapplies the enabled states, because setting Checked in code does not raise the
                ' radio buttons' Click handlers.
                SetControls()
            End If
        End Set
    End Property

    Private Sub MMSAssignment_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Stops the stream so the preview does not keep playing once the dialog closes.
        StopPreview()
    End Sub

    Private Sub Assignment_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Errors are ignored, so a missing or unreadable icon leaves the form's default icon in
        ' place.
        On Error Resume Next
        On Error Resume Next
        Dim strProgram As String = Reflection.Assembly.GetExecutingAssembly.Location
        ' Looks for icon.ico in the folder that holds the running assembly.
        strProgram = System.IO.Path.GetDirectoryName(strProgram) & "\icon.ico"
        If System.IO.File.Exists(strProgram) Then
            Icon = New System.Drawing.Icon(strProgram)
        End If
    End Sub

    ''' <summary>
    ''' Enables the time boxes and size fields only when they apply. If neither radio button is
    ''' checked, the size fields keep their current state.
    ''' </summary>
    Private Sub SetControls()
        MaskedTextBoxTimeFrom.Enabled = Not CheckBoxAllDay.Checked
        MaskedTextBoxTimeTo.Enabled = Not CheckBoxAllDay.Checked

        If RadioButtonFullScreen.Checked Then
            NumericUpDownLeft.Enabled = False
            NumericUpDownTop.Enabled = False
            NumericUpDownWidth.Enabled = False
            NumericUpDownHeight.Enabled = False
        ElseIf RadioButtonManualSize.Checked Then
            NumericUpDownLeft.Enabled = True
            NumericUpDownTop.Enabled = True
            NumericUpDownWidth.Enabled = True
            NumericUpDownHeight.Enabled = True
        End If
    End Sub

    Private Sub CheckBoxAllDay_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxAllDay.CheckedChanged
        SetControls()

        ' Moves focus to the start time only when the box has just been unticked, so the user can
        ' type a time at once.
        If Not CheckBoxAllDay.Checked Then
            If MaskedTextBoxTimeFrom.Enabled Then MaskedTextBoxTimeFrom.Focus()
        End If
    End Sub

    ''' <summary>
    ''' The dialog closes with OK only once every check has passed; None on a failed check keeps it open.
    ''' Checks stop at the first failure.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            If ComboBoxPlayer.SelectedIndex = -1 Then
                MsgBox("No player selected.", MsgBoxStyle.Exclamation, ccProgramName)
                DialogResult = System.Windows.Forms.DialogResult.None
                Exit Sub
            End If

            If TextBoxMMSChannel.Text.Length = 0 Then
                MsgBox("No MMS channel specified.", MsgBoxStyle.Exclamation, ccProgramName)
                DialogResult = System.Windows.Forms.DialogResult.None
                Exit Sub
            End If

            If ComboBoxPriority.SelectedIndex = -1 Then
                MsgBox("No priority selected.", MsgBoxStyle.Exclamation, ccProgramName)
                DialogResult = System.Windows.Forms.DialogResult.None
                Exit Sub
            End If

            ' Position and size are checked only in manual mode; the values are ignored for full
            ' screen.
            If RadioButtonManualSize.Checked Then
                If NumericUpDownLeft.Value < 0 Then
                    MsgBox("Left position must be greater or equal to 0.", MsgBoxStyle.Exclamation, ccProgramName)
                    DialogResult = System.Windows.Forms.DialogResult.None
                    Exit Sub
                End If
                If NumericUpDownTop.Value < 0 Then
                    MsgBox("Top position must be greater or equal to 0.", MsgBoxStyle.Exclamation, ccProgramName)
                    DialogResult = System.Windows.Forms.DialogResult.None
                    Exit Sub
                End If
                If NumericUpDownWidth.Value < 0 Then
                    MsgBox("Width position must be greater or equal to 0.", MsgBoxStyle.Exclamation, ccProgramName)
                    DialogResult = System.Windows.Forms.DialogResult.None
                    Exit Sub
                End If
                If NumericUpDownHeight.Value < 0 Then
                    MsgBox("Height position must be greater or equal to 0.", MsgBoxStyle.Exclamation, ccProgramName)
                    DialogResult = System.Windows.Forms.DialogResult.None
                    Exit Sub
                End If
            End If

            ' Equal dates pass. Only an end date earlier than the start is rejected, for example
            ' an end one day before the start.
            If System.DateTime.Compare(DateTimePickerDateTo.Value, DateTimePickerDateFrom.Value) < 0 Then
                MsgBox("Date from must be before Date to.", MsgBoxStyle.Exclamation, ccProgramName)
                DialogResult = System.Windows.Forms.DialogResult.None
                Exit Sub
            End If

            ' Check time settings
            Dim DTTimeFrom As Date = MaskedTextBoxTimeFrom.Text
            ' The time boxes are checked even when All day is ticked, so they must still hold
            ' valid text. A conversion failure above lands in the Catch below, which warns and keeps
            ' the dialog open.
            Dim TSTimeFrom As New TimeSpan(DTTimeFrom.Hour, DTTimeFrom.Minute, DTTimeFrom.Second)
            Dim DTTimeTo As Date = MaskedTextBoxTimeTo.Text
            Dim TSTimeTo As New TimeSpan(DTTimeTo.Hour, DTTimeTo.Minute, DTTimeTo.Second)

            ' Example: 18:00 to 08:00 gives TSTimeTo < TSTimeFrom and is rejected. 08:00 to 18:00
            ' passes, and so do equal times such as 00:00 to 00:00.
            If TSTimeTo < TSTimeFrom And Not (TSTimeFrom = New TimeSpan(0, 0, 0) And TSTimeFrom = TSTimeTo) Then
                MsgBox("Start time must be before End time.", MsgBoxStyle.Exclamation, ccProgramName)
                DialogResult = System.Windows.Forms.DialogResult.None
                Exit Sub
            End If


            ' Check if at least one day of the week is selected
            If Not CheckBoxDay1.Checked And Not CheckBoxDay2.Checked And Not CheckBoxDay3.Checked And Not CheckBoxDay4.Checked And Not CheckBoxDay5.Checked And Not CheckBoxDay6.Checked And Not CheckBoxDay7.Checked Then
                MsgBox("There are no days of the week selected. Choose at least one.", MsgBoxStyle.Exclamation, ccProgramName)
                DialogResult = System.Windows.Forms.DialogResult.None
                Exit Sub
            End If
            DialogResult = System.Windows.Forms.DialogResult.OK
        Catch ex As Exception
            ' Any conversion or control error is shown to the user, and the dialog stays open.
            If Not ex Is Nothing Then
                MsgBox("Error occured: " & ex.Message, MsgBoxStyle.Exclamation, ccProgramName)
                DialogResult = System.Windows.Forms.DialogResult.None
            End If
        End Try
    End Sub

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        DateTimePickerDateFrom.Value = Now.Date
        ' The end date defaults to today and is then widened by the configured default allocation
        ' period. A value matching no case keeps today.
        DateTimePickerDateTo.Value = Now.Date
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
                ' The open-ended period uses a fixed far-future end date.
                DateTimePickerDateTo.Value = New Date(2100, 12, 31)
        End Select

        ' These are the default working hours; both the getter and OK parse this text as a time.
        MaskedTextBoxTimeFrom.Text = "08:00"
        MaskedTextBoxTimeTo.Text = "18:00"

        ' Items are added from Lowest to Highest, so index 0 is Lowest and index 4 is Highest; the
        ' Assignment property converts priorities through these indexes.
        ComboBoxPriority.Items.Add(Server.PlaylistPriority.Lowest)
        ComboBoxPriority.Items.Add(Server.PlaylistPriority.Low)
        ComboBoxPriority.Items.Add(Server.PlaylistPriority.Normal)
        ComboBoxPriority.Items.Add(Server.PlaylistPriority.High)
        ComboBoxPriority.Items.Add(Server.PlaylistPriority.Highest)
        ' Selecting by item makes Normal, at index 2, the default for a new assignment.
        ComboBoxPriority.SelectedItem = Server.PlaylistPriority.Normal

        ' Day1 is Monday when the system's week starts on Monday, else Sunday, as the Assignment
        ' property maps the boxes.
        Dim firstDay As FirstDayOfWeek = If(Globalization.DateTimeFormatInfo.CurrentInfo.FirstDayOfWeek = DayOfWeek.Monday, FirstDayOfWeek.Monday, FirstDayOfWeek.Sunday)
        ' WeekdayName counts from firstDay. With a Monday start, 1 is Monday and 7 is Sunday; with
        ' a Sunday start, 1 is Sunday.
        CheckBoxDay1.Text = WeekdayName(1, False, firstDay)
        CheckBoxDay2.Text = WeekdayName(2, False, firstDay)
        CheckBoxDay3.Text = WeekdayName(3, False, firstDay)
        CheckBoxDay4.Text = WeekdayName(4, False, firstDay)
        CheckBoxDay5.Text = WeekdayName(5, False, firstDay)
        CheckBoxDay6.Text = WeekdayName(6, False, firstDay)
        CheckBoxDay7.Text = WeekdayName(7, False, firstDay)

        ' Every day starts ticked, so a new assignment runs all week.
        CheckBoxDay1.Checked = True
        CheckBoxDay2.Checked = True
        CheckBoxDay3.Checked = True
        CheckBoxDay4.Checked = True
        CheckBoxDay5.Checked = True
        CheckBoxDay6.Checked = True
        CheckBoxDay7.Checked = True

        ' Sets the initial enabled state of the time and size controls.
        SetControls()
    End Sub

    Private Sub MaskedTextBoxTimeFrom_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles MaskedTextBoxTimeFrom.GotFocus
        ' Puts the caret at the start so typing fills the mask from its first position.
        MaskedTextBoxTimeFrom.SelectionStart = 0
    End Sub

    Private Sub MaskedTextBoxTimeFrom_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MaskedTextBoxTimeFrom.Validating
        Try
            ' Only warns. e.Cancel is not set, so focus can still leave the box, and btnOK_Click
            ' rejects the bad text later.
            Dim dt As Date = MaskedTextBoxTimeFrom.Text
        Catch ex As Exception
            MsgBox("Start time is invalid.", MsgBoxStyle.Exclamation, ccProgramName)
        End Try
    End Sub


    Private Sub MaskedTextBoxTimeTo_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles MaskedTextBoxTimeTo.GotFocus
        MaskedTextBoxTimeTo.SelectionStart = 0
    End Sub

    Private Sub MaskedTextBoxTimeTo_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MaskedTextBoxTimeTo.Validating
        Try
            ' Same warning-only check as for the start time.
            Dim dt As Date = MaskedTextBoxTimeTo.Text
        Catch ex As Exception
            MsgBox("End time is invalid.", MsgBoxStyle.Exclamation, ccProgramName)
        End Try

    End Sub

    ''' <summary>
    ''' These are Click handlers rather than CheckedChanged, so code that sets Checked must call
    ''' SetControls itself, as the Assignment setter does.
    ''' </summary>
    Private Sub RadioButtonFullScreen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonFullScreen.Click
        SetControls()
    End Sub

    Private Sub RadioButtonManualSize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonManualSize.Click
        SetControls()
    End Sub

    Private Sub TextBoxMMSChannel_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxMMSChannel.TextChanged
        ' Runs on every text change, so each keystroke points the player at the new URL and
        ' restarts playback.
        GetPreview()
    End Sub

    Private Sub GetPreview()
        ' Errors from the media player control are ignored, so a bad or unreachable channel does
        ' not interrupt typing.
        On Error Resume Next
        ' Blank or whitespace-only text stops playback instead of loading an empty URL.
        Dim Channel As String = Trim(TextBoxMMSChannel.Text)
        If Channel.Length = 0 Then
            wmMMS.Ctlcontrols.stop()
        Else
            wmMMS.URL = Channel
            wmMMS.Ctlcontrols.play()
        End If
    End Sub

    Private Sub StopPreview()
        ' Errors raised while stopping are ignored.
        On Error Resume Next
        wmMMS.Ctlcontrols.stop()
    End Sub

    ''' <summary>
    ''' _group, _player and _players only keep what the setters received. The combo box, not these
    ''' fields, supplies the name written into the assignment.
    ''' </summary>
    Private _group As Server.Group
    Private _player As Server.Player
    Private _players As Collection
    ''' <summary>
    ''' Set by the Assignment setter and filled in place by its getter.
    ''' </summary>
    Private _assignment As Server.Assignment
    Private _playlists As Collection
End Class
