' Watches a PowerPoint slideshow by polling and raises SlideShowEnded when the number of open
' slideshow windows falls below the number recorded at start. PowerPointSlideShowStarted records
' that baseline and starts a one-shot 200 ms timer. Each Elapsed tick checks the count and
' restarts the timer from its Finally block as long as the timer field is set.
' PowerPointSlideShowStopped clears that field, which ends the polling cycle. AddEffect separately
' adds a click-triggered appear animation to a shape.
Option Explicit On
Imports ValneRio.iPoint.modVars
Imports System.Threading
Imports System.Threading.Timer
Imports System.Timers
Imports PowerPoint = Microsoft.Office.Interop.PowerPoint
Imports Office = Microsoft.Office.Core

Public Class clsPowerPointSpecific


    ''' <summary>
    ''' WithEvents lets the Handles clauses below follow whichever Timer instance is assigned here;
    ''' setting the field to Nothing detaches them.
    ''' </summary>
    Dim WithEvents _tmrPowerPointEvents As System.Timers.Timer
    ''' <summary>
    ''' Baseline window count taken at start; for example, a baseline of 1 followed by a later count
    ''' of 0 means the show was closed.
    ''' </summary>
    Private _currentSlideshows As Integer = 0
    Private _currentSlideShowPosition As Integer = 0
    Public Event SlideShowEnded()
    Public Event SlideShowNextSlide(ByVal Position As Integer)

    Public Sub AddEffect(ByVal slide As PowerPoint.Slide, ByVal shape As PowerPoint.Shape)
        Dim effect As PowerPoint.Effect
        ' Appends to the slide's main sequence so the shape appears on the next click, set to
        ' rewind and play on entry without looping.
        With slide.TimeLine.MainSequence
            effect = .AddEffect(shape, PowerPoint.MsoAnimEffect.msoAnimEffectAppear, _
            PowerPoint.MsoAnimateByLevel.msoAnimateLevelNone, _
            PowerPoint.MsoAnimTriggerType.msoAnimTriggerOnPageClick)
            With effect.EffectInformation.PlaySettings
                .LoopUntilStopped = Office.MsoTriState.msoFalse
                .RewindMovie = Office.MsoTriState.msoTrue
                .PlayOnEntry = Office.MsoTriState.msoTrue
            End With
        End With

    End Sub
    ''' <summary>
    ''' Parameterised write-only property that maps the Boolean to the tri-state value the interop
    ''' expects.
    ''' </summary>
    Public WriteOnly Property ShowStartupDialog(ByVal ppt As PowerPoint.Application) As Boolean
        Set(ByVal value As Boolean)
            ppt.ShowStartupDialog = If(value, Office.MsoTriState.msoTrue, Office.MsoTriState.msoFalse)
        End Set
    End Property
    Public Sub PowerPointSlideShowStart(ByVal f As String)
    End Sub
    Public Sub PowerPointSlideShowStarted()
        Dim x As Integer
        myLogging.LogDebug("powerpoint events start")
        ' Allows up to 600 attempts. A retry-later reply decrements x so that attempt is not
        ' counted and is retried after 100 ms, while any other error uses up an attempt.
        For x = 1 To 600
            myLogging.LogDebug("PowerPointSlideShowStarted 1")
            Try
                If modVars.myViewer Is Nothing = False Then
                    myLogging.LogDebug("PowerPointSlideShowStarted 2")
                    If modVars.myViewer.myPowerPoint Is Nothing = False Then
                        myLogging.LogDebug("PowerPointSlideShowStarted 3")
                        _currentSlideshows = modVars.myViewer.myPowerPoint.SlideShowWindows.Count
                        If _currentSlideshows > 0 Then _currentSlideShowPosition = modVars.myViewer.myPowerPoint.SlideShowWindows(1).View.CurrentShowPosition
                        ' AutoReset False gives one tick per Start, so Elapsed runs never overlap;
                        ' the handler restarts the timer itself.
                        _tmrPowerPointEvents = New Timers.Timer
                        _tmrPowerPointEvents.AutoReset = False
                        _tmrPowerPointEvents.Interval = 200
                        _tmrPowerPointEvents.Enabled = True
                        myLogging.LogDebug("PowerPointSlideShowStarted 4")
                    End If
                End If
                myLogging.LogDebug("powerpoint events start done")
                ' Also reached when the viewer or its PowerPoint is Nothing, so that case leaves
                ' after one pass without creating a timer.
                Exit For
            Catch ex As Exception
                myLogging.LogDebug("(warning) PowerPointSlideShowStarted " & ex.Message)
                If ex.Message.Contains("(RPC_E_SERVERCALL_RETRYLATER)") = True Then
                    x -= 1
                    Thread.Sleep(100)
                Else
                    myLogging.LogDebug("Error PowerPointSlideShowStarted: " & ex.Message)
                End If
            End Try
        Next
    End Sub
    Public Sub PowerPointSlideShowStopped()
        On Error Resume Next
        ' Clearing the field is what keeps the Finally block in the Elapsed handler from
        ' restarting the timer.
        If _tmrPowerPointEvents Is Nothing = False Then
            myLogging.LogDebug("powerpoint events stop")
            _tmrPowerPointEvents.Enabled = False
            _tmrPowerPointEvents = Nothing
            myLogging.LogDebug("powerpoint events stop done")
        End If
    End Sub
    Private Sub _tmrPowerPointEvents_Disposed(sender As Object, e As EventArgs) Handles _tmrPowerPointEvents.Disposed
        myLogging.LogDebug("_tmrPowerPointEvents_Disposed ")
    End Sub
    Private Sub _tmrPowerPointEvents_Elapsed(ByVal sender As System.Object, ByVal e As System.Timers.ElapsedEventArgs) Handles _tmrPowerPointEvents.Elapsed
        Dim xslideshows As PowerPoint.SlideShowWindows
        Try
            Dim x As Integer
            Try
                If modVars.myViewer Is Nothing = False Then
                    If modVars.myViewer.myPowerPoint Is Nothing = False Then
                        ' Returning here still runs the Finally block, so the timer keeps ticking
                        ' while the viewer is stopping.
                        If myViewer.Stopping Then Exit Sub
                        For x = 1 To 600
                            Try
                                xslideshows = modVars.myViewer.myPowerPoint.SlideShowWindows
                                If xslideshows.Count < _currentSlideshows Then
                                    myLogging.LogDebug("powerpoint events raise slideshowended")
                                    ' Stopping first sets the field to Nothing, so the Finally
                                    ' block does not restart the timer after the event is raised.
                                    PowerPointSlideShowStopped()
                                    RaiseEvent SlideShowEnded()
                                    Exit Sub
                                End If
                                xslideshows = Nothing
                                Exit For
                            Catch ex As Exception
                                myLogging.LogDebug("(warning) _tmrPowerPointEvents_Elapsed " & ex.Message)
                                If ex.Message.Contains("(RPC_E_SERVERCALL_RETRYLATER)") = True Then
                                    x -= 1
                                    Thread.Sleep(100)
                                ElseIf ex.Message.Contains("HRESULT: 0x800706BA") = True Then
                                    x -= 1
                                    Thread.Sleep(100)
                                ElseIf ex.Message.Contains("RPC_E_DISCONNECTED") Then
                                    ' Setting x past 600 ends the loop with no further attempts,
                                    ' though the timer is still restarted.
                                    x = 601
                                Else
                                    myLogging.LogDebug("Error _tmrPowerPointEvents_Elapsed: " & ex.Message)
                                End If
                            End Try
                        Next
                    End If
                End If
            Catch ex As Exception
                myLogging.LogDebug("(warning) _tmrPowerPointEvents_Elapsed " & ex.Message)
            End Try
        Finally
            ' Schedules the next check 200 ms after this tick finishes, but only while polling has
            ' not been stopped.
            If _tmrPowerPointEvents Is Nothing = False Then _tmrPowerPointEvents.Start()
        End Try
    End Sub
End Class
