Imports Xunit

Public Class SignOnTests
    Inherits Harness

    <Fact>
    Public Sub SignOnOnTheBoardsPortEnablesTheControls()
        StartAndSignOn()
        Assert.Contains("Initial SignOn call succeeded", Form.EditMsg.Text)
        Assert.Equal("Signed on", Form.LabelWait.Text)
        Assert.True(Form.BtnGetConversion.Enabled)
        Assert.True(Form.ThreadOrTimerStartStop.Enabled)
        Assert.False(Form.CheckDbgFile.Enabled)
    End Sub

    <Fact>
    Public Sub SignOnOnAnotherPortFailsAndLeavesTheControlsDisabled()
        WriteCfg(Nothing, "0,0,COM4,32767,0,1,1,120,128")
        Start()
        Form.BtnSignOn.PerformClick()
        Assert.Contains("Initial SignOn call failed", Form.EditMsg.Text)
        Assert.NotEqual("Signed on", Form.LabelWait.Text)
        Assert.False(Form.BtnGetConversion.Enabled)
        Assert.False(Form.ThreadOrTimerStartStop.Enabled)
    End Sub
End Class
