' One window at a time, as in the program.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Starts Form1 as the program does and puts the shipped M203.cfg back afterwards.
''' </summary>
Public MustInherit Class Harness
    Implements IDisposable

    Protected Shared ReadOnly CfgPath As String = Path.Combine(Path.GetDirectoryName(GetType(Form1).Assembly.Location), "M203.cfg")
    Private Shared ReadOnly ShippedCfg As String = File.ReadAllText(CfgPath)
    Friend Form As Form1

    ''' <summary>
    ''' Opens the window through My.Forms, the way the program's MyApplication does; Form1_Load
    ''' runs as it is shown. GetConversionInitialized is cleared, as in a new process.
    ''' </summary>
    Friend Sub Start()
        GetConversionInitialized = False
        Form = Global.VB201NET.My.MyProject.Forms.Form1
        Form.Show()
        Application.DoEvents()
    End Sub

    Friend Sub StartAndSignOn()
        Start()
        Form.BtnSignOn.PerformClick()
    End Sub

    ''' <summary>
    ''' Sends the channel and takes a conversion, as a user does; gives the volts shown.
    ''' </summary>
    Friend Function ConvertChannel(channel As String) As String
        Form.EditChan.Text = channel
        Form.BtnChan.PerformClick()
        Form.BtnGetConversion.PerformClick()
        Return Form.EditVoltage.Text.Trim()
    End Function

    ''' <summary>
    ''' Writes M203.cfg with the shipped lines, each line replaced where a replacement is given.
    ''' </summary>
    Protected Shared Sub WriteCfg(ParamArray replacements As String())
        Dim lines = ShippedCfg.TrimEnd().Split(ControlChars.Lf)
        For i = 0 To replacements.Length - 1
            If replacements(i) IsNot Nothing Then lines(i) = replacements(i)
        Next
        File.WriteAllText(CfgPath, String.Join(ControlChars.Lf, lines) & ControlChars.Lf)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If Form IsNot Nothing Then Form.Close()
        File.WriteAllText(CfgPath, ShippedCfg)
    End Sub
End Class
