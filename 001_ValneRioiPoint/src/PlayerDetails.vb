' A user control that shows one player inside a tab and turns its context menu into commands that
' the main form carries out, keyed by the player's name. Menu handlers read shared state from the
' parent tab (playlists, tickers, assignments) and from the main form (thumbnail size). IsAlive is
' set from outside and is checked each time the menu opens to enable or disable the remote
' commands. The assignment editor opens from the menu or from a double-click on the thumbnail, and
' its result is written back to the parent tab's properties only when it is accepted and changed.
Imports System.Windows.Forms
Imports Janus.Windows.UI.Dock
Imports Microsoft.VisualBasic.Interaction
Public Class PlayerDetails
    Public Event Changed()
    Public Event ShowProperties()
    Public ParentObject As frmMain
    Public ParentTab As PlayerTab
    Public Player As Server.Player
    ''' <summary>
    ''' Starts False, so until a caller sets it, every remote command in the menu opens disabled.
    ''' </summary>
    Public IsAlive As Boolean = False
    Private WithEvents _currentproperties As PlayerProperties

    ''' <summary>
    ''' Blanks the three playlist labels so they show no text before any playlist data is filled in.
    ''' </summary>
    Private Sub PlayerDetails_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.lblPlaylistInfo1.Text = ""
        Me.lblPlaylistInfo2.Text = ""
        Me.lblPlaylistInfo3.Text = ""

    End Sub


#Region "Context menu player"
    ''' <summary>
    ''' When the tab is modified the user is asked about saving. Cancel stops here and leaves the
    ''' tab open. Yes saves first. Any other answer closes the tab without saving.
    ''' </summary>
    Private Sub ContextMenuStripMainClose_Click(ByVal sender As Object, ByVal e As EventArgs)
        If ParentTab.Modified Then
            Dim r As MsgBoxResult = MsgBox("Do you want to save the changes?", MsgBoxStyle.OkCancel Or MsgBoxStyle.Question Or MsgBoxStyle.AbortRetryIgnore, modProductInfo.ccProgramName)
            If r = MsgBoxResult.Cancel Then Exit Sub
            If r = MsgBoxResult.Yes Then
                Me.Save()
            End If
        End If
        ' Removing the page from the main form's tab control is the step that closes the tab.
        ParentObject.TabControlMain.TabPages.Remove(ParentTab)

    End Sub

    Private Sub ContextMenuStripMainSave_Click(ByVal sender As Object, ByVal e As EventArgs)
        Save()
    End Sub
    ''' <summary>
    ''' Saving is handed entirely to the parent tab, so the close and save handlers share one save
    ''' path.
    ''' </summary>
    Private Sub Save()
        ParentTab.Save()
    End Sub
    Private Sub ToolStripMenuItemAssignments_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripMenuItemAssignments.Click
        Try
            ' The editor works on the parent tab's own playlists, assignments and tickers, plus a
            ' reference to the main form.
            Dim frmSetting As New AssignmentEditor
            frmSetting.Player = Player
            frmSetting.Playlists = ParentTab.Playlists
            frmSetting.Assignments = ParentTab._properties.Assignments
            frmSetting.Tickers = ParentTab.Tickers
            frmSetting._fmain = ParentObject
            ' The dialog must return OK and also report Changed. If OK is pressed with no edits,
            ' the stored assignments and the flag stay as they were.
            If frmSetting.ShowDialog(Me) = Windows.Forms.DialogResult.OK AndAlso frmSetting.Changed Then
                ' The flag is this tab's own, so only this player's save sends the assignments.
                ParentTab._properties.AssignmentsChanged = True
                ParentTab._properties.Assignments = frmSetting.Assignments
            End If
            frmSetting.Dispose()
        Catch ex As Exception
            ' Any exception while building or showing the editor is shown in a message box titled
            ' with the program name and is not rethrown.
            MsgBox(ex.Message, MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, modProductInfo.ccProgramName)
        End Try


    End Sub

#End Region
#Region "ToolStripMenuItemThumbnailSize"
    Private Sub ToolStripMenuItemThumbnailSize1x_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripMenuItemThumbnailSize1x.Click
        ' The size is stored on the main form, not on this control. The check marks are set again
        ' from that value each time the menu opens.
        Me.ParentObject.ThumbnailPlayerSize = 1
    End Sub

    Private Sub ToolStripMenuItemThumbnailSize2x_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripMenuItemThumbnailSize2x.Click
        Me.ParentObject.ThumbnailPlayerSize = 2

    End Sub

    Private Sub ToolStripMenuItemThumbnailSize3x_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripMenuItemThumbnailSize3x.Click
        Me.ParentObject.ThumbnailPlayerSize = 3

    End Sub
#End Region
#Region "Assignments"
    Private Sub ContextMenuStripMainActivity_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ContextMenuStripMainActivity.Click
        ' The player's name is the only key passed to the main form, here and for every other
        ' player command.
        ParentObject.OpenPlayerLogging(Player.Name)

    End Sub
#End Region
#Region "Special actions"
    Private Sub ContextMenuStripMainRestartSoftware_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ContextMenuStripMainRestartSoftware.Click
        ParentObject.RestartSoftware(Player.Name)

    End Sub

    Private Sub ContextMenuStripMainShutdown_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ContextMenuStripMainShutdown.Click
        ParentObject.ShutdownPlayer(Player.Name)

    End Sub

    Private Sub ContextMenuStripMainReboot_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ContextMenuStripMainReboot.Click
        ParentObject.RebootPlayer(Player.Name)

    End Sub
    Private Sub ContextMenuStripMainSynchronizeFolder_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ContextMenuStripMainSynchronizeFolder.Click
        ParentObject.SynchronizeFolder(Player.Name)
    End Sub
#End Region
    Private Sub ContextMenuStripMain_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStripMain.Opening
        ' All remote commands follow IsAlive together. For example, when IsAlive is False all six
        ' items are disabled, whatever the player's settings.
        If Me.IsAlive Then
            Me.ContextMenuStripMainReboot.Enabled = True
            Me.ContextMenuStripMainStartViewer.Enabled = True
            Me.ContextMenuStripMainStopViewer.Enabled = True
            Me.ContextMenuStripMainRestartSoftware.Enabled = True
            Me.ContextMenuStripMainShutdown.Enabled = True
            ' Folder sync needs both a live player and FolderSynchronization. A live player with
            ' it set to False keeps the item disabled.
            Me.ContextMenuStripMainSynchronizeFolder.Enabled = Me.Player.FolderSynchronization
        Else
            Me.ContextMenuStripMainReboot.Enabled = False
            Me.ContextMenuStripMainStartViewer.Enabled = False
            Me.ContextMenuStripMainStopViewer.Enabled = False
            Me.ContextMenuStripMainRestartSoftware.Enabled = False
            Me.ContextMenuStripMainShutdown.Enabled = False
            Me.ContextMenuStripMainSynchronizeFolder.Enabled = False
        End If

        ' Only the values 1, 2 and 3 update the check marks. Any other value leaves the marks from
        ' the previous opening.
        Select Case ParentObject.ThumbnailPlayerSize
            Case 1
                Me.ToolStripMenuItemThumbnailSize1x.Checked = True
                Me.ToolStripMenuItemThumbnailSize2x.Checked = False
                Me.ToolStripMenuItemThumbnailSize3x.Checked = False
            Case 2
                Me.ToolStripMenuItemThumbnailSize1x.Checked = False
                Me.ToolStripMenuItemThumbnailSize2x.Checked = True
                Me.ToolStripMenuItemThumbnailSize3x.Checked = False
            Case 3
                Me.ToolStripMenuItemThumbnailSize1x.Checked = False
                Me.ToolStripMenuItemThumbnailSize2x.Checked = False
                Me.ToolStripMenuItemThumbnailSize3x.Checked = True
        End Select
    End Sub

    Private Sub ContextMenuStripMainStartViewer_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ContextMenuStripMainStartViewer.Click
        ParentObject.StartViewer(Me.Player.Name)

    End Sub

    Private Sub ContextMenuStripMainStopViewer_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ContextMenuStripMainStopViewer.Click
        ParentObject.StopViewer(Me.Player.Name)

    End Sub

    Private Sub PictureBoxThumbnail_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles PictureBoxThumbnail.DoubleClick
        ' A double-click reuses the assignments handler with Nothing arguments, which that handler
        ' never reads.
        ToolStripMenuItemAssignments_Click(Nothing, Nothing)
    End Sub
End Class
