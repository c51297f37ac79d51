''' <summary>
''' Checks signing on through the board's COM port. Success enables the job controls and locks the
''' debug-file box. A port change is taken up by the next sign-on, and a debug file chosen
''' beforehand collects the driver's lines.
''' </summary>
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
    Public Sub TheNextSignOnUsesTheChangedComPortAndFailsOnAnotherPort()
        Start()
        Form.EditCOM.Text = ""
        Form.BtnCOM.PerformClick()
        Form.EditCOM.Text = "4"
        Form.BtnCOM.PerformClick()
        Assert.Contains("COM port changed", Form.EditMsg.Text)
        Form.BtnSignOn.PerformClick()
        Assert.Contains("Initial SignOn call failed", Form.EditMsg.Text)
        Assert.NotEqual("Signed on", Form.LabelWait.Text)
        Assert.False(Form.BtnGetConversion.Enabled)
        Assert.False(Form.ThreadOrTimerStartStop.Enabled)
    End Sub

    <Fact>
    Public Sub DebugFileCheckedBeforeSignOnGetsTheDriversLines()
        ' Deleted first so the lines checked can come only from this run; the file is relative to
        ' the current directory.
        File.Delete("Debug_203")
        Start()
        ' Checked before sign-on, since a signed-on form disables the box.
        Form.CheckDbgFile.CheckState = CheckState.Checked
        Form.BtnSignOn.PerformClick()
        Form.BtnDigIn.PerformClick()
        Dim lines = File.ReadAllText("Debug_203")
        Assert.Contains("SignOn", lines)
        Assert.Contains("GetDigIn", lines)
    End Sub
End Class
