' Wraps one playlist item's editable values for a property grid and supplies the two modal editors
' the grid opens for its file and folder fields. The constructor copies values out of a
' PlaylistItem. After that, each setter stores the new value and raises Changed so a listener can
' react. FileName and Folder are kept mutually exclusive: choosing one blanks the other. The file
' editor reads the owning PlaylistProperties.Type to pick its filter, so PlaylistProperties must
' be assigned before the grid edits FileName.
Imports System.ComponentModel
Imports System.Drawing.Design
Imports System.IO
Imports System.Windows.Forms
Imports ValneRio.IPoint.Server
Public Class PlaylistItemProperties
    ''' <summary>
    ''' Raised after every property set with no comparison to the old value, so re-entering the same
    ''' value still notifies.
    ''' </summary>
    Public Event Changed As ChangedEventHandler
    ''' <summary>
    ''' Owning playlist's settings; FilteredFileNameEditor reaches its Type through the grid
    ''' context, so this must be set before the file field is edited.
    ''' </summary>
    Public PlaylistProperties As PlaylistProperties
    Delegate Sub ChangedEventHandler()

    Public dbid As Double

    ''' <summary>
    ''' Writes backing fields directly instead of going through the setters, so constructing raises
    ''' no Changed and skips the FileName/Folder blanking; an item that arrives with both set keeps
    ''' both.
    ''' </summary>
    Sub New(value As PlaylistItem)
        dbid = value.DBID
        _sequence = value.Sequence
        _folder = value.Folder
        _filename = value.FileName
        _description = value.Description
        _expiration = value.Expiration
    End Sub

    ''' <summary>
    ''' Copied from the item but not exposed as a property, so the grid neither shows nor edits it.
    ''' </summary>
    Private _sequence As Double

    Private _folder As String
    <CategoryAttribute("Item"),
    BrowsableAttribute(True),
    ReadOnlyAttribute(False),
    BindableAttribute(False),
    DefaultValueAttribute(""),
    DesignOnlyAttribute(False),
    DescriptionAttribute("Enter a description")>
    Property Description As String
        Get
            Return _description
        End Get
        Set(value As String)
            _description = value
            RaiseEvent Changed()

        End Set
    End Property

    Private _expiration As Date
    'Note: DisplayName attribute sets the name to be displayed in the Property Browser
    <CategoryAttribute("Expiration"),
    DisplayNameAttribute("Date"),
    BrowsableAttribute(True),
    ReadOnlyAttribute(False),
    BindableAttribute(False),
    DefaultValueAttribute(""),
    DesignOnlyAttribute(False),
    DescriptionAttribute("Set an expiration date to automatically remove the file from the playlist at a given timestamp.")>
    Property Expiration As Date
        Get
            Return _expiration
        End Get
        Set(value As Date)
            _expiration = value
            RaiseEvent Changed()

        End Set
    End Property

    Private _filename As String
    ''' <summary>
    ''' EditorAttribute makes the grid open FilteredFileNameEditor from an ellipsis button instead
    ''' of offering only plain text entry.
    ''' </summary>
    <EditorAttribute(GetType(FilteredFileNameEditor), GetType(UITypeEditor)),
    CategoryAttribute("Item"),
    BrowsableAttribute(True),
    ReadOnlyAttribute(False),
    BindableAttribute(False),
    DefaultValueAttribute(""),
    DesignOnlyAttribute(False),
    DescriptionAttribute("Enter the filename")>
    Property FileName As String
        Get
            Return _filename
        End Get
        Set(value As String)
            _filename = value
            ' Picking a file replaces any folder choice: Folder "D:\Media" followed by FileName
            ' "D:\Media\a.jpg" leaves Folder as "". Assigning Nothing leaves Folder untouched.
            If _filename IsNot Nothing Then
                _folder = ""
            End If
            RaiseEvent Changed()

        End Set
    End Property


    <EditorAttribute(GetType(FilteredFolderEditor), GetType(UITypeEditor)),
    CategoryAttribute("Item"),
    BrowsableAttribute(True),
    ReadOnlyAttribute(False),
    BindableAttribute(False),
    DefaultValueAttribute(""),
    DesignOnlyAttribute(False),
    DescriptionAttribute("Enter the folder")>
    Property Folder As String
        Get
            Return _folder
        End Get
        Set(value As String)
            _folder = value
            ' Mirror of FileName, so after any call to either setter at most one of the two holds
            ' a non-empty value.
            If _folder IsNot Nothing Then
                _filename = ""
            End If
            RaiseEvent Changed()

        End Set
    End Property

    Private _description As String

End Class

Class FilteredFileNameEditor
    Inherits UITypeEditor

    Private ofd As New OpenFileDialog()

    Public Overloads Overrides Function GetEditStyle(context As System.ComponentModel.ITypeDescriptorContext) As UITypeEditorEditStyle
        Return UITypeEditorEditStyle.Modal
    End Function

    Public Overloads Overrides Function EditValue(context As System.ComponentModel.ITypeDescriptorContext, provider As IServiceProvider, value As Object) As Object
        ' Any runtime error in this method is swallowed and execution continues with the following
        ' statement rather than surfacing in the grid.
        On Error Resume Next
        ' Using disposes the dialog on both return paths.
        Using oForm As New OpenFileDialog
            If value IsNot Nothing Then 'this is called when our object is created to hold the previous value, likely empty.
                oForm.FileName = value.ToString()
            End If
            Dim oItem As PlaylistItemProperties = context.Instance
            ' Filter strings are label|patterns pairs with semicolon-separated patterns, and the
            ' first pair is preselected. Playlist types other than Multimedia and Audio set no
            ' filter, so every file is listed.
            If oItem.PlaylistProperties.Type = PlaylistType.Multimedia Then
                oForm.Filter = "Multimedia files|*.bmp;*.jpg;*.gif;*.png;*.ppt;*.pps;*.pptx;*.ppsx;*.pptm;*.avi;*.mov;*.mp4;*.wmv;*.mpeg;*.asf;*.wmd;*.mpg;*.divx;*.vob;*asx;*.wax;*.m3u;*.wvx;*.wmx;*.mid;*.m1v;*.mpa;*.mpe;*.ifo;*.asf;*.wm|" & _
                        "Images|*.bmp;*.jpg;*.gif;*.png|" & _
                        "Microsoft PowerPoint presentations|*.ppt;*.pps;*.pptx;*.ppsx;*.pptm|" & _
                        "Video files|*.avi;*.wmv;*.mpeg;*.asf;*.wmd;*.mpg;*.divx;*.vob;*asx;*.wax;*.m3u;*.wvx;*.wmx;*.mid;*.m1v;*.mpa;*.mpe;*.ifo;*.asf;*.wm|" & _
                        "All Files|*.*"
            ElseIf oItem.PlaylistProperties.Type = PlaylistType.Audio Then
                oForm.Filter = "Music files|*.mp2;*.mp3;*.mp4;*.wav;*.wma|" & _
                        "All Files|*.*"
            End If
            ' Only OK produces a new path; the grid stores whatever is returned.
            If oForm.ShowDialog() = DialogResult.OK Then
                Return oForm.FileName 'can manipulate the object here before returning it to the property grid
            End If
            Return MyBase.EditValue(context, provider, value) 'if dialog results cancel or close, return original value
        End Using
    End Function
End Class
''' <summary>
''' Folder counterpart of the file editor: a FolderBrowserDialog with no type filtering.
''' </summary>
Class FilteredFolderEditor
    Inherits UITypeEditor

    Private ofd As New FolderBrowserDialog()

    Public Overloads Overrides Function GetEditStyle(context As System.ComponentModel.ITypeDescriptorContext) As UITypeEditorEditStyle
        Return UITypeEditorEditStyle.Modal
    End Function

    Public Overloads Overrides Function EditValue(context As System.ComponentModel.ITypeDescriptorContext, provider As IServiceProvider, value As Object) As Object
        On Error Resume Next
        Using oForm As New FolderBrowserDialog
            If value IsNot Nothing Then 'this is called when our object is created to hold the previous value, likely empty.
                ' Seeds the dialog with the current folder so it opens where the user last
                ' pointed.
                oForm.SelectedPath = value.ToString()
            End If
            oForm.Description = "Select a folder you want to use."
            If oForm.ShowDialog() = DialogResult.OK Then
                Return oForm.SelectedPath 'can manipulate the object here before returning it to the property grid
            End If
            Return MyBase.EditValue(context, provider, value) 'if dialog results cancel or close, return original value
        End Using
    End Function
End Class
