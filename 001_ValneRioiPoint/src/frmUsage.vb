' Lets the user pick players, playlist types and a date range, fetch usage records from the parent
' form's server connection into a DataTable, and show them in a grid that can be exported as XML.
' The caller must set ParentObject and Players before retrieval, since the retrieve handler reads
' both. Retrieve stays disabled until at least one player and one playlist type are checked. With
' consolidation on, back-to-back records for the same type, player, playlist and item are merged
' into one row before display.
Imports System.Globalization

Public Class frmUsage
    ''' <summary>
    ''' Kept so the retrieve handler can size its player-name array from the collection's count.
    ''' </summary>
    Private _Players As Collection
    Public ParentObject As frmMain
    Public Server As Server
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    ''' <summary>
    ''' Adds each player's name, unchecked, to the player list without clearing it first, so a
    ''' second assignment appends another set of names.
    ''' </summary>
    Public WriteOnly Property Players() As Collection
        Set(ByVal value As Collection)
            _Players = value
            For Each Player As Server.Player In value
                CheckedListBoxPlayers.Items.Add(Player.Name, False)
            Next
        End Set

    End Property
    ''' <summary>
    ''' All five playlist types start checked, so only a player needs checking to enable Retrieve.
    ''' </summary>
    Private Sub frmUsage_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' On Error Resume Next
        CheckedListBoxPlaylistTypes.SetItemCheckState(0, CheckState.Checked)
        CheckedListBoxPlaylistTypes.SetItemCheckState(1, CheckState.Checked)
        CheckedListBoxPlaylistTypes.SetItemCheckState(2, CheckState.Checked)
        CheckedListBoxPlaylistTypes.SetItemCheckState(3, CheckState.Checked)
        CheckedListBoxPlaylistTypes.SetItemCheckState(4, CheckState.Checked)
        Dim dat As Date
        dat = Today
        ' If today is the 15th, stepping back one month and then 14 days lands on the 1st of the
        ' previous month; adding a month and subtracting a day then gives that month's last day.
        dat = dat.AddMonths(-1)
        dat = dat.AddDays(-(dat.Day - 1))
        DateTimePickerStart.Value = dat
        dat = dat.AddMonths(1)
        dat = dat.AddDays(-1)
        DateTimePickerEnd.Value = dat
        ' These last two assignments decide the range that is shown, yesterday to today.
        DateTimePickerStart.Value = Today.AddDays(-1)
        DateTimePickerEnd.Value = Today
    End Sub
    ''' <summary>
    ''' Retrieve is enabled only when at least one player and at least one playlist type are
    ''' checked; each loop stops at the first checked item.
    ''' </summary>
    Private Sub SetControls()

        Dim downloadReady As Boolean
        Dim selectionReady As Boolean

        For i As Integer = 0 To CheckedListBoxPlayers.Items.Count - 1
            If CheckedListBoxPlayers.GetItemCheckState(i) = CheckState.Checked Then
                downloadReady = True
                Exit For
            End If
        Next i

        For i As Integer = 0 To CheckedListBoxPlaylistTypes.Items.Count - 1
            If CheckedListBoxPlaylistTypes.GetItemCheckState(i) = CheckState.Checked Then
                selectionReady = True
                Exit For
            End If
        Next i

        If downloadReady And selectionReady Then
            ButtonRetrieve.Enabled = True
        Else
            ButtonRetrieve.Enabled = False
        End If

    End Sub
    Private Sub ButtonSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSelectAll.Click
        For i As Integer = 0 To CheckedListBoxPlayers.Items.Count - 1
            CheckedListBoxPlayers.SetItemCheckState(i, CheckState.Checked)
        Next
        SetControls()
    End Sub
    Private Sub ButtonDeselectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDeselectAll.Click
        For i As Integer = 0 To CheckedListBoxPlayers.Items.Count - 1
            CheckedListBoxPlayers.SetItemCheckState(i, CheckState.Unchecked)
        Next
        SetControls()
    End Sub
    Private Sub ButtonClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClear.Click
        DataGridView1.DataSource = Nothing
        ButtonExport.Enabled = False
    End Sub

    ''' <summary>
    ''' With consolidation on, the overall bar has two steps, fetching and consolidating, and a
    ''' progress panel is shown while the work runs.
    ''' </summary>
    Private Sub ButtonRetrieve_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonRetrieve.Click
        Try
            If CheckBoxConsolidate.Checked Then
                ProgressBarOverall.Minimum = 0
                ProgressBarOverall.Maximum = 2
                ProgressBarOverall.Value = ProgressBarOverall.Minimum
                PanelProcessing.Visible = True
                PanelProcessing.Refresh()
                LabelRunningStatus.Text = "Retrieving information from server..."
                LabelRunningStatus.Refresh()
            End If
            Cursor = Cursors.WaitCursor
            DataGridView1.DataSource = Nothing
            Dim selectedPlayers(_Players.Count) As String
            ' One slot per playlist-type list entry; an unchecked type leaves its slot at 0.
            Dim selectedPlaylistTypes(CheckedListBoxPlaylistTypes.Items.Count - 1) As Double
            Dim c As Double = 0
            ' Checked names fill the array from index 0 in list order, and c counts them.
            For i As Integer = 0 To CheckedListBoxPlayers.Items.Count - 1
                If CheckedListBoxPlayers.GetItemCheckState(i) = CheckState.Checked Then
                    selectedPlayers(CInt(c)) = CStr(CheckedListBoxPlayers.Items(i))
                    c += 1
                End If
            Next
            If CheckedListBoxPlaylistTypes.GetItemCheckState(0) = CheckState.Checked Then selectedPlaylistTypes(0) = Server.Type.Video
            If CheckedListBoxPlaylistTypes.GetItemCheckState(1) = CheckState.Checked Then selectedPlaylistTypes(1) = Server.Type.Audio
            If CheckedListBoxPlaylistTypes.GetItemCheckState(2) = CheckState.Checked Then selectedPlaylistTypes(2) = Server.Type.Ticker
            If CheckedListBoxPlaylistTypes.GetItemCheckState(3) = CheckState.Checked Then selectedPlaylistTypes(3) = Server.Type.VideoSignal
            If CheckedListBoxPlaylistTypes.GetItemCheckState(4) = CheckState.Checked Then selectedPlaylistTypes(4) = Server.Type.MMS
            Dim r As DataTable
            r = ParentObject._server.GetUsage(_clientid, selectedPlayers, selectedPlaylistTypes, DateTimePickerStart.Value, DateTimePickerEnd.Value)
            If CheckBoxConsolidate.Checked Then ProgressBarOverall.Value += 1
            ' Computed column that turns the numeric Type into a readable label, with any value
            ' outside 1 to 5 shown as 'Unknown'.
            Dim typeCol As New DataColumn("Playlist type", GetType(String), "IIf([Type]=1,'Video playlist',IIf([Type]=2,'Audio playlist',IIf([Type]=3,'Video signal',IIf([Type]=4,'Ticker',IIf([Type]=5,'Streaming video','Unknown')))))")
            r.Columns.Add(typeCol)
            If CheckBoxConsolidate.Checked Then
                Dim consolidated As DataTable
                ' Clone copies only the schema, so consolidated starts empty and receives rows
                ' through ImportRow.
                consolidated = r.Clone
                Dim Dv As DataView
                If CheckBoxConsolidate.Checked Then
                    ProgressBarSpecific.Minimum = 0
                    If r.Rows.Count = 0 Then
                        ProgressBarSpecific.Maximum = 0
                    Else
                        ' The maximum is the last row index so that Value = i in the loop stays in
                        ' range; an empty table gets a maximum of 0.
                        ProgressBarSpecific.Maximum = r.Rows.Count - 1
                    End If
                    ProgressBarSpecific.Value = ProgressBarSpecific.Minimum
                End If
                Dim t As Date
                For i As Integer = 0 To r.Rows.Count - 1
                    If CheckBoxConsolidate.Checked Then
                        ProgressBarSpecific.Value = i
                        LabelRunningStatus.Text = "Consolidating information. Line " & (i + 1) & " of " & r.Rows.Count & ". "
                        LabelRunningStatus.Refresh()
                    End If
                    ' Rows already merged into an earlier row were deleted below and are skipped
                    ' here.
                    If r.Rows(i).RowState <> DataRowState.Deleted Then
                        Dim Source As DataRow
                        Source = r.Rows(i)
                        Dv = New DataView(r)
                        t = CDate(Source.Item("Start"))
                        t.AddHours(6)
                        Dim strFilter As String
                        strFilter = ""
                        Dim strPlayer As String
                        Dim strItem As String
                        strPlayer = CStr(r.Rows(i).Item("Player"))
                        strItem = CStr(r.Rows(i).Item("Item"))
                        ' Single quotes are doubled so names containing an apostrophe do not end
                        ' the filter's string literal early.
                        strPlayer = strPlayer.Replace("'", "''")
                        strItem = strItem.Replace("'", "''")
                        ' Selects rows with the same type, player and item that start after this
                        ' row. The date is written in #month/day/year h:m:s.fff# form, with
                        ' milliseconds padded to three digits, e.g. a start at 3:05:07.042 becomes
                        ' 3:5:7.042.
                        strFilter = "Type=" & r.Rows(i).Item("Type") & " AND Player='" & strPlayer & "'" & " AND Item='" & strItem & "'" & " AND Start > #" & t.Month & "/" & t.Day & "/" & t.Year & " " & t.Hour & ":" & t.Minute & ":" & t.Second & "." & Format(t.Millisecond, "000") & "# " & ""
                        ' Sorting by start puts the candidates in time order, so merging can stop
                        ' at the first gap.
                        Dv = New DataView(r, strFilter, "start", DataViewRowState.CurrentRows)
                        ' A row with no later candidates is imported unless its state is Modified.
                        If Dv.Count = 0 Then
                            If Source.RowState <> DataRowState.Modified Then
                                consolidated.ImportRow(Source)
                            End If
                        Else
                            ' Each candidate that has the same playlist and item and starts
                            ' exactly when the current row stops extends the current row's Stop
                            ' and is deleted. For example, 10:00–10:05 followed by 10:05–10:09
                            ' becomes 10:00–10:09. The first candidate that does not match ends
                            ' the chain.
                            For Each ReturnView As DataRowView In Dv
                                Dim Returnrow As DataRow = ReturnView.Row
                                If Source.Item("Playlist") = Returnrow.Item("Playlist") And Source.Item("Item") = Returnrow.Item("Item") And Source.Item("Stop") = Returnrow.Item("Start") Then
                                    Source.Item("Stop") = Returnrow.Item("Stop")
                                    Returnrow.Delete()
                                Else
                                    Exit For
                                End If
                            Next
                            consolidated.ImportRow(Source)
                        End If
                    End If
                    ' Lets the progress bar and label repaint during a long loop, which also lets
                    ' other UI events run before it finishes.
                    Application.DoEvents()
                Next
                If CheckBoxConsolidate.Checked Then
                    ProgressBarOverall.Value = ProgressBarOverall.Maximum
                    ProgressBarSpecific.Value = ProgressBarSpecific.Maximum
                    ProgressBarOverall.Refresh()
                    ProgressBarSpecific.Refresh()
                    LabelRunningStatus.Text = "Finished."
                    LabelRunningStatus.Refresh()
                End If
                DataGridView1.DataSource = consolidated
            Else
                DataGridView1.DataSource = r
            End If
            ' Columns are set up by position, so these indexes depend on the column order of the
            ' table returned by GetUsage; the computed type column comes after those.
            DataGridView1.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            DataGridView1.Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            DataGridView1.Columns(2).Visible = False
            DataGridView1.Columns(3).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            DataGridView1.Columns(4).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            DataGridView1.Columns(5).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            DataGridView1.Columns(6).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            ' Start and stop cells use the current culture's short date and long time patterns.
            DataGridView1.Columns(4).DefaultCellStyle.Format = DateTimeFormatInfo.CurrentInfo.ShortDatePattern & " " & DateTimeFormatInfo.CurrentInfo.LongTimePattern
            DataGridView1.Columns(5).DefaultCellStyle.Format = DateTimeFormatInfo.CurrentInfo.ShortDatePattern & " " & DateTimeFormatInfo.CurrentInfo.LongTimePattern
            DataGridView1.Columns(4).HeaderText = "Start (UTC time)"
            DataGridView1.Columns(5).HeaderText = "Stop (UTC time)"
            Cursor = Cursors.Default
            ButtonExport.Enabled = True
            PanelProcessing.Visible = False
        Catch ex As Exception
            Cursor = Cursors.Default
            If CheckBoxConsolidate.Checked Then
                LabelRunningStatus.Text = ""
                LabelRunningStatus.Refresh()
            End If
            ButtonExport.Enabled = False
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, ccProgramName)
        Finally
            If CheckBoxConsolidate.Checked Then
                LabelRunningStatus.Text = ""
                LabelRunningStatus.Refresh()
            End If
            Cursor = Cursors.Default
            PanelProcessing.Visible = False
        End Try
    End Sub

    ''' <summary>
    ''' Re-evaluates whether Retrieve can be enabled when the player list's selection changes.
    ''' </summary>
    Private Sub CheckedListBoxPlayers_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckedListBoxPlayers.SelectedValueChanged
        SetControls()
    End Sub

    Private Sub ButtonExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonExport.Click
        Try
            With SaveFileDialog1
                .Title = "Export to file"
                .Filter = "XML files (*.xml)|*.xml"
                If .ShowDialog = Windows.Forms.DialogResult.OK Then
                    Cursor = Cursors.WaitCursor
                    ' Whatever table the grid currently shows, consolidated or raw, is written; if
                    ' the grid was cleared and the source is Nothing, no file is written.
                    Dim table As DataTable = CType(DataGridView1.DataSource, DataTable)
                    If table IsNot Nothing Then
                        ' Any write error is caught below and reported in a message box, and the
                        ' finally block restores the cursor.
                        table.WriteXml(.FileName)
                    End If
                End If
            End With
            Cursor = Cursors.Default
        Catch ex As Exception
            MsgBox("Failed to export file: " & ex.Message, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, ccProgramName)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Re-evaluates whether Retrieve can be enabled when the playlist-type list's selection
    ''' changes.
    ''' </summary>
    Private Sub CheckedListBoxPlaylistTypes_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckedListBoxPlaylistTypes.SelectedValueChanged
        SetControls()
    End Sub
End Class
