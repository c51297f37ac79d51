Imports Xunit

Public Class StartTests
    Inherits Harness

    <Fact>
    Public Sub StartShowsTheComPortOfM203Cfg()
        WriteCfg(Nothing, "0,0,COM3,32767,0,1,1,120,128")
        Start()
        Assert.Equal("203 VB.NET Sample Application", Form.Text)
        Assert.Equal("3", Form.EditCOM.Text)
    End Sub
End Class
