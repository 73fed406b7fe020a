Imports System.IO
Imports System.Threading

''' <summary>
''' The unit stand-in of stubs/Unit on a pseudo-terminal pair whose program end is /dev/ttyUSB0, as
''' run.sh start sets it up, with its files in a folder of its own.
''' </summary>
Friend Class UnitStandIn
    Implements IDisposable

    Public ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "unit-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly processes As New List(Of Process)
    ''' <summary>The current folder before this unit's, given back before this one is deleted.</summary>
    Private ReadOnly before As String = Directory.GetCurrentDirectory()

    Public Sub New(ParamArray args As String())
        ' No main window of an earlier test may find this unit first.
        Run(Sub() WindowsApplication1.My.MyProject.Forms.Form1 = Nothing)
        Directory.CreateDirectory(Folder)
        Start("socat", $"pty,raw,echo=0,link=/dev/ttyUSB0 pty,raw,echo=0,link={Folder}/port")
        Assert.True(SpinWait.SpinUntil(Function() File.Exists("/dev/ttyUSB0") And File.Exists(Folder & "/port"), 5000))
        Start("mono", $"""{Path.Combine(AppContext.BaseDirectory, "Unit.exe")}"" {Folder}/port {Folder}/eeprom.bin --image {Folder}/firmware.bin {String.Join(" ", args)}")
        ' The program runs in the unit's folder, where COM4 (Firmwareupdate's recovery port) is the
        ' unit too, as run.sh start has it.
        Process.Start("ln", $"-s /dev/ttyUSB0 {Folder}/COM4").WaitForExit()
        Directory.SetCurrentDirectory(Folder)
        Thread.Sleep(1000)
    End Sub

    Private Sub Start(program As String, args As String)
        processes.Add(Process.Start(New ProcessStartInfo(program, args) With {.UseShellExecute = False}))
    End Sub

    ''' <summary>
    ''' The program's main window, connected to this unit by its own port scan, the offer to read
    ''' the unit's data answered with No.
    ''' </summary>
    Public Function Connect() As Form1
        Dim f As Form1 = NewForm1()
        Answer("Question", "No")
        Assert.True(WaitFor(Function() f.connected = 1))
        Return f
    End Function

    ''' <summary>Device > Connect on a connected unit: the probe is answered again.</summary>
    Public Sub ProbeAgain(f As Form1)
        Run(Sub()
                f.ToolStripStatusLabel2.Text = ""
                f.ConnectToolStripMenuItem.PerformClick()
            End Sub)
        Answer("Question", "No")
        Assert.True(WaitFor(Function() f.ToolStripStatusLabel2.Text.StartsWith("Stand-in unit")))
    End Sub

    ''' <summary>The unit stops answering, as a hung unit does: its end of the line stays open.</summary>
    Public Sub Freeze()
        Process.Start("kill", "-STOP " & processes(1).Id).WaitForExit()
    End Sub

    ''' <summary>The unit's memory (addresses 576 to 2623), as Make permanent saves it.</summary>
    Public Function Memory(f As Form1) As Byte()
        File.Delete(Folder & "/eeprom.bin")
        Run(Sub() f.ToolStripButton1.PerformClick())
        Assert.True(WaitFor(Function() f.ToolStripStatusLabel3.Text = "Data saved"))
        Return File.ReadAllBytes(Folder & "/eeprom.bin")
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Run(Sub() WindowsApplication1.My.MyProject.Forms.Form1 = Nothing)
        ' The unit first: without socat its port fails and it ends by itself.
        For Each p As Process In Enumerable.Reverse(processes)
            If Not p.HasExited Then p.Kill()
            p.WaitForExit()
        Next
        File.Delete("/dev/ttyUSB0")
        Directory.SetCurrentDirectory(before)
        Directory.Delete(Folder, True)
    End Sub
End Class
