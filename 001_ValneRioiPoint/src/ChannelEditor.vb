''' <summary>
''' Edits the names of the television channels from MinimumChannel to MaximumChannel. Channels is
''' keyed by the channel number as a string and holds the names. On OK it is replaced by a new
''' collection with one entry for every channel in the range, so channels that the range gained
''' since the list was loaded are included.
''' </summary>
Public Class ChannelEditor
    Private _MinimumChannel As Int16
    Private _MaximumChannel As Int16
    Private _Channels As Collection

    Public Property MinimumChannel() As Int16
        Get
            Return _MinimumChannel
        End Get
        Set(ByVal value As Int16)
            _MinimumChannel = value
        End Set
    End Property

    Public Property MaximumChannel() As Int16
        Get
            Return _MaximumChannel
        End Get
        Set(ByVal value As Int16)
            _MaximumChannel = value
        End Set
    End Property

    Public Property Channels() As Collection
        Get
            Return _Channels
        End Get
        Set(ByVal value As Collection)
            _Channels = value
        End Set
    End Property

    Private Sub ChannelEditor_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Dim IconFilePath As String = Reflection.Assembly.GetExecutingAssembly().Location
        IconFilePath = System.IO.Path.GetDirectoryName(IconFilePath) & "\icon.ico"
        If (System.IO.File.Exists(IconFilePath)) Then
            Me.Icon = New System.Drawing.Icon(IconFilePath)
        End If

        ' One row per channel in the range; a channel without an entry starts with an empty name.
        DataGridViewChannels.Rows.Clear()
        For c As Integer = _MinimumChannel To _MaximumChannel
            Dim name As String = ""
            If _Channels IsNot Nothing AndAlso _Channels.Contains(CStr(c)) Then
                name = CStr(_Channels.Item(CStr(c)))
            End If
            DataGridViewChannels.Rows.Add(c, name)
        Next
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        DataGridViewChannels.EndEdit()
        Dim channels As New Collection
        For Each row As DataGridViewRow In DataGridViewChannels.Rows
            channels.Add(CStr(row.Cells(1).Value), CStr(row.Cells(0).Value))
        Next
        _Channels = channels
    End Sub
End Class
