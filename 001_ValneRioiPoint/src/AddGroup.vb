''' <summary>
''' Asks for the name of a new group. The caller reads txtName when the dialog returns OK.
''' </summary>
Public Class AddGroup

    Private Sub AddGroup_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        On Error Resume Next
        Dim IconFilePath As String = Reflection.Assembly.GetExecutingAssembly().Location
        IconFilePath = System.IO.Path.GetDirectoryName(IconFilePath) & "\icon.ico"
        If (System.IO.File.Exists(IconFilePath)) Then
            Me.Icon = New System.Drawing.Icon(IconFilePath)
        End If
    End Sub

End Class
