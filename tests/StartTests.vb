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

    <Fact>
    Public Sub StartWithoutM203CfgTakesTheDefaults()
        IO.File.Delete(CfgPath)
        Start()
        Assert.Equal("1", Form.EditCOM.Text)
        Assert.Equal("256", Form.EditDigOut.Text)
        Assert.Equal("255", Form.EditDigIn.Text)
    End Sub
End Class
