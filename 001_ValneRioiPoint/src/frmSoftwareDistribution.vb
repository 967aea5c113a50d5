' Runs a five-page wizard that copies a chosen set of files from a local folder to a chosen set of
' players through Server, then restarts those players. The _index field picks the page, and
' SetControls shows that page and decides which of Cancel, Back, Next and Run are enabled, so each
' event that can change a page's conditions calls it again. Run copies the checked files and
' players into two SortedLists and starts BackgroundWorker1, whose DoWork sends the files, waits,
' restarts the players and writes progress into a DataTable bound to the grid. When the worker
' ends without being cancelled, the Completed event shows a summary built from the error count.
Imports System.IO


Public Class frmSoftwareDistribution
    ''' <summary>
    ''' Current wizard page, from 1 to 5. SetControls shows tab _index - 1, so page 1 is the first
    ''' tab.
    ''' </summary>
    Private _index As Integer = 1
    ''' <summary>
    ''' Full source paths of the checked files, used as both key and value. btnRun_Click fills it
    ''' before the worker starts, and after that the worker only reads it.
    ''' </summary>
    Private _htfiles As SortedList
    ''' <summary>
    ''' Checked player names, used as key and value alike. The worker visits them in the list's
    ''' sorted order, once for the transfer pass and again for the restart pass.
    ''' </summary>
    Private _htcomputers As SortedList
    ''' <summary>
    ''' One row per checked player, with text columns Player, Status and Errors. It is rebuilt each
    ''' time page 5 is shown and is bound to DataGridView1.
    ''' </summary>
    Private _dt As DataTable
    ''' <summary>
    ''' Reset by DoWork at the start of each run and set once Completed has been raised.
    ''' </summary>
    Private _completionSignaled As Boolean = False
    ''' <summary>
    ''' Counts players whose transfer pass threw, one per player because the catch sits outside the
    ''' file loop. Restart failures show in the grid but are not counted here.
    ''' </summary>
    Private _nbrErrors As Double
    ''' <summary>
    ''' Caption of Run after a run. btnRun_Click compares the button text with it to tell a finished
    ''' run from a fresh start.
    ''' </summary>
    Private Const ccCloseText As String = "Close"

    Public Players As Collection
    Public Server As ValneRio.IPoint.Server
    Public ParentObject As frmMain


    ''' <summary>
    ''' Raised from BackgroundWorker1_RunWorkerCompleted, so it runs on the window thread after the
    ''' worker has finished.
    ''' </summary>
    Private Sub frmSoftwareDistribution_Completed() Handles Me.Completed

        Beep()

        If _nbrErrors = 0 Then
            MsgBox("Distribution completed without errors.", , ccProgramName)
        Else
            MsgBox("Distribution completed with " & CStr(_nbrErrors) & " error(s). Check the distribution log.", , ccProgramName)
        End If

    End Sub

    Private Sub frmSoftwareDistribution_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Any failing step below is skipped, so a missing or unreadable icon leaves the default
        ' icon and the texts are still set.
        On Error Resume Next

        Dim myPath As String

        myPath = System.Reflection.Assembly.GetExecutingAssembly.Location
        ' The icon is looked for in the folder of the running assembly.
        myPath = Path.GetDirectoryName(myPath) & "\" & "icon.ico"
        If IO.File.Exists(myPath) Then Me.Icon = New System.Drawing.Icon(myPath)

        lblP1Intro.Text = "Before you start distributing new software to your players, you should " & _
            "first install the software on a test computer. There you have to make sure that all " & _
            "functionalities are working. " & vbNewLine & vbNewLine & _
            "After that you can use this wizard to distribute the new software version to all your " & _
            "players. " & vbNewLine & vbNewLine & _
            "The receiving player needs to run with the proper administrative rights otherwise the " & _
            "installation will fail. " & vbNewLine & vbNewLine & _
            "After the installation a restart of the software is executed."

        chkAgree.Text = "I agree with the statement above."

        lblP2Intro.Text = "Select the folder that contains the new software version."
        lblP2SelectFolder.Text = "Folder:"

        lblP3Intro.Text = "Verify the files you want to distribute. Configuration files are best excluded."
        lblP4Intro.Text = "Select the computer(s) you want to distribute to."
        lblP5Intro.Text = "Execution report."

        ' With _index still 1, this shows the intro page, with Next enabled only while chkAgree is
        ' checked.
        SetControls()

    End Sub
    ''' <summary>
    ''' Called after every page change and after every change that can make Next valid or invalid,
    ''' so each page's rule for Next is kept in one Select Case.
    ''' </summary>
    Private Sub SetControls()

        WizardTabControl1.SelectedIndex = _index - 1

        Select Case _index

            Case 1 'Intro

                btnCancel.Enabled = True
                btnBack.Enabled = False
                btnNext.Enabled = chkAgree.Checked
                btnRun.Enabled = False

            Case 2 'Select folder

                btnCancel.Enabled = True
                btnBack.Enabled = True
                ' Next needs a folder that exists. A change of that text also rescans the file
                ' list in txtP2SelectedFolder_TextChanged.
                btnNext.Enabled = txtP2SelectedFolder.Text.Length > 0 And Directory.Exists(txtP2SelectedFolder.Text)
                btnRun.Enabled = False

            Case 3 'Select files

                btnCancel.Enabled = True
                btnBack.Enabled = True
                ' On pages 3 and 4, Next needs at least one checked entry in the page's list.
                btnNext.Enabled = (chlbP3Files.CheckedIndices.Count > 0)
                btnRun.Enabled = False


            Case 4 'Select computers

                btnCancel.Enabled = True
                btnBack.Enabled = True
                btnNext.Enabled = chlbP4SelectedPlayers.CheckedIndices.Count > 0
                btnRun.Enabled = False

            Case 5 'Execution report

                ' A fresh table is built each time page 5 is entered, so going Back, changing the
                ' players and coming forward again gives rows for the new selection only.
                _dt = New DataTable
                _dt.Columns.Add("Player", GetType(String))
                _dt.Columns.Add("Status", GetType(String))
                _dt.Columns.Add("Errors", GetType(String))

                ' Add selected players to datatable
                For i As Integer = 0 To Me.chlbP4SelectedPlayers.CheckedIndices.Count - 1
                    Dim dr As DataRow = _dt.NewRow
                    ' CheckedIndices maps position i among the checked items to an index in Items.
                    ' For example, with items 0 to 3 and items 1 and 3 checked, i = 1 gives item
                    ' 3.
                    dr("Player") = Me.chlbP4SelectedPlayers.Items(chlbP4SelectedPlayers.CheckedIndices.Item(i)).ToString
                    dr("Status") = ""
                    dr("Errors") = ""
                    _dt.Rows.Add(dr)
                Next

                DataGridView1.DataSource = _dt

                DataGridView1.Columns(0).Width = 200
                DataGridView1.Columns(1).Width = 200
                DataGridView1.Columns(2).Width = 300

                ProgressBar1.Value = 0

                btnCancel.Enabled = True
                ' Back stays available until Run is pressed, and btnRun_Click disables it for the
                ' run.
                btnBack.Enabled = True
                btnNext.Enabled = False
                btnRun.Enabled = True

        End Select

    End Sub

    Private Sub chkAgree_CheckedChanged(sender As Object, e As EventArgs) Handles chkAgree.CheckedChanged

        SetControls()

    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        ' CancelAsync only sets CancellationPending, and the worker stops at its next check.
        ' Setting DialogResult on a form shown as a dialog closes that form.
        BackgroundWorker1.CancelAsync()
        Me.DialogResult = DialogResult.Cancel
    End Sub
    Private Sub btnBack_Click(sender As Object, e As EventArgs) Handles btnBack.Click

        ' There is no lower bound check here because SetControls disables Back on page 1.
        _index -= 1

        SetControls()

    End Sub

    Private Sub btnNext_Click(sender As Object, e As EventArgs) Handles btnNext.Click


        ' A Static local keeps its value across clicks on this form, so the player list is built
        ' only the first time page 4 is reached. Later visits keep the existing entries and their
        ' checks.
        Static bPlayerListLoaded As Boolean = False
        _index += 1

        If _index = 4 Then

            If bPlayerListLoaded = False Then

                bPlayerListLoaded = True

                For Each player As ValneRio.IPoint.Server.Player In Players
                    ' Only players for which ParentObject.PlayerIsAlive returns True are offered,
                    ' and this check is made once, when the list is built.
                    If ParentObject.PlayerIsAlive(player.Name) Then
                        chlbP4SelectedPlayers.Items.Add(player.Name, False)
                    End If
                Next
            End If
        End If


        SetControls()


    End Sub

    Private Sub btnP2Browse_Click(sender As Object, e As EventArgs) Handles btnP2Browse.Click
        Dim myOpenDirectoryDialog As New OpenDirectoryDialog
        If myOpenDirectoryDialog.ShowBrowser() = DialogResult.OK Then
            ' Only a different path is assigned, because each change of the text rescans the
            ' folder through txtP2SelectedFolder_TextChanged.
            If txtP2SelectedFolder.Text <> myOpenDirectoryDialog.Path Then
                txtP2SelectedFolder.Text = myOpenDirectoryDialog.Path
            End If
        End If

        myOpenDirectoryDialog = Nothing

    End Sub

    ''' <summary>
    ''' Adds every file under di to chlbP3Files, recursing into subfolders. Path stays the root
    ''' folder text on each recursive call, so each entry is relative to the chosen folder. DoEvents
    ''' lets the window repaint while a large tree is scanned.
    ''' </summary>
    Private Sub AddFilesFound(Path As String, di As DirectoryInfo)

        For Each fi As FileInfo In di.GetFiles
            System.Windows.Forms.Application.DoEvents()
            ' The extension is lowercased, so .XML files also start unchecked while every other
            ' file starts checked.
            If fi.Extension.ToLower = ".xml" Then
                ' Entries keep the part of the full name after the chosen folder, so they start
                ' with the separator unless the folder text ends in one.
                chlbP3Files.Items.Add(Mid(fi.FullName, Len(Path) + 1), False)
            Else
                chlbP3Files.Items.Add(Mid(fi.FullName, Len(Path) + 1), True)
            End If
        Next

        For Each di1 As DirectoryInfo In di.GetDirectories
            AddFilesFound(Path, di1)
        Next

    End Sub



    Private Sub btnP3Select_Click(sender As Object, e As EventArgs) Handles btnP3Select.Click

        Me.Cursor = Cursors.WaitCursor

        For i As Integer = 0 To Me.chlbP3Files.Items.Count - 1
            ' Each SetItemChecked call raises chlbP3Files_ItemCheck.
            chlbP3Files.SetItemChecked(i, True)
        Next


        Me.Cursor = Cursors.Default

        ' call SetControl to make sure that the next button is enabled
        SetControls()

    End Sub
    Private Sub btnP3Deselect_Click(sender As Object, e As EventArgs) Handles btnP3Deselect.Click

        Me.Cursor = Cursors.WaitCursor

        For i As Integer = 0 To Me.chlbP3Files.Items.Count - 1
            chlbP3Files.SetItemChecked(i, False)
        Next

        Me.Cursor = Cursors.Default

        ' call SetControl to disable the next button
        SetControls()

    End Sub

    Private Sub btnP4Select_Click(sender As Object, e As EventArgs) Handles btnP4Select.Click

        Me.Cursor = Cursors.WaitCursor

        For i As Integer = 0 To Me.chlbP4SelectedPlayers.Items.Count - 1
            chlbP4SelectedPlayers.SetItemChecked(i, True)
        Next

        Me.Cursor = Cursors.Default

        ' call SetControl to make sure that the next button is enabled
        SetControls()

    End Sub
    Private Sub btnP4Deselect_Click(sender As Object, e As EventArgs) Handles btnP4Deselect.Click

        Me.Cursor = Cursors.WaitCursor

        For i As Integer = 0 To Me.chlbP4SelectedPlayers.Items.Count - 1
            chlbP4SelectedPlayers.SetItemChecked(i, False)
        Next

        Me.Cursor = Cursors.Default

        ' call SetControl to disable the next button
        SetControls()

    End Sub

    Private Sub chlbP3Files_ItemCheck(sender As Object, e As ItemCheckEventArgs) Handles chlbP3Files.ItemCheck

        ' ItemCheck fires before the new state is applied, so CheckedIndices still holds the old
        ' set. A count of 0 with NewValue Checked means the first item is being checked, and Next
        ' is enabled at once. Unchecking the last item is handled by SetControls through the
        ' deselect button or SelectedValueChanged.
        If Me.chlbP3Files.CheckedIndices.Count = 0 And e.NewValue = CheckState.Checked Then
            btnNext.Enabled = True
        End If

    End Sub
    ''' <summary>
    ''' Clicking an item also changes the selection, so this brings the Next state up to date after
    ''' a check change.
    ''' </summary>
    Private Sub chlbP3Files_SelectedValueChanged(sender As Object, e As EventArgs) Handles chlbP3Files.SelectedValueChanged

        SetControls()

    End Sub

    Private Sub chlbP4SelectedPlayers_ItemCheck(sender As Object, e As ItemCheckEventArgs) Handles chlbP4SelectedPlayers.ItemCheck

        ' Same rule as for the file list: Next is enabled as soon as the first player gets
        ' checked.
        If Me.chlbP4SelectedPlayers.CheckedIndices.Count = 0 And e.NewValue = CheckState.Checked Then
            btnNext.Enabled = True
        End If

    End Sub
    Private Sub chlbP4SelectedPlayers_SelectedValueChanged(sender As Object, e As EventArgs) Handles chlbP4SelectedPlayers.SelectedValueChanged

        SetControls()

    End Sub

    Private Sub btnRun_Click(sender As Object, e As EventArgs) Handles btnRun.Click

        ' After a run the same button only closes the form. It does not start another distribution.
        ' Hiding it instead left the main window disabled under Mono.
        If btnRun.Text = ccCloseText Then
            Me.Close()
            Exit Sub
        End If

        btnRun.Enabled = False
        btnBack.Enabled = False

        ' The maximum counts one step per file per player, five per player for the pause after its
        ' files, twenty for the wait before restarting and one per restart. With 3 files and 2
        ' players that is 6 + 10 + 22 = 38 steps.
        ProgressBar1.Minimum = 0

        ' first set the value to zero
        ProgressBar1.Value = 0

        ' set number files x computers as maximum
        ProgressBar1.Maximum = Me.chlbP3Files.CheckedIndices.Count * Me.chlbP4SelectedPlayers.CheckedIndices.Count
        ' add delay for 5 times each computer to have a change for let the screen to be refreshed 
        ProgressBar1.Maximum = ProgressBar1.Maximum + Me.chlbP4SelectedPlayers.CheckedIndices.Count * 5
        ' add delay for waiting for restart
        ProgressBar1.Maximum = ProgressBar1.Maximum + (Me.chlbP4SelectedPlayers.CheckedIndices.Count + 20)

        ' Each key is the folder text joined to the relative entry, which gives the full path that
        ' DoWork opens. SortedList.Add throws on a repeated key.
        _htfiles = New SortedList

        For j As Integer = 0 To chlbP3Files.CheckedIndices.Count - 1
            _htfiles.Add(txtP2SelectedFolder.Text & Me.chlbP3Files.Items(chlbP3Files.CheckedIndices.Item(j)).ToString, txtP2SelectedFolder.Text & Me.chlbP3Files.Items(chlbP3Files.CheckedIndices.Item(j)).ToString)
        Next
        _htcomputers = New SortedList

        For j As Integer = 0 To chlbP4SelectedPlayers.CheckedIndices.Count - 1
            _htcomputers.Add(chlbP4SelectedPlayers.Items(chlbP4SelectedPlayers.CheckedIndices.Item(j)).ToString, chlbP4SelectedPlayers.Items(chlbP4SelectedPlayers.CheckedIndices.Item(j)).ToString)
        Next
        ' Run stays disabled until the Finally block of DoWork enables it again as Close, so no
        ' second run starts while the worker is busy.
        BackgroundWorker1.RunWorkerAsync()


    End Sub

    ''' <summary>
    ''' Works in two passes. First, each player gets every checked file in sorted order, followed by
    ''' a five-second pause. After a twenty-second wait, every player, including those whose
    ''' transfer failed, is asked to restart. Each step moves the bar by one, capped at Maximum.
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork

        Dim en As IEnumerator
        Dim enf As IEnumerator
        Dim dr As DataRow
        Dim folder As String = Nothing

        ' This runs on a worker thread. The controls and the table bound to the grid belong to the
        ' window thread, so each step that touches them is handed to it with Invoke, through
        ' ParentObject: Cancel closes this dialog, and its window is gone before the worker stops.
        Try

            en = _htcomputers.GetEnumerator
            enf = _htfiles.GetEnumerator

            _completionSignaled = False
            _nbrErrors = 0
            ' The folder text is read once on the window thread. It is needed to turn each full
            ' path back into a relative one.
            ParentObject.Invoke(New MethodInvoker(Sub() folder = txtP2SelectedFolder.Text))

            Do While en.MoveNext

                Try

                    ' The row for this player is fetched on the window thread and kept in dr for
                    ' the Invoke calls below and for the catch block. If no row matches, indexing
                    ' with (0) throws and the player is counted as an error.
                    ParentObject.Invoke(New MethodInvoker(Sub() dr = _dt.Select("Player='" & QuoteSafe(en.Current.value) & "'")(0)))
                    ' The file enumerator is rewound so that each player gets the full file list.
                    enf.Reset()
                    Do While enf.MoveNext

                        ' Cancel stops the run before the next file, second of waiting or restart.
                        If BackgroundWorker1.CancellationPending Then e.Cancel = True : Exit Sub
                        ParentObject.Invoke(New MethodInvoker(Sub() dr("Status") = "Transferring " & enf.Current.value))

                        Dim fi As New FileInfo(enf.Current.value)
                        ' The whole file is read into one buffer sized from its length before
                        ' PutFile is called.
                        Dim fs As FileStream = fi.OpenRead
                        Dim myFileLength = fs.Length
                        Dim mydata As Byte() = New Byte(CInt(myFileLength) - 1) {}

                        fs.Read(mydata, 0, myFileLength)
                        fs.Close()

                        ' The key is the folder text plus the list entry. Mid skips the folder and
                        ' the separator after it, so a player receives the relative path. With folder
                        ' C:\New or C:\New\, the player gets bin\a.dll.
                        Server.PutFile(_clientid, en.Current.value, Mid(enf.Current.value, Len(folder) + 1).TrimStart(Path.DirectorySeparatorChar), mydata)
                        ParentObject.Invoke(New MethodInvoker(Sub() If ProgressBar1.Value < ProgressBar1.Maximum Then ProgressBar1.Value += 1))
                    Loop

                    ' add delays for letting to the screen be refreshed
                    For i As Integer = 1 To 5
                        If BackgroundWorker1.CancellationPending Then e.Cancel = True : Exit Sub
                        ' Sleep blocks only the worker thread, so the window keeps responding.
                        System.Threading.Thread.Sleep(1000)
                        ParentObject.Invoke(New MethodInvoker(Sub() If ProgressBar1.Value < ProgressBar1.Maximum Then ProgressBar1.Value += 1))
                    Next

                    ParentObject.Invoke(New MethodInvoker(Sub()
                                                              dr("Status") = "Completed"

                                                              If dr("Errors") = "" Then
                                                                  dr("Errors") = "None"
                                                              End If
                                                          End Sub))

                Catch ex As Exception
                    ' A failing file ends this player's transfer. The remaining files are skipped
                    ' and the loop goes on with the next player.
                    _nbrErrors += 1
                    ParentObject.Invoke(New MethodInvoker(Sub()
                                                              ' when an exception occured steps remaining until 100% is done are executed (kind of)
                                                              Dim numberFiles As Integer = Me.chlbP3Files.CheckedIndices.Count - 1
                                                              If ProgressBar1.Value + numberFiles + 10 < ProgressBar1.Maximum Then ProgressBar1.Value += numberFiles + 10
                                                              dr("Status") = ""
                                                              If dr("Errors") = "" Then
                                                                  ' The message names the file that enf was on when
                                                                  ' the exception was thrown.
                                                                  dr("Errors") = enf.Current.value & ": " & ex.Message
                                                              Else
                                                                  dr("Errors") = dr("Errors") & " - " & enf.Current.value & ": " & ex.Message
                                                              End If
                                                          End Sub))

                End Try

            Loop

            ' add delays for letting to the screen be refreshed
            For i As Integer = 1 To 20
                If BackgroundWorker1.CancellationPending Then e.Cancel = True : Exit Sub
                System.Threading.Thread.Sleep(1000)
                ParentObject.Invoke(New MethodInvoker(Sub() If ProgressBar1.Value < ProgressBar1.Maximum Then ProgressBar1.Value += 1))
            Next

            ' Rewinds the player list for the restart pass.
            en.Reset()
            Do While en.MoveNext

                If BackgroundWorker1.CancellationPending Then e.Cancel = True : Exit Sub

                Try

                    ParentObject.Invoke(New MethodInvoker(Sub() dr = _dt.Select("Player='" & QuoteSafe(en.Current.value) & "'")(0)))
                    ' Restart requests go out one by one in sorted order, with no pause between
                    ' them.
                    Server.RestartPlayer(_clientid, en.Current.value)
                    ParentObject.Invoke(New MethodInvoker(Sub() If ProgressBar1.Value < ProgressBar1.Maximum Then ProgressBar1.Value += 1))

                Catch ex As Exception
                    ' Restart failures are added to the row's errors but not to _nbrErrors, so the
                    ' closing message can report zero errors while the grid shows some.
                    ParentObject.Invoke(New MethodInvoker(Sub()
                                                              dr("Status") = ""
                                                              If dr("Errors") = "" Then
                                                                  dr("Errors") = ex.Message
                                                              Else
                                                                  dr("Errors") = dr("Errors") & " - " & ex.Message
                                                              End If
                                                          End Sub))

                End Try

            Loop

        Catch ex As Exception
            ' Reached by an exception outside the per-player Try blocks. The message is shown, and
            ' the Finally block still runs.
            ParentObject.Invoke(New MethodInvoker(Sub()
                                                      ProgressBar1.Value = ProgressBar1.Maximum
                                                      MsgBox(ex.Message)
                                                  End Sub))
        Finally
            ' Whatever happened, the bar ends full and Run becomes Close. This is how btnRun_Click
            ' knows to close the form.
            ParentObject.Invoke(New MethodInvoker(Sub()
                                                      ProgressBar1.Value = ProgressBar1.Maximum
                                                      btnCancel.Enabled = False
                                                      btnRun.Text = ccCloseText
                                                      btnRun.Enabled = True
                                                  End Sub))
        End Try

    End Sub

    Private Sub txtP2SelectedFolder_TextChanged(sender As Object, e As EventArgs) Handles txtP2SelectedFolder.TextChanged

        ' The list is rescanned only when the text names a folder that exists, so other text
        ' leaves the previous list in place. Clearing first resets every check to the defaults set
        ' by AddFilesFound.
        If Directory.Exists(txtP2SelectedFolder.Text) Then
            Me.Cursor = Cursors.WaitCursor
            chlbP3Files.Items.Clear()
            AddFilesFound(txtP2SelectedFolder.Text, New DirectoryInfo(txtP2SelectedFolder.Text))
            Me.Cursor = Cursors.Default
        End If

        SetControls()

    End Sub

    Private Sub BackgroundWorker1_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted

        ' prevents this sub from being called multiple times. A cancelled run closed the dialog and
        ' reports nothing.
        If Not _completionSignaled And Not e.Cancelled Then
            _completionSignaled = True
            RaiseEvent Completed()
        End If
    End Sub

    ''' <summary>
    ''' The event is private and is handled only by this form's own
    ''' frmSoftwareDistribution_Completed.
    ''' </summary>
    Private Event Completed()

End Class
