Imports System.Threading
Imports PowerPoint = Microsoft.Office.Interop.PowerPoint
Imports Office = Microsoft.Office.Core

Public Class PowerPointTests
    ''' <summary>
    ''' xUnit builds a new instance for each test, so each test gets its own PowerPoint application,
    ''' watcher and event.
    ''' </summary>
    Private ReadOnly _ppt As New PowerPoint.Application
    Private ReadOnly _watcher As New clsPowerPointSpecific
    Private ReadOnly _ended As New ManualResetEventSlim

    Public Sub New()
        ' myViewer is shared module state, so each instance points it at its own PowerPoint
        ' application before the test runs.
        modVars.myViewer = New clsViewer With {.myPowerPoint = _ppt}
        ' The test reads the ended signal from this event, waiting on it with a timeout.
        AddHandler _watcher.SlideShowEnded, Sub() _ended.Set()
    End Sub

    <Fact>
    Public Sub ClosingTheSlideshowRaisesSlideShowEnded()
        _ppt.SlideShowWindows.Open()
        _watcher.PowerPointSlideShowStarted()
        _ppt.SlideShowWindows(1).View.Exit()
        Assert.True(_ended.Wait(5000))
    End Sub

    <Fact>
    Public Sub AddEffectMakesTheMediaAppearAndPlayOnceOnEntry()
        Dim slide As New PowerPoint.Slide
        _watcher.AddEffect(slide, New PowerPoint.Shape)
        Dim effect = slide.TimeLine.MainSequence(1)
        With effect.EffectInformation.PlaySettings
            Assert.Equal(Office.MsoTriState.msoTrue, .PlayOnEntry)
            Assert.Equal(Office.MsoTriState.msoFalse, .LoopUntilStopped)
            Assert.Equal(Office.MsoTriState.msoTrue, .RewindMovie)
        End With
    End Sub

    <Fact>
    Public Sub WithNoSlideshowOpenAtStartAShowThatEndsIsNotReported()
        _watcher.PowerPointSlideShowStarted()
        _ppt.SlideShowWindows.Open()
        ' The pause gives the watcher time to see the show that opened after start.
        Thread.Sleep(500)
        _ppt.SlideShowWindows(1).View.Exit()
        Assert.False(_ended.Wait(1000))
        ' Polling is stopped so that it does not carry over into later tests.
        _watcher.PowerPointSlideShowStopped()
    End Sub

    <Fact>
    Public Sub AfterPollingStoppedTheEndIsNotReported()
        _ppt.SlideShowWindows.Open()
        _watcher.PowerPointSlideShowStarted()
        _watcher.PowerPointSlideShowStopped()
        _ppt.SlideShowWindows(1).View.Exit()
        Assert.False(_ended.Wait(1000))
    End Sub

    <Fact>
    Public Sub AStoppingViewerHoldsTheEndBackUntilItNoLongerStops()
        _ppt.SlideShowWindows.Open()
        _watcher.PowerPointSlideShowStarted()
        ' While Stopping is True, the end stays unreported; once Stopping is set back to False,
        ' the event must follow within 5 seconds.
        modVars.myViewer.Stopping = True
        _ppt.SlideShowWindows(1).View.Exit()
        Assert.False(_ended.Wait(1000))
        modVars.myViewer.Stopping = False
        Assert.True(_ended.Wait(5000))
    End Sub
End Class
