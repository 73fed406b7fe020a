''' <summary>
''' Checks a freshly shown main window with no unit attached. It expects the status "offline",
''' connected at 0, and the five top tree nodes in order. It also checks the end steps of both axes
''' and the default of every fuel map and airflow value.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub MainWindowStartsOfflineWithItsDefaults()
        Dim f As Form1 = NewForm1()
        Run(Sub()
                Assert.Equal("offline", f.ToolStripStatusLabel1.Text)
                Assert.Equal(0, f.connected)
                Assert.Equal({"Basesettings", "Sensors", "Fuel", "Airflow", "Realtime"}, f.TreeView1.Nodes.Cast(Of TreeNode).Select(Function(n) n.Name))
                Assert.Equal(20, f.Step_load(0))
                Assert.Equal(170, f.Step_load(15))
                Assert.Equal(500, f.Step_rpm(0))
                Assert.Equal(8000, f.Step_rpm(15))
                Assert.All(f.Fuelmap, Sub(v) Assert.Equal(128, v))
                Assert.All(f.Airflow, Sub(v) Assert.Equal(12500, v))
            End Sub)
    End Sub

End Class
