' Loads the playlist warning dialog: takes icon.ico from the program's folder if it exists, sets
' the title, and fills ccProgramName into both labels.
Imports System.Windows.Forms
Public Class frmWarningPlaylistModified
    Private Sub frmTipPlaylistModified_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        On Error Resume Next
        Dim tmp As String = System.Reflection.Assembly.GetExecutingAssembly().Location
        tmp = IO.Path.GetDirectoryName(tmp) & "\icon.ico"
        If IO.File.Exists(tmp) Then Me.Icon = New Drawing.Icon(tmp)

        Text = "Playlist was modified"
        ' Every "#ProgramName#" marker in the label text is replaced; a label without one stays
        ' unchanged.
        lblExplanation.Text = Replace(lblExplanation.Text, "#ProgramName#", ccProgramName)
        lblActions.Text = Replace(lblActions.Text, "#ProgramName#", ccProgramName)

    End Sub
End Class
