''' <summary>
''' Asks for the name and type of a new playlist. The caller checks one of the type buttons before
''' showing the dialog and reads txtName and the type buttons when it returns OK.
''' </summary>
Public Class AddPlaylist

    Private Sub AddPlaylist_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        On Error Resume Next
        Dim IconFilePath As String = Reflection.Assembly.GetExecutingAssembly().Location
        IconFilePath = System.IO.Path.GetDirectoryName(IconFilePath) & "\icon.ico"
        If (System.IO.File.Exists(IconFilePath)) Then
            Me.Icon = New System.Drawing.Icon(IconFilePath)
        End If
    End Sub

End Class
