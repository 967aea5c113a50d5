''' <summary>
''' Keeps a rolling log of the last 500 timestamped lines and shows them in a text box whose color
''' follows OutputType. Add is the main path: it runs on the window's thread, stores the line in
''' mLines, rebuilds the whole text from the stored lines and scrolls to the end. Add2 writes
''' straight to the text box without touching mLines, so its lines disappear at the next Add. The
''' context menu clears the log or copies text to the clipboard.
''' </summary>
Public Class OutputWindow

    Private Const NumberOfLines As Integer = 500
    ''' <summary>
    ''' Declared with bounds 0 to 500, so it has 501 slots; CurrentLine counts filled slots up to
    ''' 500, and only slots below it are shown.
    ''' </summary>
    Dim mLines(NumberOfLines) As String
    Dim CurrentLine As Integer = 0
    Private mType As LoggingType

    Public PlayerID As Double = 0

    Public Enum LoggingType
        Scheduler = 1
        Server = 2
        Player = 3
        Errors = 4
    End Enum

    Public Property OutputType() As LoggingType
        Get
            Return mType
        End Get
        Set(ByVal value As LoggingType)
            mType = value
            ' Scheduler and Server share gray; the color applies to the whole box, not to each
            ' line.
            Select Case mType
                Case LoggingType.Scheduler
                    TextBox1.ForeColor = Color.Gray
                Case LoggingType.Server
                    TextBox1.ForeColor = Color.Gray
                Case LoggingType.Errors
                    TextBox1.ForeColor = Color.Red
                Case LoggingType.Player
                    TextBox1.ForeColor = Color.Green
            End Select
        End Set
    End Property

    Public Sub Add(ByVal s As String)
        ' Any failing statement is skipped and the next one runs, so a failure never propagates to
        ' the caller.
        On Error Resume Next

        ' Lines from the timer and server threads are written on the window's own thread: under
        ' Mono, scrolling the text box from another thread deadlocks with the UI thread.
        If InvokeRequired Then
            BeginInvoke(New Action(Of String)(AddressOf Add), s)
            Exit Sub
        End If

        Dim d As DateTime = Now

        s = d.Date & "  " & Format(d.Hour, "00") & ":" & Format(d.Minute, "00") & ":" & Format(d.Second, "00") & "  " & s

        ' Once 500 lines are held, each new line shifts every entry down one slot and goes into
        ' slot 499, so the oldest line drops and the count stays at 500.
        If (CurrentLine < NumberOfLines) Then
            mLines(CurrentLine) = s
            CurrentLine = CurrentLine + 1

        Else
            'move all the lines up one.
            For i As Integer = 0 To NumberOfLines - 1
                mLines(i) = mLines(i + 1)
            Next
            'then add the line to the last row.
            mLines(NumberOfLines - 1) = s
        End If
        ' The text is rebuilt from all stored lines on every call rather than appended, which also
        ' drops anything Add2 wrote.
        Dim m As String = ""
        'Build the string
        For i As Integer = 0 To CurrentLine - 1
            If m = "" Then
                m = mLines(i)
            Else
                m = m & vbNewLine & mLines(i)
            End If
        Next

        TextBox1.Text = m
        TextBox1.SelectionStart = TextBox1.Text.Length
        TextBox1.ScrollToCaret()
    End Sub

    Public Sub Add2(ByVal s As String)
        Dim textLines() As String = Me.TextBox1.Lines
        Dim k As Integer
        Dim m As String
        ' With six or more lines (upper bound above 4) the first line is dropped before s is
        ' appended, keeping the box near six lines; shorter text just gets s on a new line.
        If textLines.GetUpperBound(0) > 4 Then
            For k = 1 To textLines.GetUpperBound(0)
                If m = Nothing Then
                    m = textLines(k)
                Else
                    m = m & vbCrLf & textLines(k)
                End If
            Next
            TextBox1.Text = m & vbCrLf & s
            Exit Sub
        End If
        TextBox1.Text = TextBox1.Text & vbCrLf & s
    End Sub

    Private Sub ClearAllToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ClearAllToolStripMenuItem.Click
        On Error Resume Next
        ' Resetting CurrentLine hides the stored lines, so the next Add starts a fresh log from
        ' slot 0.
        CurrentLine = 0
        TextBox1.Text = ""
        TextBox1.ScrollToCaret()
    End Sub

    Private Sub CopyToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CopyToolStripMenuItem.Click
        On Error Resume Next
        Dim s As String
        ' Copies the selection when there is one, otherwise the whole log.
        If TextBox1.SelectedText.Length > 0 Then
            s = TextBox1.SelectedText
        Else
            s = TextBox1.Text
        End If
        Clipboard.SetText(s)
    End Sub


    Private Sub OutputWindow_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        TextBox1.BackColor = Color.White
    End Sub
End Class
