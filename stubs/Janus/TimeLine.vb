' Stands in for the time-line control of the Janus WinForms control suite (Janus.Windows.TimeLine).
' Bound to a DataTable, it draws one bar per row from its start to its end time on a time scale,
' in lanes grouped by one field, and keeps its Items in step with the rows.

Imports System.Globalization

Namespace Janus.Windows.TimeLine

    ''' <summary>The unit of a scale tier. The client stores the integer value between runs.</summary>
    Public Enum TimeLineInterval
        None = 0
        Minute = 1
        Hour = 2
        Day = 3
        Week = 4
        Month = 5
    End Enum

    ''' <summary>UseAlpha draws the items with the style's Alpha; otherwise (0) they are opaque.</summary>
    Public Enum AlphaMode
        UseAlpha = 1
    End Enum

    ''' <summary>Group values are compared as values (numbers numerically).</summary>
    Public Enum FieldCompareTarget
        [Default] = 0
    End Enum

    ''' <summary>Value: the items are grouped by this field, one group per value; 0: not grouped.</summary>
    Public Enum GroupInterval
        Value = 1
    End Enum

    Public Enum TimeLineArea
        ItemsArea = 1
    End Enum

    ''' <summary>Horizontal draws a line under every lane; 0 draws none.</summary>
    Public Enum GridLines
        Horizontal = 1
    End Enum

    ''' <summary>Hours are shown in the culture's short time format.</summary>
    Public Enum TimeFormat
        cuHour2412 = 0
    End Enum

    Public Class TimeLineLayout
        Public Property LayoutString As String
    End Class

    Public Class TimeLineCalendar
        Public Property Name As String
    End Class

    ''' <summary>One band of the scale above the items.</summary>
    Public Class TimeLineTier
        Private ReadOnly _owner As TimeLine
        Private _interval As TimeLineInterval
        Private _font As Font

        Friend Sub New(owner As TimeLine, interval As TimeLineInterval)
            _owner = owner
            _interval = interval
        End Sub

        Public Property Interval As TimeLineInterval
            Get
                Return _interval
            End Get
            Set(value As TimeLineInterval)
                _interval = value
                _owner.OnScaleChanged()
            End Set
        End Property

        Public Property Font As Font
            Get
                Return If(_font, _owner.Font)
            End Get
            Set(value As Font)
                _font = value
                _owner.OnScaleChanged()
            End Set
        End Property
    End Class

    Public Class TimeLineFormatStyle
        Private ReadOnly _owner As Control
        Private _backColor As Color = Color.Empty
        Private _backColorAlphaMode As AlphaMode
        Private _alpha As Integer = 255

        Friend Sub New(owner As Control)
            _owner = owner
        End Sub

        Public Property BackColor As Color
            Get
                Return _backColor
            End Get
            Set(value As Color)
                _backColor = value
                _owner.Invalidate()
            End Set
        End Property

        Public Property BackColorAlphaMode As AlphaMode
            Get
                Return _backColorAlphaMode
            End Get
            Set(value As AlphaMode)
                _backColorAlphaMode = value
                _owner.Invalidate()
            End Set
        End Property

        Public Property Alpha As Integer
            Get
                Return _alpha
            End Get
            Set(value As Integer)
                _alpha = value
                _owner.Invalidate()
            End Set
        End Property
    End Class

    ''' <summary>Captions of a field's values, shown as the group headers.</summary>
    Public Class TimeLineValueListItemCollection
        Private ReadOnly _owner As Control
        Private ReadOnly _captions As New Dictionary(Of Object, String)

        Friend Sub New(owner As Control)
            _owner = owner
        End Sub

        Public Sub PopulateValueList(list As IEnumerable, valueMember As String)
            PopulateValueList(list, valueMember, valueMember)
        End Sub

        ''' <summary>
        ''' Replaces the list with one caption per element. An element that lacks the member (a
        ''' plain number, say) is itself the value and the caption.
        ''' </summary>
        Public Sub PopulateValueList(list As IEnumerable, valueMember As String, displayMember As String)
            _captions.Clear()
            For Each element As Object In list
                Dim caption As Object = MemberOf(element, displayMember)
                _captions(TimeLine.KeyOf(MemberOf(element, valueMember))) = If(caption Is Nothing, "", caption.ToString())
            Next
            _owner.Invalidate()
        End Sub

        Private Shared Function MemberOf(element As Object, member As String) As Object
            If element Is Nothing OrElse String.IsNullOrEmpty(member) Then Return element
            Dim descriptor As PropertyDescriptor = TypeDescriptor.GetProperties(element).Find(member, True)
            Return If(descriptor Is Nothing, element, descriptor.GetValue(element))
        End Function

        Friend Function TryGetCaption(key As Object, ByRef caption As String) As Boolean
            Return _captions.TryGetValue(key, caption)
        End Function
    End Class

    ''' <summary>A column of the data source.</summary>
    Public Class TimeLineField
        Private ReadOnly _owner As TimeLine
        Private ReadOnly _key As String
        Private ReadOnly _valueList As TimeLineValueListItemCollection
        Private _hasValueList As Boolean
        Private _defaultGroupInterval As GroupInterval

        Friend Sub New(owner As TimeLine, key As String)
            _owner = owner
            _key = key
            _valueList = New TimeLineValueListItemCollection(owner)
        End Sub

        Friend ReadOnly Property Key As String
            Get
                Return _key
            End Get
        End Property

        Public Property HasValueList As Boolean
            Get
                Return _hasValueList
            End Get
            Set(value As Boolean)
                _hasValueList = value
                _owner.OnLayoutChanged()
            End Set
        End Property

        Public ReadOnly Property ValueList As TimeLineValueListItemCollection
            Get
                Return _valueList
            End Get
        End Property

        Public Property CompareTarget As FieldCompareTarget

        Public Property DefaultGroupInterval As GroupInterval
            Get
                Return _defaultGroupInterval
            End Get
            Set(value As GroupInterval)
                _defaultGroupInterval = value
                _owner.OnLayoutChanged()
            End Set
        End Property

        Friend Function Caption(key As Object) As String
            Dim text As String = Nothing
            If _hasValueList AndAlso _valueList.TryGetCaption(key, text) Then Return text
            Return key.ToString()
        End Function
    End Class

    Public Class TimeLineFieldCollection
        Private ReadOnly _owner As TimeLine
        Private ReadOnly _fields As New Dictionary(Of String, TimeLineField)(StringComparer.OrdinalIgnoreCase)

        Friend Sub New(owner As TimeLine)
            _owner = owner
        End Sub

        ''' <summary>The field of the named column, or Nothing.</summary>
        Default Public ReadOnly Property Item(key As String) As TimeLineField
            Get
                Dim field As TimeLineField = Nothing
                _fields.TryGetValue(key, field)
                Return field
            End Get
        End Property

        ''' <summary>Keeps one field per column; fields of columns that stay keep their settings.</summary>
        Friend Sub Reset(columns As DataColumnCollection)
            Dim names As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
            If columns IsNot Nothing Then
                For Each column As DataColumn In columns
                    names.Add(column.ColumnName)
                    If Not _fields.ContainsKey(column.ColumnName) Then _fields.Add(column.ColumnName, New TimeLineField(_owner, column.ColumnName))
                Next
            End If
            For Each name As String In _fields.Keys.ToArray()
                If Not names.Contains(name) Then _fields.Remove(name)
            Next
        End Sub

        ''' <summary>The field the items are grouped by: the first with a group interval.</summary>
        Friend Function GroupField() As TimeLineField
            Return _fields.Values.FirstOrDefault(Function(f) f.DefaultGroupInterval = GroupInterval.Value)
        End Function
    End Class

    ''' <summary>The bar of one row of the data source.</summary>
    Public Class TimeLineItem
        Private ReadOnly _owner As TimeLine
        Private ReadOnly _rowView As DataRowView
        Private ReadOnly _barStyle As TimeLineFormatStyle
        Private _toolTipText As String

        ''' <summary>False once the item has left Items.</summary>
        Friend Live As Boolean = True
        ''' <summary>Where the item was last drawn, in client coordinates.</summary>
        Friend Bounds As RectangleF

        Friend Sub New(owner As TimeLine, rowView As DataRowView)
            _owner = owner
            _rowView = rowView
            _barStyle = New TimeLineFormatStyle(owner)
        End Sub

        ''' <summary>The DataRowView of the item's row.</summary>
        Public ReadOnly Property DataRow As Object
            Get
                Return _rowView
            End Get
        End Property

        Friend ReadOnly Property Row As System.Data.DataRow
            Get
                Return _rowView.Row
            End Get
        End Property

        ''' <summary>The item itself.</summary>
        Public ReadOnly Property Item As TimeLineItem
            Get
                Return Me
            End Get
        End Property

        Friend ReadOnly Property StartTime As Date
            Get
                Return _owner.DateOf(Me, _owner.StartTimeMember)
            End Get
        End Property

        Public ReadOnly Property EndTime As Date
            Get
                Return _owner.DateOf(Me, _owner.EndTimeMember)
            End Get
        End Property

        Friend ReadOnly Property Text As String
            Get
                Return _owner.TextOf(Me, _owner.TextMember)
            End Get
        End Property

        ''' <summary>The bar's own style; an empty BackColor takes the time line's ItemsBarFormatStyle.</summary>
        Public ReadOnly Property ItemBarFomatStyle As TimeLineFormatStyle
            Get
                Return _barStyle
            End Get
        End Property

        Public Property Tag As Object

        ''' <summary>The text set here, else the row's ToolTipMember column.</summary>
        Public Property ToolTipText As String
            Get
                If _toolTipText IsNot Nothing Then Return _toolTipText
                Return _owner.TextOf(Me, _owner.ToolTipMember)
            End Get
            Set(value As String)
                _toolTipText = value
            End Set
        End Property

        Public Property Selected As Boolean
            Get
                Return _owner.SelectedItems.Contains(Me)
            End Get
            Set(value As Boolean)
                If value Then _owner.SelectedItems.Add(Me) Else _owner.SelectedItems.Remove(Me)
            End Set
        End Property
    End Class

    ''' <summary>
    ''' The items, one per row of the data source, in the rows' order. Enumeration goes over a copy,
    ''' so rows may be deleted while it runs.
    ''' </summary>
    Public Class TimeLineItemCollection
        Implements IEnumerable(Of TimeLineItem)

        Private ReadOnly _owner As TimeLine
        Friend ReadOnly List As New List(Of TimeLineItem)

        Friend Sub New(owner As TimeLine)
            _owner = owner
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return List.Count
            End Get
        End Property

        ''' <summary>Removes every item with its row, raising ItemRemoved for each.</summary>
        Public Sub Clear()
            _owner.RemoveAllItems()
        End Sub

        Public Function GetEnumerator() As IEnumerator(Of TimeLineItem) Implements IEnumerable(Of TimeLineItem).GetEnumerator
            Return CType(List.ToArray(), IEnumerable(Of TimeLineItem)).GetEnumerator()
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

    ''' <summary>The selected items. Every change raises the time line's SelectedItemsChanged.</summary>
    Public Class SelectedItemCollection
        Private ReadOnly _owner As TimeLine
        Private ReadOnly _list As New List(Of TimeLineItem)

        Friend Sub New(owner As TimeLine)
            _owner = owner
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return _list.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As TimeLineItem
            Get
                Return _list(index)
            End Get
        End Property

        ''' <summary>Selects the item; without MultiSelect it replaces the selection.</summary>
        Public Sub Add(item As TimeLineItem)
            If item Is Nothing OrElse Not item.Live OrElse _list.Contains(item) Then Return
            If Not _owner.MultiSelect Then _list.Clear()
            _list.Add(item)
            _owner.OnSelectionChanged()
        End Sub

        Public Sub Clear()
            If _list.Count = 0 Then Return
            _list.Clear()
            _owner.OnSelectionChanged()
        End Sub

        Friend Sub Remove(item As TimeLineItem)
            If _list.Remove(item) Then _owner.OnSelectionChanged()
        End Sub

        Friend Function Contains(item As TimeLineItem) As Boolean
            Return _list.Contains(item)
        End Function
    End Class

    Public Class ItemEventArgs
        Inherits EventArgs

        Private ReadOnly _item As TimeLineItem

        Public Sub New(item As TimeLineItem)
            _item = item
        End Sub

        Public ReadOnly Property Item As TimeLineItem
            Get
                Return _item
            End Get
        End Property
    End Class

    Public Class ItemDragEventArgs
        Inherits ItemEventArgs

        Public Property Cancel As Boolean

        Public Sub New(item As TimeLineItem)
            MyBase.New(item)
        End Sub
    End Class

    ''' <summary>
    ''' The time line. The visible range starts at FirstDate; each interval of the bottom tier is
    ''' IntervalSize pixels wide. Below the tiers, the items are grouped by the field that has a group
    ''' interval, one header per value (captioned from its value list), and laid out in lanes so that
    ''' bars of one group never overlap. Bars cannot be moved or resized here.
    ''' </summary>
    Public Class TimeLine
        Inherits Control
        Implements ISupportInitialize

        ''' <summary>A line of the items area: a group header (Caption set) or a lane of bars.</summary>
        Private Class Lane
            Public Caption As String
            Public ReadOnly Items As New List(Of TimeLineItem)
        End Class

        Private ReadOnly _hScroll As New HScrollBar
        Private ReadOnly _vScroll As New VScrollBar
        Private ReadOnly _toolTip As New ToolTip
        Private ReadOnly _items As TimeLineItemCollection
        Private ReadOnly _selectedItems As SelectedItemCollection
        Private ReadOnly _fields As TimeLineFieldCollection
        Private ReadOnly _topTier As TimeLineTier
        Private ReadOnly _middleTier As TimeLineTier
        Private ReadOnly _bottomTier As TimeLineTier
        Private ReadOnly _itemsFormatStyle As TimeLineFormatStyle
        Private ReadOnly _itemsBarFormatStyle As TimeLineFormatStyle
        Private ReadOnly _dropDownCalendar As New TimeLineCalendar
        Private _dataSource As Object
        Private _view As DataView
        Private _firstDate As Date = Date.Today
        Private _lastDate As Date
        Private _minDate As Date = Date.MinValue
        Private _maxDate As Date = Date.MaxValue
        Private _intervalSize As Integer = 100
        Private _lanes As List(Of Lane)
        Private _hoverItem As TimeLineItem
        Private _dragItem As TimeLineItem
        Private _dragStart As Point

        Public Event FirstDateChanged As EventHandler
        Public Event LastDateChanged As EventHandler
        Public Event SelectedItemsChanged As EventHandler
        ''' <summary>Raised when the user starts to drag a bar. The bar does not move here in any case.</summary>
        Public Event ItemDrag As EventHandler(Of ItemDragEventArgs)
        ''' <summary>Raised for each item that Items.Clear removes; never when a row is deleted.</summary>
        Public Event ItemRemoved As EventHandler(Of ItemEventArgs)

        Public Sub New()
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or
                     ControlStyles.ResizeRedraw Or ControlStyles.Selectable, True)
            BackColor = SystemColors.Window
            _items = New TimeLineItemCollection(Me)
            _selectedItems = New SelectedItemCollection(Me)
            _fields = New TimeLineFieldCollection(Me)
            _topTier = New TimeLineTier(Me, TimeLineInterval.None)
            _middleTier = New TimeLineTier(Me, TimeLineInterval.Day)
            _bottomTier = New TimeLineTier(Me, TimeLineInterval.Hour)
            _itemsFormatStyle = New TimeLineFormatStyle(Me)
            _itemsBarFormatStyle = New TimeLineFormatStyle(Me)
            _hScroll.Dock = DockStyle.Bottom
            _vScroll.Dock = DockStyle.Right
            Controls.Add(_vScroll)
            Controls.Add(_hScroll)
            AddHandler _hScroll.Scroll, AddressOf HorizontalScroll
            AddHandler _vScroll.ValueChanged, Sub(sender As Object, e As EventArgs) Invalidate()
            _lastDate = LastDate
            UpdateScrollBar()
        End Sub

        Protected Overrides ReadOnly Property DefaultSize As Size
            Get
                Return New Size(400, 250)
            End Get
        End Property

#Region "Settings kept as given"
        ''' <summary>Bars are never edited in place here, whatever this says.</summary>
        Public Property AllowEdit As Boolean
        Public Property DesignTimeLayout As TimeLineLayout
        Public Property ForceDropOnIntervals As Boolean
        Public Property TimeFormat As TimeFormat
        Public Property TooltipFont As Font
        Public Property MultiSelect As Boolean = True

        Public ReadOnly Property DropDownCalendar As TimeLineCalendar
            Get
                Return _dropDownCalendar
            End Get
        End Property
#End Region

#Region "Appearance"
        Public ReadOnly Property TopTier As TimeLineTier
            Get
                Return _topTier
            End Get
        End Property

        Public ReadOnly Property MiddleTier As TimeLineTier
            Get
                Return _middleTier
            End Get
        End Property

        Public ReadOnly Property BottomTier As TimeLineTier
            Get
                Return _bottomTier
            End Get
        End Property

        ''' <summary>Style of all items; with AlphaMode.UseAlpha the bars are filled with its Alpha.</summary>
        Public ReadOnly Property ItemsFormatStyle As TimeLineFormatStyle
            Get
                Return _itemsFormatStyle
            End Get
        End Property

        ''' <summary>The default bar colour.</summary>
        Public ReadOnly Property ItemsBarFormatStyle As TimeLineFormatStyle
            Get
                Return _itemsBarFormatStyle
            End Get
        End Property

        Private _gridLines As GridLines
        Public Property GridLines As GridLines
            Get
                Return _gridLines
            End Get
            Set(value As GridLines)
                _gridLines = value
                Invalidate()
            End Set
        End Property

        Private _highlightCurrentTime As Boolean
        ''' <summary>Draws a red line at the current time.</summary>
        Public Property HighlightCurrentTime As Boolean
            Get
                Return _highlightCurrentTime
            End Get
            Set(value As Boolean)
                _highlightCurrentTime = value
                Invalidate()
            End Set
        End Property

        ''' <summary>How long (ms) a bar's tool tip stays.</summary>
        Public Property ToolTipDelay As Integer = 5000
#End Region

#Region "Visible range"
        ''' <summary>Pixel width of one interval of the bottom tier.</summary>
        Public Property IntervalSize As Integer
            Get
                Return _intervalSize
            End Get
            Set(value As Integer)
                If value = _intervalSize Then Return
                _intervalSize = value
                OnScaleChanged()
            End Set
        End Property

        Public Property MinDate As Date
            Get
                Return _minDate
            End Get
            Set(value As Date)
                _minDate = value
                UpdateScrollBar()
            End Set
        End Property

        Public Property MaxDate As Date
            Get
                Return _maxDate
            End Get
            Set(value As Date)
                _maxDate = value
                UpdateScrollBar()
            End Set
        End Property

        ''' <summary>The time at the left edge. Setting it moves the view and raises FirstDateChanged.</summary>
        Public Property FirstDate As Date
            Get
                Return _firstDate
            End Get
            Set(value As Date)
                If value < _minDate Then value = _minDate
                If value > _maxDate Then value = _maxDate
                If value = _firstDate Then Return
                _firstDate = value
                UpdateScrollBar()
                Invalidate()
                RaiseEvent FirstDateChanged(Me, EventArgs.Empty)
                CheckLastDate()
            End Set
        End Property

        ''' <summary>The time at the right edge of the items area.</summary>
        Public ReadOnly Property LastDate As Date
            Get
                Return DateAt(UnitsOf(_firstDate) + ItemsWidth / Math.Max(1, _intervalSize))
            End Get
        End Property

        Private ReadOnly Property ItemsWidth As Integer
            Get
                Return Math.Max(0, ClientSize.Width - _vScroll.Width)
            End Get
        End Property

        ''' <summary>After a change of scale or size: redraw and report a new LastDate.</summary>
        Friend Sub OnScaleChanged()
            UpdateScrollBar()
            Invalidate()
            CheckLastDate()
        End Sub

        Private Sub CheckLastDate()
            Dim last As Date = LastDate
            If last = _lastDate Then Return
            _lastDate = last
            RaiseEvent LastDateChanged(Me, EventArgs.Empty)
        End Sub

        Protected Overrides Sub OnResize(e As EventArgs)
            MyBase.OnResize(e)
            If _vScroll Is Nothing Then Return
            UpdateScrollBar()
            CheckLastDate()
        End Sub

        ''' <summary>The horizontal scroll bar runs over MinDate … MaxDate in bottom-tier intervals.</summary>
        Private Sub UpdateScrollBar()
            Dim low As Double = UnitsOf(_minDate)
            Dim total As Double = Math.Min(UnitsOf(_maxDate) - low, Integer.MaxValue - 1)
            Dim visible As Integer = Math.Max(1, CInt(Math.Floor(ItemsWidth / Math.Max(1, _intervalSize))))
            _hScroll.Minimum = 0
            _hScroll.Maximum = Math.Max(0, CInt(total))
            _hScroll.LargeChange = visible
            _hScroll.SmallChange = 1
            Dim position As Double = UnitsOf(_firstDate) - low
            _hScroll.Value = CInt(Math.Max(0, Math.Min(Math.Max(0, _hScroll.Maximum - visible + 1), position)))
        End Sub

        Private Sub HorizontalScroll(sender As Object, e As ScrollEventArgs)
            FirstDate = DateAt(UnitsOf(_minDate) + e.NewValue)
        End Sub
#End Region

#Region "Time scale"
        Private ReadOnly Property ScaleInterval As TimeLineInterval
            Get
                Return If(_bottomTier.Interval = TimeLineInterval.None, TimeLineInterval.Day, _bottomTier.Interval)
            End Get
        End Property

        ''' <summary>The time as a count of bottom-tier intervals (months counted by their days).</summary>
        Private Function UnitsOf(t As Date) As Double
            Select Case ScaleInterval
                Case TimeLineInterval.Minute
                    Return t.Ticks / TimeSpan.TicksPerMinute
                Case TimeLineInterval.Hour
                    Return t.Ticks / TimeSpan.TicksPerHour
                Case TimeLineInterval.Week
                    Return t.Ticks / (TimeSpan.TicksPerDay * 7.0)
                Case TimeLineInterval.Month
                    Dim monthStart As New Date(t.Year, t.Month, 1)
                    Return (t.Year * 12 + t.Month - 1) + (t - monthStart).Ticks / (Date.DaysInMonth(t.Year, t.Month) * CDbl(TimeSpan.TicksPerDay))
                Case Else
                    Return t.Ticks / CDbl(TimeSpan.TicksPerDay)
            End Select
        End Function

        Private Function DateAt(units As Double) As Date
            If ScaleInterval = TimeLineInterval.Month Then
                Dim whole As Double = Math.Floor(units)
                If whole < 12 Then Return Date.MinValue
                If whole >= 10000 * 12 Then Return Date.MaxValue
                Dim monthStart As New Date(CInt(whole) \ 12, CInt(whole) Mod 12 + 1, 1)
                Return monthStart.AddTicks(CLng((units - whole) * Date.DaysInMonth(monthStart.Year, monthStart.Month) * TimeSpan.TicksPerDay))
            End If
            Dim perUnit As Double
            Select Case ScaleInterval
                Case TimeLineInterval.Minute : perUnit = TimeSpan.TicksPerMinute
                Case TimeLineInterval.Hour : perUnit = TimeSpan.TicksPerHour
                Case TimeLineInterval.Week : perUnit = TimeSpan.TicksPerDay * 7.0
                Case Else : perUnit = TimeSpan.TicksPerDay
            End Select
            Dim ticks As Double = units * perUnit
            If ticks <= 0 Then Return Date.MinValue
            If ticks >= Date.MaxValue.Ticks Then Return Date.MaxValue
            Return New Date(CLng(ticks))
        End Function

        ''' <summary>The x position of a time, kept within a range GDI+ can draw.</summary>
        Private Function XOf(t As Date) As Single
            Dim x As Double = (UnitsOf(t) - UnitsOf(_firstDate)) * _intervalSize
            Return CSng(Math.Max(-100000.0, Math.Min(100000.0, x)))
        End Function

        Private Shared Function StartOf(t As Date, interval As TimeLineInterval) As Date
            Select Case interval
                Case TimeLineInterval.Minute
                    Return New Date(t.Year, t.Month, t.Day, t.Hour, t.Minute, 0)
                Case TimeLineInterval.Hour
                    Return New Date(t.Year, t.Month, t.Day, t.Hour, 0, 0)
                Case TimeLineInterval.Week
                    Dim back As Integer = (7 + t.DayOfWeek - CultureInfo.CurrentCulture.DateTimeFormat.FirstDayOfWeek) Mod 7
                    Return If(t.Date.Ticks >= back * TimeSpan.TicksPerDay, t.Date.AddDays(-back), t.Date)
                Case TimeLineInterval.Month
                    Return New Date(t.Year, t.Month, 1)
                Case Else
                    Return t.Date
            End Select
        End Function

        Private Shared Function NextOf(t As Date, interval As TimeLineInterval) As Date
            If t > Date.MaxValue.AddMonths(-1) Then Return Date.MaxValue
            Select Case interval
                Case TimeLineInterval.Minute : Return t.AddMinutes(1)
                Case TimeLineInterval.Hour : Return t.AddHours(1)
                Case TimeLineInterval.Week : Return t.AddDays(7)
                Case TimeLineInterval.Month : Return t.AddMonths(1)
                Case Else : Return t.AddDays(1)
            End Select
        End Function

        Private Shared Function LabelOf(t As Date, interval As TimeLineInterval, bottom As Boolean) As String
            Select Case interval
                Case TimeLineInterval.Minute, TimeLineInterval.Hour
                    Return t.ToString("t")
                Case TimeLineInterval.Week
                    Return t.ToString("d MMM yyyy")
                Case TimeLineInterval.Month
                    Return t.ToString("MMMM yyyy")
                Case Else
                    Return If(bottom, t.ToString("ddd d"), t.ToString("D"))
            End Select
        End Function
#End Region

#Region "Data binding"
        ''' <summary>A DataTable (its default view) or a DataView: one item per row of the view.</summary>
        Public Property DataSource As Object
            Get
                Return _dataSource
            End Get
            Set(value As Object)
                If _view IsNot Nothing Then RemoveHandler _view.ListChanged, AddressOf ViewListChanged
                For Each item As TimeLineItem In _items.List
                    item.Live = False
                Next
                _items.List.Clear()
                _dataSource = value
                _view = If(TypeOf value Is DataTable, CType(value, DataTable).DefaultView, TryCast(value, DataView))
                If _view IsNot Nothing Then AddHandler _view.ListChanged, AddressOf ViewListChanged
                ResetItems()
            End Set
        End Property

        Private _startTimeMember As String
        Public Property StartTimeMember As String
            Get
                Return _startTimeMember
            End Get
            Set(value As String)
                _startTimeMember = value
                OnLayoutChanged()
            End Set
        End Property

        Private _endTimeMember As String
        Public Property EndTimeMember As String
            Get
                Return _endTimeMember
            End Get
            Set(value As String)
                _endTimeMember = value
                OnLayoutChanged()
            End Set
        End Property

        Private _textMember As String
        Public Property TextMember As String
            Get
                Return _textMember
            End Get
            Set(value As String)
                _textMember = value
                Invalidate()
            End Set
        End Property

        Public Property ToolTipMember As String

        Public ReadOnly Property Fields As TimeLineFieldCollection
            Get
                Return _fields
            End Get
        End Property

        Public ReadOnly Property Items As TimeLineItemCollection
            Get
                Return _items
            End Get
        End Property

        Public ReadOnly Property SelectedItems As SelectedItemCollection
            Get
                Return _selectedItems
            End Get
        End Property

        Friend Function ValueOf(item As TimeLineItem, member As String) As Object
            If String.IsNullOrEmpty(member) Then Return Nothing
            Dim row As DataRow = item.Row
            If Not row.Table.Columns.Contains(member) Then Return Nothing
            Dim value As Object = row(member)
            Return If(TypeOf value Is DBNull, Nothing, value)
        End Function

        Friend Function DateOf(item As TimeLineItem, member As String) As Date
            Dim value As Object = ValueOf(item, member)
            Return If(value Is Nothing, Date.MinValue, CDate(value))
        End Function

        Friend Function TextOf(item As TimeLineItem, member As String) As String
            Dim value As Object = ValueOf(item, member)
            Return If(value Is Nothing, "", value.ToString())
        End Function

        ''' <summary>Group values: numbers (enums too) as Double, anything else as its text.</summary>
        Friend Shared Function KeyOf(value As Object) As Object
            If value Is Nothing OrElse TypeOf value Is DBNull Then Return ""
            Dim code As TypeCode = Type.GetTypeCode(value.GetType())
            If code >= TypeCode.SByte AndAlso code <= TypeCode.Decimal Then Return Convert.ToDouble(value)
            Return value.ToString()
        End Function

        ''' <summary>Keeps Items in step with the view, at once, as rows are added and deleted.</summary>
        Private Sub ViewListChanged(sender As Object, e As ListChangedEventArgs)
            Dim list As List(Of TimeLineItem) = _items.List
            Select Case e.ListChangedType
                Case ListChangedType.ItemAdded
                    If e.NewIndex >= 0 AndAlso e.NewIndex <= list.Count AndAlso list.Count = _view.Count - 1 Then
                        list.Insert(e.NewIndex, New TimeLineItem(Me, _view(e.NewIndex)))
                    Else
                        ResetItems()
                    End If
                Case ListChangedType.ItemDeleted
                    If e.NewIndex >= 0 AndAlso e.NewIndex < list.Count AndAlso list.Count = _view.Count + 1 AndAlso IsGone(list(e.NewIndex).Row) Then
                        Dim item As TimeLineItem = list(e.NewIndex)
                        list.RemoveAt(e.NewIndex)
                        Drop(item)
                    Else
                        ResetItems()
                    End If
                Case ListChangedType.ItemChanged
                Case Else
                    ResetItems()
            End Select
            OnLayoutChanged()
        End Sub

        Private Shared Function IsGone(row As DataRow) As Boolean
            Return row.RowState = DataRowState.Detached OrElse row.RowState = DataRowState.Deleted
        End Function

        Private Sub Drop(item As TimeLineItem)
            item.Live = False
            If _hoverItem Is item Then _hoverItem = Nothing
            If _dragItem Is item Then _dragItem = Nothing
            _selectedItems.Remove(item)
        End Sub

        ''' <summary>Rebuilds Items from the view, keeping the item of each row that stays.</summary>
        Private Sub ResetItems()
            Dim old As New Dictionary(Of DataRow, TimeLineItem)
            For Each item As TimeLineItem In _items.List
                old(item.Row) = item
            Next
            _items.List.Clear()
            _fields.Reset(If(_view Is Nothing OrElse _view.Table Is Nothing, Nothing, _view.Table.Columns))
            If _view IsNot Nothing Then
                For i As Integer = 0 To _view.Count - 1
                    Dim rowView As DataRowView = _view(i)
                    Dim item As TimeLineItem = Nothing
                    If old.TryGetValue(rowView.Row, item) Then old.Remove(rowView.Row) Else item = New TimeLineItem(Me, rowView)
                    _items.List.Add(item)
                Next
            End If
            For Each item As TimeLineItem In old.Values
                Drop(item)
            Next
            OnLayoutChanged()
        End Sub

        ''' <summary>Items.Clear: deletes each item's row and raises ItemRemoved for it. An item whose row
        ''' a handler has deleted in the meantime is skipped.</summary>
        Friend Sub RemoveAllItems()
            For Each item As TimeLineItem In _items.List.ToArray()
                If Not item.Live Then Continue For
                item.Row.Delete()
                If item.Live Then
                    _items.List.Remove(item)
                    Drop(item)
                End If
                RaiseEvent ItemRemoved(Me, New ItemEventArgs(item))
            Next
        End Sub

        Friend Sub OnSelectionChanged()
            Invalidate()
            RaiseEvent SelectedItemsChanged(Me, EventArgs.Empty)
        End Sub

        Friend Sub OnLayoutChanged()
            _lanes = Nothing
            Invalidate()
        End Sub
#End Region

#Region "Layout and painting"
        Private ReadOnly Property LaneHeight As Integer
            Get
                Return Font.Height + 10
            End Get
        End Property

        Private ReadOnly Property HeaderHeight As Integer
            Get
                Return Font.Height + 6
            End Get
        End Property

        Private ReadOnly Property VisibleTiers As TimeLineTier()
            Get
                Return New TimeLineTier() {_topTier, _middleTier, _bottomTier}.Where(Function(t) t.Interval <> TimeLineInterval.None).ToArray()
            End Get
        End Property

        Private ReadOnly Property ItemsArea As Rectangle
            Get
                Dim top As Integer = VisibleTiers.Sum(Function(t) t.Font.Height + 6)
                Return New Rectangle(0, top, ItemsWidth, Math.Max(0, ClientSize.Height - _hScroll.Height - top))
            End Get
        End Property

        ''' <summary>Groups the items by the grouped field and packs each group into lanes.</summary>
        Private Sub EnsureLanes()
            If _lanes IsNot Nothing Then Return
            _lanes = New List(Of Lane)
            Dim field As TimeLineField = _fields.GroupField()
            Dim groups As New SortedDictionary(Of Object, List(Of TimeLineItem))(New KeyComparer)
            For Each item As TimeLineItem In _items.List
                Dim key As Object = If(field Is Nothing, "", KeyOf(ValueOf(item, field.Key)))
                If Not groups.ContainsKey(key) Then groups.Add(key, New List(Of TimeLineItem))
                groups(key).Add(item)
            Next
            For Each group As KeyValuePair(Of Object, List(Of TimeLineItem)) In groups
                If field IsNot Nothing Then _lanes.Add(New Lane With {.Caption = field.Caption(group.Key)})
                Dim lanes As New List(Of Lane)
                Dim laneEnds As New List(Of Date)
                For Each item As TimeLineItem In group.Value.OrderBy(Function(i) i.StartTime)
                    Dim index As Integer = laneEnds.FindIndex(Function(d) d <= item.StartTime)
                    If index < 0 Then
                        lanes.Add(New Lane)
                        laneEnds.Add(item.EndTime)
                        index = lanes.Count - 1
                    End If
                    lanes(index).Items.Add(item)
                    If item.EndTime > laneEnds(index) Then laneEnds(index) = item.EndTime
                Next
                _lanes.AddRange(lanes)
            Next
        End Sub

        Private Class KeyComparer
            Implements IComparer(Of Object)

            Public Function Compare(x As Object, y As Object) As Integer Implements IComparer(Of Object).Compare
                If TypeOf x Is Double AndAlso TypeOf y Is Double Then Return CDbl(x).CompareTo(CDbl(y))
                If TypeOf x Is Double Then Return -1
                If TypeOf y Is Double Then Return 1
                Return String.Compare(CStr(x), CStr(y), StringComparison.CurrentCulture)
            End Function
        End Class

        ''' <summary>Sets the vertical scroll bar for the lanes and the bounds of every item.</summary>
        Private Sub PlaceItems()
            EnsureLanes()
            Dim area As Rectangle = ItemsArea
            Dim content As Integer = _lanes.Sum(Function(l) If(l.Caption Is Nothing, LaneHeight, HeaderHeight))
            If content > area.Height AndAlso area.Height > 0 Then
                _vScroll.Enabled = True
                _vScroll.Maximum = content
                _vScroll.LargeChange = area.Height
                _vScroll.SmallChange = LaneHeight
                If _vScroll.Value > content - area.Height + 1 Then _vScroll.Value = content - area.Height + 1
            Else
                _vScroll.Value = 0
                _vScroll.Enabled = False
            End If
            Dim y As Integer = area.Top - _vScroll.Value
            For Each lane As Lane In _lanes
                Dim height As Integer = If(lane.Caption Is Nothing, LaneHeight, HeaderHeight)
                For Each item As TimeLineItem In lane.Items
                    Dim x0 As Single = XOf(item.StartTime), x1 As Single = XOf(item.EndTime)
                    item.Bounds = New RectangleF(x0, y + 3, Math.Max(3, x1 - x0), height - 6)
                Next
                y += height
            Next
        End Sub

        Private Function ItemAt(p As Point) As TimeLineItem
            If Not ItemsArea.Contains(p) Then Return Nothing
            PlaceItems()
            For i As Integer = _items.List.Count - 1 To 0 Step -1
                If _items.List(i).Bounds.Contains(p) Then Return _items.List(i)
            Next
            Return Nothing
        End Function

        ''' <summary>The area under the mouse pointer: ItemsArea, or 0 elsewhere.</summary>
        Public Function HitTest() As TimeLineArea
            Return If(ItemsArea.Contains(PointToClient(MousePosition)), TimeLineArea.ItemsArea, CType(0, TimeLineArea))
        End Function

        ''' <summary>The item under the mouse pointer, or Nothing.</summary>
        Public Function GetItemAt() As TimeLineItem
            Return ItemAt(PointToClient(MousePosition))
        End Function

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            Dim g As Graphics = e.Graphics
            g.Clear(BackColor)
            PlaceItems()
            Dim area As Rectangle = ItemsArea
            PaintTiers(g, area)

            g.SetClip(area)
            ' Lines at the bottom tier's intervals.
            Dim interval As TimeLineInterval = ScaleInterval
            Dim t As Date = StartOf(_firstDate, interval)
            For count As Integer = 0 To 5000
                Dim x As Single = XOf(t)
                If x > area.Right Then Exit For
                g.DrawLine(SystemPens.ControlLight, x, area.Top, x, area.Bottom)
                t = NextOf(t, interval)
            Next

            Dim y As Integer = area.Top - _vScroll.Value
            For Each lane As Lane In _lanes
                Dim height As Integer = If(lane.Caption Is Nothing, LaneHeight, HeaderHeight)
                If y + height >= area.Top AndAlso y <= area.Bottom Then
                    If lane.Caption IsNot Nothing Then
                        Dim header As New Rectangle(area.Left, y, area.Width, height)
                        g.FillRectangle(SystemBrushes.Control, header)
                        TextRenderer.DrawText(g, lane.Caption, Font, header, SystemColors.ControlText,
                                              TextFormatFlags.Left Or TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis)
                    Else
                        For Each item As TimeLineItem In lane.Items
                            If item.Bounds.Right >= area.Left AndAlso item.Bounds.Left <= area.Right Then PaintItem(g, item, area)
                        Next
                    End If
                    If _gridLines = GridLines.Horizontal OrElse lane.Caption IsNot Nothing Then
                        g.DrawLine(SystemPens.ControlDark, area.Left, y + height - 1, area.Right, y + height - 1)
                    End If
                End If
                y += height
            Next

            If _highlightCurrentTime Then
                Dim x As Single = XOf(Now)
                Using pen As New Pen(Color.Red, 2)
                    g.DrawLine(pen, x, area.Top, x, area.Bottom)
                End Using
            End If
            g.ResetClip()
            MyBase.OnPaint(e)
        End Sub

        Private Sub PaintTiers(g As Graphics, area As Rectangle)
            Dim y As Integer = 0
            Dim tiers As TimeLineTier() = VisibleTiers
            For Each tier As TimeLineTier In tiers
                Dim height As Integer = tier.Font.Height + 6
                Dim bottom As Boolean = tier Is tiers(tiers.Length - 1)
                Dim t As Date = StartOf(_firstDate, tier.Interval)
                For count As Integer = 0 To 5000
                    Dim x0 As Single = XOf(t)
                    If x0 > area.Right OrElse t = Date.MaxValue Then Exit For
                    Dim following As Date = NextOf(t, tier.Interval)
                    Dim x1 As Single = Math.Min(XOf(following), area.Right)
                    Dim cell As New Rectangle(CInt(Math.Max(x0, 0)), y, CInt(x1 - Math.Max(x0, 0)), height)
                    g.FillRectangle(SystemBrushes.Control, cell)
                    g.DrawRectangle(SystemPens.ControlDark, cell.X, cell.Y, cell.Width, cell.Height - 1)
                    TextRenderer.DrawText(g, LabelOf(t, tier.Interval, bottom), tier.Font, cell, SystemColors.ControlText,
                                          TextFormatFlags.Left Or TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis)
                    t = following
                Next
                y += height
            Next
        End Sub

        Private Sub PaintItem(g As Graphics, item As TimeLineItem, area As Rectangle)
            Dim bar As Color = item.ItemBarFomatStyle.BackColor
            If bar.IsEmpty Then bar = _itemsBarFormatStyle.BackColor
            If bar.IsEmpty Then bar = SystemColors.Highlight
            Dim alpha As Integer = If(_itemsFormatStyle.BackColorAlphaMode = AlphaMode.UseAlpha, Math.Max(0, Math.Min(255, _itemsFormatStyle.Alpha)), 255)
            ' Bars far beyond the edges are cut to the visible area.
            Dim left As Single = Math.Max(item.Bounds.Left, area.Left - 4)
            Dim right As Single = Math.Min(item.Bounds.Right, area.Right + 4)
            Dim bounds As New RectangleF(left, item.Bounds.Top, Math.Max(3, right - left), item.Bounds.Height)
            Using brush As New SolidBrush(Color.FromArgb(alpha, bar))
                g.FillRectangle(brush, bounds)
            End Using
            Using pen As New Pen(bar)
                g.DrawRectangle(pen, bounds.X, bounds.Y, bounds.Width, bounds.Height)
            End Using
            If item.Selected Then
                Using pen As New Pen(SystemColors.Highlight, 3)
                    g.DrawRectangle(pen, bounds.X, bounds.Y, bounds.Width, bounds.Height)
                End Using
            End If
            Dim textBounds As RectangleF = RectangleF.Intersect(bounds, area)
            Using format As New StringFormat With {.LineAlignment = StringAlignment.Center, .Trimming = StringTrimming.EllipsisCharacter,
                                                   .FormatFlags = StringFormatFlags.NoWrap}
                g.DrawString(item.Text, Font, Brushes.Black, textBounds, format)
            End Using
        End Sub
#End Region

#Region "Mouse"
        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            If CanFocus Then Focus()
            _dragItem = If(e.Button = MouseButtons.Left, ItemAt(e.Location), Nothing)
            _dragStart = e.Location
            MyBase.OnMouseDown(e)
        End Sub

        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            If _dragItem IsNot Nothing AndAlso e.Button = MouseButtons.Left Then
                Dim drag As Size = SystemInformation.DragSize
                If Math.Abs(e.X - _dragStart.X) > drag.Width OrElse Math.Abs(e.Y - _dragStart.Y) > drag.Height Then
                    Dim item As TimeLineItem = _dragItem
                    _dragItem = Nothing
                    RaiseEvent ItemDrag(Me, New ItemDragEventArgs(item))
                End If
            End If
            Dim hover As TimeLineItem = ItemAt(e.Location)
            If hover Is _hoverItem Then Return
            _hoverItem = hover
            If hover Is Nothing OrElse String.IsNullOrEmpty(hover.ToolTipText) Then
                _toolTip.Hide(Me)
            Else
                _toolTip.Show(hover.ToolTipText, Me, e.X + 12, e.Y + 20, Math.Max(1, ToolTipDelay))
            End If
        End Sub

        Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
            _dragItem = Nothing
            MyBase.OnMouseUp(e)
        End Sub

        Protected Overrides Sub OnMouseLeave(e As EventArgs)
            _hoverItem = Nothing
            _toolTip.Hide(Me)
            MyBase.OnMouseLeave(e)
        End Sub

#End Region

        ''' <summary>
        ''' BeginInit and EndInit both have empty bodies in this stub, so nothing is held back
        ''' between the two calls. Each property that designer code sets in between takes effect as
        ''' soon as it is set, with its redraw or relayout. ISupportInitialize exists so that a
        ''' component can defer that work until EndInit.
        ''' </summary>
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then
                If _view IsNot Nothing Then RemoveHandler _view.ListChanged, AddressOf ViewListChanged
                _toolTip.Dispose()
            End If
            MyBase.Dispose(disposing)
        End Sub
    End Class

End Namespace
