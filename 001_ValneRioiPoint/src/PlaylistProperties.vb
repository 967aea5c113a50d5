' Holds one playlist's editable settings for a property grid, grouped by category attributes into
' identification, play, image and RS232 sections. The constructor copies the playlist's values
' into backing fields without raising events. After that, each setter stores its value and raises
' Changed. Selection is the exception: it only applies a different value, may ask the user to
' confirm, and raises ClearItemList before Changed. PlaylistDetails must be assigned before
' Selection is changed, because its list box decides whether the user is prompted.
Imports System.ComponentModel
Imports System.Drawing.Design
Imports System.IO
Imports System.Windows.Forms
Imports ValneRio.IPoint.Server
Public Class PlaylistProperties
    ''' <summary>
    ''' Raised after every setter except a Selection that is unchanged or declined; elsewhere there
    ''' is no old/new comparison, so re-assigning the same value still raises it.
    ''' </summary>
    Public Event Changed As ChangedEventHandler
    ''' <summary>
    ''' Raised only from the Selection setter, giving a listener the chance to empty the item list
    ''' when the selection mode switches.
    ''' </summary>
    Public Event ClearItemList As ClearItemListEventHandler
    ''' <summary>
    ''' The Selection setter reads ListBoxItems through this field, so it has to be non-Nothing
    ''' whenever Selection is changed to a new value.
    ''' </summary>
    Public PlaylistDetails As PlaylistDetails
    ''' <summary>
    ''' Assigns backing fields directly, so loading raises neither Changed nor ClearItemList and
    ''' never shows the Selection prompt. Every field initializer in this class is overwritten here,
    ''' so the initializers only describe values that would otherwise be lost.
    ''' </summary>
    Sub New(value As Playlist)
        _name = value.Name
        _description = value.Description
        _type = value.Type
        _selection = value.Selection
        _folderfiles = value.FolderFiles
        _copylocal = value.CopyLocal
        _randomize = value.Randomize
        _advancetime = value.AdvanceTime
        _animation = value.Animation
        _animationspeed = value.AnimationSpeed
        _PlaylistSignalBegin = value.PlaylistSignalBegin
        _PlaylistSignalEnd = value.PlaylistSignalEnd
        _PlaylistSendSignals = value.PlaylistSendSignals
        _PlaylistSignalCOMPort = value.PlaylistSignalCOMPort
        _PlaylistSignalSource = value.PlaylistSignalSource
        _PlaylistSignalWait = value.PlaylistSignalWait

    End Sub
    Delegate Sub ChangedEventHandler()
    Delegate Sub ClearItemListEventHandler()

    Private _name As String

    <CategoryAttribute("Identification"),
    BrowsableAttribute(True),
    ReadOnlyAttribute(False),
    BindableAttribute(False),
    DefaultValueAttribute(""),
    DesignOnlyAttribute(False),
    DescriptionAttribute("Enter the name of the playlist")>
    Property Name As String
        Get
            Return _name
        End Get
        Set(value As String)
            _name = value
            RaiseEvent Changed()

        End Set
    End Property
    Private _description As String

    <CategoryAttribute("Identification"),
    BrowsableAttribute(True),
    ReadOnlyAttribute(False),
    BindableAttribute(False),
    DefaultValueAttribute(""),
    DesignOnlyAttribute(False),
    DescriptionAttribute("Enter the description of the playlist")>
    Property Description As String
        Get
            Return _description
        End Get
        Set(value As String)
            _description = value
            RaiseEvent Changed()

        End Set
    End Property
    Private _type As PlaylistType = PlaylistType.Multimedia


    ''' <summary>
    ''' Browsable(False) hides Type from the grid, so only code can change it;
    ''' FilteredFileNameEditor reads it through an item's PlaylistProperties to choose its file
    ''' filter.
    ''' </summary>
    <CategoryAttribute("Play"),
    BrowsableAttribute(False),
    ReadOnlyAttribute(False),
    BindableAttribute(False),
    DefaultValueAttribute(PlaylistType.Playlist),
    DesignOnlyAttribute(False),
    DescriptionAttribute("Enter the type of the playlist.")>
    Property Type As PlaylistType
        Get
            Return _type
        End Get
        Set(value As PlaylistType)
            _type = value
            RaiseEvent Changed()
        End Set
    End Property
    Private _selection As PlaylistSelection = PlaylistSelection.Files

    <CategoryAttribute("Play"),
    BrowsableAttribute(True),
    ReadOnlyAttribute(False),
    BindableAttribute(False),
    DefaultValueAttribute(PlaylistSelection.Folders),
    DesignOnlyAttribute(False),
    DescriptionAttribute("Choose Files to play individual files or select Folder to play all files of the selected folder.")>
    Property Selection As PlaylistSelection
        Get
            Return _selection
        End Get
        Set(value As PlaylistSelection)
            ' An unchanged value does nothing at all: no prompt and no events.
            If _selection <> value Then
                Dim boOk = False
                ' Switching Files to Folders with 3 items listed shows a Yes/No/Cancel box. Only
                ' Yes applies the switch; No and Cancel keep the old selection and raise nothing.
                ' With an empty list the switch applies without asking.
                If (PlaylistDetails.ListBoxItems.Items.Count > 0) Then
                    ' ccProgramName supplies the message box title.
                    Dim intSelection = MsgBox("This update will clear the list of selected items in your playlist. Do you want to continue?", MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question, ccProgramName)
                    If intSelection = MsgBoxResult.Yes Then
                        boOk = True
                    End If
                Else
                    boOk = True
                End If
                If boOk Then
                    _selection = value
                    ' RaiseEvent calls handlers synchronously, so every ClearItemList handler
                    ' finishes before any Changed handler runs and sees the list already emptied.
                    RaiseEvent ClearItemList()
                    RaiseEvent Changed()
                End If
            End If
        End Set
    End Property
    Private _folderfiles As PlaylistFolderFiles = PlaylistFolderFiles.All


    ''' <summary>
    ''' The setter does not look at Selection, so a value is stored in either mode even though it
    ''' only has meaning for Folders.
    ''' </summary>
    <CategoryAttribute("Play"),
    BrowsableAttribute(True),
    ReadOnlyAttribute(False),
    DisplayNameAttribute("Folder files"),
    BindableAttribute(False),
    DefaultValueAttribute(PlaylistFolderFiles.All),
    DesignOnlyAttribute(False),
    DescriptionAttribute("Select which file(s) to play from a folder. Only applicable if Selection is set to Folders.")>
    Property FolderFiles As PlaylistFolderFiles
        Get
            Return _folderfiles
        End Get
        Set(value As PlaylistFolderFiles)
            _folderfiles = value
            RaiseEvent Changed()
        End Set
    End Property
    ''' <summary>
    ''' Browsable with a DefaultValue of True, so the grid shows the value in bold when it is False
    ''' and offers Reset back to True.
    ''' </summary>
    Private _copylocal As Boolean = True

    <CategoryAttribute("Play"),
    BrowsableAttribute(True),
    ReadOnlyAttribute(False),
    DisplayNameAttribute("Copy local"),
    BindableAttribute(False),
    DefaultValueAttribute(True),
    DesignOnlyAttribute(False),
    DescriptionAttribute("False to play the items of a playlist from a networked environment. True to play a local copy of the network items.")>
    Property CopyLocal As Boolean
        Get
            Return _copylocal
        End Get
        Set(value As Boolean)
            _copylocal = value
            RaiseEvent Changed()
        End Set
    End Property
    Private _randomize As Boolean = False

    <CategoryAttribute("Play"),
    BrowsableAttribute(True),
    ReadOnlyAttribute(False),
    BindableAttribute(False),
    DefaultValueAttribute(False),
    DesignOnlyAttribute(False),
    DescriptionAttribute("Play the playlist files in random order.")>
    Property Randomize As Boolean
        Get
            Return _randomize
        End Get
        Set(value As Boolean)
            _randomize = value
            RaiseEvent Changed()

        End Set
    End Property
    ''' <summary>
    ''' Stored as given; no range is enforced here. DefaultValue 10.0 matches the usual value, so 10
    ''' appears non-bold in the grid.
    ''' </summary>
    Private _advancetime As Double = 10

    <CategoryAttribute("Images"),
    BrowsableAttribute(True),
    ReadOnlyAttribute(False),
    DisplayNameAttribute("Advance time"),
    BindableAttribute(False),
    DefaultValueAttribute(10.0),
    DesignOnlyAttribute(False),
    DescriptionAttribute("How long (in seconds) should an image be displayed before going to the next file.")>
    Property AdvanceTime As Double
        Get
            Return _advancetime
        End Get
        Set(value As Double)
            _advancetime = value
            RaiseEvent Changed()

        End Set
    End Property
    ''' <summary>
    ''' Copied from the playlist but exposed by no property, so the grid never shows or changes
    ''' animation settings.
    ''' </summary>
    Private _animation As PlaylistImageAnimation = PlaylistImageAnimation.Play_Next
    Private _animationspeed As PlaylistImageAnimationSpeed = PlaylistImageAnimationSpeed.FAST
    Private _PlaylistSignalBegin As String
    Private _PlaylistSignalEnd As String

    ''' <summary>
    ''' Toggling this setting only stores a flag; the port, begin, end, source and wait values keep
    ''' their contents either way.
    ''' </summary>
    <CategoryAttribute("RS232"),
    BrowsableAttribute(True),
    ReadOnlyAttribute(False),
    DisplayNameAttribute("Send RS232 signals"),
    BindableAttribute(False),
    DefaultValueAttribute(False),
    DesignOnlyAttribute(False),
    DescriptionAttribute("Do you want to enable sending of playlist start and end signals to your RS232 port?")>
    Property PlaylistSendSignals As Boolean
        Get
            Return _PlaylistSendSignals
        End Get
        Set(value As Boolean)
            _PlaylistSendSignals = value
            RaiseEvent Changed()

        End Set
    End Property
    Private _PlaylistSendSignals As Boolean
    ''' <summary>
    ''' The constructor overwrites "COM1" with the playlist's own port string.
    ''' </summary>
    Private _PlaylistSignalCOMPort As String = "COM1"

    <CategoryAttribute("RS232"),
    BrowsableAttribute(True),
    ReadOnlyAttribute(False),
    DisplayNameAttribute("RS232 COM port"),
    BindableAttribute(False),
    DefaultValueAttribute(""),
    DesignOnlyAttribute(False),
    DescriptionAttribute("What port to use?")>
    Property PlaylistSignalCOMPort As String
        Get
            Return _PlaylistSignalCOMPort
        End Get
        Set(value As String)
            _PlaylistSignalCOMPort = value
            RaiseEvent Changed()

        End Set
    End Property
    ''' <summary>
    ''' Begin, end and source signals are free text stored exactly as typed, with no format checking
    ''' in these setters.
    ''' </summary>
    <CategoryAttribute("RS232"),
    BrowsableAttribute(True),
    ReadOnlyAttribute(False),
    DisplayNameAttribute("RS232 Begin Signal"),
    BindableAttribute(False),
    DefaultValueAttribute(""),
    DesignOnlyAttribute(False),
    DescriptionAttribute("Sends a signal via RS232 to the monitor when a playlist starts.")>
    Property PlaylistSignalBegin As String
        Get
            Return _PlaylistSignalBegin
        End Get
        Set(value As String)
            _PlaylistSignalBegin = value
            RaiseEvent Changed()

        End Set
    End Property
    <CategoryAttribute("RS232"),
    BrowsableAttribute(True),
    ReadOnlyAttribute(False),
    DisplayNameAttribute("RS232 End Signal"),
    BindableAttribute(False),
    DefaultValueAttribute(""),
    DesignOnlyAttribute(False),
    DescriptionAttribute("Sends a signal via RS232 to the monitor when a playlist stops.")>
    Property PlaylistSignalEnd As String
        Get
            Return _PlaylistSignalEnd
        End Get
        Set(value As String)
            _PlaylistSignalEnd = value
            RaiseEvent Changed()
        End Set
    End Property
    Private _PlaylistSignalSource As String
    <CategoryAttribute("RS232"),
    BrowsableAttribute(True),
    ReadOnlyAttribute(False),
    DisplayNameAttribute("RS232 Source"),
    BindableAttribute(False),
    DefaultValueAttribute(""),
    DesignOnlyAttribute(False),
    DescriptionAttribute("Sends a signal via RS232 to the monitor to select the source channel.")>
    Property PlaylistSignalSource As String
        Get
            Return _PlaylistSignalSource
        End Get
        Set(value As String)
            _PlaylistSignalSource = value
            RaiseEvent Changed()
        End Set
    End Property
    ''' <summary>
    ''' Declared in milliseconds, while AdvanceTime is in seconds, so keep the two units apart when
    ''' either value is converted; DefaultValue 0.0 equals an unset Double.
    ''' </summary>
    Private _PlaylistSignalWait As Double
    <CategoryAttribute("RS232"),
    BrowsableAttribute(True),
    ReadOnlyAttribute(False),
    DisplayNameAttribute("RS232 Wait"),
    BindableAttribute(False),
    DefaultValueAttribute(0.0),
    DesignOnlyAttribute(False),
    DescriptionAttribute("Wait this number of milliseconds after each communication on the serial port.")>
    Property PlaylistSignalWait As Double
        Get
            Return _PlaylistSignalWait
        End Get
        Set(value As Double)
            _PlaylistSignalWait = value
            RaiseEvent Changed()
        End Set
    End Property

End Class
