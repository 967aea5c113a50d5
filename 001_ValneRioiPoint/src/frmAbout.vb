''' <summary>
''' Shows the program name, version and company.
''' </summary>
Public Class frmAbout

    Private Sub frmAbout_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' Errors below are skipped, so an unreadable icon file leaves the default icon and the
        ' captions are still set.
        On Error Resume Next
        Dim IconFilePath As String = Reflection.Assembly.GetExecutingAssembly().Location
        IconFilePath = System.IO.Path.GetDirectoryName(IconFilePath) & "\icon.ico"
        If (System.IO.File.Exists(IconFilePath)) Then
            Me.Icon = New System.Drawing.Icon(IconFilePath)
        End If

        ' The captions come at run time from ccProgramName, ccProgramCompany and the assembly
        ' version.
        Me.Text = "About " & ccProgramName
        lblProgramName.Text = ccProgramName
        lblVersion.Text = "Version " & My.Application.Info.Version.ToString
        lblCompany.Text = ccProgramCompany
    End Sub

End Class
