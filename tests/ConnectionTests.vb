Public Class ConnectionTests
    <Fact>
    Public Sub StartAndConnectShowServerInGrid()
        Dim f As frmMain = Connected()
        Try
            Assert.Contains("Application registered", f.OutputWindowApplication.TextBox1.Text)
        Finally
            f.Close()
        End Try
    End Sub
End Class
Public Class LicenceTests
    <Fact>
    Public Sub FirstTickConnectsAndRefusesTheLicence()
        ServerHost.Start(Harness.Port)
        Dim f As New frmMain
        Dim texts = AnswerMessage(DialogResult.OK)
        ServerComputerName = "localhost" : ServerPortNumber = Harness.Port
        f.Show()
        Try
            Assert.True(WaitFor(Function() texts.Count > 0, 20))
            Assert.Equal("No valid license available or license expired.", texts(0))
            Assert.Equal(0, f.tvPlayers.Nodes.Count)
        Finally
            f.Close()
        End Try
    End Sub
End Class
