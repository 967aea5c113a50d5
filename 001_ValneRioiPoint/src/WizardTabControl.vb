''' <summary>
''' TabControl for wizards. With HideTabs set, the pages cover the whole control at run time, so
''' the tab headers are hidden and the pages change only through SelectedIndex.
''' </summary>
Public Class WizardTabControl
    Inherits TabControl

    Private _hideTabs As Boolean

    Public Property HideTabs() As Boolean
        Get
            Return _hideTabs
        End Get
        Set(ByVal value As Boolean)
            _hideTabs = value
            PerformLayout()
        End Set
    End Property

    Public Overrides ReadOnly Property DisplayRectangle() As Rectangle
        Get
            If _hideTabs AndAlso Not DesignMode Then
                Return New Rectangle(0, 0, Width, Height)
            End If
            Return MyBase.DisplayRectangle
        End Get
    End Property
End Class
