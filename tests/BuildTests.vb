Public Class BuildTests
    <Fact>
    Public Sub ServerStandInAssemblyLoads()
        Assert.NotNull(GetType(ValneRio.iPoint.ServerHost).Assembly)
    End Sub
End Class
