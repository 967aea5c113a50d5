''' <summary>
''' Server connection settings. The caller fills the four properties, shows the dialog and reads
''' them back when it returns OK.
''' </summary>
Public Class frmConnection

    Public Property ComputerName() As String
        Get
            Return TextBoxComputerName.Text
        End Get
        Set(ByVal value As String)
            TextBoxComputerName.Text = value
        End Set
    End Property

    Public Property PortNumber() As Integer
        Get
            Return CInt(NumericUpDownPortNumber.Value)
        End Get
        Set(ByVal value As Integer)
            NumericUpDownPortNumber.Value = value
        End Set
    End Property

    Public Property AuthenticationString() As String
        Get
            Return TextBoxAuthenticationString.Text
        End Get
        Set(ByVal value As String)
            TextBoxAuthenticationString.Text = value
        End Set
    End Property

    ''' <summary>
    ''' True: the server calls this program back with its notifications. False: this program asks
    ''' the server for them.
    ''' </summary>
    Public Property ActiveConnection() As Boolean
        Get
            Return CheckBoxActiveConnection.Checked
        End Get
        Set(ByVal value As Boolean)
            CheckBoxActiveConnection.Checked = value
        End Set
    End Property

    Private Sub frmConnection_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        On Error Resume Next
        Dim IconFilePath As String = Reflection.Assembly.GetExecutingAssembly().Location
        IconFilePath = System.IO.Path.GetDirectoryName(IconFilePath) & "\icon.ico"
        If (System.IO.File.Exists(IconFilePath)) Then
            Me.Icon = New System.Drawing.Icon(IconFilePath)
        End If
    End Sub

End Class
