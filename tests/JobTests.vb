''' <summary>
''' Drives the signed-on form through its job buttons as a user would and checks the messages, text
''' boxes and button states each job leaves. The tests expect 3.30000 from channel 6, the value set
''' in the constructor. They read channel 1, which reads DAC-2, to see what start-up or an analog
''' output left there.
''' </summary>
Public Class JobTests
    Inherits Harness

    Public Sub New()
        ' Set for each test instance, before any form starts; the channel 6 conversions below read
        ' back this value as 3.30000.
        Environment.SetEnvironmentVariable("M203_CH6", "3.3")
    End Sub

    <Fact>
    Public Sub GetConversionStartsUpOnceThenConvertsEachClick()
        ' Only the sixth line changes: its second field, 4, is the volts the start-up puts on
        ' DAC-2, checked through channel 1 at the end.
        WriteCfg(Nothing, Nothing, Nothing, Nothing, Nothing, "0,4,2,TEXT,0,0,0,0")
        StartAndSignOn()
        Form.BtnGetConversion.PerformClick()
        For Each line In {"Version: 203", "Checksum OK", "M_203.dac1volts initialized", "M_203.dac2volts initialized", "System calibrated", "conversion succeeded"}
            Assert.Contains(line, Form.EditMsg.Text)
        Next
        Assert.Equal("1.00000", Form.EditVoltage.Text.Trim())

        Form.EditAnalogOut.Text = "2.5"
        Form.BtnAnalogOut.PerformClick()
        Form.BtnGetConversion.PerformClick()
        Assert.Equal("2.50000", Form.EditVoltage.Text.Trim())
        ' The banner appears once, so the text splits into exactly two pieces: the start-up ran on
        ' the first click only.
        Assert.Equal(2, Split(Form.EditMsg.Text, "Version: 203").Length)

        ' The start-up set DAC-2, which channel 1 reads, to M203.cfg's volts.
        Assert.Equal("4.00000", ConvertChannel("1"))
    End Sub

    <Fact>
    Public Sub PolledChannelAcceptsOnly0167()
        StartAndSignOn()
        Form.EditChan.Text = "6"
        Assert.Equal("Send", Form.BtnChan.Text)
        ' OLE colour 255 is red, the Send button's colour while an edit is unsent.
        Assert.Equal(ColorTranslator.FromOle(255), Form.BtnChan.BackColor)
        Form.BtnChan.PerformClick()
        Assert.Contains("channel changed", Form.EditMsg.Text)
        Form.BtnGetConversion.PerformClick()
        Assert.Equal("3.30000", Form.EditVoltage.Text.Trim())

        Form.EditChan.Text = ""
        Form.EditChan.Text = "3"
        ' Channels other than 0, 1, 6 and 7 are rejected as typed: the form reports it and empties
        ' the box, so the following Send finds no channel.
        Assert.Contains("invalid channel entry", Form.EditMsg.Text)
        Assert.Equal("", Form.EditChan.Text)
        Form.BtnChan.PerformClick()
        Assert.Contains("No channel entered!!", Form.EditMsg.Text)
    End Sub

    <Fact>
    Public Sub DigitalInputReadsTheOutputSentAndRejectsWordsAbove255()
        StartAndSignOn()
        Form.EditDigOut.Text = "170"
        Assert.Equal("Send", Form.BtnDigOut.Text)
        Form.BtnDigOut.PerformClick()
        Assert.Contains("Digital output changed", Form.EditMsg.Text)
        Form.BtnDigIn.PerformClick()
        Assert.Equal("170", Form.EditDigIn.Text)
        Assert.Contains("Digital input read", Form.EditMsg.Text)

        Form.EditDigOut.Text = "300"
        Assert.Contains("invalid digital output entry", Form.EditMsg.Text)
        ' A word above 255 is refused and the box goes back to the last word accepted.
        Assert.Equal("170", Form.EditDigOut.Text)

        Form.EditDigOut.Text = ""
        Form.BtnDigOut.PerformClick()
        Form.BtnDigIn.PerformClick()
        Assert.Equal("0", Form.EditDigIn.Text)
    End Sub

    <Fact>
    Public Sub AnalogOutputDrivesTheChosenDac()
        StartAndSignOn()
        Form.CheckDAC2.Checked = True
        Form.EditAnalogOut.Text = "2.5"
        Assert.Equal("Send", Form.BtnAnalogOut.Text)
        Form.BtnAnalogOut.PerformClick()
        Assert.Contains("DAC change succeeded", Form.EditMsg.Text)
        Assert.Equal("2.50000", ConvertChannel("1"))

        Form.EditAnalogOut.Text = ""
        Form.EditAnalogOut.Text = "7"
        Assert.Contains("invalid analog output entry", Form.EditMsg.Text)
    End Sub

    <Fact>
    Public Sub ScanStreamsTheScanChannelUntilEndScan()
        StartAndSignOn()
        Form.txtScanChan.Text = "6"
        Dim ticks = 0
        ' PerformClick on Start Scan returns only after the scan ends, so this timer, served by
        ' the scan's own message pumping, is what clicks End Scan: once 3.30000 shows, or after
        ' about 50 ticks of 100 ms as a cap.
        Dim ender As New Timer With {.Interval = 100}
        AddHandler ender.Tick, Sub()
                                   ticks += 1
                                   If Form.txtScanVoltage.Text.Trim() = "3.30000" Or ticks > 50 Then
                                       ender.Stop()
                                       Form.btnEndScan.PerformClick()
                                   End If
                               End Sub
        ender.Start()
        Form.btnStartScan.PerformClick()
        Assert.Equal("3.30000", Form.txtScanVoltage.Text.Trim())
        Assert.Equal("5536481", Form.TextBox2.Text)
        Assert.True(IsNumeric(Form.TextBox1.Text))
        Assert.Contains("Scan stopped", Form.EditMsg.Text)
        Assert.True(Form.btnStartScan.Enabled)
        Assert.False(Form.btnEndScan.Enabled)
        Assert.True(Form.BtnGetConversion.Enabled)
    End Sub

    <Fact>
    Public Sub PollByTimerAlternatesChannels6And0()
        WriteCfg(Nothing, Nothing, Nothing, Nothing, Nothing, "0,2,2,TEXT,0,0,0,0")
        StartAndSignOn()
        Form.Timer1.Interval = 500
        Tick(1)
        Assert.Contains("Entering timer: #1", Form.EditMsg.Text)
        Assert.Contains("Timer Signon call succeeded", Form.EditMsg.Text)
        Assert.Equal("6", Form.EditChan.Text)
        Assert.Equal("3.30000", Form.EditVoltage.Text.Trim())
        Tick(2)
        Assert.Equal("0", Form.EditChan.Text)
        Assert.Equal("1.00000", Form.EditVoltage.Text.Trim())

        ' The first tick's start-up set DAC-2, which channel 1 reads, to M203.cfg's volts.
        Assert.Equal("2.00000", ConvertChannel("1"))
    End Sub

    ''' <summary>
    ''' Runs Timer1 until its n-th pass writes the exit message or 10 seconds pass, then stops it so
    ''' the next pass waits for the next call.
    ''' </summary>
    Private Sub Tick(n As Integer)
        Dim deadline = Now.AddSeconds(10)
        Form.Timer1.Start()
        Do Until Form.EditMsg.Text.Contains("Exiting timer: #" & n) Or Now > deadline
            Application.DoEvents()
        Loop
        Form.Timer1.Stop()
    End Sub
End Class
