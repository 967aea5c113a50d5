' Wraps one Player's settings in an object that a property grid can edit. The constructor copies
' each setting from the Player into private fields. Most property setters store the new value and
' then raise Changed. The folder-synchronization time is held as an hour string taken from two
' shared 24-entry tables, and TimeStringToNumeric turns it back into seconds. Assignments are
' edited in a modal dialog that sets AssignmentsChanged, and the Assignments setter raises Changed
' only when that flag is set. The playlist and ticker collections are shared by every instance and
' handed to that dialog.
Imports ValneRio.IPoint.Server


Public Class PlayerProperties

	''' <summary>
	''' Carries no arguments, so a listener must read the properties again to learn what changed.
	''' The Playlists and Tickers setters never raise it. The Assignments setter raises it only
	''' while AssignmentsChanged is True.
	''' </summary>
	Public Event Changed()

	''' <summary>
	''' Besides copying the player's settings, this rebuilds the shared hour tables and clears this
	''' instance's assignment flag.
	''' </summary>
	Public Sub New(ByVal value As Player)
		MyBase.New()

		' Create numeric times
		Dim d As Date = Today
		Dim i As Integer
		' ReDim with an upper bound of 23 gives 24 slots, indexes 0 to 23. The lookups below
		' hard-code the same 0 To 23 range.
		ReDim PlayerProperties._Times(23)
		ReDim PlayerProperties._TimesNumeric(23)
		For i = 0 To 23
			' A TimeSpan's ToString gives "hh:mm:ss". These exact strings are what the Time
			' drop-down offers and what TimeStringToNumeric compares against, character for
			' character.
			PlayerProperties._Times(i) = d.TimeOfDay.ToString
			' Seconds since midnight, stored as Double. A SynchronizeAt value must equal one of
			' these exactly for TimeNumericToString to find its string; for example 7200 matches,
			' but 7260 matches nothing.
			PlayerProperties._TimesNumeric(i) = d.Hour * 60 * 60
			' Adding one hour per pass keeps d.Hour equal to i, from 0 through 23.
			d = d.AddHours(1)
		Next

		' Copy values
		Me._player = value
		Me._name = value.Name
		Me._description = value.Description
		Me._ProgramType = value.ProgramType
		Me._HideRecycleBin = value.HideRecycleBin

		Me._AutoLogon = value.AutoLogon
		Me._AutoLogonUsername = value.AutoLogonUsername
		Me._AutoLogonPassword = value.AutoLogonPassword

		Me._MonitorEnergySaveMode = value.MonitorEnergySaveMode
		Me._MonitorScreenCapture = value.MonitorScreenCapture
		Me._DisplayMonitor = value.DisplayMonitor

		Me._PowerPointObjectResize = value.PowerPointObjectResize

		Me._FolderSynchronization = value.FolderSynchronization
		Me._Schedule = value.SynchronizeSchedule
		' Must run after the tables are built, because TimeNumericToString searches _TimesNumeric.
		' For example, SynchronizeAt 7200 becomes "02:00:00".
		Me._Time = Me.TimeNumericToString(value.SynchronizeAt)
		Me._RemoteFolder = value.RemoteFolder
		Me._LocalFolder = value.LocalFolder

		Me._TVInput = value.TVInput

		Me._FTPUpload = value.FTPUpload
		Me._FTPServer = value.FTPServer
		Me._FTPFolder = value.FTPFolder
		Me._FTPUsername = value.FTPUsername
		Me._FTPPassword = value.FTPPassword
		Me._FTPFilename = value.FTPFilename

		Me._LogUsage = value.LogUsage

		Me._HomeFolder = value.HomeFolder
		Me._TempFolder = value.TempFolder
		Me._BackColor = value.BackColor
		Me._Version = value.Version
		' The Player's width and height become one Size, shown read-only in the grid.
		Me._ScreenResolution = New Size(value.ScreenWidth, value.ScreenHeight)
		Me._PlaylistSendSignals = value.PlaylistSendSignals
		Me._PlaylistSignalCOMPort = value.PlaylistSignalCOMPort
		Me._PlaylistSignalBegin = value.PlaylistSignalBegin
		Me._PlaylistSignalEnd = value.PlaylistSignalEnd
		Me._PlaylistSignalSource = value.PlaylistSignalSource
		Me._PlaylistSignalWait = value.PlaylistSignalWait

		' Each instance holds its own flag, so another player's properties leave a pending
		' assignment change alone.
		AssignmentsChanged = False
	End Sub

	''' <summary>
	''' Public so AssignmentsEditor can reach it through the descriptor context's instance by late
	''' binding.
	''' </summary>
	Public _player As Player
	''' <summary>
	''' Set to True only by AssignmentsEditor, after OK with a reported change. Only the Assignments
	''' setter reads it.
	''' </summary>
	Public AssignmentsChanged As Boolean
	''' <summary>
	''' Shared fields, so a Playlists or Tickers assignment on any instance replaces the collection
	''' for all of them. AssignmentsEditor passes both to the dialog.
	''' </summary>
	Public Shared _playlists As Collection
	Public Shared _tickers As Collection

	Private _name As String
	Private _description As String
	''' <summary>
	''' _Times and _TimesNumeric are parallel: entry i of each describes the same hour. Both stay
	''' Nothing until the first constructor runs.
	''' </summary>
	Private Shared _Times() As String
	Private Shared _TimesNumeric() As Double
	''' <summary>
	''' The constructor does not fill this, so it stays Nothing until something calls the
	''' Assignments setter.
	''' </summary>
	Private _Assignments As Collection
	Private _ProgramType As PlayerProgramType
	Private _HideRecycleBin As Boolean

	Private _AutoLogon As Boolean
	Private _AutoLogonUsername As String
	Private _AutoLogonPassword As String

	Private _MonitorEnergySaveMode As Boolean
	Private _MonitorScreenCapture As PlayerScreenCapture
	Private _DisplayMonitor As PlayerDisplayMonitor

	Private _PowerPointObjectResize As Boolean

	Private _FolderSynchronization As Boolean
	Private _Schedule As PlayerSynchronizeSchedule
	Private _Time As String
	Private _RemoteFolder As String
	Private _LocalFolder As String

	Private _TVInput As TVInput

	Private _FTPUpload As Boolean
	Private _FTPServer As String
	Private _FTPFolder As String
	Private _FTPUsername As String
	Private _FTPPassword As String
	Private _FTPFilename As String

	Private _LogUsage As Boolean

	Private _HomeFolder As String
	Private _TempFolder As String

	Private _BackColor As Drawing.Color
	Private _Version As String
	Private _ScreenResolution As Size

	Private _PlaylistSendSignals As Boolean
	Private _PlaylistSignalCOMPort As String = "COM1"
	Private _PlaylistSignalBegin As String
	Private _PlaylistSignalEnd As String
	Private _PlaylistSignalSource As String
	Private _PlaylistSignalWait As Double

	''' <summary>
	''' Hidden from the grid and meant for code. It searches the 24 hour strings for _Time and
	''' returns the matching seconds, for example "05:00:00" gives 18000. When nothing matches,
	''' including when _Time is Nothing, it returns entry 0, which is midnight.
	''' </summary>
	<ComponentModel.Category("Identification")> _
	<ComponentModel.Browsable(False)> _
	<ComponentModel.ReadOnly(False)> _
	<ComponentModel.Bindable(False)> _
	<ComponentModel.DefaultValue("")> _
	<ComponentModel.DesignOnly(False)> _
	<ComponentModel.Description("Enter the name of the player device.")> _
	Public ReadOnly Property TimeStringToNumeric() As Double
		Get
			Dim i As Integer
			For i = 0 To 23
				' The comparison is an exact string match, so "5:00" or "05:00" do not match
				' "05:00:00".
				If PlayerProperties._Times(i) = Me._Time Then Return PlayerProperties._TimesNumeric(i)
			Next
			Return PlayerProperties._TimesNumeric(0)
		End Get
	End Property

	''' <summary>
	''' The reverse of TimeStringToNumeric: a linear search of _TimesNumeric that returns the string
	''' at the same index. Exact Double equality works here because every table value is a whole
	''' number of seconds.
	''' </summary>
	Private Function TimeNumericToString(ByVal value As Double) As String
		Dim i As Integer
		For i = 0 To 23
			If PlayerProperties._TimesNumeric(i) = value Then Return PlayerProperties._Times(i)
		Next
		Return 0
	End Function

	''' <summary>
	''' Category groups the row in the grid and Description gives its help text; DisplayName, where
	''' present, sets its label. This setter pattern repeats for the editable properties below.
	''' </summary>
	<ComponentModel.Category("Identification")> _
	<ComponentModel.Browsable(True)> _
	<ComponentModel.ReadOnly(False)> _
	<ComponentModel.Bindable(False)> _
	<ComponentModel.DefaultValue("")> _
	<ComponentModel.DesignOnly(False)> _
	<ComponentModel.Description("Enter the name of the player device.")> _
	Public Property Name() As String
		Get
			Return Me._name
		End Get
		Set(ByVal Value As String)
			Me._name = Value
			' No comparison with the old value is made, so assigning the same name again still
			' raises Changed.
			RaiseEvent Changed()
		End Set
	End Property

	<ComponentModel.Category("Identification")> _
	<ComponentModel.Browsable(True)> _
	<ComponentModel.ReadOnly(False)> _
	<ComponentModel.Bindable(False)> _
	<ComponentModel.DefaultValue("")> _
	<ComponentModel.DesignOnly(False)> _
	<ComponentModel.Description("Enter the description of the player device.")> _
	Public Property Description() As String
		Get
			Return Me._description
		End Get
		Set(ByVal Value As String)
			Me._description = Value
			RaiseEvent Changed()
		End Set
	End Property

	<ComponentModel.Category("Runtime")> _
	<ComponentModel.Browsable(True)> _
	<ComponentModel.ReadOnly(False)> _
	<ComponentModel.DisplayName("Program type")> _
	<ComponentModel.Bindable(False)> _
	<ComponentModel.DefaultValue("")> _
	<ComponentModel.DesignOnly(False)> _
	<ComponentModel.Description("Choose how the software should run.")> _
	Public Property ProgramType() As PlayerProgramType
		Get
			Return Me._ProgramType
		End Get
		Set(ByVal Value As PlayerProgramType)
			Me._ProgramType = Value
			RaiseEvent Changed()
		End Set
	End Property

	<ComponentModel.Category("Runtime")> _
	<ComponentModel.Browsable(True)> _
	<ComponentModel.ReadOnly(False)> _
	<ComponentModel.DisplayName("Hide recycle bin")> _
	<ComponentModel.Bindable(False)> _
	<ComponentModel.DefaultValue("")> _
	<ComponentModel.DesignOnly(False)> _
	<ComponentModel.Description("Hide the recycle bin icon from your player's desktop?")> _
	Public Property HideRecycleBin() As Boolean
		Get
			Return Me._HideRecycleBin
		End Get
		Set(ByVal Value As Boolean)
			Me._HideRecycleBin = Value
			RaiseEvent Changed()
		End Set
	End Property


	<ComponentModel.Category("Auto logon")> _
	<ComponentModel.Browsable(True)> _
	<ComponentModel.ReadOnly(False)> _
	<ComponentModel.DisplayName("Auto logon")> _
	<ComponentModel.Bindable(False)> _
	<ComponentModel.DefaultValue("")> _
	<ComponentModel.DesignOnly(False)> _
	<ComponentModel.Description("Set if the player computer to auto logon to the system without user interaction.")> _
	Public Property AutoLogon() As Boolean
		Get
			Return Me._AutoLogon
		End Get
		Set(ByVal Value As Boolean)
			Me._AutoLogon = Value
			RaiseEvent Changed()
		End Set
	End Property

	<ComponentModel.Category("Auto logon")> _
	<ComponentModel.Browsable(True)> _
	<ComponentModel.ReadOnly(False)> _
	<ComponentModel.DisplayName("Username")> _
	<ComponentModel.Bindable(False)> _
	<ComponentModel.DefaultValue("")> _
	<ComponentModel.DesignOnly(False)> _
	<ComponentModel.Description("Username to log on automatically.")> _
	Public Property AutoLogonUsername() As String
		Get
			Return Me._AutoLogonUsername
		End Get
		Set(ByVal Value As String)
			Me._AutoLogonUsername = Value
			RaiseEvent Changed()
		End Set
	End Property

	''' <summary>
	''' PasswordPropertyText only masks the value in the grid display. The field holds the string
	''' exactly as given.
	''' </summary>
	<ComponentModel.Category("Auto logon")> _
	<ComponentModel.Browsable(True)> _
	<ComponentModel.ReadOnly(False)> _
	<ComponentModel.DisplayName("Password")> _
	<ComponentModel.Bindable(False)> _
	<ComponentModel.DefaultValue("")> _
	<ComponentModel.DesignOnly(False)> _
	<ComponentModel.PasswordPropertyText(True)> _
	<ComponentModel.Description("Password to log on automatically.")> _
	Public Property AutoLogonPassword() As String
		Get
			Return Me._AutoLogonPassword
		End Get
		Set(ByVal Value As String)
			Me._AutoLogonPassword = Value
			RaiseEvent Changed()
		End Set
	End Property

	''' <summary>
	''' The grid name EnergySaveMode differs from the Player's MonitorEnergySaveMode. The
	''' constructor is the only place in this class that maps one to the other.
	''' </summary>
	<ComponentModel.Category("Monitor")> _
	<ComponentModel.Browsable(True)> _
	<ComponentModel.ReadOnly(False)> _
	<ComponentModel.DisplayName("Energy save mode")> _
	<ComponentModel.Bindable(False)> _
	<ComponentModel.DefaultValue("")> _
	<ComponentModel.DesignOnly(False)> _
	<ComponentModel.Description("Turn the monitor off automatically when there is no playlist scheduled.")> _
	Public Property EnergySaveMode() As Boolean
		Get
			Return Me._MonitorEnergySaveMode
		End Get
		Set(ByVal Value As Boolean)
			Me._MonitorEnergySaveMode = Value
			RaiseEvent Changed()
		End Set
	End Property

	<ComponentModel.Category("Monitor")> _
	<ComponentModel.Browsable(True)> _
	<ComponentModel.ReadOnly(False)> _
	<ComponentModel.DisplayName("Screen capture")> _
	<ComponentModel.Bindable(False)> _
	<ComponentModel.DefaultValue("")> _
	<ComponentModel.DesignOnly(False)> _
	<ComponentModel.Description("Capture the first screen (default) or all screens for screen thumbnails.")> _
	Public Property ScreenCapture() As PlayerScreenCapture
		Get
			Return Me._MonitorScreenCapture
		End Get
		Set(ByVal Value As PlayerScreenCapture)
			Me._MonitorScreenCapture = Value
			RaiseEvent Changed()
		End Set
	End Property

	<ComponentModel.Category("Monitor")> _
	<ComponentModel.Browsable(True)> _
	<ComponentModel.ReadOnly(False)> _
	<ComponentModel.DisplayName("Display monitor")> _
	<ComponentModel.Bindable(False)> _
	<ComponentModel.DefaultValue("")> _
	<ComponentModel.DesignOnly(False)> _
	<ComponentModel.Description("Display the output on all monitors (stretched) or an individual monitor only.")> _
	Public Property DisplayMonitor() As PlayerDisplayMonitor
		Get
			Return Me._DisplayMonitor
		End Get
		Set(ByVal Value As PlayerDisplayMonitor)
			Me._DisplayMonitor = Value
			RaiseEvent Changed()
		End Set
	End Property


	''' <summary>
	''' The five RS232 properties mirror the Player's PlaylistSendSignals and PlaylistSignal*
	''' values, which the constructor copies.
	''' </summary>
	<ComponentModel.Category("RS232")> _
	<ComponentModel.Browsable(True)> _
	<ComponentModel.ReadOnly(False)> _
	<ComponentModel.DisplayName("Send RS232 signals")> _
	<ComponentModel.Bindable(False)> _
	<ComponentModel.DefaultValue("")> _
	<ComponentModel.DesignOnly(False)> _
	<ComponentModel.Description("Do you want to enable sending of playlist start and end signals to your RS232 port?")> _
	Public Property PlaylistSendSignals() As Boolean
		Get
			Return Me._PlaylistSendSignals
		End Get
		Set(ByVal Value As Boolean)
			Me._PlaylistSendSignals = Value
			RaiseEvent Changed()
		End Set
	End Property

	<ComponentModel.Category("RS232")> _
	<ComponentModel.Browsable(True)> _
	<ComponentModel.ReadOnly(False)> _
	<ComponentModel.DisplayName("RS232 COM port")> _
	<ComponentModel.Bindable(False)> _
	<ComponentModel.DefaultValue("")> _
	<ComponentModel.DesignOnly(False)> _
	<ComponentModel.Description("What port to use?")> _
	Public Property PlaylistSignalCOMPort() As String
		Get
			Return Me._PlaylistSignalCOMPort
		End Get
		Set(ByVal Value As String)
			Me._PlaylistSignalCOMPort = Value
			RaiseEvent Changed()
		End Set
	End Property

	<ComponentModel.Category("RS232")> _
	<ComponentModel.Browsable(True)> _
	<ComponentModel.ReadOnly(False)> _
	<ComponentModel.DisplayName("RS232 Begin Signal")> _
	<ComponentModel.Bindable(False)> _
	<ComponentModel.DefaultValue("")> _
	<ComponentModel.DesignOnly(False)> _
	<ComponentModel.Description("Sends a signal via RS232 to the monitor when a playlist starts.")> _
	Public Property PlaylistSignalBegin() As String
		Get
			Return Me._PlaylistSignalBegin
		End Get
		Set(ByVal Value As String)
			Me._PlaylistSignalBegin = Value
			RaiseEvent Changed()
		End Set
	End Property

	<ComponentModel.Category("RS232")> _
	<ComponentModel.Browsable(True)> _
	<ComponentModel.ReadOnly(False)> _
	<ComponentModel.DisplayName("RS232 End Signal")> _
	<ComponentModel.Bindable(False)> _
	<ComponentModel.DefaultValue("")> _
	<ComponentModel.DesignOnly(False)> _
	<ComponentModel.Description("Sends a signal via RS232 to the monitor when a playlist stops.")> _
	Public Property PlaylistSignalEnd() As String
		Get
			Return Me._PlaylistSignalEnd
		End Get
		Set(ByVal Value As String)
			Me._PlaylistSignalEnd = Value
			RaiseEvent Changed()
		End Set
	End Property

	<ComponentModel.Category("RS232")> _
	<ComponentModel.Browsable(True)> _
	<ComponentModel.ReadOnly(False)> _
	<ComponentModel.DisplayName("RS232 Source")> _
	<ComponentModel.Bindable(False)> _
	<ComponentModel.DefaultValue("")> _
	<ComponentModel.DesignOnly(False)> _
	<ComponentModel.Description("Sends a signal via RS232 to the monitor to select the source channel.")> _
	Public Property PlaylistSignalSource() As String
		Get
			Return Me._PlaylistSignalSource
		End Get
		Set(ByVal Value As String)
			Me._PlaylistSignalSource = Value
			RaiseEvent Changed()
		End Set
	End Property

	<ComponentModel.Category("RS232")> _
	<ComponentModel.Browsable(True)> _
	<ComponentModel.ReadOnly(False)> _
	<ComponentModel.DisplayName("RS232 Wait")> _
	<ComponentModel.Bindable(False)> _
	<ComponentModel.DefaultValue("")> _
	<ComponentModel.DesignOnly(False)> _
	<ComponentModel.Description("Wait this number of milliseconds after each communication on the serial port.")> _
	Public Property PlaylistSignalWait() As Double
		Get
			Return Me._PlaylistSignalWait
		End Get
		Set(ByVal Value As Double)
			Me._PlaylistSignalWait = Value
			RaiseEvent Changed()
		End Set
	End Property


	''' <summary>
	''' Backed by the value copied from the Player's PowerPointObjectResize.
	''' </summary>
	<ComponentModel.Category("Microsoft PowerPoint")> _
	<ComponentModel.Browsable(True)> _
	<ComponentModel.ReadOnly(False)> _
	<ComponentModel.DisplayName("Object resize")> _
	<ComponentModel.Bindable(False)> _
	<ComponentModel.DefaultValue("")> _
	<ComponentModel.DesignOnly(False)> _
	<ComponentModel.Description("Do you want the player to autosize objects in 4:3 to 16:9 aspect ratio?")> _
	Public Property ObjectResize() As Boolean
		Get
			Return Me._PowerPointObjectResize
		End Get
		Set(ByVal Value As Boolean)
			Me._PowerPointObjectResize = Value
			RaiseEvent Changed()
		End Set
	End Property

	''' <summary>
	''' Enabled is the grid name for the Player's FolderSynchronization setting.
	''' </summary>
	<ComponentModel.Category("Folder synchronization")> _
	<ComponentModel.Browsable(True)> _
	<ComponentModel.ReadOnly(False)> _
	<ComponentModel.Bindable(False)> _
	<ComponentModel.DefaultValue("")> _
	<ComponentModel.DesignOnly(False)> _
	<ComponentModel.Description("Do you want to synchronize a shared folder of multimedia files from the server?")> _
	Public Property Enabled() As Boolean
		Get
			Return Me._FolderSynchronization
		End Get
		Set(ByVal Value As Boolean)
			Me._FolderSynchronization = Value
			RaiseEvent Changed()
		End Set
	End Property

	<ComponentModel.Category("Folder synchronization")> _
	<ComponentModel.Browsable(True)> _
	<ComponentModel.ReadOnly(False)> _
	<ComponentModel.Bindable(False)> _
	<ComponentModel.DefaultValue("")> _
	<ComponentModel.DesignOnly(False)> _
	<ComponentModel.Description("Set when the synchronization should run.")> _
	Public Property Schedule() As PlayerSynchronizeSchedule
		Get
			Return Me._Schedule
		End Get
		Set(ByVal Value As PlayerSynchronizeSchedule)
			Me._Schedule = Value
			RaiseEvent Changed()
		End Set
	End Property

	''' <summary>
	''' TimeList fills a drop-down with the 24 hour strings and makes it exclusive, so grid edits
	''' keep _Time within what TimeStringToNumeric can find. The setter itself accepts any string
	''' assigned from code.
	''' </summary>
	<ComponentModel.TypeConverter(GetType(TimeList))> _
	<ComponentModel.Category("Folder synchronization")> _
	<ComponentModel.Browsable(True)> _
	<ComponentModel.ReadOnly(False)> _
	<ComponentModel.Bindable(False)> _
	<ComponentModel.DefaultValue("")> _
	<ComponentModel.DesignOnly(False)> _
	<ComponentModel.Description("When to run the run-once schedule?")> _
	Public Property Time() As String
		Get
			Return Me._Time
		End Get
		Set(ByVal Value As String)
			Me._Time = Value
			RaiseEvent Changed()
		End Set
	End Property

	''' <summary>
	''' FilteredFolderEditor supplies the grid's editor for picking this path. The value is still
	''' stored as a plain string.
	''' </summary>
	<ComponentModel.Category("Folder synchronization")> _
	<ComponentModel.Browsable(True)> _
	<ComponentModel.ReadOnly(False)> _
	<ComponentModel.DisplayName("Remote folder")> _
	<ComponentModel.Bindable(False)> _
	<ComponentModel.DefaultValue("")> _
	<ComponentModel.DesignOnly(False)> _
	<ComponentModel.Editor(GetType(FilteredFolderEditor), GetType(System.Drawing.Design.UITypeEditor))> _
	<ComponentModel.Description("Select the location of the remote or server folder to synchronize.")> _
	Public Property RemoteFolder() As String
		Get
			Return Me._RemoteFolder
		End Get
		Set(ByVal Value As String)
			Me._RemoteFolder = Value
			RaiseEvent Changed()
		End Set
	End Property

	<ComponentModel.Category("Folder synchronization")> _
	<ComponentModel.Browsable(True)> _
	<ComponentModel.ReadOnly(False)> _
    <ComponentModel.DisplayName("Local folder")> _
	<ComponentModel.Bindable(False)> _
	<ComponentModel.DefaultValue("")> _
	<ComponentModel.DesignOnly(False)> _
	<ComponentModel.Editor(GetType(FilteredFolderEditor), GetType(System.Drawing.Design.UITypeEditor))> _
	<ComponentModel.Description("Select the location of the local or client folder to synchronize.")> _
	Public Property LocalFolder() As String
		Get
			Return Me._LocalFolder
		End Get
		Set(ByVal Value As String)
			Me._LocalFolder = Value
			RaiseEvent Changed()
		End Set
	End Property

	''' <summary>
	''' Modal editor tied to the Assignments property through its Editor attribute. It runs the
	''' assignment dialog and reports back through the edited instance's AssignmentsChanged flag.
	''' </summary>
	Friend Class AssignmentsEditor
		Inherits System.Drawing.Design.UITypeEditor

		Public Overloads Overrides Function GetEditStyle(context As System.ComponentModel.ITypeDescriptorContext) As System.Drawing.Design.UITypeEditorEditStyle
			' Modal makes the grid show an ellipsis button whose click calls EditValue.
			Return System.Drawing.Design.UITypeEditorEditStyle.Modal
		End Function

		Public Overloads Overrides Function EditValue(context As System.ComponentModel.ITypeDescriptorContext, provider As System.IServiceProvider, value As Object) As Object
			' Without the Windows Forms editor service, EditValue returns Nothing at once instead
			' of the incoming value.
			Dim edSvc As System.Windows.Forms.Design.IWindowsFormsEditorService = provider.GetService(GetType(System.Windows.Forms.Design.IWindowsFormsEditorService))
			If edSvc Is Nothing Then Return Nothing
			' DirectCast throws if a non-Nothing value is not a Collection.
			Dim col As Collection = If(value Is Nothing, Nothing, DirectCast(value, Collection))

			Dim f As New AssignmentEditor
			' context.Instance is typed Object, so _player and AssignmentsChanged are reached by
			' late binding. This works only while the instance is a PlayerProperties and those
			' fields stay Public.
			f.Player = context.Instance._player
			' The dialog receives the shared playlist and ticker collections, not copies made
			' here.
			f.Playlists = PlayerProperties._playlists
			f.Tickers = PlayerProperties._tickers
			f.Assignments = col
			' On cancel, the incoming value is returned unchanged. Only OK with a reported change
			' sets the edited instance's flag that the Assignments setter checks, and it is never
			' cleared here.
			If edSvc.ShowDialog(f) = System.Windows.Forms.DialogResult.OK Then
				' After OK the dialog's collection replaces the value even when f.Changed is
				' False. The flag is set before EditValue returns, so a later write through the
				' Assignments setter sees it.
				value = f.Assignments
                If f.Changed Then context.Instance.AssignmentsChanged = True
			End If
			' Disposed only after f.Assignments and f.Changed have been read.
			f.Dispose()
			Return value
		End Function

	End Class

	''' <summary>
	''' A collection that holds only PlaylistAssignment items. Every insert, set and remove passes
	''' through the type checks below.
	''' </summary>
	Public Class AssignmentCollection
		Inherits System.Collections.CollectionBase

		Default Public Property Item(ByVal index As Integer) As PlaylistAssignment
			Get
				' The cast holds because the validation hooks let only PlaylistAssignment items
				' into the list.
				Return DirectCast(Me.List(index), PlaylistAssignment)
			End Get
			Set(ByVal value As PlaylistAssignment)
				Me.List(index) = value
			End Set
		End Property

		Public Overloads Sub Add(ByVal value As PlaylistAssignment)
			Me.List.Add(value)
		End Sub

		Public Overloads Function IndexOf(ByVal value As PlaylistAssignment) As Integer
			Return Me.List.IndexOf(value)
		End Function

		Public Overloads Sub Insert(ByVal index As Integer, ByVal value As PlaylistAssignment)
			Me.List.Insert(index, value)
		End Sub

		Public Overloads Sub Remove(ByVal value As PlaylistAssignment)
			Me.List.Remove(value)
		End Sub

		Public Overloads Function Contains(ByVal value As PlaylistAssignment) As Boolean
			Return Me.List.Contains(value)
		End Function

		''' <summary>
		''' GetType IsNot compares exact types, so an instance of a class derived from
		''' PlaylistAssignment is rejected as well.
		''' </summary>
		Protected Overrides Sub OnInsert(ByVal index As Integer, ByVal value As Object)
			If value.GetType IsNot GetType(PlaylistAssignment) Then Throw New ArgumentException("Value must be of type Assignment.", "value")
		End Sub

		''' <summary>
		''' CollectionBase calls OnValidate before this hook, so a removal is checked twice.
		''' </summary>
		Protected Overrides Sub OnRemove(ByVal index As Integer, ByVal value As Object)
			If value.GetType IsNot GetType(PlaylistAssignment) Then Throw New ArgumentException("Value must be of type Assignment.", "value")
		End Sub

		Protected Overrides Sub OnSet(ByVal index As Integer, ByVal oldValue As Object, ByVal newValue As Object)
			If newValue.GetType IsNot GetType(PlaylistAssignment) Then Throw New ArgumentException("New value must be of type Assignment.", "newValue")
		End Sub

		''' <summary>
		''' CollectionBase runs this check before insert, set and remove. Without it, the typed Item
		''' getter could meet a foreign object and fail its cast.
		''' </summary>
		Protected Overrides Sub OnValidate(ByVal value As Object)
			If value.GetType IsNot GetType(PlaylistAssignment) Then Throw New ArgumentException("Value must be of type Assignment.", "value")
		End Sub

		Public Sub New()
		End Sub

		''' <summary>
		''' Builds one PlaylistAssignment per segment of the split text. Split yields separators
		''' plus one segments, so "a;b" gives 2 items and an empty string gives 1. Any failure is
		''' rethrown as InvalidCastException naming the segment.
		''' </summary>
		Public Sub New(ByVal txt As String)
			Dim s As String
			For Each s In txt.Split(";"c)
				Try
					List.Add(New PlaylistAssignment())
				Catch
					Throw New InvalidCastException("Invalid Assignment serialization '" & s & "'")
				End Try
			Next
		End Sub

		''' <summary>
		''' Writes each item as ";" plus the item's text, then drops the first character. For items
		''' x and y: ";x;y" becomes "x;y".
		''' </summary>
		Public Overrides Function ToString() As String
			Dim sb As String = ""
			Dim a As PlaylistAssignment
			For Each a In Me.List
				sb &= ";" & a.ToString()
			Next
			' Without the length check, an empty collection would call Substring(1) on "", which
			' throws.
			If sb.Length > 0 Then sb = sb.Substring(1)
			Return sb
		End Function

    End Class


	''' <summary>
	''' Type converter that lets the grid show an assignment value as text and expand it into
	''' sub-properties.
	''' </summary>
	Public Class AssignmentCollectionConverter
		Inherits ComponentModel.TypeConverter

		Public Overrides Function CanConvertFrom(ByVal context As ComponentModel.ITypeDescriptorContext, ByVal sourceType As Type) As Boolean
			' Strings are accepted as a source; other types are left to the base converter.
			If sourceType.Equals(GetType(String)) Then Return True
			Return MyBase.CanConvertFrom(context, sourceType)
		End Function

		Public Overrides Function CanConvertTo(ByVal context As ComponentModel.ITypeDescriptorContext, ByVal destinationType As Type) As Boolean
			If destinationType.Equals(GetType(String)) Then Return True
			Return MyBase.CanConvertTo(context, destinationType)
		End Function

		Public Overrides Function ConvertFrom(ByVal context As ComponentModel.ITypeDescriptorContext, ByVal culture As Globalization.CultureInfo, ByVal value As Object) As Object
			If TypeOf (value) Is String Then
				Dim v As String = CType(value, String)
				Return New PlaylistAssignment
			Else
				' The base TypeConverter throws NotSupportedException for sources it cannot
				' convert.
				Return MyBase.ConvertFrom(context, culture, value)
			End If
		End Function

		Public Overrides Function ConvertTo(ByVal context As ComponentModel.ITypeDescriptorContext, ByVal culture As Globalization.CultureInfo, ByVal value As Object, ByVal destinationType As Type) As Object
			If destinationType.Equals(GetType(String)) Then
				' Uses the value's own ToString; for an AssignmentCollection that is the
				' semicolon-joined form.
				Return value.ToString()
			End If
			Return MyBase.ConvertTo(context, culture, value, destinationType)
		End Function

		' Return false if not extensible without ellipsis
		Public Overloads Overrides Function GetPropertiesSupported(ByVal context As ComponentModel.ITypeDescriptorContext) As Boolean
			' Returning True makes the grid show a expand button, with child rows from
			' GetProperties.
			Return True
		End Function

        Public Overloads Overrides Function GetProperties(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal value As Object, ByVal Attribute() As System.Attribute) As System.ComponentModel.PropertyDescriptorCollection
            ' The child rows are the value's own public properties as TypeDescriptor reports them.
            ' The attribute filter passed in is not applied.
            Return ComponentModel.TypeDescriptor.GetProperties(value)
        End Function

    End Class


	''' <summary>
	''' Browsable(False) keeps this out of the grid's property list. The Editor attribute binds
	''' AssignmentsEditor to the property for any descriptor-driven edit.
	''' </summary>
	<ComponentModel.Editor(GetType(AssignmentsEditor), GetType(System.Drawing.Design.UITypeEditor))> _
	<ComponentModel.Category("Playlists")> _
	<ComponentModel.Browsable(False)> _
	<ComponentModel.ReadOnly(False)> _
	<ComponentModel.Bindable(False)> _
	<ComponentModel.DefaultValue("")> _
	<ComponentModel.DesignOnly(False)> _
	<ComponentModel.Description("Assigned playlists to this player.")> _
	Public Overloads Property Assignments() As Collection
		Get
			Return Me._Assignments
		End Get
		Set(ByVal Value As Collection)
            ' The new collection is stored before Changed fires, so handlers that read Assignments
            ' during the event see it. The flag is not cleared here, so once it is set, every later
            ' assignment raises Changed until the tab saves.
            Me._Assignments = Value
            If AssignmentsChanged = True Then RaiseEvent Changed()
		End Set
	End Property

    ''' <summary>
    ''' An instance property over a Shared field: setting it through one PlayerProperties changes
    ''' what every instance and AssignmentsEditor see. It raises no Changed.
    ''' </summary>
    <ComponentModel.Category("Current playlist")> _
    <ComponentModel.Browsable(False)> _
    <ComponentModel.ReadOnly(True)> _
    <ComponentModel.Bindable(False)> _
    <ComponentModel.DefaultValue("")> _
    <ComponentModel.DesignOnly(False)> _
    <ComponentModel.Description("Sequence within the filename, if available with this file type.")> _
    Public Overloads Property Playlists() As Collection
        Get
            Return PlayerProperties._playlists
        End Get
        Set(ByVal Value As Collection)
            PlayerProperties._playlists = Value
        End Set
    End Property

    ''' <summary>
    ''' Same sharing as Playlists: one tickers collection serves all instances and raises no
    ''' Changed.
    ''' </summary>
    <ComponentModel.Category("Current playlist")> _
    <ComponentModel.Browsable(False)> _
    <ComponentModel.ReadOnly(True)> _
    <ComponentModel.Bindable(False)> _
    <ComponentModel.DefaultValue("")> _
    <ComponentModel.DesignOnly(False)> _
    <ComponentModel.Description("Sequence within the filename, if available with this file type.")> _
    Public Overloads Property Tickers() As Collection
        Get
            Return PlayerProperties._tickers
        End Get
        Set(ByVal Value As Collection)
            PlayerProperties._tickers = Value
        End Set
    End Property

    ''' <summary>
    ''' Input is the grid name for the Player's TVInput value.
    ''' </summary>
    <ComponentModel.Category("Television")> _
	<ComponentModel.Browsable(True)> _
	<ComponentModel.ReadOnly(False)> _
	<ComponentModel.Bindable(False)> _
	<ComponentModel.DefaultValue("")> _
	<ComponentModel.DesignOnly(False)> _
	<ComponentModel.Description("Type of input for television feeds.")> _
	Public Property Input() As TVInput
		Get
			Return Me._TVInput
		End Get
		Set(ByVal Value As TVInput)
			Me._TVInput = Value
			RaiseEvent Changed()
		End Set
	End Property

	''' <summary>
	''' The FTP group mirrors the Player's FTPUpload, FTPServer, FTPFolder, FTPUsername, FTPPassword
	''' and FTPFilename, copied in the constructor.
	''' </summary>
	<ComponentModel.Category("Thumbnail upload via FTP")> _
	<ComponentModel.Browsable(True)> _
	<ComponentModel.ReadOnly(False)> _
	<ComponentModel.Bindable(False)> _
	<ComponentModel.DefaultValue("")> _
	<ComponentModel.DesignOnly(False)> _
	<ComponentModel.Description("Indicate if this player should upload its thumbnail.")> _
	Public Property Upload() As Boolean
		Get
			Return Me._FTPUpload
		End Get
		Set(ByVal Value As Boolean)
			Me._FTPUpload = Value
			RaiseEvent Changed()
		End Set
	End Property

	<ComponentModel.Category("Thumbnail upload via FTP")> _
	<ComponentModel.Browsable(True)> _
	<ComponentModel.ReadOnly(False)> _
	<ComponentModel.Bindable(False)> _
	<ComponentModel.DefaultValue("")> _
	<ComponentModel.DesignOnly(False)> _
	<ComponentModel.Description("Name or IP address of the FTP server.")> _
	Public Property Server() As String
		Get
			Return Me._FTPServer
		End Get
		Set(ByVal Value As String)
			Me._FTPServer = Value
			RaiseEvent Changed()
		End Set
	End Property

	<ComponentModel.Category("Thumbnail upload via FTP")> _
	<ComponentModel.Browsable(True)> _
	<ComponentModel.ReadOnly(False)> _
	<ComponentModel.Bindable(False)> _
	<ComponentModel.DefaultValue("")> _
	<ComponentModel.DesignOnly(False)> _
	<ComponentModel.Description("Folder at the FTP server.")> _
	Public Property Folder() As String
		Get
			Return Me._FTPFolder
		End Get
		Set(ByVal Value As String)
			Me._FTPFolder = Value
			RaiseEvent Changed()
		End Set
	End Property

	<ComponentModel.Category("Thumbnail upload via FTP")> _
	<ComponentModel.Browsable(True)> _
	<ComponentModel.ReadOnly(False)> _
	<ComponentModel.Bindable(False)> _
	<ComponentModel.DefaultValue("")> _
	<ComponentModel.DesignOnly(False)> _
	<ComponentModel.Description("Username to log on to the FTP server.")> _
	Public Property Username() As String
		Get
			Return Me._FTPUsername
		End Get
		Set(ByVal Value As String)
			Me._FTPUsername = Value
			RaiseEvent Changed()
		End Set
	End Property

	''' <summary>
	''' As with the logon password, masking applies only to the grid display.
	''' </summary>
	<ComponentModel.Category("Thumbnail upload via FTP")> _
	<ComponentModel.Browsable(True)> _
	<ComponentModel.ReadOnly(False)> _
	<ComponentModel.Bindable(False)> _
	<ComponentModel.DefaultValue("")> _
	<ComponentModel.DesignOnly(False)> _
	<ComponentModel.PasswordPropertyText(True)> _
	<ComponentModel.Description("Associated password to log on to the FTP server.")> _
	Public Property Password() As String
		Get
			Return Me._FTPPassword
		End Get
		Set(ByVal Value As String)
			Me._FTPPassword = Value
			RaiseEvent Changed()
		End Set
	End Property

	<ComponentModel.Category("Thumbnail upload via FTP")> _
	<ComponentModel.Browsable(True)> _
	<ComponentModel.ReadOnly(False)> _
	<ComponentModel.Bindable(False)> _
	<ComponentModel.DefaultValue("")> _
	<ComponentModel.DesignOnly(False)> _
	<ComponentModel.Description("Optional new filename at the FTP server, without extension. Leave empty for original player name.")> _
	Public Property Filename() As String
		Get
			Return Me._FTPFilename
		End Get
		Set(ByVal Value As String)
			Me._FTPFilename = Value
			RaiseEvent Changed()
		End Set
	End Property

	''' <summary>
	''' Backed by the value copied from the Player's LogUsage.
	''' </summary>
	<ComponentModel.Category("Playlists")> _
	<ComponentModel.Browsable(True)> _
	<ComponentModel.ReadOnly(False)> _
	<ComponentModel.Bindable(False)> _
	<ComponentModel.DefaultValue("")> _
	<ComponentModel.DesignOnly(False)> _
	<ComponentModel.Description("Log when a playlist file is displayed for tracking purposes.")> _
	Public Property LogUsage() As Boolean
		Get
			Return Me._LogUsage
		End Get
		Set(ByVal Value As Boolean)
			Me._LogUsage = Value
			RaiseEvent Changed()
		End Set
	End Property

	''' <summary>
	''' Hidden from the grid by Browsable(False), but still copied from the Player and settable from
	''' code. Setting it raises Changed.
	''' </summary>
	<ComponentModel.Category("Runtime")> _
	<ComponentModel.Browsable(False)> _
	<ComponentModel.ReadOnly(False)> _
	<ComponentModel.DisplayName("Home folder")> _
	<ComponentModel.Bindable(False)> _
	<ComponentModel.DefaultValue("")> _
	<ComponentModel.DesignOnly(False)> _
	<ComponentModel.Editor(GetType(FilteredFolderEditor), GetType(System.Drawing.Design.UITypeEditor))> _
	<ComponentModel.Description("Indicate what alternative folder to use on the player as home folder. Leave blank if you want to use the default folder.")> _
	Public Property HomeFolder() As String
		Get
			Return Me._HomeFolder
		End Get
		Set(ByVal Value As String)
			Me._HomeFolder = Value
			RaiseEvent Changed()
		End Set
	End Property

	<ComponentModel.Category("Runtime")> _
	<ComponentModel.Browsable(True)> _
	<ComponentModel.ReadOnly(False)> _
	<ComponentModel.DisplayName("Temporary folder")> _
	<ComponentModel.Bindable(False)> _
	<ComponentModel.DefaultValue("")> _
	<ComponentModel.DesignOnly(False)> _
	<ComponentModel.Editor(GetType(FilteredFolderEditor), GetType(System.Drawing.Design.UITypeEditor))> _
	<ComponentModel.Description("Indicate what alternative folder to use on the player for temporary files like downloads etc. Leave blank if you want to use the default folder.")> _
	Public Property TempFolder() As String
		Get
			Return Me._TempFolder
		End Get
		Set(ByVal Value As String)
			Me._TempFolder = Value
			RaiseEvent Changed()
		End Set
	End Property

	<ComponentModel.Category("Runtime")> _
	<ComponentModel.Browsable(True)> _
	<ComponentModel.ReadOnly(False)> _
	<ComponentModel.DisplayName("Back color")> _
	<ComponentModel.Bindable(False)> _
	<ComponentModel.DefaultValue("")> _
	<ComponentModel.DesignOnly(False)> _
	<ComponentModel.Description("Use this color as background color of the player application? ")> _
	Public Property BackColor() As Drawing.Color
		Get
			Return Me._BackColor
		End Get
		Set(ByVal Value As Drawing.Color)
			Me._BackColor = Value
			RaiseEvent Changed()
		End Set
	End Property

	''' <summary>
	''' ReadOnly(True) stops grid editing only. Code can still call the setter, which raises
	''' Changed.
	''' </summary>
	<ComponentModel.Category("Runtime")> _
	<ComponentModel.Browsable(True)> _
	<ComponentModel.ReadOnly(True)> _
    <ComponentModel.DisplayName("Version")> _
	<ComponentModel.Bindable(False)> _
	<ComponentModel.DefaultValue("")> _
	<ComponentModel.DesignOnly(False)> _
	<ComponentModel.Description("Version number of the player application. ")> _
	Public Property Version() As String
		Get
			Return Me._Version
		End Get
		Set(ByVal Value As String)
			Me._Version = Value
			RaiseEvent Changed()
		End Set
	End Property

	''' <summary>
	''' Read-only in the grid. The constructor fills it from the Player's ScreenWidth and
	''' ScreenHeight.
	''' </summary>
	<ComponentModel.Category("Runtime")> _
	<ComponentModel.Browsable(True)> _
	<ComponentModel.ReadOnly(True)> _
	<ComponentModel.DisplayName("Screen resolution")> _
	<ComponentModel.Bindable(False)> _
	<ComponentModel.DefaultValue("")> _
	<ComponentModel.DesignOnly(False)> _
	<ComponentModel.Description("Current screen resolution of the player computer. ")> _
	Public Property ScreenResolution() As Size
		Get
			Return Me._ScreenResolution
		End Get
		Set(ByVal Value As Size)
			Me._ScreenResolution = Value
			RaiseEvent Changed()
		End Set
	End Property

	''' <summary>
	''' String converter that gives the Time property its fixed list of hour strings.
	''' </summary>
	Public Class TimeList
		Inherits ComponentModel.StringConverter

		' Populate the ComboBox.
		Public Overloads Overrides Function GetStandardValues(ByVal context As ComponentModel.ITypeDescriptorContext) As ComponentModel.TypeConverter.StandardValuesCollection
			' Hands over the Shared array itself, so the list reflects the tables from the most
			' recent constructor. Before any constructor runs, the array is still Nothing.
			Return New ComponentModel.TypeConverter.StandardValuesCollection(PlayerProperties._Times)
		End Function

		Public Overloads Overrides Function GetStandardValuesSupported(ByVal context As ComponentModel.ITypeDescriptorContext) As Boolean
			' True makes the grid offer a drop-down of the standard values.
			Return True
		End Function
		Public Overloads Overrides Function GetStandardValuesExclusive(ByVal context As ComponentModel.ITypeDescriptorContext) As Boolean
			' True limits the drop-down to those values, so a typed-in time that is not in the
			' list is not accepted through the grid.
			Return True
		End Function
	End Class
End Class
