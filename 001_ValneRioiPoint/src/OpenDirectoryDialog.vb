''' <summary>
''' Folder picker: ShowBrowser lets the user choose a folder and, on OK, puts it in Path.
''' </summary>
Public Class OpenDirectoryDialog
    Public Path As String

    Public Function ShowBrowser() As DialogResult
        Using dialog As New FolderBrowserDialog
            If Path IsNot Nothing Then dialog.SelectedPath = Path
            ShowBrowser = dialog.ShowDialog()
            If ShowBrowser = DialogResult.OK Then Path = dialog.SelectedPath
        End Using
    End Function
End Class
