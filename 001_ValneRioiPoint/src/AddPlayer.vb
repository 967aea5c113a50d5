''' <summary>
''' Asks for the computer name of a new player. The caller reads txtName when the dialog returns OK.
''' </summary>
Public Class AddPlayer

    Private Sub AddPlayer_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        On Error Resume Next
        Dim IconFilePath As String = Reflection.Assembly.GetExecutingAssembly().Location
        IconFilePath = System.IO.Path.GetDirectoryName(IconFilePath) & "\icon.ico"
        If (System.IO.File.Exists(IconFilePath)) Then
            Me.Icon = New System.Drawing.Icon(IconFilePath)
        End If
    End Sub

End Class
