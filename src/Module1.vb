' Holds the program-wide state shared with a native library: the M_203 settings structure, the
' scan and debug byte buffers, display scaling values and various flags, along with Declare
' bindings to that library and a few Win32 calls. ReadCfgFile fills M_203 and the display globals
' from M203.cfg in the application folder, reading the fields in a fixed order. If any read fails,
' it shows a message and falls back to hard-coded defaults. Wait and MsgDisplay are small helpers
' for pausing without freezing the UI and for showing error text.
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports System.Threading
Imports System.Runtime.InteropServices

Module Module1

    Public fScanning As Byte
	Public theThread As System.Threading.Thread
    Public threadRun As Boolean
    ''' <summary>
    ''' Declared with upper bound 100, so it holds 101 elements, indices 0 to 100.
    ''' </summary>
    Public CountArray(100) As Double
	Public curChan As Byte
    Public cc(6) As Short
    Public fInvalidChanChange As Boolean
    Public fDebugFile As Byte
    Public fSignedOn As Boolean

    Public DigInToken As Integer 'holds requested digital input code
    Public DacToSet As Integer
    Public placeholder As Integer
    Public reserved As Integer
    Public spare As Integer
    
    Public scandisp As Byte
	Public posfs As Integer
    Public negfs As Integer
    Public vdiv As Integer
    Public hdiv As Integer
	Public ArrayPointer As Short
	Public CountTotal As Double
	Public ChanChgFlg As Short

    Public GetConversionInitialized As Boolean
    Public frmat As String
    Public EchoTestFlg As Short
    ''' <summary>
    ''' Upper bound 300 gives 301 bytes; SetPtrs receives a Byte by reference in this argument's
    ''' position.
    ''' </summary>
    Public NewScanBuff(300) As Byte
    ''' <summary>
    ''' 256 bytes, indices 0 to 255.
    ''' </summary>
    Public BuffDebugMsg(255) As Byte
    Public M_203 As M203
    Public structPnt As IntPtr
    Public structHandle As GCHandle
    Public CfgFileSpec As String
	Public localAvg As Short
    Public IdComDev As Integer
    Public retVal As Short
    Public WaitTime As Double
    Public Msg As String
    Public fStopScan As Boolean


    ''' <summary>
    ''' The two byte buffers are declared as ByRef Byte, so a caller passes a single element, such
    ''' as the first one, rather than the whole array.
    ''' </summary>
    Public Declare Function SetPtrs Lib "NT_m203.dll" (ByVal structPnt As IntPtr, ByRef NewScanBuff As Byte, ByRef BuffDebugMsg As Byte) As Short
	Public Declare Function GetStructPtr Lib "NT_m203.dll" () As IntPtr
	Public Declare Function ChangeAnalogOutput Lib "NT_m203.dll" (ByVal DacToSet As Short) As Short
	Public Declare Function ClearVoltageArray Lib "NT_m203.dll" () As Short
	Public Declare Function GetDigIn Lib "NT_m203.dll" (ByVal DigInToken As Short) As Short
    Public Declare Function SetDigOut Lib "NT_m203.dll" () As Short
    Public Declare Function GetVer Lib "NT_m203.dll" () As Short
    Public Declare Function GetConversion Lib "NT_m203.dll" () As Short
    Public Declare Function SetChanCode Lib "NT_m203.dll" () As Short
    Public Declare Function GetCheckSum Lib "NT_m203.dll" () As Short
    Public Declare Function SignOn Lib "NT_m203.dll" (ByRef EchoTestFlg As Short, ByVal fDebug As Byte) As Short
    Public Declare Function SysCal Lib "NT_m203.dll" () As Short
    Public Declare Function StartScanning Lib "NT_m203.dll" (ByVal ScanToken As Integer, ByVal Edge As Integer) As Short
    Public Declare Function StopScanning Lib "NT_m203.dll" () As Short
    Public Declare Function GetOneScan Lib "NT_m203.dll" () As Short
    Public Declare Function GetNumScansInBuffer Lib "NT_m203.dll" () As Integer
    Public Declare Sub Gconv Lib "NT_m203.dll" ()
    Public Declare Function CheckScanTime Lib "NT_m203.dll" (ByRef NewScanInterval As Double, ByRef MaxTime As Double, ByRef MinTime As Double) As Short
    Public Declare Function SendADMode Lib "NT_m203.dll" () As Short
    ''' <summary>
    ''' The ANSI alias means both strings are marshaled as ANSI text.
    ''' </summary>
    Public Declare Function MessageBox Lib "user32" Alias "MessageBoxA" (ByVal hwnd As Integer, ByVal lpText As String, ByVal lpCaption As String, ByVal wType As Integer) As Integer
    Public Declare Function GetModuleHandle Lib "kernel32" Alias "GetModuleHandleA" (ByVal lpModuleName As String) As Integer
    Public Declare Function FreeLibrary Lib "kernel32" (ByVal hLibModule As Integer) As Integer
    Public Declare Sub Sleep Lib "kernel32" (ByVal dwMilliseconds As Integer)
	
	Public Sub ReadCfgFile()
		Dim filenum As Integer
		Dim tempString As String
		
        ' DirectoryPath can already end in a backslash, for example at a drive root, so one is
        ' added only when it is missing.
        If Right(My.Application.Info.DirectoryPath, 1) = "\" Then
            CfgFileSpec = My.Application.Info.DirectoryPath & "M203.cfg"
        Else
            CfgFileSpec = My.Application.Info.DirectoryPath & "\" & "M203.cfg"
        End If


        filenum = FreeFile()
        ' From here on, any runtime error jumps to FileError, including a missing file, running
        ' out of fields, or a value too large for its target field.
        On Error GoTo FileError

        FileOpen(filenum, CfgFileSpec, OpenMode.Input, OpenAccess.Default, OpenShare.Default)
		
        ' Input reads one comma- or line-delimited field, while LineInput reads the rest of the
        ' current line. Each LineInput therefore takes the last value of a line, so the file must
        ' follow this exact line and field layout.
        Input(filenum, tempString)
		' Val gives 0 for non-numeric text. The Double is then narrowed on assignment, and an
		' out-of-range value raises an error that lands in FileError.
		M_203.modeRegHi = Val(tempString)
        Input(filenum, tempString)
		M_203.modeRegMid = Val(tempString)
        Input(filenum, tempString)
		M_203.modeRegLo = Val(tempString)
        Input(filenum, tempString)
		M_203.pollChan = Val(tempString)
        Input(filenum, tempString)
		M_203.subSample = Val(tempString)
        tempString = LineInput(filenum)
	    M_203.divideBy = Val(tempString)
        Input(filenum, tempString)
		M_203.dacEnable = Val(tempString)
        Input(filenum, tempString)
		M_203.baud = Val(tempString)
        Input(filenum, tempString)
		' Only the fourth character is read and made zero-based, so "COM3" gives 3 - 1 = 2.
		M_203.comPort = Val(Mid(tempString, 4, 1)) - 1
        Input(filenum, tempString)
		M_203.inputBuffer = Val(tempString)
		' Clamps the buffer size to the range 11 to 32767; for example, 5 becomes 11 and 40000
		' becomes 32767.
		If M_203.inputBuffer < 11 Then
			M_203.inputBuffer = 11
        ElseIf M_203.inputBuffer > 32767 Then
            M_203.inputBuffer = 32767
        End If
        Input(filenum, tempString)
		' Kept in a module variable rather than in M_203.
		spare = Val(tempString)
		
        Input(filenum, tempString)
		M_203.bU = Val(tempString)
        Input(filenum, tempString)
		M_203.gain1 = Val(tempString)
        Input(filenum, tempString)
		M_203.maxRate = Val(tempString)
        tempString = LineInput(filenum)
		M_203.wL = Val(tempString)
		
        ' These six values are read only to move past them, and each one overwrites the last; the
        ' LineInput among them ends a line.
        Input(filenum, tempString)
		placeholder = Val(tempString)
		'this needs to be skipped
        Input(filenum, tempString)
		placeholder = Val(tempString)
        Input(filenum, tempString)
		placeholder = Val(tempString)
        tempString = LineInput(filenum)
		placeholder = Val(tempString)
        Input(filenum, tempString)
		placeholder = Val(tempString)
        Input(filenum, tempString)
		placeholder = Val(tempString)
		
        tempString = LineInput(filenum)
		M_203.scanChan = Val(tempString)
        Input(filenum, tempString)
		M_203.scan = Val(tempString)
        Input(filenum, tempString)
		M_203.scan1 = Val(tempString)
        Input(filenum, tempString)
		M_203.scan2 = Val(tempString)
        Input(filenum, tempString)
		M_203.scanInterval = Val(tempString)
        Input(filenum, tempString)
		M_203.tScan = Val(tempString)
		
        tempString = LineInput(filenum)
		reserved = Val(tempString)
        Input(filenum, tempString)
		M_203.dac1volts = Val(tempString)
        Input(filenum, tempString)
		M_203.dac2volts = Val(tempString)
        Input(filenum, tempString)
		M_203.totalPeriods = Val(tempString)
        Input(filenum, tempString)
		
		' The comparison ignores case, so "text" or "Text" also gives scandisp 0; any other word
		' gives 1.
		If UCase(tempString) = "TEXT" Then
			scandisp = 0
		Else
			scandisp = 1
		End If
		
        Input(filenum, tempString)
		posfs = Val(tempString)
        Input(filenum, tempString)
		negfs = Val(tempString)
        Input(filenum, tempString)
		vdiv = Val(tempString)
		
        tempString = LineInput(filenum)
		hdiv = Val(tempString)
        Input(filenum, tempString)
		M_203.gain = Val(tempString)
        Input(filenum, tempString)
		M_203.runningAvg = Val(tempString)
        Input(filenum, tempString)
        M_203.timeBase = Val(tempString)

        ' Exit Sub keeps a successful read from falling into the default-setting code below.
        FileClose(filenum)
		Exit Sub

' Defaults overwrite most M_203 fields. However, spare, scan, scan1 and scan2 are not reset, so
' any values read before the failure remain in them.
FileError: 
		FileClose(filenum)
		
		MsgDisplay("File error M203.CFG" & vbLf & vbLf & vbLf & "Locate and place configuration file in" & vbLf & vbLf & "same directory as application and try again." & vbLf & vbLf & vbLf & "Creating a default configuration" & vbLf & vbLf)
		
        scandisp = 0
        reserved = 0
        placeholder = 0
		
        M_203.comPort = 0
		M_203.scanInterval = 1
		M_203.numChannels = 1
		M_203.tScan = 0
		M_203.scanChan = 7
		M_203.lastDigInp = 255
		M_203.version = 203
		M_203.pollChan = 7
		M_203.subSample = 160
		M_203.rawCount = 0
		M_203.digOutWord = 256
		M_203.wordCnt = 3
		M_203.errorType = 0
		M_203.bU = 1
		M_203.filter = 0
		M_203.divideBy = 0
		M_203.gain1 = 1
		M_203.gain = 1
		M_203.maxRate = 120
		M_203.modeRegHi = 0
		M_203.modeRegMid = 128
		M_203.modeRegLo = 2
		M_203.totalPeriods = 2
		M_203.baud = 0
		M_203.dac1volts = 0
		M_203.dac2volts = 0
		M_203.dacEnable = 0
		M_203.timeBase = 96
		M_203.echoTestCount = 0
		M_203.runningAvg = 1
		M_203.dataAcqMode = 1
		M_203.wL = 128
		M_203.inputBuffer = 32767
		
        posfs = 0
		negfs = 0
		vdiv = 0
		hdiv = 0
        On Error GoTo 0
	End Sub
	
	Public Sub Wait(ByRef WaitTime As Object)
        Dim Finish As Date

        ' WaitTime arrives as Object and is converted late-bound to seconds; using UTC keeps local
        ' clock changes from shortening or lengthening the wait.
        Finish = DateTime.UtcNow.AddSeconds(WaitTime)
        ' This is a busy loop that keeps pumping window messages so forms stay responsive. A zero
        ' or negative time returns immediately.
        Do While Finish > DateTime.UtcNow
            System.Windows.Forms.Application.DoEvents()
        Loop
	End Sub
	
	Public Sub MsgDisplay(ByRef Msg As Object)
        Dim rtn As Integer
        ' An hwnd of 0 gives the box no owner window, and a type of 0 shows only an OK button; the
        ' return value is ignored.
        rtn = MessageBox(0, CStr(Msg), "Error ----", 0)
	End Sub

    ''' <summary>
    ''' Sequential layout with Pack 4 keeps fields in declaration order with at most 4-byte
    ''' alignment. For example, comPort sits at offset 0 and scanInterval at offset 4 rather than 8.
    ''' Any reordering or type change shifts every later offset seen by native code.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, Pack:=4)>
    Public Structure M203
        ''' <summary>
        ''' ReadCfgFile stores this as a zero-based value derived from the port name.
        ''' </summary>
        Public comPort As Short
        Public scanInterval As Double
        Public numChannels As Short
        Public tScan As Short
        Public scanChan As Short
        Public lastDigInp As Short
        Public version As Short
        Public pollChan As Short
        Public subSample As Short
        Public rawCount As Integer
        Public digOutWord As Integer
        Public wordCnt As Short
        Public errorType As Integer
        Public bU As Integer
        Public filter As Short
        Public divideBy As Short
        Public gain As Double
        Public maxRate As Single
        Public totalPeriods As Short
        Public modeRegLo As Short
        Public modeRegMid As Short
        Public modeRegHi As Short
        Public baud As Short
        Public dac1volts As Single
        Public dac2volts As Single
        Public dacEnable As Short
        Public timeBase As Integer
        Public echoTestCount As Integer
        Public offsetTotal As Integer
        Public runningAvg As Integer
        Public dataAcqMode As Short
        ''' <summary>
        ''' ReadCfgFile clamps this to 11 through 32767, and its default is 32767.
        ''' </summary>
        Public inputBuffer As Integer
        Public wL As Short
        Public gain1 As Single
        Public totalBits As Double
        ''' <summary>
        ''' scan, scan1 and scan2 are single bytes, so configuration values above 255 cause an
        ''' overflow error during loading.
        ''' </summary>
        Public scan As Byte
        Public scan1 As Byte
        Public scan2 As Byte
        Public retry As Integer
        Public ChanChgFlg As Short
        Public Voltage As Double
    End Structure
End Module
