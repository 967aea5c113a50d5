''' <summary>
''' Content of a ticker tab: the scrolling preview (UcfTicker1) along the top. The tab fills the
''' preview through GetPreview; this control only holds it.
''' </summary>
Public Class TickerDetails
    Public ParentObject As frmMain
    Public Ticker As IPoint.Server.Ticker
End Class
