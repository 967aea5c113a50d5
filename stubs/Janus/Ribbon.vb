' Stands in for the ribbon control of the Janus WinForms control suite (Janus.Windows.Ribbon).
' The ribbon is drawn with ordinary tool strips: a top row with the application menu and the
' quick-access commands, and a tab control whose pages show each group's commands.

Namespace Janus.Windows.Ribbon

    ''' <summary>Whether a command shows in the quick-access row.</summary>
    Public Enum QuickAccessVisibility
        Visible = 1
    End Enum

    Public Class CommandEventArgs
        Inherits EventArgs
    End Class

    Public Class CommandCancelEventArgs
        Inherits CommandEventArgs

        Public Property Cancel As Boolean
    End Class

    ''' <summary>
    ''' A list that tells the ribbon when its content changes, so that a ribbon already on screen
    ''' rebuilds its items.
    ''' </summary>
    Public Class RibbonCollection(Of T)
        Inherits Collection(Of T)

        Friend Event Changed As EventHandler

        Public Sub AddRange(items As T())
            For Each item As T In items
                Add(item)
            Next
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As T)
            MyBase.InsertItem(index, item)
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub

        Protected Overrides Sub SetItem(index As Integer, item As T)
            MyBase.SetItem(index, item)
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            MyBase.RemoveItem(index)
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub

        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub
    End Class

    Public Class CommandCollection
        Inherits RibbonCollection(Of CommandBase)
    End Class

    Public Class RibbonTabCollection
        Inherits RibbonCollection(Of RibbonTab)
    End Class

    Public Class RibbonGroupCollection
        Inherits RibbonCollection(Of RibbonGroup)
    End Class

    ''' <summary>
    ''' A command of the ribbon. It may be shown by several tool strip items at once (a tab group,
    ''' the application menu, the quick-access row); every change of its Text, Image, Icon, Enabled
    ''' or Visible is copied to all of them.
    ''' </summary>
    Public MustInherit Class CommandBase
        Inherits Component

        Private _text As String = ""
        Private _image As Image
        Private _icon As Icon
        Private _iconImage As Image
        Private _enabled As Boolean = True
        Private _visible As Boolean = True
        Private ReadOnly _views As New List(Of ToolStripItem)

        Public Event Click(sender As Object, e As CommandEventArgs)

        Public Property Key As String

        Public Property Text As String
            Get
                Return _text
            End Get
            Set(value As String)
                _text = value
                RefreshViews()
            End Set
        End Property

        Public Property Image As Image
            Get
                Return _image
            End Get
            Set(value As Image)
                _image = value
                RefreshViews()
            End Set
        End Property

        Public Property Icon As Icon
            Get
                Return _icon
            End Get
            Set(value As Icon)
                _icon = value
                _iconImage = If(value Is Nothing, Nothing, value.ToBitmap())
                RefreshViews()
            End Set
        End Property

        Public Property Enabled As Boolean
            Get
                Return _enabled
            End Get
            Set(value As Boolean)
                _enabled = value
                RefreshViews()
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                _visible = value
                RefreshViews()
            End Set
        End Property

        ''' <summary>Raises Click as a user's click does; a disabled command cannot be clicked.</summary>
        Public Sub PerformClick()
            If _enabled Then RaiseEvent Click(Me, New CommandEventArgs)
        End Sub

        Friend Sub AddView(item As ToolStripItem)
            item.Tag = Me
            SyncLock _views
                _views.Add(item)
            End SyncLock
            ApplyTo(item)
        End Sub

        Friend Sub RemoveView(item As ToolStripItem)
            SyncLock _views
                _views.Remove(item)
            End SyncLock
        End Sub

        ' The client changes commands from timer threads too; the items are then updated on the
        ' thread that owns their tool strip.
        Private Sub RefreshViews()
            Dim items As ToolStripItem()
            SyncLock _views
                items = _views.ToArray()
            End SyncLock
            For Each item As ToolStripItem In items
                Dim owner As Control = item.Owner
                If owner IsNot Nothing AndAlso owner.IsHandleCreated AndAlso owner.InvokeRequired Then
                    Dim target As ToolStripItem = item
                    owner.BeginInvoke(New MethodInvoker(Sub() ApplyTo(target)))
                Else
                    ApplyTo(item)
                End If
            Next
        End Sub

        Private Sub ApplyTo(item As ToolStripItem)
            item.Text = _text
            item.Image = If(_image, _iconImage)
            item.Enabled = _enabled
            item.Visible = _visible
        End Sub
    End Class

    Public Class ButtonCommand
        Inherits CommandBase

        Public Property QuickAccessVisibility As QuickAccessVisibility
    End Class

    Public Class DropDownCommand
        Inherits CommandBase

        Private ReadOnly _commands As New CommandCollection

        ''' <summary>Raised before the command's sub-menu shows; the handler may refill Commands.</summary>
        Public Event DropDownOpening(sender As Object, e As CommandCancelEventArgs)

        Public ReadOnly Property Commands As CommandCollection
            Get
                Return _commands
            End Get
        End Property

        ''' <summary>Raises DropDownOpening and tells whether the handler cancelled the sub-menu.</summary>
        Friend Function RaiseDropDownOpening() As Boolean
            Dim e As New CommandCancelEventArgs
            RaiseEvent DropDownOpening(Me, e)
            Return e.Cancel
        End Function
    End Class

    Public Class SeparatorCommand
        Inherits CommandBase
    End Class

    Public Class RibbonTab
        Inherits Component

        Private ReadOnly _groups As New RibbonGroupCollection

        Public Property Key As String
        Public Property Text As String = ""

        Public ReadOnly Property Groups As RibbonGroupCollection
            Get
                Return _groups
            End Get
        End Property
    End Class

    Public Class RibbonGroup
        Inherits Component

        Private ReadOnly _commands As New CommandCollection
        Private _visible As Boolean = True

        ''' <summary>The box that shows the group on its tab page, once the ribbon is built.</summary>
        Friend View As Control

        Public Property Key As String
        Public Property Text As String = ""

        Public ReadOnly Property Commands As CommandCollection
            Get
                Return _commands
            End Get
        End Property

        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                _visible = value
                Dim box As Control = View
                If box Is Nothing Then Return
                If box.IsHandleCreated AndAlso box.InvokeRequired Then
                    box.BeginInvoke(New MethodInvoker(Sub() box.Visible = _visible))
                Else
                    box.Visible = value
                End If
            End Set
        End Property
    End Class

    ''' <summary>
    ''' The ribbon: a top row with the application menu button ("File") and the quick-access
    ''' commands, and below it one tab page per ribbon tab with a box per group. Items are built when
    ''' the control gets its handle, and again when its tabs, application commands or quick-access
    ''' commands change.
    ''' </summary>
    Public Class Ribbon
        Inherits Control

        Private ReadOnly _tabs As New RibbonTabCollection
        Private ReadOnly _applicationCommands As New CommandCollection
        Private ReadOnly _quickAccessCommands As New CommandCollection
        Private ReadOnly _topStrip As New ToolStrip
        Private ReadOnly _applicationButton As New ToolStripDropDownButton("File")
        Private ReadOnly _tabControl As New TabControl
        Private ReadOnly _groupStrips As New List(Of ToolStrip)

        Public Sub New()
            Dock = DockStyle.Top
            _topStrip.GripStyle = ToolStripGripStyle.Hidden
            _topStrip.Dock = DockStyle.Top
            _applicationButton.ShowDropDownArrow = True
            _tabControl.Dock = DockStyle.Fill
            Controls.Add(_tabControl)
            Controls.Add(_topStrip)
            AddHandler _applicationButton.DropDownOpening, Sub(sender As Object, e As EventArgs) BuildMenu(_applicationCommands, _applicationButton.DropDownItems, True)
            AddHandler _tabs.Changed, AddressOf ContentChanged
            AddHandler _applicationCommands.Changed, AddressOf ContentChanged
            AddHandler _quickAccessCommands.Changed, AddressOf ContentChanged
        End Sub

        Protected Overrides ReadOnly Property DefaultSize As Size
            Get
                Return New Size(600, 130)
            End Get
        End Property

        Public ReadOnly Property Tabs As RibbonTabCollection
            Get
                Return _tabs
            End Get
        End Property

        Public ReadOnly Property ApplicationCommands As CommandCollection
            Get
                Return _applicationCommands
            End Get
        End Property

        Public ReadOnly Property QuickAccessCommands As CommandCollection
            Get
                Return _quickAccessCommands
            End Get
        End Property

        Protected Overrides Sub OnHandleCreated(e As EventArgs)
            MyBase.OnHandleCreated(e)
            Build()
        End Sub

        Private Sub ContentChanged(sender As Object, e As EventArgs)
            If IsHandleCreated Then Build()
        End Sub

        Private Sub Build()
            Unlink(_topStrip.Items)
            _topStrip.Items.Clear()
            _topStrip.Items.Add(_applicationButton)
            BuildMenu(_applicationCommands, _applicationButton.DropDownItems, False)
            For Each command As CommandBase In _quickAccessCommands
                Dim button As ButtonCommand = TryCast(command, ButtonCommand)
                If button IsNot Nothing AndAlso button.QuickAccessVisibility <> QuickAccessVisibility.Visible Then Continue For
                _topStrip.Items.Add(MakeItem(command, False))
            Next

            For Each strip As ToolStrip In _groupStrips
                Unlink(strip.Items)
            Next
            _groupStrips.Clear()
            For Each page As TabPage In _tabControl.TabPages.Cast(Of TabPage).ToArray()
                page.Dispose()
            Next
            _tabControl.TabPages.Clear()
            For Each tab As RibbonTab In _tabs
                Dim page As New TabPage(tab.Text)
                Dim flow As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .WrapContents = False, .AutoScroll = True}
                For Each group As RibbonGroup In tab.Groups
                    flow.Controls.Add(MakeGroup(group))
                Next
                page.Controls.Add(flow)
                _tabControl.TabPages.Add(page)
            Next
        End Sub

        Private Function MakeGroup(group As RibbonGroup) As Control
            Dim box As New GroupBox With {.Text = group.Text, .AutoSize = True, .AutoSizeMode = AutoSizeMode.GrowAndShrink, .Visible = group.Visible}
            Dim strip As New ToolStrip With {.GripStyle = ToolStripGripStyle.Hidden, .Dock = DockStyle.None, .AutoSize = True,
                .CanOverflow = False, .ImageScalingSize = New Size(32, 32), .Location = New Point(3, 16)}
            For Each command As CommandBase In group.Commands
                strip.Items.Add(MakeItem(command, True))
            Next
            box.Controls.Add(strip)
            _groupStrips.Add(strip)
            group.View = box
            Return box
        End Function

        ''' <summary>A button for a command; a drop-down command with sub-commands gets a split button.</summary>
        Private Function MakeItem(command As CommandBase, large As Boolean) As ToolStripItem
            Dim item As ToolStripItem
            Dim dropDown As DropDownCommand = TryCast(command, DropDownCommand)
            If TypeOf command Is SeparatorCommand Then
                item = New ToolStripSeparator
            ElseIf dropDown IsNot Nothing AndAlso dropDown.Commands.Count > 0 Then
                Dim split As New ToolStripSplitButton
                AddHandler split.ButtonClick, AddressOf ItemClick
                AddHandler split.DropDownOpening, Sub(sender As Object, e As EventArgs) BuildMenu(dropDown.Commands, split.DropDownItems, True)
                BuildMenu(dropDown.Commands, split.DropDownItems, False)
                item = split
            Else
                item = New ToolStripButton
                AddHandler item.Click, AddressOf ItemClick
            End If
            item.DisplayStyle = ToolStripItemDisplayStyle.ImageAndText
            If large Then item.TextImageRelation = TextImageRelation.ImageAboveText
            command.AddView(item)
            Return item
        End Function

        ''' <summary>
        ''' Fills a menu with the commands. When the menu is about to open, every drop-down command
        ''' in it first raises DropDownOpening, so that its handler can refill its sub-commands.
        ''' </summary>
        Private Sub BuildMenu(commands As CommandCollection, items As ToolStripItemCollection, opening As Boolean)
            Unlink(items)
            items.Clear()
            For Each command As CommandBase In commands.ToArray()
                If TypeOf command Is SeparatorCommand Then
                    Dim separator As New ToolStripSeparator
                    command.AddView(separator)
                    items.Add(separator)
                    Continue For
                End If
                Dim menuItem As New ToolStripMenuItem
                AddHandler menuItem.Click, AddressOf ItemClick
                Dim dropDown As DropDownCommand = TryCast(command, DropDownCommand)
                If dropDown IsNot Nothing Then
                    Dim cancelled As Boolean = opening AndAlso dropDown.RaiseDropDownOpening()
                    If Not cancelled Then BuildMenu(dropDown.Commands, menuItem.DropDownItems, opening)
                End If
                command.AddView(menuItem)
                items.Add(menuItem)
            Next
        End Sub

        Private Sub Unlink(items As ToolStripItemCollection)
            For Each item As ToolStripItem In items
                Dim command As CommandBase = TryCast(item.Tag, CommandBase)
                If command IsNot Nothing Then command.RemoveView(item)
                Dim dropDownItem As ToolStripDropDownItem = TryCast(item, ToolStripDropDownItem)
                If dropDownItem IsNot Nothing Then Unlink(dropDownItem.DropDownItems)
            Next
        End Sub

        Private Sub ItemClick(sender As Object, e As EventArgs)
            Dim item As ToolStripItem = CType(sender, ToolStripItem)
            ' A menu entry with a sub-menu does not close its menu by itself.
            Dim menuItem As ToolStripMenuItem = TryCast(item, ToolStripMenuItem)
            If menuItem IsNot Nothing AndAlso menuItem.HasDropDownItems Then
                Dim top As ToolStripItem = menuItem
                While top.OwnerItem IsNot Nothing
                    top = top.OwnerItem
                End While
                If TypeOf top Is ToolStripDropDownItem Then CType(top, ToolStripDropDownItem).HideDropDown()
            End If
            CType(item.Tag, CommandBase).PerformClick()
        End Sub
    End Class

End Namespace
