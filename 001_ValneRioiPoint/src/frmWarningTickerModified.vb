Imports System.Windows.Forms
''' <summary>
''' When the form loads, it uses icon.ico from the running assembly's folder as the window icon if
''' that file exists, sets the title, and puts ccProgramName in place of #ProgramName# in both
''' labels.
''' </summary>
Public Class frmWarningTickerModified
    ''' <summary>
    ''' Runs once as the form first loads.
    ''' </summary>
    Private Sub frmWarningTickerModified_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' If loading the icon raises an error, execution moves on, so the title and label text are
        ' still set.
        On Error Resume Next
        Dim tmp As String = System.Reflection.Assembly.GetExecutingAssembly().Location
        tmp = IO.Path.GetDirectoryName(tmp) & "\icon.ico"
        If IO.File.Exists(tmp) Then Me.Icon = New Drawing.Icon(tmp)

        Text = "Ticker was modified"
        lblExplanation.Text = Replace(lblExplanation.Text, "#ProgramName#", ccProgramName)
        lblActions.Text = Replace(lblActions.Text, "#ProgramName#", ccProgramName)

    End Sub
End Class
