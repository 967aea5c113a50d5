' Stands in for the docking panels of the Janus WinForms control suite (Janus.Windows.UI and
' Janus.Windows.UI.Dock). A panel is an ordinary Panel with an optional caption; the manager docks
' each panel in its form as its dock information says.

Namespace Janus.Windows.UI

    ''' <summary>A setting that is either given or taken from the panel manager (value 0).</summary>
    Public Enum InheritableBoolean
        [False] = 2
    End Enum

End Namespace

Namespace Janus.Windows.UI.Dock

    Public Enum PanelVisualStyle
        Office2010 = 1
    End Enum

    Public Enum PanelDockStyle
        Left = 1
        Fill = 5
    End Enum

    ''' <summary>The plain container that holds a panel's controls.</summary>
    Public Class UIPanelInnerContainer
        Inherits Panel
    End Class

    ''' <summary>A panel with a caption (unless CaptionVisible is False) above its inner container.</summary>
    Public Class UIPanel
        Inherits Panel
        Implements ISupportInitialize

        Private _innerContainer As UIPanelInnerContainer
        Private _captionVisible As InheritableBoolean
        Private _borderPanel As InheritableBoolean

        Public Sub New()
            SetStyle(ControlStyles.ResizeRedraw, True)
            UpdatePadding()
        End Sub

        Public Property Id As Guid

        ''' <summary>Kept as given; these panels have no close button.</summary>
        Public Property CloseButtonVisible As InheritableBoolean

        Public Property CaptionVisible As InheritableBoolean
            Get
                Return _captionVisible
            End Get
            Set(value As InheritableBoolean)
                _captionVisible = value
                UpdatePadding()
            End Set
        End Property

        Public Property BorderPanel As InheritableBoolean
            Get
                Return _borderPanel
            End Get
            Set(value As InheritableBoolean)
                _borderPanel = value
                UpdatePadding()
            End Set
        End Property

        Public Property InnerContainer As UIPanelInnerContainer
            Get
                Return _innerContainer
            End Get
            Set(value As UIPanelInnerContainer)
                If _innerContainer IsNot Nothing Then Controls.Remove(_innerContainer)
                _innerContainer = value
                If value IsNot Nothing Then
                    value.Dock = DockStyle.Fill
                    Controls.Add(value)
                End If
            End Set
        End Property

        Private ReadOnly Property CaptionHeight As Integer
            Get
                Return If(_captionVisible = InheritableBoolean.False, 0, Font.Height + 8)
            End Get
        End Property

        Private Sub UpdatePadding()
            Dim border As Integer = If(_borderPanel = InheritableBoolean.False, 0, 1)
            Padding = New Padding(border, border + CaptionHeight, border, border)
            Invalidate()
        End Sub

        Protected Overrides Sub OnFontChanged(e As EventArgs)
            MyBase.OnFontChanged(e)
            UpdatePadding()
        End Sub

        Protected Overrides Sub OnTextChanged(e As EventArgs)
            MyBase.OnTextChanged(e)
            Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            If _borderPanel <> InheritableBoolean.False Then
                e.Graphics.DrawRectangle(SystemPens.ControlDark, 0, 0, Width - 1, Height - 1)
            End If
            Dim caption As Integer = CaptionHeight
            If caption > 0 Then
                Dim band As New Rectangle(1, 1, Width - 2, caption - 1)
                e.Graphics.FillRectangle(SystemBrushes.ActiveCaption, band)
                TextRenderer.DrawText(e.Graphics, Text, Font, band, SystemColors.ActiveCaptionText,
                                      TextFormatFlags.Left Or TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis)
            End If
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>
    ''' Docks its panels: each panel whose Id has dock information takes that dock style and size
    ''' when the panel information ends. The form adds the panels to its controls itself.
    ''' </summary>
    Public Class UIPanelManager
        Inherits Component
        Implements ISupportInitialize

        Private Class DockInfo
            Public Style As PanelDockStyle
            Public Size As Size
            Public Visible As Boolean
        End Class

        Private ReadOnly _panels As New List(Of UIPanel)
        Private ReadOnly _dockInfo As New Dictionary(Of Guid, DockInfo)

        Public Sub New(container As IContainer)
            container.Add(Me)
        End Sub

        Public Property ContainerControl As ContainerControl
        Public Property VisualStyle As PanelVisualStyle

        Public ReadOnly Property Panels As List(Of UIPanel)
            Get
                Return _panels
            End Get
        End Property

        Public Sub BeginPanelInfo()
            _dockInfo.Clear()
        End Sub

        Public Sub AddDockPanelInfo(id As Guid, dockStyle As PanelDockStyle, size As Size, visible As Boolean)
            _dockInfo(id) = New DockInfo With {.Style = dockStyle, .Size = size, .Visible = visible}
        End Sub

        ''' <summary>Panels float only when they have no dock information; none here does.</summary>
        Public Sub AddFloatingPanelInfo(id As Guid, location As Point, size As Size, visible As Boolean)
        End Sub

        Public Sub EndPanelInfo()
            For Each panel As UIPanel In _panels
                Dim info As DockInfo = Nothing
                If Not _dockInfo.TryGetValue(panel.Id, info) Then Continue For
                panel.Size = info.Size
                panel.Dock = If(info.Style = PanelDockStyle.Fill, DockStyle.Fill, DockStyle.Left)
                panel.Visible = info.Visible
            Next
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
