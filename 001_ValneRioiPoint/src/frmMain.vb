' Declares the main window's controls alongside the runtime state the form works from: ribbon
' commands, a tickers tree with its context menu, link labels, a docking panel manager and three
' output tabs. The state includes a .NET Remoting TCP channel, a server object whose events the
' form can handle, and VB Collection objects for players, their thumbnails and alive timestamps,
' groups, playlists and tickers. It also holds two System.Timers timers, a player display mode and
' cached progress-bar values. The kernel32 SetSystemTime import expects UTC, returns zero on
' failure, and leaves its error code for Marshal.GetLastWin32Error because SetLastError is on.
Imports Microsoft.Win32
Imports System.Threading
Imports System.Security.Permissions
Imports System.ComponentModel
Imports System.Timers
Imports System.Runtime.InteropServices
Imports System.Drawing.Imaging

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' The Open and New drop-down and button commands are Janus ribbon items declared WithEvents,
    ''' so their click handlers can be attached with Handles clauses instead of AddHandler calls.
    ''' </summary>
    Friend WithEvents DropDownCommandOpenGroups As Janus.Windows.Ribbon.DropDownCommand
    Friend WithEvents DropDownCommandOpenPlayers As Janus.Windows.Ribbon.DropDownCommand
    Friend WithEvents DropDownCommandOpenPlaylists As Janus.Windows.Ribbon.DropDownCommand
    Friend WithEvents RibbonTab4 As Janus.Windows.Ribbon.RibbonTab
    Friend WithEvents RibbonGroup9 As Janus.Windows.Ribbon.RibbonGroup
    Friend WithEvents ButtonCommandNewGroup As Janus.Windows.Ribbon.ButtonCommand
    Friend WithEvents ButtonCommandNewPlayer As Janus.Windows.Ribbon.ButtonCommand
    Friend WithEvents ButtonCommandNewPlaylist As Janus.Windows.Ribbon.ButtonCommand
    Friend WithEvents DropDownCommandNewPlayer As Janus.Windows.Ribbon.DropDownCommand
    Friend WithEvents DropDownCommand9 As Janus.Windows.Ribbon.DropDownCommand
    Friend WithEvents DropDownCommandNewGroup As Janus.Windows.Ribbon.DropDownCommand
    Friend WithEvents DropDownCommandNewPlaylist As Janus.Windows.Ribbon.DropDownCommand
    Friend WithEvents DropDownCommandNewAssignment As Janus.Windows.Ribbon.DropDownCommand
    Friend WithEvents ImageListIcons As System.Windows.Forms.ImageList
    Friend WithEvents TabTickers As System.Windows.Forms.TabPage
    Friend WithEvents tvTickers As System.Windows.Forms.TreeView
    Friend WithEvents ContextMenuTickers As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripTickersNewticker As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripTickersOpen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripTickersDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LinkLabelAssignVideoSignal As System.Windows.Forms.LinkLabel
    Friend WithEvents TabPageStart As System.Windows.Forms.TabPage
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents FlowLayoutPanel2 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents LinkLabelAddANewPlayer As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabelCreateAPlaylist As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabelAddVideoAssignment As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabelAddNewTicker As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabelAssignTicker As System.Windows.Forms.LinkLabel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents ButtonCommandViewTickers As Janus.Windows.Ribbon.ButtonCommand
    Friend WithEvents ToolStripMenuItemPlayersStartViewer As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemPlayersStopViewer As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TabControlOutputs As System.Windows.Forms.TabControl
    Friend WithEvents TabSchedulerOutput As System.Windows.Forms.TabPage
    ''' <summary>
    ''' VB resolves names without regard to case, so ValneRio.IPoint here names the same namespace as
    ''' ValneRio.iPoint above.
    ''' </summary>
    Friend WithEvents OutputWindowApplication As ValneRio.IPoint.OutputWindow
    Friend WithEvents TabServerOutput As System.Windows.Forms.TabPage
    Friend WithEvents OutputServerApplication As ValneRio.IPoint.OutputWindow
    Friend WithEvents TabErrors As System.Windows.Forms.TabPage
    Friend WithEvents OutputWindowErrors As ValneRio.IPoint.OutputWindow
    Friend WithEvents ButtonCommandNewTicker As Janus.Windows.Ribbon.ButtonCommand
    Friend WithEvents ButtonCommand2 As Janus.Windows.Ribbon.ButtonCommand
    Friend WithEvents ButtonCommand3 As Janus.Windows.Ribbon.ButtonCommand
    Friend WithEvents ButtonCommand5 As Janus.Windows.Ribbon.ButtonCommand
    Friend WithEvents ButtonCommand6 As Janus.Windows.Ribbon.ButtonCommand
    Friend WithEvents RibbonGroup10 As Janus.Windows.Ribbon.RibbonGroup
    Friend WithEvents ButtonCommandUsage As Janus.Windows.Ribbon.ButtonCommand
    Friend WithEvents ButtonCommandMailAlerts As Janus.Windows.Ribbon.ButtonCommand
    Friend WithEvents UiPanelManager1 As Janus.Windows.UI.Dock.UIPanelManager
    Friend WithEvents LinkLabelAddAudioAssignment As System.Windows.Forms.LinkLabel
    Friend WithEvents ToolStripMenuItemDisplayAs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemDisplayAsComputerName As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemDisplayAsComputerDescription As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemDisplayAsComputerNameAndDescription As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemDisplayAsDescriptionAndComputername As System.Windows.Forms.ToolStripMenuItem

    'API for resetting the time (usually prevents the date to be reset after reboot of the 'ClientID' type eMedia devices)
    <DllImport("kernel32", EntryPoint:="SetSystemTime", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)>
    Private Shared Function SetSystemTime(ByRef lpSystemTime As SYSTEMTIME) As Integer
    End Function


    ''' <summary>
    ''' A Remoting channel stays registered with ChannelServices for the life of the process unless
    ''' it is unregistered, and UnregisterChannel takes the channel object itself, so this field is
    ''' what makes unregistering possible.
    ''' </summary>
    Private _channel As System.Runtime.Remoting.Channels.Tcp.TcpChannel
    Private _channelstring As String
    ''' <summary>
    ''' Because the field is WithEvents, every method carrying a Handles _server clause is unhooked
    ''' from the old object and hooked to the new one whenever the field is reassigned, and setting
    ''' it to Nothing detaches them all.
    ''' </summary>
    Friend WithEvents _server As IServer
    Private _serverproperties As ServerProperties

    'Collections of players, thumbnails, groups to which it belongs, ...
    Public _players As Collection
    ''' <summary>
    ''' Like _players, these are Microsoft.VisualBasic.Collection objects: indexes start at 1,
    ''' string keys compare without regard to case, and adding a key that is already present throws
    ''' ArgumentException, so a keyed entry has to be removed before it is added again.
    ''' </summary>
    Public _playerThumbnails As Collection
    Public _playerAliveTimestamps As Collection
    Public _groups As Collection
    Public _playlists As Collection
    Public _tickers As Collection

    Private _client As Hoster
    ''' <summary>
    ''' Both timers are written as System.Timers.Timer because System.Threading is imported too, and
    ''' its own Timer class would make the short name ambiguous.
    ''' </summary>
    Private WithEvents _tmr As System.Timers.Timer
    ''' <summary>
    ''' Unlike _tmr, this timer does not run on the UI thread. It sits beside tmrUpdateThumbnails,
    ''' which does, so code that touches thumbnails has to know which timer is calling it.
    ''' </summary>
    Private WithEvents _tmrThumbnails As System.Timers.Timer
    Private _ShowPlayers As ShowPlayersMode
    Friend WithEvents QATBSave As Janus.Windows.Ribbon.ButtonCommand



    '<summary>
    'used for changing between tv-types
    '</summary>

    ' variables for the progress bar
    Private _progressbarMinimum As Integer
    ''' <summary>
    ''' When these values are applied to a WinForms ProgressBar, Value must lie between Minimum and
    ''' Maximum inclusive or the setter throws ArgumentOutOfRangeException; for example, with
    ''' Minimum 0 and Maximum 100, a Value of 100 is accepted but 101 is not.
    ''' </summary>
    Private _progressbarMaximum As Integer
    Private _progressbarValue As Integer
    Private _progressbarVisible As Boolean

End Class
