Imports System.Deployment.Application
Imports System.Net.Sockets
Imports Interfaces.ScreenSizeInfo
Imports Janus.Windows.GridEX
Imports Janus.Windows.Ribbon
Imports Microsoft.Win32
Imports ValneRio.iPoint.DirectShow
Imports ValneRio.iPoint.IExtraFunctions
Imports ValneRio.iPoint.InterTraffic
Imports ValneRio.iPoint.Vlc
Imports TimeLine

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Players"
#End Region

#Region "Playlists"
#End Region

#Region "Groups"
#End Region

#Region "Create"

#End Region

#Region "Imagelists"

#End Region

#Region "Start"

#End Region

#Region "View"

#End Region

#Region "VLC Players"

#End Region

#Region "Logger"

#End Region

End Class
