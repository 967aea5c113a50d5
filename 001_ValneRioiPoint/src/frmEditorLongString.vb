''' <summary>
''' Multi-line text editor for a MultiLineString property in the property grid.
''' </summary>
Public Class frmEditorLongString

    ''' <summary>
    ''' Shows the text of value in the editor with caption as title. OK returns a new
    ''' MultiLineString with the edited text, so the grid sees a changed value; Cancel returns value
    ''' itself.
    ''' </summary>
    Public Shared Function Edit(ByVal value As TickerProperties.MultiLineString, ByVal caption As String) As TickerProperties.MultiLineString
        Using f As New frmEditorLongString
            f.Text = caption
            f.TextBoxValue.Text = value.Value
            If f.ShowDialog() = DialogResult.OK Then
                Return New TickerProperties.MultiLineString(f.TextBoxValue.Text)
            End If
        End Using
        Return value
    End Function

    Private Sub frmEditorLongString_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        On Error Resume Next
        Dim IconFilePath As String = Reflection.Assembly.GetExecutingAssembly().Location
        IconFilePath = System.IO.Path.GetDirectoryName(IconFilePath) & "\icon.ico"
        If (System.IO.File.Exists(IconFilePath)) Then
            Me.Icon = New System.Drawing.Icon(IconFilePath)
        End If
    End Sub

End Class
