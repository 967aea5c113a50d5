Imports System.ComponentModel
Imports System.Drawing.Design

''' <summary>
''' Settings object shown in the property grid. Setters that reject a value throw, and the stored
''' value stays unchanged.
''' </summary>
Public Class ServerOptions
    ''' <summary>
    ''' Backing field for Enabled; it starts as False until the setter runs, and nothing else in the
    ''' class writes it.
    ''' </summary>
    Private _ArchiveEnabled As Boolean
    Private _ArchiveAction As enumArchiveAction
    ''' <summary>
    ''' Starts at 0.0, a value the Threshold setter would also accept, so a new instance already
    ''' holds a valid threshold.
    ''' </summary>
    Private _ArchiveThreshold As Double
    Private _UsageDelete As Double
    Private _ArchiveDelete As Double
    ''' <summary>
    ''' Starts at 0.0 even though the SendInterval setter rejects anything below 1. The check runs
    ''' only on assignment, so a new instance reports 0 until SendInterval is set.
    ''' </summary>
    Private _SendInterval As Double
    Private _SendThumbnails As Boolean
    ''' <summary>
    ''' Starts at 0.0; the DeadAfter setter applies no range check, so this field can hold any
    ''' Double.
    ''' </summary>
    Private _DeadAfter As Double
    ''' <summary>
    ''' Both authentication fields start as Nothing, not as an empty string, so their getters return
    ''' Nothing until something assigns them.
    ''' </summary>
    Private _AuthenticationStringSchedulers As String
    Private _AuthenticationStringPlayers As String
    ''' <summary>
    ''' This is the only field with a starting value; the other enum fields start at 0.
    ''' </summary>
    Private _FTPUpload As IPoint.Server.FTPUploadPlayersMode = IPoint.Server.FTPUploadPlayersMode.fromIP
    ''' <summary>
    ''' The FTP server, folder, user name and password fields start as Nothing, and their setters
    ''' store any string, including Nothing or an empty string.
    ''' </summary>
    Private _FTPServer As String
    Private _FTPFolder As String
    Private _FTPUsername As String
    Private _FTPPassword As String
    ''' <summary>
    ''' Backing field for DefaultPeriod; its setter does not check that the value is a defined
    ''' member of enumDefaultAllocationPeriod.
    ''' </summary>
    Private _DefaultPeriod As enumDefaultAllocationPeriod
    ''' <summary>
    ''' Starts as Nothing and is only changed through ServerHomeFolder, which stores any string
    ''' unchecked.
    ''' </summary>
    Private _ServerHomeFolder As String

    ''' <summary>
    ''' Members start at 1, so an enum field that has never been set holds 0, which matches no named
    ''' member.
    ''' </summary>
    Public Enum enumArchiveAction
        Delete = 1
        Archive = 2
    End Enum

    ''' <summary>
    ''' Members are numbered 1 to 5 in declaration order, so a value stored as an integer maps back
    ''' by that position, for example 3 is OneMonth.
    ''' </summary>
    Public Enum enumDefaultAllocationPeriod
        OneDay = 1
        OneWeek = 2
        OneMonth = 3
        OneYear = 4
        Infinitive = 5
    End Enum

    ''' <summary>
    ''' This is one of the two archive properties marked DesignOnly(False); Action, Threshold,
    ''' ArchiveDelete and UsageDelete carry DesignOnly(True).
    ''' </summary>
    <Category("Archive data"), DefaultValue(""), Browsable(True), [ReadOnly](False), Bindable(False), DesignOnly(False), Description("Turn archiving of old information on or off.")>
    Public Property Enabled As Boolean
        Get
            Return _ArchiveEnabled
        End Get
        Set(Value As Boolean)
            _ArchiveEnabled = Value
        End Set
    End Property

    <Category("Archive data"), DefaultValue(""), Browsable(True), [ReadOnly](False), Bindable(False), DesignOnly(True), Description("What to do with archive information?")>
    Public Property Action As enumArchiveAction
        Get
            Return _ArchiveAction
        End Get
        Set(Value As enumArchiveAction)
            ' Code can assign any integer cast to the enum, including 0, because the value is
            ' stored unchecked. The grid's drop-down offers only Delete and Archive.
            _ArchiveAction = Value
        End Set
    End Property

    <Category("Archive data"), DefaultValue(""), Browsable(True), [ReadOnly](False), Bindable(False), DesignOnly(True), Description("After how days information should be archived?")>
    Public Property Threshold As Double
        Get
            Return _ArchiveThreshold
        End Get
        Set(Value As Double)
            ' Only negative values are rejected; 0 is accepted.
            If Value < 0 Then Throw New Exception("Threshold should be a positive value.")
            ' The value is a Double, so fractional days such as 30.5 are stored as given. Setting
            ' -1 throws before this assignment, so the previous threshold remains.
            _ArchiveThreshold = Value
        End Set
    End Property

    <Category("Archive data"), DefaultValue(""), Browsable(True), [ReadOnly](False), Bindable(False), DesignOnly(True), Description("After how days information should be permanently removed from the archive? Set to 0 to disable the automatic deletion."), DisplayName("Archive delete")>
    Public Property ArchiveDelete As Double
        Get
            Return _ArchiveDelete
        End Get
        Set(Value As Double)
            ' 0 is accepted here and, as the description states, turns automatic deletion off.
            If Value < 0 Then Throw New Exception("Threshold should be a positive value.")
            ' Example: 0 is stored and, per the description, disables deletion, while -0.5 throws
            ' and the old value is kept.
            _ArchiveDelete = Value
        End Set
    End Property

    <Category("Archive data"), DefaultValue(""), Browsable(True), [ReadOnly](False), Bindable(False), DesignOnly(True), Description("After how days information should be permanently removed from the usage database?"), DisplayName("Usage delete")>
    Public Property UsageDelete As Double
        Get
            Return _UsageDelete
        End Get
        Set(Value As Double)
            ' This property uses the same non-negative rule as ArchiveDelete and even the same
            ' message text, so an error reading "Threshold" can come from this setter as well.
            If Value < 0 Then Throw New Exception("Threshold should be a positive value.")
            _UsageDelete = Value
        End Set
    End Property

    <Category("Players"), DefaultValue(""), Browsable(True), [ReadOnly](False), Bindable(False), DesignOnly(True), Description("Send player thumbnail interval in seconds."), DisplayName("Send interval")>
    Public Property SendInterval As Double
        Get
            Return _SendInterval
        End Get
        Set(Value As Double)
            ' Anything below 1 is rejected, including 0 and fractions such as 0.5; 1 is accepted.
            If Value < 1 Then Throw New Exception("Interval should have minimum of 1 seconds.")
            ' Example: 1 and 1.5 are stored; 0.99 throws and the field keeps its prior interval.
            _SendInterval = Value
        End Set
    End Property

    <Category("Players"), DefaultValue(""), Browsable(True), [ReadOnly](False), Bindable(False), DesignOnly(True), Description("Turn on or off sending of player thumbnails."), DisplayName("Send thumbnails")>
    Public Property SendThumbnails As Boolean
        Get
            Return _SendThumbnails
        End Get
        Set(Value As Boolean)
            _SendThumbnails = Value
        End Set
    End Property

    <Category("Players"), DefaultValue(""), Browsable(True), [ReadOnly](False), Bindable(False), DesignOnly(True), Description("A player is considered inactive after n seconds."), DisplayName("Dead after")>
    Public Property DeadAfter As Double
        Get
            ' The value is returned exactly as the DeadAfter setter stored it, whether 0, negative
            ' or fractional.
            Return _DeadAfter
        End Get
        Set(Value As Double)
            ' Any value is accepted, including 0 and negative numbers.
            _DeadAfter = Value
        End Set
    End Property

    ''' <summary>
    ''' PasswordPropertyText masks the value in the grid only; the getter still returns the plain
    ''' string.
    ''' </summary>
    <Category("Authentication strings"), DefaultValue(""), Browsable(True), [ReadOnly](False), Bindable(False), DesignOnly(True), PasswordPropertyText(True), Description("Authentication string for player applications in order to restrict access to the server. Leave empty for none."), DisplayName("Player authentication")>
    Public Property PlayerAuthentication As String
        Get
            ' Returns Nothing until a value is set, since the field has no initializer.
            Return _AuthenticationStringPlayers
        End Get
        Set(Value As String)
            _AuthenticationStringPlayers = Value
        End Set
    End Property

    <Category("Authentication strings"), DefaultValue(""), Browsable(True), [ReadOnly](False), Bindable(False), DesignOnly(True), PasswordPropertyText(True), Description("Authentication string for scheduler applications in order to restrict access to the server. Leave empty for none."), DisplayName("Scheduler authentication")>
    Public Property SchedulerAuthentication As String
        Get
            Return _AuthenticationStringSchedulers
        End Get
        Set(Value As String)
            _AuthenticationStringSchedulers = Value
        End Set
    End Property

    ''' <summary>
    ''' The field initializer gives this property the fromIP value before any assignment; the setter
    ''' stores any value without checks.
    ''' </summary>
    <Category("Thumbnail upload via FTP (default settings)"), DefaultValue(""), Browsable(True), [ReadOnly](False), Bindable(False), DesignOnly(False), Description("Indicate which players should upload their thumbnails.")>
    Public Property Upload As IPoint.Server.FTPUploadPlayersMode
        Get
            Return _FTPUpload
        End Get
        Set(Value As IPoint.Server.FTPUploadPlayersMode)
            _FTPUpload = Value
        End Set
    End Property

    <Category("Thumbnail upload via FTP (default settings)"), DefaultValue(""), Browsable(True), [ReadOnly](False), Bindable(False), DesignOnly(False), Description("Name or IP address of the FTP server.")>
    Public Property Server As String
        Get
            ' No format check is applied, so a name, an IP address, an empty string or Nothing all
            ' pass through as is.
            Return _FTPServer
        End Get
        Set(Value As String)
            _FTPServer = Value
        End Set
    End Property

    <Category("Thumbnail upload via FTP (default settings)"), DefaultValue(""), Browsable(True), [ReadOnly](False), Bindable(False), DesignOnly(False), Description("Folder at the FTP server.")>
    Public Property Folder As String
        Get
            Return _FTPFolder
        End Get
        Set(Value As String)
            _FTPFolder = Value
        End Set
    End Property

    <Category("Thumbnail upload via FTP (default settings)"), DefaultValue(""), Browsable(True), [ReadOnly](False), Bindable(False), DesignOnly(False), Description("Username to log on to the FTP server.")>
    Public Property Username As String
        Get
            Return _FTPUsername
        End Get
        Set(Value As String)
            _FTPUsername = Value
        End Set
    End Property

    ''' <summary>
    ''' The text is masked in the grid; the getter returns the plain string.
    ''' </summary>
    <Category("Thumbnail upload via FTP (default settings)"), DefaultValue(""), Browsable(True), [ReadOnly](False), Bindable(False), DesignOnly(False), Description("Associated password to log on to the FTP server."), PasswordPropertyText(True)>
    Public Property Password As String
        Get
            Return _FTPPassword
        End Get
        Set(Value As String)
            _FTPPassword = Value
        End Set
    End Property

    ''' <summary>
    ''' DefaultValue is the string "" while the property type is an enum, and the setter gives no
    ''' range protection.
    ''' </summary>
    <Category("Allocations"), DefaultValue(""), Browsable(True), [ReadOnly](False), Bindable(False), DesignOnly(False), Description("Default period of an allocation."), DisplayName("Default period")>
    Public Property DefaultPeriod As enumDefaultAllocationPeriod
        Get
            Return _DefaultPeriod
        End Get
        Set(Value As enumDefaultAllocationPeriod)
            _DefaultPeriod = Value
        End Set
    End Property

    ''' <summary>
    ''' Modal editor for MappedDrives. It always starts from the shared _MappedDrives field, not
    ''' from the value passed in.
    ''' </summary>
    Friend Class MappedDrivesEditor
        Inherits UITypeEditor

        ''' <summary>
        ''' Returning Modal makes the property grid show a button for MappedDrives that, when
        ''' clicked, calls EditValue below.
        ''' </summary>
        Public Overrides Function GetEditStyle(ByVal context As System.ComponentModel.ITypeDescriptorContext) As System.Drawing.Design.UITypeEditorEditStyle
            Return UITypeEditorEditStyle.Modal
        End Function 'GetEditStyle

        Public Overrides Function EditValue(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal provider As System.IServiceProvider, ByVal value As [Object]) As [Object]
            ' The grid passes in the provider; if the provider has no IWindowsFormsEditorService
            ' registered, GetService returns Nothing and the cast yields Nothing.
            Dim edSvc As System.Windows.Forms.Design.IWindowsFormsEditorService = CType(provider.GetService(GetType(System.Windows.Forms.Design.IWindowsFormsEditorService)), System.Windows.Forms.Design.IWindowsFormsEditorService)
            ' Without an editor service no dialog can be shown, and Nothing is returned.
            If edSvc Is Nothing Then Return Nothing
            If Not value Is Nothing Then
                Dim collect As Collection
                collect = CType(value, Collection)
            End If

            ' The dialog is loaded from the shared _MappedDrives field rather than from value. If
            ' the grid passes a different collection, the dialog still shows the shared one.
            Dim box As New MappedDriveEditor
            box.MappedDrives = _MappedDrives
            ' When the dialog is cancelled, the incoming value is returned unchanged. On OK, the
            ' grid writes the returned collection through the property setter.
            If edSvc.ShowDialog(box) = DialogResult.OK Then
                value = box.MappedDrives
            End If

            ' Returning value gives the grid either the untouched incoming object or the dialog's
            ' collection, depending on which branch ran above.
            Return value
        End Function

    End Class

    ''' <summary>
    ''' Shared, so every ServerOptions instance and the editor read and write the same collection.
    ''' </summary>
    Public Shared _MappedDrives As Collection
    ''' <summary>
    ''' The Editor attribute connects this property to MappedDrivesEditor, so editing in the grid
    ''' goes through its modal dialog instead of inline text.
    ''' </summary>
    <Category("Network"), DefaultValue(""), Browsable(True), [ReadOnly](False), Bindable(False), DesignOnly(False), Description("Server mapped network drives translations."), Editor(GetType(MappedDrivesEditor), GetType(UITypeEditor))>
    Public Property MappedDrives() As Collection
        Get
            ' Returns the shared field, which is Nothing until some instance or the editor assigns
            ' it.
            Return _MappedDrives
        End Get
        Set(Value As Collection)
            ' Because the field is Shared, assigning through one ServerOptions instance changes
            ' what every other instance's getter returns.
            _MappedDrives = Value
        End Set
    End Property

    ''' <summary>
    ''' This property is marked DesignOnly(True), unlike MappedDrives in the same Network category,
    ''' and its setter stores any string unchecked.
    ''' </summary>
    <Category("Network"), DefaultValue(""), Browsable(True), [ReadOnly](False), Bindable(False), DesignOnly(True), Description("Starting folder used when browsing for remote server files."), DisplayName("Home folder")>
    Public Property ServerHomeFolder() As String
        Get
            Return _ServerHomeFolder
        End Get
        Set(Value As String)
            _ServerHomeFolder = Value
        End Set
    End Property

End Class
