<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class Form1
	Inherits System.Windows.Forms.Form

	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents txtNumScansInBuff As System.Windows.Forms.TextBox
	Public WithEvents lblScanInf As System.Windows.Forms.Label
	Public WithEvents Label5 As System.Windows.Forms.Label
	Public WithEvents Label4 As System.Windows.Forms.Label
	Public WithEvents Frame1 As System.Windows.Forms.GroupBox
	Public WithEvents txtScanVoltage As System.Windows.Forms.TextBox
	Public WithEvents btnEndScan As System.Windows.Forms.Button
	Public WithEvents btnStartScan As System.Windows.Forms.Button
	Public WithEvents CheckDbgFile As System.Windows.Forms.CheckBox
	Public WithEvents CheckDAC2 As System.Windows.Forms.RadioButton
	Public WithEvents CheckDAC1 As System.Windows.Forms.RadioButton
	Public WithEvents EditAnalogOut As System.Windows.Forms.TextBox
	Public WithEvents BtnAnalogOut As System.Windows.Forms.Button
	Public WithEvents EditChan As System.Windows.Forms.TextBox
	Public WithEvents BtnChan As System.Windows.Forms.Button
	Public WithEvents EditDigIn As System.Windows.Forms.TextBox
	Public WithEvents EditDigOut As System.Windows.Forms.TextBox
	Public WithEvents BtnDigIn As System.Windows.Forms.Button
	Public WithEvents BtnDigOut As System.Windows.Forms.Button
	Public WithEvents EditCOM As System.Windows.Forms.TextBox
	Public WithEvents BtnCOM As System.Windows.Forms.Button
	Public WithEvents BtnGetConversion As System.Windows.Forms.Button
	Public WithEvents EditVoltage As System.Windows.Forms.TextBox
	Public WithEvents BtnSignOn As System.Windows.Forms.Button
	Public WithEvents txtScanChan As System.Windows.Forms.TextBox
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents LabelConvWait As System.Windows.Forms.Label
    Public WithEvents LabelWait As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents Label6 As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtNumScansInBuff = New System.Windows.Forms.TextBox
        Me.Frame1 = New System.Windows.Forms.GroupBox
        Me.lblScanInf = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtScanVoltage = New System.Windows.Forms.TextBox
        Me.btnEndScan = New System.Windows.Forms.Button
        Me.btnStartScan = New System.Windows.Forms.Button
        Me.CheckDbgFile = New System.Windows.Forms.CheckBox
        Me.CheckDAC2 = New System.Windows.Forms.RadioButton
        Me.CheckDAC1 = New System.Windows.Forms.RadioButton
        Me.EditAnalogOut = New System.Windows.Forms.TextBox
        Me.BtnAnalogOut = New System.Windows.Forms.Button
        Me.EditChan = New System.Windows.Forms.TextBox
        Me.BtnChan = New System.Windows.Forms.Button
        Me.EditDigIn = New System.Windows.Forms.TextBox
        Me.EditDigOut = New System.Windows.Forms.TextBox
        Me.BtnDigIn = New System.Windows.Forms.Button
        Me.BtnDigOut = New System.Windows.Forms.Button
        Me.EditCOM = New System.Windows.Forms.TextBox
        Me.BtnCOM = New System.Windows.Forms.Button
        Me.BtnGetConversion = New System.Windows.Forms.Button
        Me.EditVoltage = New System.Windows.Forms.TextBox
        Me.EditMsg = New System.Windows.Forms.TextBox
        Me.BtnSignOn = New System.Windows.Forms.Button
        Me.txtScanChan = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.LabelConvWait = New System.Windows.Forms.Label
        Me.LabelWait = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.Panel6 = New System.Windows.Forms.Panel
        Me.ThreadOrTimerStartStop = New System.Windows.Forms.Button
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.TextBox2 = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Frame1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(103, 368)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(140, 14)
        Me.Label3.TabIndex = 25
        Me.Label3.Text = "Last Modified: 10-19-12"
        Me.ToolTip1.SetToolTip(Me.Label3, "enter chan before starting scan")
        '
        'txtNumScansInBuff
        '
        Me.txtNumScansInBuff.AcceptsReturn = True
        Me.txtNumScansInBuff.BackColor = System.Drawing.SystemColors.Window
        Me.txtNumScansInBuff.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNumScansInBuff.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNumScansInBuff.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNumScansInBuff.Location = New System.Drawing.Point(344, 328)
        Me.txtNumScansInBuff.MaxLength = 0
        Me.txtNumScansInBuff.Name = "txtNumScansInBuff"
        Me.txtNumScansInBuff.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNumScansInBuff.Size = New System.Drawing.Size(89, 20)
        Me.txtNumScansInBuff.TabIndex = 36
        Me.txtNumScansInBuff.Text = "Text6"
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.Controls.Add(Me.lblScanInf)
        Me.Frame1.Controls.Add(Me.Label5)
        Me.Frame1.Controls.Add(Me.Label4)
        Me.Frame1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(348, 122)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(295, 103)
        Me.Frame1.TabIndex = 30
        Me.Frame1.TabStop = False
        Me.Frame1.Visible = False
        '
        'lblScanInf
        '
        Me.lblScanInf.BackColor = System.Drawing.SystemColors.Control
        Me.lblScanInf.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblScanInf.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblScanInf.ForeColor = System.Drawing.Color.Blue
        Me.lblScanInf.Location = New System.Drawing.Point(16, 16)
        Me.lblScanInf.Name = "lblScanInf"
        Me.lblScanInf.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblScanInf.Size = New System.Drawing.Size(265, 19)
        Me.lblScanInf.TabIndex = 35
        Me.lblScanInf.Text = "S C A N     I N    P R O G R E S S . . . . "
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Blue
        Me.Label5.Location = New System.Drawing.Point(42, 58)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(169, 27)
        Me.Label5.TabIndex = 32
        Me.Label5.Text = "Move this box out of view to work with edit controls beneath."
        Me.Label5.Visible = False
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Red
        Me.Label4.Location = New System.Drawing.Point(44, 44)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(117, 13)
        Me.Label4.TabIndex = 31
        Me.Label4.Text = "PROGRAMMER NOTE:"
        Me.Label4.Visible = False
        '
        'txtScanVoltage
        '
        Me.txtScanVoltage.AcceptsReturn = True
        Me.txtScanVoltage.BackColor = System.Drawing.SystemColors.Window
        Me.txtScanVoltage.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtScanVoltage.Enabled = False
        Me.txtScanVoltage.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtScanVoltage.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtScanVoltage.Location = New System.Drawing.Point(148, 291)
        Me.txtScanVoltage.MaxLength = 0
        Me.txtScanVoltage.Name = "txtScanVoltage"
        Me.txtScanVoltage.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtScanVoltage.Size = New System.Drawing.Size(151, 26)
        Me.txtScanVoltage.TabIndex = 29
        Me.txtScanVoltage.Text = "Scan Voltages"
        '
        'btnEndScan
        '
        Me.btnEndScan.BackColor = System.Drawing.SystemColors.Control
        Me.btnEndScan.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnEndScan.Enabled = False
        Me.btnEndScan.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEndScan.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnEndScan.Location = New System.Drawing.Point(79, 292)
        Me.btnEndScan.Name = "btnEndScan"
        Me.btnEndScan.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnEndScan.Size = New System.Drawing.Size(63, 25)
        Me.btnEndScan.TabIndex = 28
        Me.btnEndScan.Text = "End Scan"
        Me.btnEndScan.UseVisualStyleBackColor = False
        '
        'btnStartScan
        '
        Me.btnStartScan.BackColor = System.Drawing.SystemColors.Control
        Me.btnStartScan.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnStartScan.Enabled = False
        Me.btnStartScan.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStartScan.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnStartScan.Location = New System.Drawing.Point(12, 293)
        Me.btnStartScan.Name = "btnStartScan"
        Me.btnStartScan.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnStartScan.Size = New System.Drawing.Size(64, 25)
        Me.btnStartScan.TabIndex = 27
        Me.btnStartScan.Text = "Start Scan"
        Me.btnStartScan.UseVisualStyleBackColor = False
        '
        'CheckDbgFile
        '
        Me.CheckDbgFile.BackColor = System.Drawing.SystemColors.Control
        Me.CheckDbgFile.Cursor = System.Windows.Forms.Cursors.Default
        Me.CheckDbgFile.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckDbgFile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CheckDbgFile.Location = New System.Drawing.Point(90, 327)
        Me.CheckDbgFile.Name = "CheckDbgFile"
        Me.CheckDbgFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CheckDbgFile.Size = New System.Drawing.Size(75, 20)
        Me.CheckDbgFile.TabIndex = 24
        Me.CheckDbgFile.Text = "Debug file"
        Me.CheckDbgFile.UseVisualStyleBackColor = False
        '
        'CheckDAC2
        '
        Me.CheckDAC2.BackColor = System.Drawing.SystemColors.Control
        Me.CheckDAC2.Cursor = System.Windows.Forms.Cursors.Default
        Me.CheckDAC2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckDAC2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CheckDAC2.Location = New System.Drawing.Point(246, 328)
        Me.CheckDAC2.Name = "CheckDAC2"
        Me.CheckDAC2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CheckDAC2.Size = New System.Drawing.Size(61, 17)
        Me.CheckDAC2.TabIndex = 23
        Me.CheckDAC2.TabStop = True
        Me.CheckDAC2.Text = "DAC-2"
        Me.CheckDAC2.UseVisualStyleBackColor = False
        '
        'CheckDAC1
        '
        Me.CheckDAC1.BackColor = System.Drawing.SystemColors.Control
        Me.CheckDAC1.Cursor = System.Windows.Forms.Cursors.Default
        Me.CheckDAC1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckDAC1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CheckDAC1.Location = New System.Drawing.Point(179, 327)
        Me.CheckDAC1.Name = "CheckDAC1"
        Me.CheckDAC1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CheckDAC1.Size = New System.Drawing.Size(60, 20)
        Me.CheckDAC1.TabIndex = 22
        Me.CheckDAC1.TabStop = True
        Me.CheckDAC1.Text = "DAC-1"
        Me.CheckDAC1.UseVisualStyleBackColor = False
        '
        'EditAnalogOut
        '
        Me.EditAnalogOut.AcceptsReturn = True
        Me.EditAnalogOut.BackColor = System.Drawing.SystemColors.Window
        Me.EditAnalogOut.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.EditAnalogOut.Enabled = False
        Me.EditAnalogOut.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EditAnalogOut.ForeColor = System.Drawing.SystemColors.WindowText
        Me.EditAnalogOut.Location = New System.Drawing.Point(259, 224)
        Me.EditAnalogOut.MaxLength = 0
        Me.EditAnalogOut.Name = "EditAnalogOut"
        Me.EditAnalogOut.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.EditAnalogOut.Size = New System.Drawing.Size(39, 20)
        Me.EditAnalogOut.TabIndex = 21
        '
        'BtnAnalogOut
        '
        Me.BtnAnalogOut.BackColor = System.Drawing.SystemColors.Control
        Me.BtnAnalogOut.Cursor = System.Windows.Forms.Cursors.Default
        Me.BtnAnalogOut.Enabled = False
        Me.BtnAnalogOut.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnAnalogOut.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BtnAnalogOut.Location = New System.Drawing.Point(174, 222)
        Me.BtnAnalogOut.Name = "BtnAnalogOut"
        Me.BtnAnalogOut.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BtnAnalogOut.Size = New System.Drawing.Size(84, 23)
        Me.BtnAnalogOut.TabIndex = 20
        Me.BtnAnalogOut.Text = "Analog Out"
        Me.BtnAnalogOut.UseVisualStyleBackColor = False
        '
        'EditChan
        '
        Me.EditChan.AcceptsReturn = True
        Me.EditChan.BackColor = System.Drawing.SystemColors.Window
        Me.EditChan.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.EditChan.Enabled = False
        Me.EditChan.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EditChan.ForeColor = System.Drawing.SystemColors.WindowText
        Me.EditChan.Location = New System.Drawing.Point(281, 182)
        Me.EditChan.MaxLength = 0
        Me.EditChan.Name = "EditChan"
        Me.EditChan.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.EditChan.Size = New System.Drawing.Size(17, 20)
        Me.EditChan.TabIndex = 16
        '
        'BtnChan
        '
        Me.BtnChan.BackColor = System.Drawing.SystemColors.Control
        Me.BtnChan.Cursor = System.Windows.Forms.Cursors.Default
        Me.BtnChan.Enabled = False
        Me.BtnChan.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnChan.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BtnChan.Location = New System.Drawing.Point(238, 179)
        Me.BtnChan.Name = "BtnChan"
        Me.BtnChan.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BtnChan.Size = New System.Drawing.Size(41, 25)
        Me.BtnChan.TabIndex = 15
        Me.BtnChan.Text = "Chan."
        Me.BtnChan.UseVisualStyleBackColor = False
        '
        'EditDigIn
        '
        Me.EditDigIn.AcceptsReturn = True
        Me.EditDigIn.BackColor = System.Drawing.SystemColors.Window
        Me.EditDigIn.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.EditDigIn.Enabled = False
        Me.EditDigIn.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EditDigIn.ForeColor = System.Drawing.SystemColors.WindowText
        Me.EditDigIn.Location = New System.Drawing.Point(209, 182)
        Me.EditDigIn.MaxLength = 0
        Me.EditDigIn.Name = "EditDigIn"
        Me.EditDigIn.ReadOnly = True
        Me.EditDigIn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.EditDigIn.Size = New System.Drawing.Size(27, 20)
        Me.EditDigIn.TabIndex = 14
        '
        'EditDigOut
        '
        Me.EditDigOut.AcceptsReturn = True
        Me.EditDigOut.BackColor = System.Drawing.SystemColors.Window
        Me.EditDigOut.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.EditDigOut.Enabled = False
        Me.EditDigOut.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EditDigOut.ForeColor = System.Drawing.SystemColors.WindowText
        Me.EditDigOut.Location = New System.Drawing.Point(137, 182)
        Me.EditDigOut.MaxLength = 0
        Me.EditDigOut.Name = "EditDigOut"
        Me.EditDigOut.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.EditDigOut.Size = New System.Drawing.Size(27, 20)
        Me.EditDigOut.TabIndex = 13
        '
        'BtnDigIn
        '
        Me.BtnDigIn.BackColor = System.Drawing.SystemColors.Control
        Me.BtnDigIn.Cursor = System.Windows.Forms.Cursors.Default
        Me.BtnDigIn.Enabled = False
        Me.BtnDigIn.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnDigIn.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BtnDigIn.Location = New System.Drawing.Point(166, 179)
        Me.BtnDigIn.Name = "BtnDigIn"
        Me.BtnDigIn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BtnDigIn.Size = New System.Drawing.Size(42, 25)
        Me.BtnDigIn.TabIndex = 12
        Me.BtnDigIn.Text = "DigIn"
        Me.BtnDigIn.UseVisualStyleBackColor = False
        '
        'BtnDigOut
        '
        Me.BtnDigOut.BackColor = System.Drawing.SystemColors.Control
        Me.BtnDigOut.Cursor = System.Windows.Forms.Cursors.Default
        Me.BtnDigOut.Enabled = False
        Me.BtnDigOut.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnDigOut.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BtnDigOut.Location = New System.Drawing.Point(85, 179)
        Me.BtnDigOut.Name = "BtnDigOut"
        Me.BtnDigOut.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BtnDigOut.Size = New System.Drawing.Size(48, 25)
        Me.BtnDigOut.TabIndex = 11
        Me.BtnDigOut.Text = "DigOut"
        Me.BtnDigOut.UseVisualStyleBackColor = False
        '
        'EditCOM
        '
        Me.EditCOM.AcceptsReturn = True
        Me.EditCOM.BackColor = System.Drawing.SystemColors.Window
        Me.EditCOM.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.EditCOM.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EditCOM.ForeColor = System.Drawing.SystemColors.WindowText
        Me.EditCOM.Location = New System.Drawing.Point(57, 183)
        Me.EditCOM.MaxLength = 0
        Me.EditCOM.Name = "EditCOM"
        Me.EditCOM.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.EditCOM.Size = New System.Drawing.Size(22, 20)
        Me.EditCOM.TabIndex = 10
        '
        'BtnCOM
        '
        Me.BtnCOM.BackColor = System.Drawing.SystemColors.Control
        Me.BtnCOM.Cursor = System.Windows.Forms.Cursors.Default
        Me.BtnCOM.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnCOM.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BtnCOM.Location = New System.Drawing.Point(12, 180)
        Me.BtnCOM.Name = "BtnCOM"
        Me.BtnCOM.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BtnCOM.Size = New System.Drawing.Size(44, 25)
        Me.BtnCOM.TabIndex = 9
        Me.BtnCOM.Text = "COM:"
        Me.BtnCOM.UseVisualStyleBackColor = False
        '
        'BtnGetConversion
        '
        Me.BtnGetConversion.BackColor = System.Drawing.SystemColors.Control
        Me.BtnGetConversion.Cursor = System.Windows.Forms.Cursors.Default
        Me.BtnGetConversion.Enabled = False
        Me.BtnGetConversion.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnGetConversion.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BtnGetConversion.Location = New System.Drawing.Point(12, 222)
        Me.BtnGetConversion.Name = "BtnGetConversion"
        Me.BtnGetConversion.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BtnGetConversion.Size = New System.Drawing.Size(91, 23)
        Me.BtnGetConversion.TabIndex = 2
        Me.BtnGetConversion.Text = "Get Conversion"
        Me.BtnGetConversion.UseVisualStyleBackColor = False
        '
        'EditVoltage
        '
        Me.EditVoltage.AcceptsReturn = True
        Me.EditVoltage.BackColor = System.Drawing.SystemColors.Window
        Me.EditVoltage.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.EditVoltage.Enabled = False
        Me.EditVoltage.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EditVoltage.ForeColor = System.Drawing.SystemColors.WindowText
        Me.EditVoltage.Location = New System.Drawing.Point(104, 224)
        Me.EditVoltage.MaxLength = 0
        Me.EditVoltage.Name = "EditVoltage"
        Me.EditVoltage.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.EditVoltage.Size = New System.Drawing.Size(61, 20)
        Me.EditVoltage.TabIndex = 1
        '
        'EditMsg
        '
        Me.EditMsg.AcceptsReturn = True
        Me.EditMsg.BackColor = System.Drawing.SystemColors.Window
        Me.EditMsg.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.EditMsg.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EditMsg.ForeColor = System.Drawing.SystemColors.WindowText
        Me.EditMsg.HideSelection = False
        Me.EditMsg.Location = New System.Drawing.Point(52, 8)
        Me.EditMsg.MaxLength = 0
        Me.EditMsg.Multiline = True
        Me.EditMsg.Name = "EditMsg"
        Me.EditMsg.ReadOnly = True
        Me.EditMsg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.EditMsg.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.EditMsg.Size = New System.Drawing.Size(249, 133)
        Me.EditMsg.TabIndex = 3
        '
        'BtnSignOn
        '
        Me.BtnSignOn.BackColor = System.Drawing.SystemColors.Control
        Me.BtnSignOn.Cursor = System.Windows.Forms.Cursors.Default
        Me.BtnSignOn.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnSignOn.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BtnSignOn.Location = New System.Drawing.Point(10, 8)
        Me.BtnSignOn.Name = "BtnSignOn"
        Me.BtnSignOn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BtnSignOn.Size = New System.Drawing.Size(41, 133)
        Me.BtnSignOn.TabIndex = 0
        Me.BtnSignOn.Text = "Sign On"
        Me.BtnSignOn.UseVisualStyleBackColor = False
        '
        'txtScanChan
        '
        Me.txtScanChan.AcceptsReturn = True
        Me.txtScanChan.BackColor = System.Drawing.SystemColors.Window
        Me.txtScanChan.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtScanChan.Enabled = False
        Me.txtScanChan.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtScanChan.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtScanChan.Location = New System.Drawing.Point(48, 270)
        Me.txtScanChan.MaxLength = 0
        Me.txtScanChan.Name = "txtScanChan"
        Me.txtScanChan.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtScanChan.Size = New System.Drawing.Size(25, 20)
        Me.txtScanChan.TabIndex = 33
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(150, 155)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(139, 16)
        Me.Label2.TabIndex = 18
        Me.Label2.Text = "Valid channels are: 0, 1, 6, 7"
        '
        'LabelConvWait
        '
        Me.LabelConvWait.BackColor = System.Drawing.SystemColors.Control
        Me.LabelConvWait.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelConvWait.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelConvWait.ForeColor = System.Drawing.Color.Red
        Me.LabelConvWait.Location = New System.Drawing.Point(18, 330)
        Me.LabelConvWait.Name = "LabelConvWait"
        Me.LabelConvWait.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelConvWait.Size = New System.Drawing.Size(65, 13)
        Me.LabelConvWait.TabIndex = 17
        Me.LabelConvWait.Text = "Please Wait"
        Me.LabelConvWait.Visible = False
        '
        'LabelWait
        '
        Me.LabelWait.BackColor = System.Drawing.SystemColors.Control
        Me.LabelWait.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelWait.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelWait.ForeColor = System.Drawing.Color.Red
        Me.LabelWait.Location = New System.Drawing.Point(12, 154)
        Me.LabelWait.Name = "LabelWait"
        Me.LabelWait.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelWait.Size = New System.Drawing.Size(107, 17)
        Me.LabelWait.TabIndex = 7
        Me.LabelWait.Text = "Please Wait ..."
        Me.LabelWait.Visible = False
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(54, 352)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(232, 15)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Model 203 multi-port -  VB.NET sample App."
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.LightBlue
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(14, 273)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(60, 17)
        Me.Label6.TabIndex = 34
        Me.Label6.Text = "Chan:"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.LightBlue
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Location = New System.Drawing.Point(8, 176)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(295, 32)
        Me.Panel1.TabIndex = 38
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.LightBlue
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.Panel3)
        Me.Panel2.Location = New System.Drawing.Point(8, 218)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(295, 32)
        Me.Panel2.TabIndex = 39
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.LightBlue
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Location = New System.Drawing.Point(-1, 65)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(295, 32)
        Me.Panel3.TabIndex = 40
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.LightBlue
        Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel4.Controls.Add(Me.Panel5)
        Me.Panel4.Location = New System.Drawing.Point(8, 265)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(295, 57)
        Me.Panel4.TabIndex = 40
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.LightBlue
        Me.Panel5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel5.Location = New System.Drawing.Point(-1, 65)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(295, 32)
        Me.Panel5.TabIndex = 40
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.Color.LightBlue
        Me.Panel6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel6.Location = New System.Drawing.Point(8, 7)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(295, 136)
        Me.Panel6.TabIndex = 41
        '
        'ThreadOrTimerStartStop
        '
        Me.ThreadOrTimerStartStop.Enabled = False
        Me.ThreadOrTimerStartStop.Location = New System.Drawing.Point(104, 147)
        Me.ThreadOrTimerStartStop.Name = "ThreadOrTimerStartStop"
        Me.ThreadOrTimerStartStop.Size = New System.Drawing.Size(199, 25)
        Me.ThreadOrTimerStartStop.TabIndex = 44
        Me.ThreadOrTimerStartStop.Text = "start thread/timer"
        Me.ThreadOrTimerStartStop.UseVisualStyleBackColor = True
        '
        'Timer1
        '
        Me.Timer1.Interval = 5000
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(243, 268)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(55, 20)
        Me.TextBox2.TabIndex = 46
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.LightBlue
        Me.Label7.Location = New System.Drawing.Point(162, 272)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(81, 14)
        Me.Label7.TabIndex = 47
        Me.Label7.Text = "scan raw data:"
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(121, 269)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(30, 20)
        Me.TextBox1.TabIndex = 48
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.LightBlue
        Me.Label8.Location = New System.Drawing.Point(91, 273)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(30, 14)
        Me.Label8.TabIndex = 49
        Me.Label8.Text = "buff:"
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(308, 391)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.TextBox2)
        Me.Controls.Add(Me.ThreadOrTimerStartStop)
        Me.Controls.Add(Me.LabelWait)
        Me.Controls.Add(Me.txtNumScansInBuff)
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.txtScanVoltage)
        Me.Controls.Add(Me.btnEndScan)
        Me.Controls.Add(Me.btnStartScan)
        Me.Controls.Add(Me.CheckDbgFile)
        Me.Controls.Add(Me.CheckDAC2)
        Me.Controls.Add(Me.CheckDAC1)
        Me.Controls.Add(Me.EditAnalogOut)
        Me.Controls.Add(Me.BtnAnalogOut)
        Me.Controls.Add(Me.EditChan)
        Me.Controls.Add(Me.BtnChan)
        Me.Controls.Add(Me.EditDigIn)
        Me.Controls.Add(Me.EditDigOut)
        Me.Controls.Add(Me.BtnDigIn)
        Me.Controls.Add(Me.BtnDigOut)
        Me.Controls.Add(Me.EditCOM)
        Me.Controls.Add(Me.BtnCOM)
        Me.Controls.Add(Me.BtnGetConversion)
        Me.Controls.Add(Me.EditVoltage)
        Me.Controls.Add(Me.EditMsg)
        Me.Controls.Add(Me.BtnSignOn)
        Me.Controls.Add(Me.txtScanChan)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.LabelConvWait)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel6)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Location = New System.Drawing.Point(4, 23)
        Me.Name = "Form1"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "203 VB.NET Sample Application"
        Me.Frame1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents ThreadOrTimerStartStop As System.Windows.Forms.Button
    Public WithEvents EditMsg As System.Windows.Forms.TextBox
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
End Class
