Imports System.IO
Imports App = WindowsApplication1.My.MyProject

''' <summary>Device > Firmwareupdate, against the unit stand-in's bootloader.</summary>
Public Class FirmwareTests
    Implements IDisposable

    ''' <summary>The .bin file of the test, if any.</summary>
    Private firmwareFile As String

    Private Shared Function OpenWindow(f As Form1) As Firmwareupdate
        ' The menu shows Firmwareupdate's default instance, so App.Forms returns that same window.
        Run(Sub() f.FirmwareupdateToolStripMenuItem.PerformClick())
        Return Run(Function() App.Forms.Firmwareupdate)
    End Function

    Private Shared Function BinFile(size As Integer) As Byte()
        Dim data(size - 1) As Byte
        ' The generator is seeded with the size, so equal sizes give equal bytes in every run.
        Call New Random(size).NextBytes(data)
        Return data
    End Function

    Private Sub Load(w As Firmwareupdate, data As Byte())
        ' The path is kept in firmwareFile so Dispose can delete it.
        firmwareFile = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".bin")
        File.WriteAllBytes(firmwareFile, data)
        ' Button1 opens a modal file dialog, so the click is posted and ChooseFile answers it.
        Post(Sub() w.Button1.PerformClick())
        ChooseFile(firmwareFile)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If firmwareFile IsNot Nothing Then File.Delete(firmwareFile)
    End Sub

    ''' <summary>The file, then &amp;HFF up to 130048 bytes.</summary>
    Private Shared Function Padded(data As Byte()) As Byte()
        ' A 1000-byte file gets 129048 bytes of &HFF appended.
        Return data.Concat(Enumerable.Repeat(CByte(&HFF), 130048 - data.Length)).ToArray()
    End Function

    <Fact>
    Public Sub OpensWithTheMainWindowDisabledAndClosingGivesItBack()
        Using unit As New UnitStandIn()
            Dim f As Form1 = unit.Connect()
            Dim w As Firmwareupdate = OpenWindow(f)
            Run(Sub()
                    Assert.True(w.Visible)
                    ' While the update window is open, the main window and its Timer2 are turned
                    ' off.
                    Assert.False(f.Enabled)
                    Assert.False(f.Timer2.Enabled)
                    w.Close()
                    Assert.True(f.Enabled)
                    ' Reading data after closing proves the main window still talks to the unit.
                    f.ReadDataToolStripMenuItem.PerformClick()
                End Sub)
            Assert.True(WaitFor(Function() f.ToolStripStatusLabel3.Text = "Read Data Complete"))
        End Using
    End Sub

    <Fact>
    Public Sub FileOverTheLimitIsRefusedAndNotSent()
        Using unit As New UnitStandIn()
            Dim w As Firmwareupdate = OpenWindow(unit.Connect())
            ' 130049 bytes is one more than the 130048 that fill the device image.
            Load(w, BinFile(130049))
            Answer("Error", "OK")
            Post(Sub() w.Button2.PerformClick())
            ' After the refused file, Start update leaves Label2 empty, and the unit writes no
            ' image.
            Assert.Equal("", Run(Function() w.Label2.Text))
            Assert.False(File.Exists(unit.Folder & "/firmware.bin"))
            Run(Sub() w.Close())
        End Using
    End Sub

    <Fact>
    Public Sub UpdateWithoutAnAnswerEndsAndCanStartAgain()
        Using unit As New UnitStandIn()
            Dim w As Firmwareupdate = OpenWindow(unit.Connect())
            Load(w, BinFile(1000))
            ' Freeze stops the unit's process, so each update runs into its timeout.
            unit.Freeze()
            For attempt = 1 To 2
                ' Label2 is cleared before each attempt, so the second "No answer" is a fresh one.
                Run(Sub() w.Label2.Text = "")
                Post(Sub() w.Button2.PerformClick())
                Assert.True(WaitFor(Function() w.Label2.Text = "No answer"))
            Next
            Run(Sub() w.Close())
        End Using
    End Sub

    <Fact>
    Public Sub StartUpdateSendsTheFileToAConnectedUnit()
        Using unit As New UnitStandIn()
            Dim w As Firmwareupdate = OpenWindow(unit.Connect())
            Dim data As Byte() = BinFile(1000)
            Load(w, data)
            Post(Sub() w.Button2.PerformClick())
            ' Allows up to 120 seconds for the transfer. The unit's image must equal the file
            ' padded with &HFF.
            Assert.True(WaitFor(Function() w.Label2.Text = "Complete", 120))
            Assert.Equal(Padded(data), File.ReadAllBytes(unit.Folder & "/firmware.bin"))
            ' Closing gives back the main window and its connection to the unit.
            Dim f As Form1 = Run(Function() App.Forms.Form1)
            Run(Sub() w.Close())
            Assert.True(Run(Function() f.Enabled))
            unit.ProbeAgain(f)
        End Using
    End Sub

    <Fact>
    Public Sub RecoveryUpdateSendsTheFileToAUnitInRecovery()
        Using unit As New UnitStandIn("--recovery")
            ' The main window here is never connected. The recovery path goes through COM4, which
            ' links to the unit in its folder.
            Dim w As Firmwareupdate = OpenWindow(NewForm1())
            Assert.Equal("COM4", Run(Function() w.SerialPort1.PortName))
            Dim data As Byte() = BinFile(300)
            Load(w, data)
            ' Button3 starts the recovery update, where Button2 starts the normal one.
            Post(Sub() w.Button3.PerformClick())
            Assert.True(WaitFor(Function() w.Label2.Text = "Complete", 120))
            Assert.Equal(Padded(data), File.ReadAllBytes(unit.Folder & "/firmware.bin"))
            Run(Sub() w.Close())
        End Using
    End Sub

End Class
