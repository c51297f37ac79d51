' Drives a data-acquisition board from a Windows form: signing on, a one-time calibration and
' conversion sequence, single voltage readings, channel, digital and analog output changes, a
' continuous scan loop, and a timer that polls on its own. Each call into the board library is
' wrapped between setPtr_ and getPtr_. setPtr_ pins the shared M_203 record and hands its address
' to the library. getPtr_ copies the library's record back into M_203. Fields set before a call
' are therefore seen by it, and its results are read afterwards. Shared flags carry the state
' between handlers: fSignedOn (set by controlsEnable, cleared by controlsDisable) gates the red
' "Send" highlights, GetConversionInitialized makes the calibration sequence run once until a
' failure resets it, and fScanning keeps the scan loop alive until End Scan clears it.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class Form1

''' <summary>
''' Only the exact strings "0", "1", "6" and "7" are accepted. Anything else, such as "2" or "01",
''' is replaced with the current scanChan, and that assignment raises this event again with a valid
''' value. An empty box returns without change, so the user can clear it before typing.
''' </summary>
Private Sub txtScanChan_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtScanChan.TextChanged

    If Me.txtScanChan.Text = "" Then
        Exit Sub
    End If

    If Me.txtScanChan.Text = "0" Or Me.txtScanChan.Text = "1" Or _
       Me.txtScanChan.Text = "6" Or Me.txtScanChan.Text = "7" Then
        ' The value is stored first, so the setPtr_ that follows hands the library a record that
        ' already holds the new channel.
        M_203.scanChan = CShort(Me.txtScanChan.Text)
        setPtr_()

    Else
        Me.txtScanChan.Text = CStr(M_203.scanChan)
        ' getPtr_ refreshes M_203 from the library's copy after the box is reverted.
        getPtr_()
    End If

End Sub
''' <summary>
''' Runs a continuous scan on the UI thread. It first runs a calibration if none has been done, then
''' calls StartScanning. It then loops, polling GetNumScansInBuffer and reading one scan at a time
''' until fScanning drops to 0. Finally it calls StopScanning and restores the controls. The loop
''' yields with DoEvents on each pass, which is what lets btnEndScan_Click run and end it.
''' </summary>
Private Sub btnStartScan_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnStartScan.Click

    Dim tScan As Integer
    ' subSample (139) is passed to StartScanning as ad_mode. tScan is only declared here, so it
    ' goes in as 0.
    Const subSample As Integer = 139

    Dim ad_mode As Integer
    Dim scanCount As Short
    Dim retVal2 As Short
    Dim scansInBuffer As Integer

    scanCount = 0

    ad_mode = subSample

    Frame1.Visible = True
    lblScanInf.Text = "S t a r t i n g   S c a n . . . . ."
    System.Windows.Forms.Application.DoEvents()

    ' check to see if conversions have been done
    If Not (GetConversionInitialized) Then
        setPtr_()
        retVal = ClearVoltageArray()
        getPtr_()

        setPtr_()
        retVal = GetVer()
        getPtr_()

        setPtr_()
        retVal = GetCheckSum()
        getPtr_()

        ' DAC 1 is set to 1.0 in M_203 before setPtr_, so ChangeAnalogOutput(1) is handed the new
        ' value.
        M_203.dac1volts = 1.0#
        setPtr_()
        retVal = ChangeAnalogOutput(1)
        getPtr_()

        'clear voltage array
        setPtr_()
        retVal = ClearVoltageArray()
        getPtr_()

        'run conversion on vReference
        lblScanInf.Text = "C A L I B R A T I N G . . . . ."
        System.Windows.Forms.Application.DoEvents()
        setPtr_()
        retVal = SysCal()
        getPtr_()

        'clear voltage array
        setPtr_()
        retVal = ClearVoltageArray()
        getPtr_()

        setPtr_()
        retVal = GetConversion()
        getPtr_()

        LabelConvWait.Visible = False

        GetConversionInitialized = True
    End If

    ' dataAcqMode 0 is in place for the scan's SetChanCode. The end of the scan sets it to 1 and
    ' calls SetChanCode again to put the channel back.
    M_203.dataAcqMode = 0
    setPtr_()
    SetChanCode()
    getPtr_()

    'clear voltage array
    setPtr_()
    retVal2 = ClearVoltageArray()
    getPtr_()

    ' start scan
    setPtr_()
    ' A nonzero return jumps to leaveScan. That path restores the buttons but skips StopScanning
    ' and the second SetChanCode, since the scan never started.
    retVal2 = StartScanning(ad_mode, tScan)
    getPtr_()
    If Not retVal2 = 0 Then
        MsgBox("There was an error starting the scan")
        GoTo leaveScan
    End If

    lblScanInf.Text = "S C A N     I N    P R O G R E S S . . . . ."
    System.Windows.Forms.Application.DoEvents()

    ' controlsDisable also clears fSignedOn and disables Start Scan. The lines after it re-enable
    ' only End Scan and the voltage display.
    controlsDisable()
    btnEndScan.Enabled = True
    txtScanVoltage.Enabled = True

    btnStartScan.Enabled = False
    BtnSignOn.Enabled = False
    ThreadOrTimerStartStop.Enabled = False

    ' set global scanning flag - stays true until scan is ended (btnEndScan_Click)
    fScanning = 1

    'show that scan is in progress

    M_203.dataAcqMode = 0
    setPtr_()

    Do While fScanning = 1
        'show that channel entry is disabled
        Label6.Enabled = False
        txtScanChan.Enabled = False

        'show num of scans available
        setPtr_()
        ' The buffered count is shown on each pass, even when zero. A scan is read only when at
        ' least one is buffered.
        scansInBuffer = GetNumScansInBuffer()
        TextBox1.Text = CStr(scansInBuffer)
        getPtr_()

        If (scansInBuffer > 0) Then
            System.Windows.Forms.Application.DoEvents()

            'show info from one discrete scan
            setPtr_()
            ' A nonzero return from GetOneScan leaves the loop at once and falls through to
            ' StopScanning, as if End Scan had been clicked.
            If GetOneScan() <> 0 Then
                Exit Do
            End If

            getPtr_()

            TextBox2.Text = CStr(M_203.rawCount)

            setPtr_()
            Gconv()
            setPtr_()
            Gconv()
            getPtr_()
            ' With a scan interval above 0.01, every scan is displayed. Otherwise only one in
            ' eleven is shown: scanCount climbs from 1 to 11, the display fires when it passes 10,
            ' and it then restarts at 0. Voltage is divided by 1000 and shown with five decimals,
            ' so 2500 shows as "2.50000" and 500 as ".50000", because the # placeholder drops a
            ' leading zero.
            If M_203.scanInterval > 0.01 Then
                frmat = VB6.Format(M_203.Voltage / 1000, "#.00000  ")

                txtScanVoltage.Text = frmat

            Else
                scanCount = scanCount + 1
                If scanCount > 10 Then
                    scanCount = 0
                    frmat = VB6.Format(M_203.Voltage / 1000, "#.00000  ")
                    txtScanVoltage.Text = frmat
                End If
            End If
        End If

        ' This DoEvents also runs on passes with nothing buffered, so End Scan stays responsive
        ' while the buffer is empty.
        System.Windows.Forms.Application.DoEvents()
    Loop

    Label6.Enabled = True
    txtScanChan.Enabled = True
    lblScanInf.Text = "E n d i n g   S c a n . . . . ."
    System.Windows.Forms.Application.DoEvents()

    ' end scan
    setPtr_()
    ' A nonzero result is only logged; the rest of the shutdown runs either way.
    retVal2 = StopScanning()
    getPtr_()
    If (retVal2 <> 0) Then
        EditMsg.Text = EditMsg.Text & vbCrLf & "End-scan token not echoed" & vbCrLf
    End If

    EditMsg.Text = EditMsg.Text & vbCrLf & "Scan stopped"

    'put the channel back to normal
    M_203.dataAcqMode = 1

    btnEndScan.Enabled = False
    txtScanVoltage.Enabled = False

    btnStartScan.Enabled = True

    ' put things back like they where before the scan
    setPtr_()
    SetChanCode()
    getPtr_()

' Reached both after a normal stop and when StartScanning fails. controlsEnable sets fSignedOn
' back to True and re-enables Start Scan.
leaveScan:
    Frame1.Visible = False
    BtnSignOn.Enabled = True
    controlsEnable()

    ThreadOrTimerStartStop.Enabled = True

End Sub
''' <summary>
''' Only clears the flag. The loop in btnStartScan_Click sees it at its next test and does the
''' stopping.
''' </summary>
Private Sub btnEndScan_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnEndScan.Click
    fScanning = 0
End Sub
''' <summary>
''' Reads one voltage. While GetConversionInitialized is False, it first runs the full setup: clear,
''' version, checksum, both DACs, calibration, clear and a conversion. Each step is checked, and a
''' failure jumps to COleaveNotInitialized. After a successful setup, or when the flag was already
''' set, it runs one more GetConversion and shows that voltage.
''' </summary>
Private Sub BtnGetConversion_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BtnGetConversion.Click

    BtnGetConversion.Enabled = False
    BtnSignOn.Enabled = False
    LabelConvWait.Visible = True
    System.Windows.Forms.Application.DoEvents()


    M_203.dataAcqMode = 1

    'conversion already completed
    If GetConversionInitialized Then

    Else
        EditVoltage.Text = "No Voltage"

        'clear voltage array
        setPtr_()
        retVal = ClearVoltageArray()
        getPtr_()

        'get ver from PIC
        setPtr_()
        ' Each step logs its result. The version shown is read from M_203.version after getPtr_
        ' has refreshed it.
        retVal = GetVer()
        getPtr_()
        If retVal = 0 Then
            EditMsg.Text = EditMsg.Text & vbCrLf & "Version: " & CStr(M_203.version)
            System.Windows.Forms.Application.DoEvents()
        Else
            EditMsg.Text = EditMsg.Text & vbCrLf & "Failed to get version number"
            GoTo COleaveNotInitialized
        End If


        'get initial checksum val from PIC
        setPtr_()
        retVal = GetCheckSum()
        getPtr_()
        If retVal = 0 Then
            EditMsg.Text = EditMsg.Text & vbCrLf & "Checksum OK"
            System.Windows.Forms.Application.DoEvents()
        Else
            EditMsg.Text = EditMsg.Text & vbCrLf & "Failed to get initial Checksum"
            GoTo COleaveNotInitialized
        End If

        'select DAC 1 output
        M_203.dac1volts = 1.0#
        setPtr_()
        retVal = ChangeAnalogOutput(1)
        getPtr_()

        If retVal = 0 Then
            EditMsg.Text = EditMsg.Text & vbCrLf & "M_203.dac1volts initialized"
            System.Windows.Forms.Application.DoEvents()
        Else
            EditMsg.Text = EditMsg.Text & vbCrLf & "M_203.dac1volts not initialized"
            GoTo COleaveNotInitialized
        End If

        ' DAC 2 is sent with whatever dac2volts already holds; only DAC 1 is given a value in this
        ' sequence.
        setPtr_()
        'select DAC 2 output
        retVal = ChangeAnalogOutput(2)
        getPtr_()
        If retVal = 0 Then
            EditMsg.Text = EditMsg.Text & vbCrLf & "M_203.dac2volts initialized"
            System.Windows.Forms.Application.DoEvents()
        Else
            EditMsg.Text = EditMsg.Text & vbCrLf & "M_203.dac2volts not initialized"
            GoTo COleaveNotInitialized
        End If

        'clear voltage array
        setPtr_()
        retVal = ClearVoltageArray()
        getPtr_()

        'run conversion on vReference
        EditMsg.Text = EditMsg.Text & vbCrLf & "Calibrating - please wait ...."
        System.Windows.Forms.Application.DoEvents()
        setPtr_()
        retVal = SysCal()
        getPtr_()
        If retVal = 0 Then
            EditMsg.Text = EditMsg.Text & vbCrLf & "System calibrated"
            System.Windows.Forms.Application.DoEvents()
        Else
            EditMsg.Text = EditMsg.Text & vbCrLf & "System calibration failed"
            GoTo COleaveNotInitialized
        End If

        'clear voltage array
        setPtr_()
        retVal = ClearVoltageArray()
        getPtr_()


        'get conversion
        setPtr_()
        retVal = GetConversion()
        getPtr_()
        LabelConvWait.Visible = False
        BtnGetConversion.Enabled = True
        BtnSignOn.Enabled = True
        System.Windows.Forms.Application.DoEvents()

        'write values to output controls
        If retVal = 0 Then

            EditMsg.Text = EditMsg.Text & vbCrLf & "conversion succeeded"
            System.Windows.Forms.Application.DoEvents()
        Else
            EditMsg.Text = EditMsg.Text & vbCrLf & "conversion failed"
            GoTo COleaveNotInitialized

        End If


        ' Set only after every step above succeeded, so the setup block runs again on the next
        ' click if any step failed.
        GetConversionInitialized = True

    End If

    M_203.dataAcqMode = 1

    'get conversion
    setPtr_()
    retVal = GetConversion()
    getPtr_()
    LabelConvWait.Visible = False
    BtnGetConversion.Enabled = True
    BtnSignOn.Enabled = True
    System.Windows.Forms.Application.DoEvents()

    'write values to output controls
    If retVal = 0 Then

    Else
        EditMsg.Text = EditMsg.Text & vbCrLf & "conversion failed"
        GoTo COleaveNotInitialized

    End If

    frmat = VB6.Format(M_203.Voltage / 1000, "#.00000  ")
    EditVoltage.Text = frmat

    Exit Sub


' Clears GetConversionInitialized so the setup runs again next time. Sign-on, digital I/O, the
' debug box and scanning stay usable, while the conversion, COM, channel and analog controls are
' disabled. BtnGetConversion is disabled too, so it comes back only through controlsEnable.
COleaveNotInitialized:
    BtnGetConversion.Enabled = False
    EditVoltage.Enabled = False
    BtnSignOn.Enabled = True
    GetConversionInitialized = False
    BtnCOM.Enabled = False
    EditCOM.Enabled = False
    BtnDigOut.Enabled = True
    EditDigOut.Enabled = True
    BtnDigIn.Enabled = True
    EditDigIn.Enabled = True
    EditChan.Enabled = False
    BtnChan.Enabled = False
    BtnAnalogOut.Enabled = False
    CheckDbgFile.Enabled = True
    EditAnalogOut.Enabled = False
    btnStartScan.Enabled = True
    txtScanChan.Enabled = True

End Sub
''' <summary>
''' Resets M_203 to the same defaults as Form1_Load, then calls SignOn with the debug setting chosen
''' in CheckDbgFile. On success it calls controlsEnable, which sets fSignedOn, and enables the
''' thread/timer button. On failure it logs, shows a message and calls controlsDisable.
''' </summary>
Private Sub BtnSignOn_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BtnSignOn.Click

    M_203.scanInterval = 0.1
    M_203.numChannels = 1
    M_203.tScan = 1
    M_203.scanChan = 0
    M_203.pollChan = 0
    M_203.subSample = 160
    M_203.wordCnt = 3
    M_203.bU = 1
    M_203.gain = 1
    M_203.totalPeriods = 2
    M_203.modeRegMid = 128
    M_203.modeRegLo = 2
    M_203.baud = 0
    ' timeBase follows subSample: 256 - 160 = 96.
    M_203.timeBase = 256 - M_203.subSample
    M_203.runningAvg = 1
    M_203.dataAcqMode = 0
    M_203.inputBuffer = 32767
    M_203.wL = 128

    fScanning = 0

    LabelWait.Visible = True

    EditMsg.Text = "Signing on ..."
    BtnSignOn.Enabled = False
    System.Windows.Forms.Application.DoEvents()
    setPtr_()
    ' EchoTestFlg is reset to 0 before each sign-on.
    EchoTestFlg = 0
    retVal = SignOn(EchoTestFlg, fDebugFile)

    If retVal = 0 Then
        EditMsg.Text = EditMsg.Text & vbCrLf & "Initial SignOn call succeeded"
        controlsEnable()
        ThreadOrTimerStartStop.Enabled = True
    Else
        EditMsg.Text = EditMsg.Text & vbCrLf & "Initial SignOn call failed"
        MsgDisplay("Sign-On error" & vbLf & "Change settings and try again")
        BtnSignOn.Enabled = True
        System.Windows.Forms.Application.DoEvents()
        controlsDisable()
        ThreadOrTimerStartStop.Enabled = False
        Exit Sub

    End If
    LabelWait.Text = "Signed on"
    ' FromOle takes a BGR value, so &HFF0000 gives blue.
    LabelWait.ForeColor = ColorTranslator.FromOle(&HFF0000)
End Sub
''' <summary>
''' In this form, fDebugFile reaches the library only through BtnSignOn_Click's SignOn call.
''' controlsEnable disables this box, so the choice is made before signing on and takes effect at
''' the next sign-on.
''' </summary>
Private Sub CheckDbgFile_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CheckDbgFile.CheckStateChanged

    If (CheckDbgFile.CheckState = System.Windows.Forms.CheckState.Checked) Then
        fDebugFile = 2        'write debug info to file named "Debug_203"
    Else
        fDebugFile = 0
    End If


End Sub
Private Sub EditCOM_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles EditCOM.TextChanged
End Sub
Private Sub BtnCOM_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BtnCOM.Click
    ' The box is 1-based and comPort is 0-based, so "3" stores 2. Val reads an empty or non-numeric
    ' box as 0, a port that no board answers on.
    M_203.comPort = CShort(Val(EditCOM.Text) - 1)

    EditMsg.Text = EditMsg.Text & vbCrLf & "COM port changed"
End Sub
''' <summary>
''' Accepts the same four channels as the scan box. The channel is not sent here: while signed on,
''' BtnChan turns red and reads "Send" until BtnChan_Click sends it.
''' </summary>
Private Sub EditChan_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles EditChan.TextChanged

    Debug.Print("Testing Procs:")

    ' Setting EditChan.Text to "" below raises this event again. This flag makes that second pass
    ' exit before the checks, as does a box the user has cleared.
    If (fInvalidChanChange = True) Or EditChan.Text = "" Then
        fInvalidChanChange = False
        Exit Sub
    End If

    'verify that user is entering a valid channel
    If (EditChan.Text = "0") Then
    ElseIf (EditChan.Text = "1") Then
    ElseIf (EditChan.Text = "6") Then
    ElseIf (EditChan.Text = "7") Then
    Else
        EditMsg.Text = EditMsg.Text & vbCrLf & "invalid channel entry"
        fInvalidChanChange = True
        EditChan.Text = ""
        BtnChan.BackColor = SystemColors.Control
        BtnChan.Text = "Chan."
        Exit Sub
    End If

    'set the channel
    If (fSignedOn) Then
        BtnChan.Text = "Send"
        BtnChan.BackColor = ColorTranslator.FromOle(255)
    End If

End Sub
''' <summary>
''' EditChan_TextChanged clears the box on any entry other than 0, 1, 6 or 7, so CShort gets one of
''' those four. ChanChgFlg is set to 1 before setPtr_ so SetChanCode receives it, and the voltage
''' array is cleared afterwards.
''' </summary>
Private Sub BtnChan_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BtnChan.Click

    If EditChan.Text = "" Then
        EditMsg.Text = EditMsg.Text & vbCrLf & "No channel entered!!"


    Else
        'set the channel
        M_203.pollChan = CShort(EditChan.Text)
        M_203.ChanChgFlg = 1
        setPtr_()
        SetChanCode()
        getPtr_()
        BtnChan.BackColor = SystemColors.Control
        BtnChan.Text = "Chan."
        EditMsg.Text = EditMsg.Text & vbCrLf & "channel changed"

        'clear voltage array
        setPtr_()
        retVal = ClearVoltageArray()
        getPtr_()
    End If

End Sub
Private Sub EditDigOut_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles EditDigOut.TextChanged

    ' The text is compared as a number, Val reading an empty or non-numeric box as 0, and values
    ' above one byte are rejected. Restoring the text raises this event again with the last sent
    ' word.
    If (Val(EditDigOut.Text) > 255) Then
        EditMsg.Text = EditMsg.Text & vbCrLf & "invalid digital output entry"
        EditDigOut.Text = CStr(M_203.digOutWord)
        BtnDigOut.Text = "Dig. Out"
        BtnDigOut.BackColor = SystemColors.Control
    Else


        ' Any accepted value, an empty box included, lights Send while signed on.
        If (fSignedOn) Then
            BtnDigOut.Text = "Send"
            BtnDigOut.BackColor = ColorTranslator.FromOle(255)
        End If
    End If


End Sub
''' <summary>
''' Val reads an empty or non-numeric box as 0, as EditDigOut_TextChanged does.
''' </summary>
Private Sub BtnDigOut_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BtnDigOut.Click
    M_203.digOutWord = CInt(Val(EditDigOut.Text))   ' get output word from user

    'set digital output pattern
    setPtr_()
    SetDigOut()
    ' The Send highlight is cleared only when signed on, matching where EditDigOut_TextChanged
    ' sets it.
    If fSignedOn = True Then
        BtnDigOut.Text = "Dig. Out"

        BtnDigOut.BackColor = SystemColors.Control

    End If
    EditMsg.Text = EditMsg.Text & vbCrLf & "Digital output changed"

End Sub
''' <summary>
''' GetDigIn is passed DigInToken, which Form1_Load sets to 128. The value shown comes from
''' M_203.lastDigInp after getPtr_ refreshes it. A nonzero return logs the code and leaves the box
''' unchanged.
''' </summary>
Private Sub BtnDigIn_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BtnDigIn.Click

    setPtr_()
    retVal = GetDigIn(DigInToken)
    getPtr_()
    If retVal <> 0 Then
        EditMsg.Text = EditMsg.Text & vbCrLf & "Digital input failed! Err: " & retVal
        Exit Sub
    End If

    EditDigIn.Text = CStr(M_203.lastDigInp)
    EditMsg.Text = EditMsg.Text & vbCrLf & "Digital input read"

End Sub
''' <summary>
''' eventSender.Checked is late-bound, read from whatever control raised the event. Only a change to
''' checked updates DacToSet; unchecking is ignored, so DacToSet keeps the last checked DAC.
''' </summary>
Private Sub CheckDAC1_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CheckDAC1.CheckedChanged
    If eventSender.Checked Then
        DacToSet = 1
    End If
End Sub
Private Sub CheckDAC2_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CheckDAC2.CheckedChanged
    If eventSender.Checked Then
        DacToSet = 2
    End If
End Sub
Private Sub EditAnalogOut_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles EditAnalogOut.TextChanged
    ' Values over 5 are rejected, and an empty or non-numeric box is left as it is. The typed value
    ' reaches dac1volts or dac2volts only while signed on, and Send transmits whichever DAC is in
    ' DacToSet.
    If Not IsNumeric(EditAnalogOut.Text) Then
        Exit Sub
    End If
    ' The text is compared with 5 as a number, so "5" passes and "5.1" is rejected.
    If (EditAnalogOut.Text > 5) Then
        EditMsg.Text = EditMsg.Text & vbCrLf & "invalid analog output entry"
        EditAnalogOut.Text = CStr(M_203.dac1volts)
        BtnAnalogOut.Text = "Analog Out"
        BtnAnalogOut.BackColor = SystemColors.Control
    Else
        If (fSignedOn) Then
            BtnAnalogOut.Text = "Send"
            BtnAnalogOut.BackColor = ColorTranslator.FromOle(255)
            ' When CheckDAC1 is not checked, the typed value is stored in dac2volts.
            If CheckDAC1.Checked Then
                M_203.dac1volts = CSng(EditAnalogOut.Text)
            Else
                M_203.dac2volts = CSng(EditAnalogOut.Text)
            End If
        End If
    End If
End Sub
''' <summary>
''' Sends the DAC named by DacToSet. setPtr_ hands over M_203 holding the value
''' EditAnalogOut_TextChanged stored. On failure the button reads "NOT sent" and keeps its color.
''' </summary>
Private Sub BtnAnalogOut_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BtnAnalogOut.Click

    setPtr_()
    retVal = ChangeAnalogOutput(CShort(DacToSet))
    getPtr_()
    If (retVal = 0) Then
        EditMsg.Text = EditMsg.Text & vbCrLf & "DAC change succeeded"
        BtnAnalogOut.Text = "Analog Out"
        System.Windows.Forms.Application.DoEvents()
    Else
        EditMsg.Text = EditMsg.Text & vbCrLf & "DAC change failed"
        BtnAnalogOut.Text = "NOT sent"
    End If


End Sub
''' <summary>
''' Loads the configuration, sets M_203 to its defaults and fills the boxes from it. Setting
''' txtScanChan and EditChan raises their TextChanged handlers, so txtScanChan's handler already
''' calls setPtr_ during load.
''' </summary>
Private Sub Form1_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

    ReadCfgFile()

    M_203.scanInterval = 0.1
    M_203.numChannels = 1
    M_203.tScan = 1
    M_203.scanChan = 0
    M_203.pollChan = 0
    M_203.subSample = 160
    M_203.wordCnt = 3
    M_203.bU = 1
    M_203.gain = 1
    M_203.totalPeriods = 2
    M_203.modeRegMid = 128
    M_203.modeRegLo = 2
    M_203.baud = 0
    M_203.timeBase = 256 - M_203.subSample
    M_203.runningAvg = 1
    M_203.dataAcqMode = 0
    M_203.inputBuffer = 32767
    M_203.wL = 128
    txtScanChan.Text = CStr(M_203.scanChan)
    ' comPort is not set in this method. The box shows the value already in M_203 plus one, for
    ' the 1-based box, so port 0 shows "1".
    EditCOM.Text = CStr(M_203.comPort + 1)
    EditChan.Text = CStr(M_203.pollChan)


    EditDigOut.Text = CStr(M_203.digOutWord)
    EditDigIn.Text = CStr(M_203.lastDigInp)
    DigInToken = 128
    ' dataAcqMode ends as 1, replacing the 0 set above.
    M_203.dataAcqMode = 1
    M_203.wordCnt = 3
    fSignedOn = False
    CheckDAC1.Checked = True
    fDebugFile = 0 'set by CheckDbgFile before signing on, normally 0
    fInvalidChanChange = False 'set while EditChan_TextChanged clears the box, normally False
    threadRun = False
    ' curChan starts at 7, so the first ChanChangeFromTimer moves to 6, then 0, then 6 on later
    ' ticks.
    curChan = 7

End Sub

''' <summary>
''' Repeats the polling steps of Timer1_Tick while threadRun stays True. It reports with message
''' boxes instead of the log and sleeps 500 ms after each successful sign-on. A failed SignOn ends
''' the loop.
''' </summary>
Sub myThread()
    Dim scanRate As Single
    Dim scanCntMult As Double
    Dim startTime As Double

    setPtr_()
    M_203.scanInterval = 0.1
    M_203.numChannels = 1
    M_203.tScan = 1
    M_203.scanChan = 0
    M_203.pollChan = 0
    M_203.subSample = 160
    M_203.wordCnt = 3
    M_203.bU = 1
    M_203.gain = 1
    M_203.totalPeriods = 2
    M_203.modeRegMid = 128
    M_203.modeRegLo = 2
    M_203.baud = 0
    M_203.timeBase = 256 - M_203.subSample
    M_203.runningAvg = 1
    M_203.dataAcqMode = 0
    M_203.inputBuffer = 32767
    M_203.wL = 128

    While threadRun
        M_203.scanChan = 0
        ' scanRate is fixed at 0.01 and then raised to the 0.1 floor, so the 50 ceiling does not
        ' trigger. modeRegLo is the rounded value of 120 / scanRate: 120 / 0.1 + 0.5 = 1200.5,
        ' giving 1200. The zero check keeps it at least 1.
        scanRate = 0.01
        If scanRate < 0.1 Then
            scanRate = 0.1
        End If
        If scanRate > 50 Then
            scanRate = 50
        End If
        M_203.modeRegLo = Int(120 / scanRate + 0.5)
        If M_203.modeRegLo = 0 Then
            M_203.modeRegLo = 1
        End If

        setPtr_()
        SendADMode()
        getPtr_()

        ' scanInterval = 1 / 0.1 = 10.
        M_203.scanInterval = 1 / scanRate

        setPtr_()
        CheckScanTime(M_203.scanInterval, scanCntMult, startTime)
        setPtr_()

        Dim echo As Short
        echo = 0
        If SignOn(echo, 0) <> 0 Then
            MsgBox("Thread Signon call failed")
            Exit While
        Else
            MsgBox("Thread Signon call succeeded")
            Sleep(500)
        End If
    End While

    MsgBox("thread exiting")


End Sub

''' <summary>
''' When either the thread or the timer is running, stops both and gives the manual controls back.
''' Otherwise it starts only the timer and disables the manual controls. That also clears fSignedOn,
''' so no Send highlight appears while the timer drives the board.
''' </summary>
Private Sub ThreadOrTimerStartStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ThreadOrTimerStartStop.Click
    If threadRun Or Timer1.Enabled Then
        threadRun = False

        'start or stop timer
        Timer1.Enabled = False
        MsgBox("thread or timer stopped")

        ThreadOrTimerStartStop.Text = "start thread/timer"
        controlsEnable()

    Else
        'start or stop timer
        Timer1.Enabled = True
        MsgBox("thread or timer started")

        ThreadOrTimerStartStop.Text = "stop thread/timer"
        controlsDisable()

    End If
End Sub

''' <summary>
''' Each tick resends the A/D mode, checks the scan time and signs on again. On success it switches
''' channel and takes a conversion. Each step is logged to EditMsg, which is scrolled to its end.
''' </summary>
Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
    ' A Static local keeps its count between ticks, numbering the entry and exit lines in the log.
    Static ivl As Short = 0
    Dim scanRate As Single
    Dim scanCntMult As Double
    Dim startTime As Double


    ivl = ivl + 1
    EditMsg.Text = EditMsg.Text & vbCrLf & "Entering timer: #" & CStr(ivl)
    scrollText()
    System.Windows.Forms.Application.DoEvents()

    M_203.scanChan = 0
    ' Same clamping as in myThread: 0.01 becomes 0.1, giving modeRegLo 1200 and scanInterval 10.
    scanRate = 0.01
    If scanRate < 0.1 Then
        scanRate = 0.1
    End If
    If scanRate > 50 Then
        scanRate = 50
    End If
    M_203.modeRegLo = Int(120 / scanRate + 0.5)
    If M_203.modeRegLo = 0 Then
        M_203.modeRegLo = 1
    End If

    setPtr_()
    SendADMode()
    getPtr_()

    M_203.scanInterval = 1 / scanRate
    setPtr_()
    CheckScanTime(M_203.scanInterval, scanCntMult, startTime)
    getPtr_()

    'Sign on??
    Dim echo As Short
    echo = 0
    If SignOn(echo, 0) <> 0 Then
        EditMsg.Text = EditMsg.Text & vbCrLf & "Timer Signon call FAILED"
        EditMsg.Text = EditMsg.Text & vbCrLf & "Timer disabled"
        scrollText()
        ' A failed sign-on stops polling, and the button offers to start it again.
        Timer1.Enabled = False
        ThreadOrTimerStartStop.Text = "start thread/timer"
    Else
        EditMsg.Text = EditMsg.Text & vbCrLf & "Timer Signon call succeeded"
        System.Windows.Forms.Application.DoEvents()
        scrollText()
        'reset buttons
        ChanChangeFromTimer()
        justGetConversion()

    End If

    EditMsg.Text = EditMsg.Text & vbCrLf & "Exiting timer: #" & CStr(ivl)
    scrollText()

End Sub
''' <summary>
''' Collapses the selection and moves the caret to the end of the log, so ScrollToCaret shows the
''' newest line.
''' </summary>
Sub scrollText()
    EditMsg.SelectionLength = 0
    EditMsg.SelectionStart = Len(EditMsg.Text)
    EditMsg.ScrollToCaret()
End Sub
''' <summary>
''' Runs the same sequence as BtnGetConversion_Click, with scrolling log lines, for the timer. It
''' shares GetConversionInitialized with that handler, so the setup runs once for whichever goes
''' first, and a failure in either clears the flag for both.
''' </summary>
Sub justGetConversion()

    BtnGetConversion.Enabled = False
    BtnSignOn.Enabled = False
    LabelConvWait.Visible = True
    System.Windows.Forms.Application.DoEvents()


    M_203.dataAcqMode = 1

    'conversion already completed
    If GetConversionInitialized Then

    Else
        EditVoltage.Text = "No Voltage"

        'clear voltage array
        setPtr_()
        retVal = ClearVoltageArray()
        getPtr_()

        'get ver from PIC
        setPtr_()
        retVal = GetVer()
        getPtr_()
        If retVal = 0 Then
            EditMsg.Text = EditMsg.Text & vbCrLf & "Version: " & CStr(M_203.version)
            System.Windows.Forms.Application.DoEvents()
        Else
            EditMsg.Text = EditMsg.Text & vbCrLf & "Failed to get version number"
            scrollText()
            System.Windows.Forms.Application.DoEvents()
            GoTo COleaveNotInitialized1
        End If


        'get initial checksum val from PIC
        retVal = GetCheckSum()
        If retVal = 0 Then
            EditMsg.Text = EditMsg.Text & vbCrLf & "Checksum OK"
            scrollText()
            System.Windows.Forms.Application.DoEvents()
            System.Windows.Forms.Application.DoEvents()
        Else
            EditMsg.Text = EditMsg.Text & vbCrLf & "Failed to get initial Checksum"
            scrollText()
            System.Windows.Forms.Application.DoEvents()
            GoTo COleaveNotInitialized1
        End If

        'select DAC 1 output
        M_203.dac1volts = 1.0#
        setPtr_()
        retVal = ChangeAnalogOutput(1)
        getPtr_()

        If retVal = 0 Then
            EditMsg.Text = EditMsg.Text & vbCrLf & "M_203.dac1volts initialized"
            scrollText()
            System.Windows.Forms.Application.DoEvents()
            System.Windows.Forms.Application.DoEvents()
        Else
            EditMsg.Text = EditMsg.Text & vbCrLf & "M_203.dac1volts not initialized"
            scrollText()
            System.Windows.Forms.Application.DoEvents()
            GoTo COleaveNotInitialized1
        End If

        'select DAC 2 output
        setPtr_()
        retVal = ChangeAnalogOutput(2)
        getPtr_()
        If retVal = 0 Then
            EditMsg.Text = EditMsg.Text & vbCrLf & "M_203.dac2volts initialized"
            scrollText()
            System.Windows.Forms.Application.DoEvents()
            System.Windows.Forms.Application.DoEvents()
        Else
            EditMsg.Text = EditMsg.Text & vbCrLf & "M_203.dac2volts not initialized"
            scrollText()
            System.Windows.Forms.Application.DoEvents()
            GoTo COleaveNotInitialized1
        End If

        'clear voltage array
        setPtr_()
        retVal = ClearVoltageArray()
        getPtr_()

        'run conversion on vReference
        EditMsg.Text = EditMsg.Text & vbCrLf & "Calibrating - please wait ...."
        System.Windows.Forms.Application.DoEvents()
        retVal = SysCal()
        getPtr_()
        If retVal = 0 Then
            EditMsg.Text = EditMsg.Text & vbCrLf & "System calibrated"
            scrollText()
            System.Windows.Forms.Application.DoEvents()
            System.Windows.Forms.Application.DoEvents()
        Else
            EditMsg.Text = EditMsg.Text & vbCrLf & "System calibration failed"
            scrollText()
            System.Windows.Forms.Application.DoEvents()
            GoTo COleaveNotInitialized1
        End If

        'clear voltage array
        setPtr_()
        retVal = ClearVoltageArray()
        getPtr_()


        'get conversion
        setPtr_()
        retVal = GetConversion()
        getPtr_()
        LabelConvWait.Visible = False
        BtnGetConversion.Enabled = True
        BtnSignOn.Enabled = True
        System.Windows.Forms.Application.DoEvents()

        'write values to output controls
        If retVal = 0 Then
            EditMsg.Text = EditMsg.Text & vbCrLf & "conversion succeeded"
            scrollText()
            System.Windows.Forms.Application.DoEvents()
            System.Windows.Forms.Application.DoEvents()
        Else
            EditMsg.Text = EditMsg.Text & vbCrLf & "conversion failed"
            scrollText()
            System.Windows.Forms.Application.DoEvents()
            GoTo COleaveNotInitialized1

        End If


        GetConversionInitialized = True

    End If

    M_203.dataAcqMode = 1

    'get conversion
    setPtr_()
    retVal = GetConversion()
    getPtr_()
    LabelConvWait.Visible = False
    BtnGetConversion.Enabled = True
    BtnSignOn.Enabled = True
    System.Windows.Forms.Application.DoEvents()

    'write values to output controls
    If retVal = 0 Then
        EditMsg.Text = EditMsg.Text & vbCrLf & "conversion succeeded"
        scrollText()
        System.Windows.Forms.Application.DoEvents()
    Else
        EditMsg.Text = EditMsg.Text & vbCrLf & "conversion failed"
        scrollText()
        System.Windows.Forms.Application.DoEvents()
        GoTo COleaveNotInitialized1

    End If

    frmat = VB6.Format(M_203.Voltage / 1000, "#.00000  ")
    EditVoltage.Text = frmat

    Exit Sub


' Same control reset as the button handler's failure path; Timer1 is left running.
COleaveNotInitialized1:
    BtnGetConversion.Enabled = False
    EditVoltage.Enabled = False
    BtnSignOn.Enabled = True
    GetConversionInitialized = False
    BtnCOM.Enabled = False
    EditCOM.Enabled = False
    BtnDigOut.Enabled = True
    EditDigOut.Enabled = True
    BtnDigIn.Enabled = True
    EditDigIn.Enabled = True
    EditChan.Enabled = False
    BtnChan.Enabled = False
    BtnAnalogOut.Enabled = False
    CheckDbgFile.Enabled = True
    EditAnalogOut.Enabled = False
    btnStartScan.Enabled = True
    txtScanChan.Enabled = True

End Sub
''' <summary>
''' Alternates between channels 6 and 0 on each call and sends the channel the way BtnChan_Click
''' does. Writing EditChan.Text raises EditChan_TextChanged with a valid value, and the button reset
''' after it undoes any Send highlight that handler sets.
''' </summary>
Private Sub ChanChangeFromTimer()

    If curChan = 6 Then
        curChan = 0
    Else
        curChan = 6
    End If

    M_203.pollChan = curChan
    M_203.ChanChgFlg = 1
    setPtr_()
    SetChanCode()
    getPtr_()
    BtnChan.BackColor = SystemColors.Control
    EditChan.Text = CStr(curChan)
    BtnChan.BackColor = SystemColors.Control
    BtnChan.Text = "Chan."
    System.Windows.Forms.Application.DoEvents()

    'clear voltage array
    setPtr_()
    retVal = ClearVoltageArray()
    getPtr_()

    ' Pauses the UI thread 50 ms after the clear, before justGetConversion runs in the same tick.
    Sleep(50)

End Sub

''' <summary>
''' Pins M_203 so its address stays fixed, then passes that address, with the first elements of
''' NewScanBuff and BuffDebugMsg, to SetPtrs. It then reads the record back from that address into
''' M_203. The handle stays allocated until the next call, so the address remains valid for the
''' library call that follows.
''' </summary>
Sub setPtr_()
    ' The last call's pinned copy is released here, once the library is handed a new address.
    If structHandle.IsAllocated Then structHandle.Free()
    structHandle = System.Runtime.InteropServices.GCHandle.Alloc(M_203, System.Runtime.InteropServices.GCHandleType.Pinned)
    structPnt = structHandle.AddrOfPinnedObject()
    retVal = SetPtrs(structPnt, NewScanBuff(0), BuffDebugMsg(0))
    M_203 = System.Runtime.InteropServices.Marshal.PtrToStructure(structPnt, GetType(M203))

End Sub
''' <summary>
''' Copies the record at the address GetStructPtr returns into M_203, so results written by the last
''' library call become visible to the form.
''' </summary>
Sub getPtr_()

    Dim myPtr As System.IntPtr

    myPtr = GetStructPtr()
    M_203 = System.Runtime.InteropServices.Marshal.PtrToStructure(myPtr, GetType(M203))

End Sub
''' <summary>
''' Besides enabling the manual controls, sets fSignedOn, which the TextChanged handlers check
''' before lighting Send. It also disables CheckDbgFile, so the debug setting cannot change while
''' signed on.
''' </summary>
Sub controlsEnable()
    BtnGetConversion.Enabled = True
    EditVoltage.Enabled = True
    BtnCOM.Enabled = True
    EditCOM.Enabled = True
    BtnDigOut.Enabled = True
    EditDigOut.Enabled = True
    BtnDigIn.Enabled = True
    EditDigIn.Enabled = True
    BtnSignOn.Enabled = True
    EditChan.Enabled = True
    BtnChan.Enabled = True
    BtnAnalogOut.Enabled = True
    EditAnalogOut.Enabled = True
    CheckDbgFile.Enabled = False

    fSignedOn = True

    btnStartScan.Enabled = True
    txtScanChan.Enabled = True
End Sub
''' <summary>
''' The reverse of controlsEnable: it clears fSignedOn, enables CheckDbgFile, and also disables
''' BtnSignOn and the scan controls.
''' </summary>
Sub controlsDisable()
    BtnGetConversion.Enabled = False
    EditVoltage.Enabled = False
    BtnCOM.Enabled = False
    EditCOM.Enabled = False
    BtnDigOut.Enabled = False
    EditDigOut.Enabled = False
    BtnDigIn.Enabled = False
    EditDigIn.Enabled = False
    BtnSignOn.Enabled = False
    EditChan.Enabled = False
    BtnChan.Enabled = False
    BtnAnalogOut.Enabled = False
    EditAnalogOut.Enabled = False
    CheckDbgFile.Enabled = True

    fSignedOn = False

    btnStartScan.Enabled = False
    txtScanChan.Enabled = False
End Sub
End Class
