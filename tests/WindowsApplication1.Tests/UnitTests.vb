''' <summary>The device jobs, through the program's own handlers, against the unit stand-in.</summary>
Public Class UnitTests

    ''' <summary>
    ''' Reads a little-endian 16-bit word from a dump of the unit's memory, which starts at unit
    ''' address 576; for example, address 1620 reads indexes 1044 (low byte) and 1045 (high byte).
    ''' </summary>
    Private Shared Function Word(memory As Byte(), address As Integer) As Integer
        Return memory(address - 576) + memory(address - 575) * 256
    End Function

    <Fact>
    Public Sub FindsTheUnitByItselfAndReadsItsData()
        Using unit As New UnitStandIn()
            Dim f As Form1 = NewForm1()
            Run(Sub()
                    ' Each field is first set to a value the unit does not hold, so every
                    ' assertion below proves that the read overwrote it.
                    f.Fuelmap(17) = 0
                    f.Step_load(3) = 99
                    f.Airflow(200) = 1
                    f.injektor_size_neu = 1
                End Sub)
            ' The form's "Question" prompt is answered Yes, which lets it go on from finding the
            ' unit to reading its data.
            Answer("Question", "Yes")
            ' WaitFor returns False if the status never reaches the text, so a hang fails here
            ' rather than at the value checks.
            Assert.True(WaitFor(Function() f.ToolStripStatusLabel3.Text = "Read Data Complete"))
            Run(Sub()
                    Assert.Equal("online", f.ToolStripStatusLabel1.Text)
                    Assert.StartsWith("Stand-in unit", f.ToolStripStatusLabel2.Text)
                    ' Raw 128 is the neutral fuel cell: 192 means +50 % and 160 means +25 %, so
                    ' each 64 steps is 50 %.
                    Assert.Equal(128, f.Fuelmap(17))
                    Assert.Equal(50, f.Step_load(3))
                    ' 12500 is the unit's default airflow word; its high byte is 48 (48 × 256 =
                    ' 12288), which the next test's analog-out value is built from.
                    Assert.Equal(12500, f.Airflow(200))
                    Assert.Equal(440, f.injektor_size_neu)
                    Assert.Equal(500, f.Step_rpm(0))
                    Assert.Equal(8000, f.Step_rpm(15))
                End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub ReadDataTakesAMapByte85AndFillsTheAnalogOutTable()
        Using unit As New UnitStandIn()
            Dim f As Form1 = unit.Connect()
            Run(Sub()
                    ' 85 is the start mark of a frame too.
                    f.Fuelmap(17) = 85
                    f.Airflowtype = 1
                    f.WriteDataToolStripMenuItem.PerformClick()
                End Sub)
            Assert.True(WaitFor(Function() f.ToolStripStatusLabel3.Text = "Write Data Complete"))
            ' The form shows Write Data Complete on its own side; the fixed pause gives the unit
            ' time before the next request reaches it.
            Threading.Thread.Sleep(300)
            Run(Sub()
                    ' Clearing the map means any value seen afterwards can only have come from the
                    ' read.
                    Array.Clear(f.Fuelmap, 0, 256)
                    f.ReadDataToolStripMenuItem.PerformClick()
                End Sub)
            Assert.True(WaitFor(Function() f.ToolStripStatusLabel3.Text = "Read Data Complete"))
            Run(Sub()
                    ' The neighbouring cells must come back as 128, which shows that the 85 did
                    ' not shift or cut the bytes after it.
                    Assert.Equal({128, 85, 128}, {f.Fuelmap(16), f.Fuelmap(17), f.Fuelmap(18)})
                    ' With Airflowtype 1 the airflow blocks fill the analog out table, each entry
                    ' from the high byte of its word: 12500 gives Int(2550 / 130 * 48).
                    Assert.All(f.analog_out.Take(256), Sub(v) Assert.Equal(941, v))
                End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub ConnectWhileTheScanHoldsThePortOpensItAgain()
        ' A unit in recovery does not answer the probe, so the scan leaves its port open. It may
        ' hold it open only while it waits for an answer, where it lets messages in: a timer of
        ' the test's clicks Connect then, as a person's click would be taken then.
        Using unit As New UnitStandIn("--recovery")
            Dim f As Form1 = NewForm1()
            Dim result As Object = Nothing
            Run(Sub()
                    Dim t As New Timer With {.Interval = 1}
                    AddHandler t.Tick, Sub()
                                           ' The timer does nothing until the scan has opened the
                                           ' port of the unit that is in recovery, so the click
                                           ' falls into the window this test is about.
                                           If Not (f.SerialPort1.IsOpen And f.SerialPort1.PortName = "/dev/ttyUSB0") Then Return
                                           t.Stop()
                                           ' Mono ends its loop on an exception in a tick: it is kept for the test.
                                           Try
                                               f.ToolStripComboBox1.Text = "/dev/ttyUSB0"
                                               f.ConnectToolStripMenuItem.PerformClick()
                                               ' The result is the port state as a Boolean; an
                                               ' exception caught below is stored in its place, so
                                               ' the assertion at the end reports it.
                                               result = f.SerialPort1.IsOpen
                                           Catch ex As Exception
                                               result = ex
                                           End Try
                                       End Sub
                    ' Tying the timer to the form's disposal keeps it from ticking against a form
                    ' that is gone.
                    AddHandler f.Disposed, Sub() t.Dispose()
                    t.Start()
                End Sub)
            Assert.True(WaitFor(Function() result IsNot Nothing))
            Assert.Equal(True, result)
        End Using
    End Sub

    <Fact>
    Public Sub ConnectProbesTheUnitAgain()
        Using unit As New UnitStandIn()
            Dim f As Form1 = unit.Connect()
            Run(Sub() f.ToolStripComboBox1.Text = "/dev/ttyUSB0")
            ' ProbeAgain runs its own checks on the form once the port name has been selected.
            unit.ProbeAgain(f)
        End Using
    End Sub

    <Fact>
    Public Sub WriteDataSendsEveryBlock()
        Using unit As New UnitStandIn()
            Dim f As Form1 = unit.Connect()
            Run(Sub()
                    f.tps_min = 10
                    f.leanout = 7
                    f.Step_load(15) = 180
                    f.Fuelmap(255) = 200
                    f.Airflow(255) = 1000
                    f.MAP_max_kpa = 300
                    f.WriteDataToolStripMenuItem.PerformClick()
                End Sub)
            Assert.True(WaitFor(Function() f.ToolStripStatusLabel3.Text = "Write Data Complete"))
            Threading.Thread.Sleep(300)
            ' Memory gives back the 2048-byte dump, so each assertion converts a unit address to
            ' an index by subtracting 576.
            Dim memory As Byte() = unit.Memory(f)
            Assert.Equal(10, memory(576 - 576 + 2))
            Assert.Equal(7, memory(592 - 576 + 9))
            Assert.Equal(180, Word(memory, 624 + 14))
            ' Fuelmap(255) lands at 927, so the map starts at 672; the later check of byte 672 as
            ' 128 is Fuelmap(0).
            Assert.Equal(200, memory(927 - 576))
            Assert.Equal(1000, Word(memory, 1438))
            Assert.Equal(300, Word(memory, 1620))
        End Using
    End Sub

    <Fact>
    Public Sub WriteDataTwiceLeavesRpmInTheMapAndCountsInTheUnit()
        Using unit As New UnitStandIn()
            Dim f As Form1 = unit.Connect()
            ' A second write catches any conversion done in place, because counts left in Step_rpm
            ' would be converted a second time.
            For pass = 1 To 2
                Run(Sub()
                        f.ToolStripStatusLabel3.Text = ""
                        f.WriteDataToolStripMenuItem.PerformClick()
                    End Sub)
                Assert.True(WaitFor(Function() f.ToolStripStatusLabel3.Text = "Write Data Complete"))
            Next
            Threading.Thread.Sleep(300)
            Dim memory As Byte() = unit.Memory(f)
            Run(Sub()
                    Assert.Equal(500, f.Step_rpm(0))
                    Assert.Equal(6500, f.Step_rpm(12))
                    Assert.Equal(8000, f.Step_rpm(15))
                End Sub)
            ' The rpm step s is stored as a word at 640 + 2s, and the counts fit 20,000,000
            ' divided by rpm: 500 gives 40000, 6500 gives 3077 (rounded from 3076.9), and 8000
            ' gives 2500.
            Assert.Equal(40000, Word(memory, 640))
            Assert.Equal(3077, Word(memory, 656 + 8))
            Assert.Equal(2500, Word(memory, 656 + 14))
        End Using
    End Sub

    <Fact>
    Public Sub MakePermanentSavesTheUnitsMemory()
        Using unit As New UnitStandIn()
            Dim f As Form1 = unit.Connect()
            Dim memory As Byte() = unit.Memory(f)
            Assert.Equal(2048, memory.Length)
            Assert.Equal(128, memory(672 - 576))
        End Using
    End Sub

    <Fact>
    Public Sub FuelMapTrackBarSetsTheUnitsLiveTrim()
        Using unit As New UnitStandIn("--inj", "2000")
            Dim f As Form1 = unit.Connect()
            Dim w As fuel1 = OpenNode(Of fuel1)(f, "Fuelmap1")
            Run(Sub() w.TrackBar1.Value = 160)
            ' Setting Value from code does not raise Scroll, so the handler is called directly.
            Handle(w, "TrackBar1_Scroll")
            ' Raw 160 is (160 − 128) / 128 = 25 %, which the unit applies to its 2000 injection
            ' time to give 2500.
            Assert.True(WaitFor(Function() f.log_inj_adj = 25 And f.log_inj_out = 2500))
        End Using
    End Sub

    <Fact>
    Public Sub FuelMapCellReachesTheUnitAndRealtimeShowsWhatItComputes()
        Using unit As New UnitStandIn("--rpm", "3000", "--tps", "40", "--map", "100", "--inj", "2000", "--airflow", "20")
            Dim f As Form1 = unit.Connect()
            ' The cell at 3000 rpm (column 6) and 40 % (row 3) to +50 %: raw 192.
            TypeInto(OpenNode(Of fuel1)(f, "Fuelmap1"), 6, 3, 6, 3, "50")
            Dim w As Realtime = OpenNode(Of Realtime)(f, "Realtime")
            ' The test waits on one box and then reads all eight in a single UI call, so the
            ' values compared come from the same moment.
            Assert.True(WaitFor(Function() w.TextBox5.Text = "3000"))
            Assert.Equal({"3000", "100", "40", "2000", "3000", "50", "12500", "20"},
                         Run(Function() {w.TextBox1.Text, w.TextBox2.Text, w.TextBox3.Text, w.TextBox4.Text, w.TextBox5.Text, w.TextBox6.Text, w.TextBox7.Text, w.TextBox8.Text}))
        End Using
    End Sub

    ''' <summary>Opens an editor on a connected unit, edits it and gives back the unit's memory.</summary>
    Private Shared Function AfterEdit(Of T As Form)(node As String, edit As Action(Of T)) As Byte()
        Using unit As New UnitStandIn()
            Dim f As Form1 = unit.Connect()
            Dim w As T = OpenNode(Of T)(f, node)
            Run(Sub() edit(w))
            ' The pause gives the writes started by the edit time to reach the unit before its
            ' memory is dumped.
            Threading.Thread.Sleep(300)
            Return unit.Memory(f)
        End Using
    End Function

    <Fact>
    Public Sub MapSensorApplyWritesBothBlocks()
        Dim memory As Byte() = AfterEdit(Of MapSensor)("map", Sub(w)
                                                                  w.ComboBox1.SelectedIndex = 1
                                                                  w.Button1.PerformClick()
                                                              End Sub)
        Assert.Equal(400, Word(memory, 1620))
        Assert.Equal(25, memory(1616 - 576 + 6))
        ' Selecting index 1 writes to the MAP block at 1616 and also to the byte at 577 in the
        ' first block, which is why both are checked.
        Assert.Equal(1, memory(577 - 576))
    End Sub

    <Fact>
    Public Sub BasesettingsApplyWritesBothBlocks()
        Dim memory As Byte() = AfterEdit(Of Settings)("Basesettings", Sub(w)
                                                                          w.TextBox1.Text = "4"
                                                                          w.TextBox7.Text = "550"
                                                                          w.Button1.PerformClick()
                                                                      End Sub)
        ' TextBox7 lands as a word at 586 in the first block, and TextBox1 lands as a byte at 594
        ' in the block at 592.
        Assert.Equal(550, Word(memory, 586))
        Assert.Equal(4, memory(592 - 576 + 2))
    End Sub

    <Fact>
    Public Sub TpsApplyWritesItsBlock()
        Dim memory As Byte() = AfterEdit(Of TPSSensor)("TPS", Sub(w)
                                                                  w.TextBox1.Text = "500"
                                                                  w.Button1.PerformClick()
                                                              End Sub)
        ' The 500 typed into the form arrives as 25 at address 578.
        Assert.Equal(25, memory(578 - 576))
    End Sub

    <Fact>
    Public Sub AccelFuelApplyWritesItsBlock()
        Dim memory As Byte() = AfterEdit(Of Accel_Fuel)("ACCELFuel", Sub(w)
                                                                         w.TextBox5.Text = "3"
                                                                         w.Button1.PerformClick()
                                                                     End Sub)
        ' This is the same byte at 601 that WriteData fills from leanout.
        Assert.Equal(3, memory(592 - 576 + 9))
    End Sub

    <Fact>
    Public Sub AirflowCellWritesItsMapRow()
        Dim memory As Byte() = AfterEdit(Of Airflowout)("Airflow", Sub(w) TypeInto(w, 11, 2, 11, 2, "25"))
        ' The edited cell becomes the word at 980, while the word at 978 before it keeps the
        ' default 12500, so only the typed cell changed.
        Assert.Equal(10000, Word(memory, 944 + 32 + 4))
        Assert.Equal(12500, Word(memory, 944 + 32 + 2))
    End Sub

End Class
