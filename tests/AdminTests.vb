Imports System.IO

Public Class AdminTests

    <Fact>
    Public Sub ServerOptionsShowsAndSavesTheSettings()
        Dim f As frmMain = Ready()
        Try
            f._server.SaveSetting(_clientid, "Archive Value", "5")
            Dim shown As Double
            Answer(Of frmServerOptions)(Sub(d)
                                            shown = d.Properties.Threshold
                                            d.Properties.UsageDelete = 30
                                            d.btnOK.PerformClick()
                                        End Sub)
            f.ButtonCommandServerOptions.PerformClick()
            Assert.Equal(5.0, shown)
            Assert.Equal("30", f._server.GetSetting(_clientid, "Usage Permanent Delete"))
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub ServerOptionsMappedDrivesEditorEditsTheFolders()
        Dim f As frmMain = Ready()
        Try
            Answer(Of MappedDriveEditor)(Sub(m)
                                             m.ListBoxItems.SelectedIndex = 1
                                             CType(m.PropertyGrid1.SelectedObject, MappedDriveProperties).Folder = "\\nas\media"
                                             m.btnOK.PerformClick()
                                         End Sub)
            Answer(Of frmServerOptions)(Sub(d)
                                            d.Properties.MappedDrives = New ServerOptions.MappedDrivesEditor().EditValue(Nothing, New EditorService, d.Properties.MappedDrives)
                                            d.btnOK.PerformClick()
                                        End Sub)
            f.ButtonCommandServerOptions.PerformClick()
            Assert.Equal("\\nas\media", f._server.GetSetting(_clientid, "Mapped Network Drive D"))
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub TelevisionOptionsSavesChannelsThatTheVideoSignalDialogOffers()
        Dim f As frmMain = Ready()
        Try
            Answer(Of ChannelEditor)(Sub(c)
                                         c.DataGridViewChannels.Rows(1).Cells(1).Value = "News"
                                         c.btnOK.PerformClick()
                                     End Sub)
            Answer(Of frmTelevisionOptions)(Sub(d)
                                                d.Properties.MinimumChannel = 2 : d.Properties.MaximumChannel = 4
                                                d.Properties.Channels = New TelevisionOptions.ChannelsEditor().EditValue(Nothing, New EditorService, d.Properties.Channels)
                                                d.btnOK.PerformClick()
                                            End Sub)
            f.ButtonCommandTelevisionOptions.PerformClick()
            Assert.Equal("4", f._server.GetSetting(_clientid, "Maximum television channel"))
            Assert.Equal("News", f._server.GetSetting(_clientid, "Television channel 3"))
            Dim offered As New List(Of String)
            Answer(Of VideoSignalAssignment)(Sub(v)
                                                 offered.AddRange(v.ComboboxTVChannel.Items.Cast(Of String))
                                                 v.btnCancel.PerformClick()
                                             End Sub)
            Invoke(f, "LinkLabelAssignTelevision_Click", Nothing, EventArgs.Empty)
            Assert.Equal({"2", "3 - News", "4"}, offered)
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub UsageShowsMergedRowsAndExportsThem()
        Dim f As frmMain = Ready()
        Dim file As String = Path.Combine(Path.GetTempPath(), "usage-p9.xml")
        Try
            AddPlayers(f, "P1")
            Dim d As String = Today.ToString("yyyy-MM-dd")
            ServerHost.Execute("usage P1 Morning|1|a.jpg|" & d & " 08:00|" & d & " 08:05")
            ServerHost.Execute("usage P1 Morning|1|a.jpg|" & d & " 08:05|" & d & " 08:10")
            Dim rows As DataRow() = Nothing
            Answer(Of frmUsage)(Sub(u)
                                    u.ButtonSelectAll.PerformClick()
                                    u.CheckBoxConsolidate.Checked = True
                                    u.ButtonRetrieve.PerformClick()
                                    rows = CType(u.DataGridView1.DataSource, DataTable).Select()
                                    AnswerFileDialog(u.SaveFileDialog1, file)
                                    u.ButtonExport.PerformClick()
                                    u.OK_Button.PerformClick()
                                End Sub)
            f.ButtonCommandUsage.PerformClick()
            Assert.Single(rows)
            Assert.Equal(Today.AddHours(8).AddMinutes(10), rows(0)("Stop"))
            Assert.Contains("<Item>a.jpg</Item>", IO.File.ReadAllText(file))
        Finally
            f.Close()
            IO.File.Delete(file)
        End Try
    End Sub

    <Fact>
    Public Sub MailAlertsShowsAndSavesTheSettings()
        Dim f As frmMain = Ready()
        Try
            f._server.SaveSetting(_clientid, "Mail Alert SMTP Server", "localhost")
            Dim smtp As String = Nothing, port As String = Nothing
            Answer(Of frmMailAlerts)(Sub(d)
                                         smtp = d.TextBoxSMTP.Text : port = d.TextBoxPort.Text
                                         d.CheckBoxEnabled.Checked = True
                                         d.TextBoxTo.Text = "admin@localhost"
                                         d.btnOK.PerformClick()
                                     End Sub)
            f.ButtonCommandMailAlerts.PerformClick()
            Assert.Equal("localhost", smtp)
            Assert.Equal("25", port)
            Assert.Equal("1", f._server.GetSetting(_clientid, "Mail Alert Enabled"))
            Assert.Equal("admin@localhost", f._server.GetSetting(_clientid, "Mail Alert To Address"))
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub LicencesShowsTheRefusal()
        Dim f As frmMain = Ready()
        Try
            Dim licensed As Boolean = True, players As String = Nothing, ends As String = Nothing
            Answer(Of frmLicenses)(Sub(d)
                                       licensed = d.chkLicensed.Checked Or d.chkIsDemo.Checked
                                       players = d.txtMaxPlayers.Text : ends = d.txtEndDate.Text
                                       d.btnOK.PerformClick()
                                   End Sub)
            f.ButtonCommandLicenses.PerformClick()
            Assert.False(licensed)
            Assert.Equal("0", players)
            Assert.Equal(CStr(#1/1/2000#), ends)
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub AboutShowsTheProgram()
        Dim f As frmMain = Ready()
        Try
            Dim name As String = Nothing
            Answer(Of frmAbout)(Sub(d)
                                    name = d.lblProgramName.Text
                                    d.btnOK.PerformClick()
                                End Sub)
            f.ButtonCommandAbout.PerformClick()
            Assert.Equal(ccProgramName, name)
        Finally
            f.Close()
        End Try
    End Sub

    ''' <summary>Loaded, then the controls set as the connection tick does after loading.</summary>
    Private Shared Function Ready() As frmMain
        Dim f As frmMain = Loaded()
        Invoke(f, "SetControls")
        Return f
    End Function

    ''' <summary>Adds players on the server and waits until the window has them.</summary>
    Private Shared Sub AddPlayers(f As frmMain, ParamArray names As String())
        For Each name As String In names
            f._server.AddPlayer(_clientid, New Server.Player With {.Name = name})
        Next
        Assert.True(WaitFor(Function() f._players.Count = names.Length))
    End Sub

    ''' <summary>When the file dialog shows, the file name is typed in it and Open/Save clicked.</summary>
    Private Shared Sub AnswerFileDialog(dialog As FileDialog, file As String)
        Dim field = Function(t As Type, name As String) t.GetField(name, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(dialog)
        Dim tmr As New System.Windows.Forms.Timer With {.Interval = 50}
        AddHandler tmr.Tick, Sub()
                                 If Not CType(field(GetType(CommonDialog), "form"), Form).Visible Then Return
                                 tmr.Stop()
                                 CType(field(GetType(FileDialog), "fileNameComboBox"), ComboBox).Text = file
                                 CType(field(GetType(FileDialog), "openSaveButton"), Button).PerformClick()
                             End Sub
        tmr.Start()
    End Sub

    ''' <summary>Shows a property editor's dialog as the property grid does.</summary>
    Private Class EditorService
        Implements IServiceProvider, System.Windows.Forms.Design.IWindowsFormsEditorService

        Public Function GetService(serviceType As Type) As Object Implements IServiceProvider.GetService
            Return Me
        End Function

        Public Function ShowDialog(dialog As Form) As DialogResult Implements System.Windows.Forms.Design.IWindowsFormsEditorService.ShowDialog
            Return dialog.ShowDialog()
        End Function

        Public Sub DropDownControl(control As Control) Implements System.Windows.Forms.Design.IWindowsFormsEditorService.DropDownControl
        End Sub

        Public Sub CloseDropDown() Implements System.Windows.Forms.Design.IWindowsFormsEditorService.CloseDropDown
        End Sub
    End Class
End Class
