' Scrolls a line of text across a WinForms control through a hosted WPF element, with ElementHost1
' holding UserControl11. The properties only store settings, and nothing changes on screen until
' Animate is called. Animate(False) queues AnimateRun(False) on the WPF dispatcher. That pass lays
' the text out in the background colour, so it stays invisible, and resizes the control to the
' text height. Animate(True) arms a one-shot 10 ms timer whose Elapsed handler queues
' AnimateRun(True). That pass repeats the layout, shows the text in its real colour and starts a
' storyboard that scrolls it forever.
Imports System.Drawing.Text
Imports System.Drawing.Drawing2D
Imports System.Windows
Imports System.Windows.Media
Imports Color = System.Drawing.Color

Public Class ucfTicker

    Public WithEvents da As New Animation.ThicknessAnimation
    ''' <summary>
    ''' System.Timers.Timer raises Elapsed on a thread-pool thread, which is why its handler
    ''' marshals work to the WPF dispatcher instead of touching the controls.
    ''' </summary>
    Private WithEvents timerAnimation As New System.Timers.Timer
    Public Delegate Sub AnimateDelegate(Run As Boolean)
    Public Delegate Sub ShowDelegate(ByRef f As Form)
    Private _text As String = ""
    Private _speed As Double = 1
    Private _fontsize As Double = 30
    Private _fontfamily As New System.Windows.Media.FontFamily("Arial")
    Private _foreground As Color = Color.White
    Private _background As Color = Color.Black
    Private _location As IPoint.Server.TickerLocation = Server.TickerLocation.bottom
    Private _direction As IPoint.Server.TickerDirection = Server.TickerDirection.rightToLeft

    ''' <summary>
    ''' Exposed as Double but kept in an enum field, so the value is converted each way.
    ''' </summary>
    Public Property TickerLocation As Double
        Get
            Return _location
        End Get
        Set(value As Double)
            _location = value
        End Set
    End Property

    ''' <summary>
    ''' Like TickerLocation, the Double converts to and from the direction enum; AnimateRun reads it
    ''' to choose the scroll sense.
    ''' </summary>
    Public Property TickerDirection As Double
        Get
            Return _direction
        End Get
        Set(value As Double)
            _direction = value
        End Set
    End Property
    Public Property TickerText As String
        Get
            Return _text
        End Get
        Set(ByVal value As String)
            _text = value
        End Set
    End Property

    Public Property Speed As Double
        Get
            Return _speed
        End Get
        Set(ByVal value As Double)
            _speed = value
        End Set
    End Property

    Public Property FontSize As Double
        Get
            Return _fontsize
        End Get
        Set(ByVal value As Double)
            _fontsize = value
        End Set
    End Property

    ''' <summary>
    ''' The getter returns the WPF FontFamily's source string and the setter builds a new FontFamily
    ''' from the name given.
    ''' </summary>
    Public Property FontFamily As String
        Get
            Return _fontfamily.ToString
        End Get
        Set(value As String)
            _fontfamily = New System.Windows.Media.FontFamily(value)
        End Set
    End Property

    Public Property Background As Color
        Get
            Return _background
        End Get
        Set(ByVal value As Color)
            _background = value
        End Set
    End Property

    Public Property ForeGround As Color
        Get
            Return _foreground
        End Get
        Set(ByVal value As Color)
            _foreground = value
        End Set
    End Property


    ''' <summary>
    ''' Queues ShowRun on the WPF element's dispatcher so the dialog opens on that thread; ShowRun
    ''' calls ShowDialog late bound, so f may be any object exposing that method.
    ''' </summary>
    Public Sub ShowTicker(ByRef f As Object)

        UserControl11.Dispatcher.BeginInvoke(System.Windows.Threading.DispatcherPriority.Normal, New ShowDelegate(AddressOf ShowRun), f)

    End Sub


    Public Sub ShowRun(ByRef f As Object)
        f.ShowDialog()
    End Sub

    ''' <summary>
    ''' Exceptions from either branch are swallowed, so a failed call leaves the current animation
    ''' as it is.
    ''' </summary>
    Public Sub Animate(Run As Boolean)
        Try
            If Run = False Then
                UserControl11.Dispatcher.BeginInvoke(System.Windows.Threading.DispatcherPriority.Normal, New AnimateDelegate(AddressOf AnimateRun), False)
            Else
                timerAnimation.Interval = 10
                timerAnimation.Enabled = True
            End If
        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Runs on the WPF dispatcher; with Run False it only measures and sizes, and with Run True it
    ''' also reveals the text and starts the scrolling storyboard.
    ''' </summary>
    Private Sub AnimateRun(Run As Boolean)
        Try

            ' Foreground gets the background colour so the text is laid out but not visible until
            ' the Run True pass replaces it.
            UserControl11.Ticker.Foreground = ConvertToBrush(_background)
            UserControl11.Ticker.Background = ConvertToBrush(_background)
            Me.BackColor = _background
            UserControl11.Ticker.Text = OneLineText(_text)
            UserControl11.Ticker.FontFamily = _fontfamily
            UserControl11.Ticker.FontSize = _fontsize
            ' UpdateLayout forces a measure pass so ActualWidth and ActualHeight already reflect
            ' the new text, font and size.
            UserControl11.Ticker.UpdateLayout()
            Dim strwidth As Double = UserControl11.Ticker.ActualWidth
            ElementHost1.Width = Me.Width
            ElementHost1.Height = UserControl11.Ticker.ActualHeight
            Me.Height = UserControl11.Ticker.ActualHeight + 0
            UserControl11.Width = strwidth

            ' The WPF control is never narrower than the host, so short text still spans the
            ' visible width.
            If UserControl11.Width < Me.Width Then UserControl11.Width = Me.Width
            ElementHost1.Width = Me.Width

            ' Higher speed means fewer milliseconds per pixel: speed 50 gives (100 - 50) / 5 = 10
            ' ms, and a speed of 100 or more gives a non-positive value that is raised to 1 ms.
            Dim msPerPixel As Double = 100 - _speed
            msPerPixel = msPerPixel / 5
            If msPerPixel <= 0 Then msPerPixel = 1
            ' The text travels the control width plus its own width; with a 400 pixel control, 600
            ' pixel text and 10 ms per pixel, one pass lasts (400 + 600) * 10 = 10000 ms.
            da.Duration = New Duration(TimeSpan.FromMilliseconds((Me.Width + strwidth) * msPerPixel))
            Console.WriteLine(da.Duration.TimeSpan.Milliseconds)
            If strwidth <= Me.Width Then
                da.From = New Thickness(Me.Width, 0, -strwidth, 0)
                da.To = New Thickness(-strwidth, 0, Me.Width, 0)
            Else
                da.From = New Thickness(Me.Width, 0, -Me.Width, 0)
                da.To = New Thickness(-strwidth, 0, Me.Width, 0)
            End If
            Select Case _direction
                Case Server.TickerDirection.LeftToRight
                    da.To = New Thickness(Me.Width, 0, -strwidth, 0)
                    da.From = New Thickness(-strwidth, 0, strwidth, 0)
                Case 2
                    da.From = New Thickness(Me.Width, 0, -strwidth, 0)
                    da.To = New Thickness(-strwidth, 0, strwidth, 0)
            End Select
            If Run = True Then
                UserControl11.Ticker.Foreground = ConvertToBrush(_foreground)
                Dim sb As New Animation.Storyboard
                Dim passDuration As New Duration(TimeSpan.FromMilliseconds((Me.Width + strwidth) * msPerPixel))
                Dim stl As Animation.DoubleAnimation
                Select Case _direction
                    Case Server.TickerDirection.LeftToRight
                        ' Left to right starts the text fully hidden past the left edge at
                        ' -strwidth and moves its X offset to the right edge; every other
                        ' direction runs from the right edge to -strwidth.
                        stl = New Animation.DoubleAnimation(-strwidth, Me.Width, passDuration)
                    Case Else
                        stl = New Animation.DoubleAnimation(Me.Width, -strwidth, passDuration)
                End Select

                ' The pass restarts as soon as the text has left the view.
                stl.RepeatBehavior = Animation.RepeatBehavior.Forever
                ' The target name is resolved in the name scope of UserControl11.Ticker, the
                ' element passed to Begin.
                Animation.Storyboard.SetTargetName(stl, "TickerTransform")
                Animation.Storyboard.SetTargetProperty(stl, New PropertyPath(TranslateTransform.XProperty))
                sb.Children.Add(stl)
                sb.Begin(UserControl11.Ticker)
            End If

        Catch ex As Exception
        End Try

    End Sub


    ''' <summary>
    ''' Restarts through the timer, so the next pass is rebuilt from the current settings.
    ''' </summary>
    Private Sub da_Completed(sender As Object, e As EventArgs) Handles da.Completed
        Animate(True)
    End Sub


    ''' <summary>
    ''' Copies the alpha, red, green and blue channels one to one into a new WPF SolidColorBrush.
    ''' </summary>
    Function ConvertToBrush(ByVal c As System.Drawing.Color) As System.Windows.Media.Brush
        On Error Resume Next
        Dim b As New System.Windows.Media.SolidColorBrush
        b.Color = System.Windows.Media.Color.FromArgb(c.A, c.R, c.G, c.B)
        Return b
    End Function
    Function ConvertToBrush2(ByVal c As System.Drawing.Color) As System.Windows.Media.Brush
        c.ToString()
        Select Case c
            Case Color.AliceBlue
                Return System.Windows.Media.Brushes.AliceBlue

        End Select
    End Function



    ''' <summary>
    ''' Stopping and disabling here makes the timer fire once per Animate(True) call.
    ''' </summary>
    Private Sub timerAnimation_Elapsed(sender As Object, e As System.Timers.ElapsedEventArgs) Handles timerAnimation.Elapsed
        timerAnimation.Stop()
        timerAnimation.Enabled = False
        UserControl11.Dispatcher.BeginInvoke(System.Windows.Threading.DispatcherPriority.Normal, New AnimateDelegate(AddressOf AnimateRun), True)
    End Sub
End Class
