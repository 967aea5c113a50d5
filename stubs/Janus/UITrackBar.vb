' Stands in for the track bar of the Janus WinForms control suite (Janus.Windows.EditControls).
' A small horizontal slider from 0 to Maximum, drawn by itself so that it can have a transparent
' background over a picture.

Namespace Janus.Windows.EditControls

    Public Class UITrackBar
        Inherits Control

        Private Const TrackMargin As Integer = 6
        Private _maximum As Integer = 10
        Private _value As Integer
        Private _thumbColor As Color = SystemColors.Control

        ''' <summary>Raised on every change of Value, by the user or by code.</summary>
        Public Event ValueChanged As EventHandler

        Public Sub New()
            SetStyle(ControlStyles.SupportsTransparentBackColor Or ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or
                     ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
        End Sub

        Protected Overrides ReadOnly Property DefaultSize As Size
            Get
                Return New Size(100, 23)
            End Get
        End Property

        Public Property Maximum As Integer
            Get
                Return _maximum
            End Get
            Set(value As Integer)
                _maximum = Math.Max(0, value)
                If _value > _maximum Then Me.Value = _maximum
                Invalidate()
            End Set
        End Property

        Public Property Value As Integer
            Get
                Return _value
            End Get
            Set(value As Integer)
                value = Math.Max(0, Math.Min(_maximum, value))
                If value = _value Then Return
                _value = value
                Invalidate()
                RaiseEvent ValueChanged(Me, EventArgs.Empty)
            End Set
        End Property

        Public Property ThumbColor As Color
            Get
                Return _thumbColor
            End Get
            Set(value As Color)
                _thumbColor = value
                Invalidate()
            End Set
        End Property

        Private ReadOnly Property TrackWidth As Integer
            Get
                Return Math.Max(1, Width - 2 * TrackMargin)
            End Get
        End Property

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim g As Graphics = e.Graphics
            Dim middle As Integer = Height \ 2
            g.FillRectangle(SystemBrushes.ControlDark, TrackMargin, middle - 2, TrackWidth, 2)
            g.FillRectangle(SystemBrushes.ControlLightLight, TrackMargin, middle, TrackWidth, 2)
            Dim x As Integer = TrackMargin + If(_maximum = 0, 0, CInt(TrackWidth * _value / _maximum))
            Dim thumb As New Rectangle(x - 4, 3, 8, Height - 7)
            Using brush As New SolidBrush(_thumbColor)
                g.FillRectangle(brush, thumb)
            End Using
            g.DrawRectangle(SystemPens.ControlDarkDark, thumb)
        End Sub

        Private Sub SetValueAt(x As Integer)
            Value = CInt(Math.Round((x - TrackMargin) * _maximum / TrackWidth))
        End Sub

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            If e.Button = MouseButtons.Left Then SetValueAt(e.X)
        End Sub

        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            If e.Button = MouseButtons.Left Then SetValueAt(e.X)
        End Sub
    End Class

End Namespace
