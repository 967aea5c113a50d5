' Fills a read-only license dialog on load from the Server object in the public field, showing
' demo and licensed status, expiry date and connection limits for the current client id, and
' enabling deactivation only when licensed.
Imports System.IO
Imports System.Reflection

Public Class frmLicenses

    Public Server As Server

    Private Sub frmLicenses_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' A failing step, such as an unreadable icon file or a failing Server call, is skipped and
        ' loading goes on with the next line.
        On Error Resume Next

        Dim strIcon As String

        ''Set the form icon when an icon file is installed next to the program
        strIcon = Assembly.GetExecutingAssembly().Location
        strIcon = Path.GetDirectoryName(strIcon) & "\icon.ico"

        If File.Exists(strIcon) Then
            Me.Icon = New Icon(strIcon)
        End If

        Me.GroupBox1.Text = "Current " & ccProgramGroupName & " license information"
        Me.chkIsDemo.Text = ""
        Me.chkLicensed.Text = ""

        Me.lblIsDemo.Text = "This installation is a trial installation with limited functionality."
        Me.lblLicensed.Text = "This installation is fully licensed."

        Me.lblEndDate.Text = "This license expires on:"
        Me.lblMaxSchedulers.Text = "Maximum number of Scheduler applications that can connect:"
        Me.lblMaxPlayers.Text = "Maximum number of Player applications that can connect:"

        Me.chkIsDemo.Checked = Server.IsDemo(_clientid)
        Me.chkLicensed.Checked = Server.IsLicensed(_clientid)

        ' This value, the largest Date, marks a license without expiry and is shown as "Never".
        If Server.EndDate(_clientid) = #12/31/9999# Then
            Me.txtEndDate.Text = "Never"
        Else
            Me.txtEndDate.Text = CStr(Server.EndDate(_clientid))
        End If

        Me.txtMaxSchedulers.Text = CStr(Server.MaxSchedulers(_clientid))
        Me.txtMaxPlayers.Text = CStr(Server.MaxPlayers(_clientid))

        Me.btnActivate.Enabled = True
        ' Deactivation is offered only for a licensed installation, while activation always stays
        ' available.
        Me.btnDeactivate.Enabled = Server.IsLicensed(_clientid)

    End Sub

End Class
