' Stand-in for the presentation program's automation interop (the Microsoft.Office.Interop.PowerPoint
' namespace that 002's clsPowerPointSpecific.vb imports). The program is a host that is not rebuilt: this
' application holds the slideshow windows that a caller opens and closes, and a slide holds the effects
' added to it, and no more.
Namespace Microsoft.Office.Interop.PowerPoint

    Public Enum MsoAnimEffect
        msoAnimEffectAppear = 1
    End Enum

    Public Enum MsoAnimateByLevel
        msoAnimateLevelNone = 0
    End Enum

    Public Enum MsoAnimTriggerType
        msoAnimTriggerOnPageClick = 1
    End Enum

    Public Class Application
        Public Property ShowStartupDialog As Microsoft.Office.Core.MsoTriState = Microsoft.Office.Core.MsoTriState.msoTrue
        Public ReadOnly Property SlideShowWindows As New SlideShowWindows
    End Class

    ''' <summary>The open slideshow windows, numbered from 1.</summary>
    Public Class SlideShowWindows
        Private ReadOnly _windows As New List(Of SlideShowWindow)

        Public ReadOnly Property Count As Integer
            Get
                Return _windows.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As SlideShowWindow
            Get
                Return _windows(index - 1)
            End Get
        End Property

        ''' <summary>Opens a slideshow window showing the given slide; View.Exit closes it.</summary>
        Public Function Open(Optional ByVal position As Integer = 1) As SlideShowWindow
            Dim w As New SlideShowWindow(New SlideShowView(Me, position))
            _windows.Add(w)
            Return w
        End Function

        Friend Sub Close(ByVal view As SlideShowView)
            _windows.RemoveAll(Function(w) w.View Is view)
        End Sub
    End Class

    Public Class SlideShowWindow
        Public ReadOnly Property View As SlideShowView

        Friend Sub New(ByVal view As SlideShowView)
            Me.View = view
        End Sub
    End Class

    Public Class SlideShowView
        Private ReadOnly _windows As SlideShowWindows
        Public ReadOnly Property CurrentShowPosition As Integer

        Friend Sub New(ByVal windows As SlideShowWindows, ByVal position As Integer)
            _windows = windows
            CurrentShowPosition = position
        End Sub

        ''' <summary>Ends the show: its window closes.</summary>
        Public Sub [Exit]()
            _windows.Close(Me)
        End Sub
    End Class

    Public Class Shape
    End Class

    Public Class Slide
        Public ReadOnly Property TimeLine As New TimeLine
    End Class

    Public Class TimeLine
        Public ReadOnly Property MainSequence As New Sequence
    End Class

    ''' <summary>The effects added to a slide, numbered from 1.</summary>
    Public Class Sequence
        Private ReadOnly _effects As New List(Of Effect)

        Public ReadOnly Property Count As Integer
            Get
                Return _effects.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As Effect
            Get
                Return _effects(index - 1)
            End Get
        End Property

        Public Function AddEffect(ByVal Shape As Shape, ByVal effectId As MsoAnimEffect, ByVal Level As MsoAnimateByLevel, ByVal trigger As MsoAnimTriggerType) As Effect
            Dim e As New Effect(Shape, effectId)
            _effects.Add(e)
            Return e
        End Function
    End Class

    Public Class Effect
        Public ReadOnly Property Shape As Shape
        Public ReadOnly Property EffectType As MsoAnimEffect
        Public ReadOnly Property EffectInformation As New EffectInformation

        Friend Sub New(ByVal shape As Shape, ByVal effectType As MsoAnimEffect)
            Me.Shape = shape
            Me.EffectType = effectType
        End Sub
    End Class

    Public Class EffectInformation
        Public ReadOnly Property PlaySettings As New PlaySettings
    End Class

    ''' <summary>How a media shape plays; a new effect holds msoFalse in each.</summary>
    Public Class PlaySettings
        Public Property LoopUntilStopped As Microsoft.Office.Core.MsoTriState
        Public Property RewindMovie As Microsoft.Office.Core.MsoTriState
        Public Property PlayOnEntry As Microsoft.Office.Core.MsoTriState
    End Class

End Namespace
