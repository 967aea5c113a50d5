''' <summary>
''' Mail alert settings. The caller fills the controls from the server settings, sets Server, shows
''' the dialog and writes the controls back to the server when it returns OK.
''' </summary>
Public Class frmMailAlerts
    Public Server As IServer

    Private Sub frmMailAlerts_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        On Error Resume Next
        Dim IconFilePath As String = Reflection.Assembly.GetExecutingAssembly().Location
        IconFilePath = System.IO.Path.GetDirectoryName(IconFilePath) & "\icon.ico"
        If (System.IO.File.Exists(IconFilePath)) Then
            Me.Icon = New System.Drawing.Icon(IconFilePath)
        End If
    End Sub

End Class
