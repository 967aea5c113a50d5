''' <summary>
''' Tab page that edits one server group: it hosts a GroupDetails player checklist and owns a
''' GroupProperties object that ShowProperties places in the main form's property grid. Changed
''' events from either object set Modified, which adds " *" to the caption and enables the main
''' form's save commands. Save sends the group, the checked players and, when edited, the
''' assignments to Server, then clears Modified. Group must be set before Playlists, Tickers and
''' Assignments so they reach the properties object, and Players must be set before SelectedPlayers.
''' ParentObject and Group must be assigned before anything sets Modified.
''' </summary>
Public Class GroupTab
  Inherits TabPage
  Public Server As Server
  Public ParentObject As frmMain
  Private _Group As iPoint.Server.Group
  Private _playlists As Collection
  Private _tickers As Collection

  ''' <summary>
  ''' Both the properties object and the details control report edits through these handlers; either
  ''' one marks the tab dirty.
  ''' </summary>
  Private Sub _properties_Changed() Handles _properties.Changed
    Modified = True
  End Sub
    Private WithEvents _details As GroupDetails
    Public WithEvents _properties As GroupProperties

    Private Sub _details_Changed() Handles _details.Changed
    Modified = True
  End Sub

  Public Sub Save()
    Try
      ' Reading Group first copies the grid's name and description into the server object.
      Server.EditGroup(_clientid, Group)
      Dim col As New Collection
      ' Only checked rows are collected. Each item serves as its own key, so two equal items would
      ' make Collection.Add throw and abort the save.
      For i As Integer = 0 To _details.CheckedListBoxPlayers.Items.Count - 1
        If _details.CheckedListBoxPlayers.GetItemChecked(i) Then
          col.Add(_details.CheckedListBoxPlayers.Items(i), _details.CheckedListBoxPlayers.Items(i),,)
        End If
      Next
      Server.SaveGroupPlayers(_clientid, Group, col)

      ' Assignments are sent only when this group's flag shows they were edited in the dialog.
      If _properties.AssignmentsChanged = True Then
        Server.SaveAssignments(_clientid, _Group.DBID, Nothing, _properties.Assignments)
        _properties.AssignmentsChanged = False
      End If
      ' Reached only when every call above succeeded. On an exception the message is shown and
      ' Modified and AssignmentsChanged stay set, so the user can retry.
      Modified = False
    Catch ex As Exception
      MsgBox(ex.Message, vbOKOnly, ccProgramName)
    End Try
  End Sub
  Public Property Group As iPoint.Server.Group
    Get
      ' The getter has a side effect: each read writes the pending name and description into the
      ' group object.
      _Group.Name = _properties.Name
      _Group.Description = _properties.Description
      Return _Group
    End Get
    Set(value As iPoint.Server.Group)
      _Group = value
      Me.Text = "Group " & value.Name
      ' A new GroupProperties starts with AssignmentsChanged cleared, and Assignments set before
      ' this are not carried over.
      _properties = New GroupProperties(_Group)
    End Set
  End Property

  Public Sub ShowProperties()
    ' The grid edits this instance directly, and its Changed event reaches this tab through the
    ' WithEvents field, which rewires itself whenever Group assigns a new instance.
    ParentObject.PropertyGrid1.SelectedObject = _properties
  End Sub

  Public Property Players As Collection
    Get
      Return _details.Players
    End Get
    Set(value As Collection)
      Dim blnAdd As Boolean = False
      ' The details control is created on the first Players assignment, filled, and only then
      ' added to the tab.
      If _details Is Nothing Then
        blnAdd = True
        _details = New GroupDetails
        _details.Left = 0
        _details.Top = 0
        _details.Dock = DockStyle.Fill
        _details.ParentTab = Me
        _details.ParentObject = ParentObject
      End If
      _details.Players = value
      If blnAdd Then
        Me.Controls.Add(_details)
      End If
    End Set
  End Property

  Public Property Tickers As Collection
    Get
      Return _tickers
    End Get
    Set(value As Collection)
      _tickers = value
      If _properties IsNot Nothing Then
        _properties.Tickers = _tickers
      End If
    End Set
  End Property

  Public Property SelectedPlayers As Collection
    Get

    End Get
    Set(value As Collection)
      _details.BeginLoad()
      ' value is a 1-based VB Collection whose items expose Player. Each item checks the first
      ' matching list row, and rows already checked are never cleared.
      For i As Integer = 1 To value.Count
        For a As Integer = 0 To _details.CheckedListBoxPlayers.Items.Count - 1
          If _details.CheckedListBoxPlayers.Items(a) = value(i).Player Then
            _details.CheckedListBoxPlayers.SetItemChecked(a, True)
            Exit For
          End If
        Next
      Next
      _details.EndLoad()
    End Set
  End Property

  Private _isModified As Boolean = False

  Public Sub New()
    MyBase.New()
  End Sub
  
    ''' <summary>
    ''' The setter reads _Group.Name and ParentObject, so both must be assigned before the first
    ''' change is reported.
    ''' </summary>
    Public Property Modified As Boolean
    Get
      Return _isModified
    End Get
    Set(ByVal value As Boolean)
      _isModified = value
      If _isModified = False Then
        Me.Text = "Group " & _Group.Name
      Else
        Me.Text = "Group " & _Group.Name & " *"
      End If
      ' Both save commands follow the flag, so they are enabled only while this tab has unsaved
      ' edits.
      ParentObject.DropDownCommandSave.Enabled = _isModified
      ParentObject.QATBSave.Enabled = ParentObject.DropDownCommandSave.Enabled
    End Set
  End Property


  Public Property Playlists As Collection
    Get
      Return _playlists
    End Get
    Set(value As Collection)
      _playlists = value
      If _properties IsNot Nothing Then
        _properties.Playlists = _playlists
      End If
    End Set
  End Property

  ''' <summary>
  ''' The tab keeps its own copy of the list, but Save sends the one held by the properties object.
  ''' </summary>
  Public Property Assignments As Collection
        Get
            Return _Assignments
        End Get
        Set(value As Collection)
            _Assignments = value
            If _properties IsNot Nothing Then
                _properties.Assignments = _Assignments
            End If
        End Set
    End Property

    Dim _Assignments As Collection

    ''' <summary>
    ''' Only the active tab drives the shared save and close commands: entering restores them from
    ''' this tab's flag, and leaving disables them for the next tab to set.
    ''' </summary>
    Private Sub GroupTab_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Enter
        ParentObject.DropDownCommandSave.Enabled = _isModified
        ParentObject.QATBSave.Enabled = ParentObject.DropDownCommandSave.Enabled
        ParentObject.DropDownCommandClose.Enabled = True
    End Sub

    Private Sub GroupTab_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Leave
        ParentObject.DropDownCommandSave.Enabled = False
        ParentObject.QATBSave.Enabled = ParentObject.DropDownCommandSave.Enabled
        ParentObject.DropDownCommandClose.Enabled = False
    End Sub
End Class

''' <summary>
''' Sets the machine clock by copying a DateTime's components into a Win32 SYSTEMTIME. SetSystemTime
''' reads them as UTC, so callers pass a UTC value, and any exception is swallowed.
''' </summary>
Public Module modSystemTime
  Private Declare Function SetSystemTime Lib "kernel32" (ByRef lpSystemTime As SYSTEMTIME) As Integer

  Public Sub ServerSystemTime(value As DateTime)

    Try
      Dim oTime As SYSTEMTIME = New SYSTEMTIME
      With oTime
        .wYear = value.Year
        .wMonth = value.Month
        .wDay = value.Day
        .wHour = value.Hour
        .wMinute = value.Minute
        .wSecond = value.Second
        ' wDayOfWeek stays 0, because SetSystemTime ignores that field.
        .wMilliseconds = value.Millisecond
      End With
      SetSystemTime(oTime)
    Catch Ex As Exception
    End Try

  End Sub

  ''' <summary>
  ''' Field order and the 16-bit width match the Win32 SYSTEMTIME layout that the ByRef call
  ''' marshals field by field; reordering the fields would misplace every value.
  ''' </summary>
  Private Structure SYSTEMTIME
    Public wYear As UInt16
    Public wMonth As UInt16
    Public wDayOfWeek As UInt16
    Public wDay As UInt16
    Public wHour As UInt16
    Public wMinute As UInt16
    Public wSecond As UInt16
    Public wMilliseconds As UInt16
  End Structure
End Module
