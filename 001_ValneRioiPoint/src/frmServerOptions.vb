''' <summary>
''' Shows the server options in a property grid. The caller fills Properties before showing the
''' dialog and saves them when it returns OK.
''' </summary>
Public Class frmServerOptions
    Public Properties As New ServerOptions
    Private Sub frmServerOptions_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        On Error Resume Next
        Dim IconFilePath As String = Reflection.Assembly.GetExecutingAssembly().Location
        IconFilePath = System.IO.Path.GetDirectoryName(IconFilePath) & "\icon.ico"
        If (System.IO.File.Exists(IconFilePath)) Then
            Me.Icon = New System.Drawing.Icon(IconFilePath)
        End If

        ' The grid edits this object in place, even if Cancel is pressed.
        PropertyGrid1.SelectedObject = Properties
    End Sub
End Class
