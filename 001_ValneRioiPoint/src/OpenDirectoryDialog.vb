''' <summary>
''' Folder picker: ShowBrowser shows the dialog, Path holds the chosen folder.
''' </summary>
Public Class OpenDirectoryDialog

    Public Path As String = ""

    Public Function ShowBrowser() As DialogResult
        Using dlg As New FolderBrowserDialog
            dlg.SelectedPath = Path
            ShowBrowser = dlg.ShowDialog()
            If ShowBrowser = DialogResult.OK Then Path = dlg.SelectedPath
        End Using
    End Function

End Class
