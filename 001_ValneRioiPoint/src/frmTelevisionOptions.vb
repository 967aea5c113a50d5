''' <summary>
''' Shows a TelevisionOptions object in a property grid for editing and closes with OK only when its
''' minimum channel does not exceed its maximum.
''' </summary>
Public Class frmTelevisionOptions
    Public Properties As New TelevisionOptions
    Private Sub frmTelevisionSettings_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' Any error in this handler is skipped, so an unreadable icon file leaves the default
        ' icon.
        On Error Resume Next
        Dim IconFilePath As String = Reflection.Assembly.GetExecutingAssembly().Location
        ' The icon is looked for beside the running assembly, not the working directory.
        IconFilePath = System.IO.Path.GetDirectoryName(IconFilePath) & "\icon.ico"
        If (System.IO.File.Exists(IconFilePath)) Then
            Me.Icon = New System.Drawing.Icon(IconFilePath)
        End If

        ' The grid edits Properties in place.
        PropertyGrid1.SelectedObject = Properties
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Equal values pass: minimum 5 and maximum 5 give a one-channel range.
        If (Properties.MinimumChannel > Properties.MaximumChannel) Then
            MsgBox("The value of the maximum channel number must be larger than the minimum channel number.", MsgBoxStyle.Exclamation, modProductInfo.ccProgramName)
            ' The dialog closes with OK only when the range is valid; None keeps it open.
            Me.DialogResult = Windows.Forms.DialogResult.None
        Else
            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If
    End Sub
End Class
