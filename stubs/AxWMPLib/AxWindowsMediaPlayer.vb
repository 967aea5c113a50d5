' Stand-in for the media player ActiveX control (the AxWMPLib wrapper that MMSAssignment's preview uses).
' No media device or renderer is rebuilt: it is a plain control that shows the address it holds and
' whether it plays it.
Namespace AxWMPLib

    Public Class AxWindowsMediaPlayer
        Inherits Control
        Implements System.ComponentModel.ISupportInitialize

        Private _url As String = ""

        Public Sub New()
            Ctlcontrols = New WMPControls(Me)
            BackColor = Color.Black
            ForeColor = Color.White
        End Sub

        ''' <summary>The address to play; a new address is not played until play() is called.</summary>
        Public Property URL As String
            Get
                Return _url
            End Get
            Set(ByVal value As String)
                _url = value
                Ctlcontrols.Playing = False
                Invalidate()
            End Set
        End Property

        Public ReadOnly Property Ctlcontrols As WMPControls

        ''' <summary>The saved state of the control from the designer's resources, held as given.</summary>
        Public Property OcxState As AxHost.State

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim text As String = If(Ctlcontrols.Playing, "Playing", "Stopped") & vbCrLf & _url
            TextRenderer.DrawText(e.Graphics, text, Font, ClientRectangle, ForeColor, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter Or TextFormatFlags.WordBreak)
        End Sub
    End Class

    ''' <summary>The transport controls of the player (Ctlcontrols).</summary>
    Public Class WMPControls
        Private ReadOnly _player As AxWindowsMediaPlayer

        Friend Sub New(ByVal player As AxWindowsMediaPlayer)
            _player = player
        End Sub

        Friend Property Playing As Boolean

        Public Sub play()
            Playing = _player.URL <> ""
            _player.Invalidate()
        End Sub

        Public Sub [stop]()
            Playing = False
            _player.Invalidate()
        End Sub
    End Class

End Namespace
