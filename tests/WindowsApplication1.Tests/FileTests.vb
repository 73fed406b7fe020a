Imports System.IO

''' <summary>The File and View menus of the main window, with files that the tests make.</summary>
Public Class FileTests
    Implements IDisposable

    ''' <summary>
    ''' Holds every path handed out by TempFile, so Dispose can remove them. xUnit makes a new
    ''' instance for each test and disposes it afterwards.
    ''' </summary>
    Private ReadOnly files As New List(Of String)

    Private Function TempFile(extension As String) As String
        ' Each name is random, so tests never reuse an earlier file.
        files.Add(Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & extension))
        Return files.Last()
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' File.Delete ignores a path that does not exist, so a test that never wrote its file
        ' still ends cleanly.
        files.ForEach(AddressOf File.Delete)
    End Sub

    <Fact>
    Public Sub SaveThenOpenGivesBackTheSettingsAxesAndMaps()
        Dim f As Form1 = NewForm1()
        Dim file As String = TempFile(".lbconf")
        ' Sets one value in each part of the file: settings, both axes, the maps and the
        ' corrections.
        Run(Sub()
                f.Zylinder = 4
                f.RPMFaktor = 3000000
                f.Step_rpm(3) = 2500
                f.Step_load(15) = 200
                f.Fuelmap(40) = 150
                f.Airflow(7) = 999
                f.Water_cal(2) = 77
                f.IAT_adj(15) = 5
                f.injektor_offset2 = 300
                f.leanout = 5
                f.MAP_max_volt = 200
            End Sub)
        ' The save dialog is modal, so the click is posted and ChooseFile types the path.
        Post(Sub() f.SaveToolStripMenuItem.PerformClick())
        ChooseFile(file)
        ' The saved file is 1089 bytes long; waiting for that size makes sure the write has
        ' finished. The wait gives up after ten seconds.
        Assert.True(Threading.SpinWait.SpinUntil(Function() IO.File.Exists(file) AndAlso New FileInfo(file).Length = 1089, 10000))
        Run(Sub()
                ' Overwrites every value so that only a real load can bring the saved ones back.
                f.Zylinder = 0
                f.RPMFaktor = 20000000
                f.Step_rpm(3) = 1
                f.Step_load(15) = 1
                f.Fuelmap(40) = 1
                f.Airflow(7) = 1
                f.Water_cal(2) = 1
                f.IAT_adj(15) = 1
                f.injektor_offset2 = 1
                f.leanout = 1
                f.MAP_max_volt = 1
            End Sub)
        Post(Sub() f.OpenToolStripMenuItem.PerformClick())
        ChooseFile(file)
        ' MAP_max_volt is waited on as the sign that loading has finished.
        Assert.True(WaitFor(Function() f.MAP_max_volt = 200))
        Run(Sub()
                Assert.Equal(4, f.Zylinder)
                Assert.Equal(3000000UI, f.RPMFaktor)
                Assert.Equal(2500, f.Step_rpm(3))
                ' Step_rpm(15) was never changed, so it comes back with its default of 8000.
                Assert.Equal(8000, f.Step_rpm(15))
                Assert.Equal(200, f.Step_load(15))
                Assert.Equal(150, f.Fuelmap(40))
                Assert.Equal(999, f.Airflow(7))
                Assert.Equal(77, f.Water_cal(2))
                Assert.Equal(5, f.IAT_adj(15))
                Assert.Equal(300, f.injektor_offset2)
                Assert.Equal(5, f.leanout)
            End Sub)
    End Sub

    <Fact>
    Public Sub CancelledOpenLeavesEverythingAsItWas()
        Dim f As Form1 = NewForm1()
        OpenNode(Of fuel1)(f, "Fuelmap1")
        Post(Sub() f.OpenToolStripMenuItem.PerformClick())
        ' An empty path presses Escape and cancels the dialog. The half-second sleep gives the
        ' program time to react before the checks.
        ChooseFile("")
        Threading.Thread.Sleep(500)
        Run(Sub()
                ' The fuel map window stays open, and the map and axis keep their defaults.
                Assert.Single(f.MdiChildren)
                Assert.Equal(128, f.Fuelmap(0))
                Assert.Equal(500, f.Step_rpm(0))
            End Sub)
    End Sub

    <Fact>
    Public Sub ImportsTheEmanageAirflowMapAndItsRpmRange()
        Dim f As Form1 = NewForm1()
        Dim map As String = TempFile(".em2")
        Dim rpm As String = TempFile(".em2")
        ' Writes 1300 zero bytes, then 256 little-endian UInt16 values from 10 to 265.
        Using w As New BinaryWriter(File.Create(map))
            w.Write(New Byte(1299) {})
            For i = 0 To 255
                w.Write(CUShort(10 + i))
            Next
        End Using
        ' Writes 1200 zero bytes, then 16 rpm values from 600 to 2100 in steps of 100.
        Using w As New BinaryWriter(File.Create(rpm))
            w.Write(New Byte(1199) {})
            For i = 0 To 15
                w.Write(CUShort(600 + i * 100))
            Next
        End Using
        Post(Sub() f.AirflowToolStripMenuItem.PerformClick())
        ChooseFile(map)
        Answer("WindowsApplication1", "OK")
        Post(Sub() f.AirflowRPMToolStripMenuItem.PerformClick())
        ChooseFile(rpm)
        Answer("WindowsApplication1", "OK")
        Run(Sub()
                ' Each raw value fits 250000 / value: 10 gives 25000, and 265 gives 943.4, stored
                ' as 943.
                Assert.Equal(25000, f.Airflow(0))
                Assert.Equal(943, f.Airflow(255))
                Assert.Equal(600, f.Step_rpm(0))
                Assert.Equal(2100, f.Step_rpm(15))
            End Sub)
    End Sub

    <Fact>
    Public Sub CloseAllClosesEveryEditorAndExitClosesTheProgram()
        Dim f As Form1 = NewForm1()
        OpenNode(Of fuel1)(f, "Fuelmap1")
        OpenNode(Of Settings)(f, "Basesettings")
        OpenNode(Of Coolant)(f, "Coolant")
        OpenNode(Of IAT)(f, "IAT")
        ' Four different editors are open at once, one for each node.
        Assert.Equal(4, Run(Function() f.MdiChildren.Length))
        Run(Sub() f.CloseAllToolStripMenuItem.PerformClick())
        Run(Sub()
                Assert.Empty(f.MdiChildren)
                ' CloseAll also brings the childs counter back to 0.
                Assert.Equal(0, f.childs)
                f.ExitToolStripMenuItem.PerformClick()
                Assert.True(f.IsDisposed)
            End Sub)
    End Sub

End Class
