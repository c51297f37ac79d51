''' <summary>
''' Checks how start-up and ReadCfgFile take their settings from M203.cfg: the COM port, the input
''' buffer clamped between 11 and 32767, and the scan display, with defaults when the file is
''' missing or short.
''' </summary>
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
        File.Delete(CfgPath)
        Start()
        Assert.Equal("1", Form.EditCOM.Text)
        Assert.Equal("256", Form.EditDigOut.Text)
        Assert.Equal("255", Form.EditDigIn.Text)
    End Sub

    <Fact>
    Public Sub ReadCfgFileClampsTheInputBufferAndChoosesTheDisplay()
        WriteCfg(Nothing, "0,0,COM2,5,0,1,1,120,128", Nothing, Nothing, Nothing, "0,0,2,GRAPH,0,0,0,0")
        ReadCfgFile()
        ' 5 is raised to the floor 11 here; below, 40000 is lowered to 32767.
        Assert.Equal(11, M_203.inputBuffer)
        ' COM2 is kept as 1, one below its number.
        Assert.Equal(1S, M_203.comPort)
        Assert.Equal(CByte(1), scandisp)

        WriteCfg(Nothing, "0,0,COM1,40000,0,1,1,120,128", Nothing, Nothing, Nothing, "0,0,2,text,0,0,0,0")
        ReadCfgFile()
        Assert.Equal(32767, M_203.inputBuffer)
        Assert.Equal(CByte(0), scandisp)
    End Sub

    <Fact>
    Public Sub AShortCfgFallsBackToTheDefaults()
        ' Two lines, the second cut short after four fields, so every checked value comes out as
        ' its default.
        File.WriteAllText(CfgPath, "0,128,2,1,160,0" & vbLf & "0,0,COM2,100" & vbLf)
        ReadCfgFile()
        Assert.Equal(0S, M_203.comPort)
        Assert.Equal(7S, M_203.pollChan)
        Assert.Equal(32767, M_203.inputBuffer)
        Assert.Equal(256, M_203.digOutWord)
    End Sub
End Class
