''' <summary>The device jobs, through the program's own handlers, against the unit stand-in.</summary>
Public Class UnitTests

    Private Shared Function Word(memory As Byte(), address As Integer) As Integer
        Return memory(address - 576) + memory(address - 575) * 256
    End Function

    <Fact>
    Public Sub FindsTheUnitByItselfAndReadsItsData()
        Using unit As New UnitStandIn()
            Dim f As Form1 = NewForm1()
            Run(Sub()
                    f.Fuelmap(17) = 0
                    f.Step_load(3) = 99
                    f.Airflow(200) = 1
                    f.injektor_size_neu = 1
                End Sub)
            Answer("Question", "Yes")
            Assert.True(WaitFor(Function() f.ToolStripStatusLabel3.Text = "Read Data Complete"))
            Run(Sub()
                    Assert.Equal("online", f.ToolStripStatusLabel1.Text)
                    Assert.StartsWith("Stand-in unit", f.ToolStripStatusLabel2.Text)
                    Assert.Equal(128, f.Fuelmap(17))
                    Assert.Equal(50, f.Step_load(3))
                    Assert.Equal(12500, f.Airflow(200))
                    Assert.Equal(440, f.injektor_size_neu)
                    Assert.Equal(500, f.Step_rpm(0))
                    Assert.Equal(8000, f.Step_rpm(15))
                End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub ConnectProbesTheUnitAgain()
        Using unit As New UnitStandIn()
            Dim f As Form1 = unit.Connect()
            Run(Sub()
                    f.ToolStripStatusLabel2.Text = ""
                    f.ToolStripComboBox1.Text = "/dev/ttyUSB0"
                    f.ConnectToolStripMenuItem.PerformClick()
                End Sub)
            Answer("Question", "No")
            Assert.True(WaitFor(Function() f.ToolStripStatusLabel2.Text.StartsWith("Stand-in unit")))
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
            Dim memory As Byte() = unit.Memory(f)
            Assert.Equal(10, memory(576 - 576 + 2))
            Assert.Equal(7, memory(592 - 576 + 9))
            Assert.Equal(180, Word(memory, 624 + 14))
            Assert.Equal(200, memory(927 - 576))
            Assert.Equal(1000, Word(memory, 1438))
            Assert.Equal(300, Word(memory, 1620))
        End Using
    End Sub

End Class
