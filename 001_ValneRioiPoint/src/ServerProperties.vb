' Holds a server's connection details and license data for display in a property grid, where every
' property is marked read-only and grouped under Connection or License. The constructor sets the
' name and port, and the connection properties are set directly. The license values can be set
' only through LicenseInfo, since their properties have no setter.
Imports System.ComponentModel

Public Class ServerProperties
    Private _ServerName As String
    Private _PortNumber As String
    Private _Connected As Boolean
    Private _ConnectedSince As Date
    Private _LicenseType As String
    Private _LicenseEndDate As Date
    ''' <summary>
    ''' These stay 0 until LicenseInfo receives a license type of 1 or 2.
    ''' </summary>
    Private _MaximumSchedulers As Double = 0
    Private _MaximumPlayers As Double = 0

    Public Shared Event Changed()


    ''' <summary>
    ''' Type code 1 shows as Trial and 2 as Full license, and each also takes the scheduler and
    ''' player limits. Any other code leaves the type and both limits as they were; for example,
    ''' LicenseInfo(3, d, 5, 10) on a new object keeps the limits at 0 and the type unset.
    ''' </summary>
    Public Sub LicenseInfo(ByVal LicenseType As Byte, ByVal LicenseEndDate As Date, ByVal MaxSchedulers As Double, ByVal MaxPlayers As Double)
        Select Case LicenseType
            Case 1
                _LicenseType = "Trial"
                _MaximumSchedulers = MaxSchedulers
                _MaximumPlayers = MaxPlayers
            Case 2
                _LicenseType = "Full license"
                _MaximumSchedulers = MaxSchedulers
                _MaximumPlayers = MaxPlayers
        End Select

        ' Date.MaxValue carries a time of 23:59:59.9999999; replacing it with 31 December 9999 at
        ' midnight gives an open-ended license a plain date with no time part.
        If LicenseEndDate = Date.MaxValue Then
            _LicenseEndDate = New Date(9999, 12, 31)
        Else
            _LicenseEndDate = LicenseEndDate
        End If
    End Sub

    ''' <summary>
    ''' Connection state and license fields start at their defaults; LicenseInfo must be called to
    ''' fill in the license data.
    ''' </summary>
    Public Sub New(servername As String, portnumber As String)
        _ServerName = servername
        _PortNumber = portnumber
    End Sub

    ''' <summary>
    ''' ReadOnly(True) only stops edits in the grid; code can still change the value through the
    ''' setter.
    ''' </summary>
    <Category("Connection"), DefaultValue(""), Browsable(True), [ReadOnly](True), Bindable(False), DesignOnly(False), Description("Name of the server."), DisplayName("Server name")>
    Public Property ServerName As String
        Get
            Return _ServerName
        End Get
        Set(Value As String)
            _ServerName = Value
        End Set
    End Property

    <Category("Connection"), DefaultValue(""), Browsable(True), [ReadOnly](True), Bindable(False), DesignOnly(True), Description("TCPIP port number to connect to server."), DisplayName("Port number")>
    Public Property PortNumber As String
        Get
            Return _PortNumber
        End Get
        Set(Value As String)
            _PortNumber = Value
        End Set
    End Property

    <Category("Connection"), DefaultValue(""), Browsable(True), [ReadOnly](True), Bindable(False), DesignOnly(True), Description("Currently connected to the server.")>
    Public Property Connected As Boolean
        Get
            Return _Connected
        End Get
        Set(Value As Boolean)
            _Connected = Value
        End Set
    End Property

    <Category("Connection"), DefaultValue(""), Browsable(True), [ReadOnly](True), Bindable(False), DesignOnly(True), Description("Timestamp of last connection to the server."), DisplayName("Connected since")>
    Public Property ConnectedSince As Date
        Get
            Return _ConnectedSince
        End Get
        Set(Value As Date)
            _ConnectedSince = Value
        End Set
    End Property

    ''' <summary>
    ''' This property is read-only in code as well: only LicenseInfo changes the license values
    ''' below.
    ''' </summary>
    <Category("License"), DefaultValue(""), Browsable(True), [ReadOnly](True), Bindable(False), DesignOnly(False), Description("Type of license.")>
    Public ReadOnly Property Type As String
        Get
            Return _LicenseType
        End Get
    End Property

    <Category("License"), DefaultValue(""), Browsable(True), [ReadOnly](True), Bindable(False), DesignOnly(False), Description("License termination date."), DisplayName("End date")>
    Public ReadOnly Property EndDate As Date
        Get
            Return _LicenseEndDate
        End Get
    End Property

    <Category("License"), DefaultValue(""), Browsable(True), [ReadOnly](True), Bindable(False), DesignOnly(False), Description("Maximum number of schedulers able to connect to server."), DisplayName("Scheduler licenses")>
    Public ReadOnly Property MaximumSchedulers As Double
        Get
            Return _MaximumSchedulers
        End Get
    End Property

    <Category("License"), DefaultValue(""), Browsable(True), [ReadOnly](True), Bindable(False), DesignOnly(False), Description("Maximum number of players able to connect to server."), DisplayName("Player licenses")>
    Public ReadOnly Property MaximumPlayers As Double
        Get
            Return _MaximumPlayers
        End Get
    End Property

End Class
