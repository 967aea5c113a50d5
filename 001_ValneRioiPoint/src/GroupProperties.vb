' Exposes one server group's editable settings to a Windows Forms property grid, along with the
' editor and converter types the grid uses for them. Name and Description are copied from the
' group at construction and raise Changed on each set. Assignments raises Changed only while the
' instance's AssignmentsChanged flag is on. The modal AssignmentsEditor gets the edited instance
' from the grid context and hands the dialog the shared playlist and ticker lists. When the dialog
' reports a change, it sets that flag before the grid writes the returned list back through the
' Assignments setter. AssignmentCollection and its converter give a typed list with a
' semicolon-joined text form.
Imports System.Drawing
Imports System.Windows.Forms
Imports System.ComponentModel
Imports System.Drawing.Design
Imports System.Windows.Forms.Design
Imports System.Globalization
Imports System.Reflection
Imports System
Imports System.Collections
Imports System.IO
Imports System.Security.Permissions

Public Class GroupProperties

#Region "Collection declarations"

  ''' <summary>
  ''' These are Shared, so every GroupProperties instance reads the same playlist and ticker lists.
  ''' The instance setters Playlists and Tickers below overwrite them for all groups at once, and
  ''' the editor reads them directly.
  ''' </summary>
  Public Shared _playlists As Collection
  Public Shared _Tickers As Collection
  ''' <summary>
  ''' Kept public because AssignmentsEditor reaches it through the grid context's late-bound
  ''' Instance to tell the dialog which group is being edited.
  ''' </summary>
  Public _group As IPoint.Server.Group
#End Region

  ''' <summary>
  ''' Working copies: edits stay here until GroupTab's Group getter copies them back into the server
  ''' group object.
  ''' </summary>
  Dim _name As String
  Dim _description As String
#Region "Event handlers"
  ''' <summary>
  ''' Each group's properties hold their own flag. The assignments editor sets it, and the tab's
  ''' save clears it.
  ''' </summary>
  Public AssignmentsChanged As Boolean

  ''' <summary>
  ''' Raised by the setters so the owning tab can mark itself modified; it carries no arguments, so
  ''' handlers cannot tell which property changed.
  ''' </summary>
  Public Event Changed()
#End Region
  Public Sub New(value As IPoint.Server.Group)
    _group = value

    _name = value.Name
    _description = value.Description
    ' A new group's properties start with no pending assignment change.
    AssignmentsChanged = False
  End Sub
#Region "General properties"
  <CategoryAttribute("Identification"), _
     BrowsableAttribute(True), _
     [ReadOnly](False), _
     Bindable(False), _
     DefaultValue(""), _
     DesignOnly(False), _
     Description("Enter the name of the group")> _
  Public Property Name As String
    Get
      Return _name
    End Get
    Set(value As String)
      ' Every assignment raises Changed, even when the new name equals the old one.
      _name = value
      RaiseEvent Changed()
    End Set
  End Property

  <CategoryAttribute("Identification"), _
     BrowsableAttribute(True), _
     [ReadOnly](False), _
     Bindable(False), _
     DefaultValue(""), _
     DesignOnly(False), _
     Description("Enter the description of the group")> _
  Public Property Description As String
    Get
      Return _description
    End Get
    Set(value As String)
      _description = value
      RaiseEvent Changed()
    End Set
  End Property
#End Region

  ''' <summary>
  ''' Property-grid editor for Assignments, bound by the Editor attribute on that property; the
  ''' Modal style makes the grid show an ellipsis button that opens a dialog.
  ''' </summary>
  Friend Class AssignmentsEditor

    Inherits UITypeEditor
    Public Overloads Overrides Function GetEditStyle(context As ITypeDescriptorContext) As UITypeEditorEditStyle
      Return UITypeEditorEditStyle.Modal
    End Function

    Public Overloads Overrides Function EditValue(context As ITypeDescriptorContext, provider As System.IServiceProvider, value As [Object]) As Object
      ' The grid supplies this service; without it no dialog can be shown, so Nothing is returned
      ' at once.
      Dim editorService As IWindowsFormsEditorService = CType(provider.GetService(GetType(IWindowsFormsEditorService)), IWindowsFormsEditorService)
      If editorService Is Nothing Then
        Return Nothing
      End If

      Dim edForm As AssignmentEditor = New AssignmentEditor()
      Dim oldValue As Collection = CType(value, Collection)
      ' context.Instance is typed Object, so these member accesses are late-bound and resolve
      ' against the GroupProperties object selected in the grid.
      edForm.Group = context.Instance._group
      edForm.Playlists = _playlists

      edForm.Tickers = _Tickers

      ' The dialog starts from the current list. If it is closed with anything but OK, the
      ' original value is returned unchanged and the flag is left as it was.
      edForm.Assignments = oldValue
      If editorService.ShowDialog(edForm) = DialogResult.OK Then
        value = edForm.Assignments
        ' The flag is set before the value is returned, so the Assignments setter that receives it
        ' already sees the flag and raises Changed. It is the edited group's own flag.
        If edForm.Changed = True Then
          context.Instance.AssignmentsChanged = True
        End If
      End If
      ' The form is disposed only after its Assignments have been read into value.
      edForm.Dispose()
      Return value
    End Function
  End Class

  ''' <summary>
  ''' The Editor attribute binds AssignmentsEditor to this property, and ReadOnly(False) keeps its
  ''' ellipsis button usable in the grid.
  ''' </summary>
  <System.ComponentModel.Editor(GetType(AssignmentsEditor), GetType(UITypeEditor))> _
  <CategoryAttribute("Playlists"), _
     BrowsableAttribute(True), _
     [ReadOnly](False), _
     Bindable(False), _
     DefaultValue(""), _
     DesignOnly(False), _
     Description("Assigned playlists to this group of players.")> _
  Public Property Assignments() As Collection
    Get
      Return _Assignments
    End Get
    Set(value As Collection)
      ' Changed is raised only after the editor reported a change, so assignments set from code
      ' leave the tab unmodified. The value is stored first, so a handler reads the new list.
      _Assignments = value
      If AssignmentsChanged = True Then
        RaiseEvent Changed()
      End If
    End Set
  End Property

  Dim _Assignments As Collection

  ''' <summary>
  ''' Browsable(False) hides this list and Tickers from the grid; their setters only feed the shared
  ''' fields that the editor reads.
  ''' </summary>
  <CategoryAttribute("Current playlist"), _
     BrowsableAttribute(False), _
     [ReadOnly](True), _
     Bindable(False), _
     DefaultValue(""), _
     DesignOnly(False), _
     Description("Sequence within the filename, if available with this file type.")> _
  Public Property Playlists() As Collection
    Get
      Return _playlists
    End Get
    Set(value As Collection)
      _playlists = value
    End Set
  End Property

  <CategoryAttribute("Current playlist"), _
     BrowsableAttribute(False), _
     [ReadOnly](True), _
     Bindable(False), _
     DefaultValue(""), _
     DesignOnly(False), _
     Description("Sequence within the filename, if available with this file type.")> _
  Public Property Tickers() As Collection
    Get
      Return _Tickers
    End Get
    Set(value As Collection)
      _Tickers = value
    End Set
  End Property

  ''' <summary>
  ''' Typed list over CollectionBase. The public members pass straight to the inner List, and the
  ''' On* hooks reject any item whose runtime type is not exactly PlaylistAssignment, so derived
  ''' types are refused too.
  ''' </summary>
  Public Class AssignmentCollection
    Inherits CollectionBase
    Default Public Property Item(ByVal index As Integer) As PlaylistAssignment
      Get
        Return CType(List(index), PlaylistAssignment)
      End Get
      Set(ByVal value As PlaylistAssignment)
        List(index) = value
      End Set
    End Property

    Public Sub Add(ByVal value As PlaylistAssignment)
      List.Add(value)
    End Sub

    Public Function IndexOf(ByVal value As PlaylistAssignment) As Integer
      Return List.IndexOf(value)
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As PlaylistAssignment)
      List.Insert(index, value)
    End Sub

    Public Sub Remove(ByVal value As PlaylistAssignment)
      List.Remove(value)
    End Sub

    Public Function Contains(ByVal value As PlaylistAssignment) As Boolean
      Return List.Contains(value)
    End Function

    Protected Overrides Sub OnInsert(ByVal index As Integer, ByVal value As [Object])
      If Not value.GetType() Is GetType(PlaylistAssignment) Then
        Throw New ArgumentException("Value must be of type Assignment.", "value")
      End If
    End Sub

    Protected Overrides Sub OnRemove(ByVal index As Integer, ByVal value As [Object])
      If Not value.GetType() Is GetType(PlaylistAssignment) Then
        Throw New ArgumentException("Value must be of type Assignment.", "value")
      End If
    End Sub

    Protected Overrides Sub OnSet(ByVal index As Integer, ByVal oldValue As [Object], ByVal newValue As [Object])
      If Not newValue.GetType() Is GetType(PlaylistAssignment) Then
        Throw New ArgumentException("New value must be of type Assignment.", "newValue")
      End If
    End Sub

    ''' <summary>
    ''' CollectionBase also calls OnValidate around adds, inserts, sets and removes, so a wrong item
    ''' is stopped by whichever check runs first.
    ''' </summary>
    Protected Overrides Sub OnValidate(ByVal value As [Object])
      If Not value.GetType() Is GetType(PlaylistAssignment) Then
        Throw New ArgumentException("Value must be of type Assignment.", "value")
      End If
    End Sub

    Public Sub New()

    End Sub

    ''' <summary>
    ''' One entry is added per ';'-separated part, so "a;b;c" gives three entries. Any failure while
    ''' adding is rethrown as InvalidCastException naming the offending part.
    ''' </summary>
    Public Sub New(txt As String)
      For Each part As String In txt.Split(";"c)
        ' Create Assignment object. 
        Try
          Me.List.Add(New PlaylistAssignment)
        Catch
          Throw New InvalidCastException("Invalid Assignment serialization '" + part + "'")
        End Try
      Next part
    End Sub

    Public Overrides Function ToString() As [String]
      Dim res As [String] = ""
      ' Each item is prefixed with ';' and the leading one is cut afterwards: items "x" and "y"
      ' give ";x;y", then "x;y". An empty collection stays empty, which is why Length is checked
      ' before Substring.
      For Each part As PlaylistAssignment In Me.List
        res += ";" + part.ToString()
      Next part
      If res.Length > 0 Then
        res = res.Substring(1)
      End If
      Return res
    End Function
  End Class

  ' Custom Converter for the Assignment class
  Public Class AssignmentCollectionConverter
    Inherits TypeConverter

    ''' <summary>
    ''' Only String is handled in either direction; every other type is passed to the base
    ''' TypeConverter.
    ''' </summary>
    Public Overloads Overrides Function CanConvertFrom(context As ITypeDescriptorContext, sourceType As Type) As Boolean
      If sourceType.Equals(GetType([String])) Then
        Return True
      End If
      Return MyBase.CanConvertFrom(context, sourceType)
    End Function

    Public Overloads Overrides Function CanConvertTo(context As ITypeDescriptorContext, destinationType As Type) As Boolean
      If destinationType.Equals(GetType([String])) Then
        Return True
      End If
      Return MyBase.CanConvertTo(context, destinationType)
    End Function

    Public Overloads Overrides Function ConvertFrom(context As ITypeDescriptorContext, culture As CultureInfo, value As [Object]) As [Object]
      If TypeOf value Is [String] Then
        Dim s As [String] = CType(value, [String])
        Return New PlaylistAssignment
      End If
      Return MyBase.ConvertFrom(context, culture, value)
    End Function

    Public Overloads Overrides Function ConvertTo(context As ITypeDescriptorContext, culture As CultureInfo, value As [Object], destinationType As Type) As [Object]
      ' The text form is whatever the value's ToString returns; for an AssignmentCollection that
      ' is the ';'-joined list.
      If destinationType.Equals(GetType([String])) Then
        Return value.ToString
      End If
      Return MyBase.ConvertTo(context, culture, value, destinationType)
    End Function

    ''' <summary>
    ''' Reporting property support makes the grid show an expander, and GetProperties lists the
    ''' value's own public properties as sub-rows.
    ''' </summary>
    Public Overloads Overrides Function GetPropertiesSupported(context As ITypeDescriptorContext) As Boolean
      Return True
    End Function

    Public Overloads Overrides Function GetProperties(context As ITypeDescriptorContext, value As Object, Attribute As System.Attribute()) As PropertyDescriptorCollection

      Return TypeDescriptor.GetProperties(value)
    End Function
  End Class
End Class
