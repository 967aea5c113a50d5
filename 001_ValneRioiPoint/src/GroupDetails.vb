' Shows a group's players as a tickable list and switches between a players panel and a playlists
' panel from a menu. A new Players collection rebuilds the list and keeps existing ticks. Changed
' is raised only for ticks made outside a load. The assignments menu opens a modal editor and
' copies its result back onto the parent tab's properties.
Imports Microsoft.Win32
Imports ValneRio.iPoint.Server

Partial Public Class GroupDetails
    Public Event Changed()
    Public ParentTab As GroupTab

    ''' <summary>
    ''' Assigning this field directly skips the Players setter, so the list is not rebuilt.
    ''' </summary>
    Public _players As Collection
    Public ParentObject As frmMain


    ''' <summary>
    ''' Set only between BeginLoad and EndLoad so that ticks made by code do not raise Changed.
    ''' </summary>
    Private _loading As Boolean

    Public Sub BeginLoad()
        _loading = True
    End Sub

    Public Sub EndLoad()
        _loading = False
    End Sub



    Public Property Players() As Collection

        Get
            Return _players
        End Get
        Set(ByVal value As Collection)
            _players = value
            ' Ticks of players still listed are kept, so a new list does not clear the members.
            Dim ticked As New ArrayList(CheckedListBoxPlayers.CheckedItems)
            CheckedListBoxPlayers.Items.Clear()
            BeginLoad()
            For Each Player As Player In _players
                ' Items are matched by name, so two players with the same name are ticked or
                ' unticked together.
                CheckedListBoxPlayers.Items.Add(Player.Name, ticked.Contains(Player.Name))
            Next
            EndLoad()
        End Set
    End Property

    Private Sub CheckedListBoxPlayers_ItemCheck(sender As Object, e As System.Windows.Forms.ItemCheckEventArgs) Handles CheckedListBoxPlayers.ItemCheck
        ' ItemCheck fires before the tick state changes, so Changed handlers reading CheckedItems
        ' see the old state.
        If _loading Then Exit Sub
        RaiseEvent Changed()
    End Sub

    Private Sub ToolStripMenuItemPlayers_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItemPlayers.Click
        ' Only panels directly on this control are hidden, then the chosen one is shown.
        For Each Item In Me.Controls
            If TypeOf Item Is Panel Then
                Dim Panel As Panel
                Panel = CType(Item, Panel)
                Panel.Visible = False
            End If
        Next
        PanelPlayers.Visible = True
    End Sub

    Private Sub ToolStripMenuItemPlayLists_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItemPlayLists.Click
        For Each Item In Me.Controls
            If TypeOf Item Is Panel Then
                Dim Panel As Panel
                Panel = CType(Item, Panel)
                Panel.Visible = False
            End If
        Next
        PanelPlaylists.Visible = True
    End Sub

    Private Sub ToolStripMenuItemAssignments_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItemAssignments.Click
        Try
            Dim Form = New AssignmentEditor()
            Form.Group = ParentTab.Group
            Form.Playlists = ParentTab.Playlists
            Form.Tickers = ParentTab.Tickers
            Form._fmain = ParentObject
            ' The editor gets the current assignments and cannot save on its own.
            Form._CanSave = False
            Form.Assignments = ParentTab._properties.Assignments
            If Form.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                ' Assignments are written back only when the dialog returns OK and reports a
                ' change, and AssignmentsChanged marks them for the parent tab.
                If Form.Changed Then
                    ParentTab._properties.AssignmentsChanged = True
                    ParentTab._properties.Assignments = Form.Assignments

                End If
            End If
            Form.Dispose()

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, modProductInfo.ccProgramName)
        End Try
    End Sub
End Class
