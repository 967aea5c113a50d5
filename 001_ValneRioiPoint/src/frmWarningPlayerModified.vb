' Loads the player warning dialog: uses icon.ico beside the executable when present, sets the
' title, and puts ccProgramName into both labels.
Imports System.Windows.Forms
Public Class frmWarningPlayerModified
    Private Sub frmTipPlayerModified_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' If the icon file cannot be read, that step is skipped and the later steps still run.
        On Error Resume Next
        Dim tmp As String = System.Reflection.Assembly.GetExecutingAssembly().Location
        tmp = IO.Path.GetDirectoryName(tmp) & "\icon.ico"
        If IO.File.Exists(tmp) Then Me.Icon = New Drawing.Icon(tmp)

        Text = "Player was modified"
        lblExplanation.Text = Replace(lblExplanation.Text, "#ProgramName#", ccProgramName)
        lblActions.Text = Replace(lblActions.Text, "#ProgramName#", ccProgramName)

    End Sub
End Class
