''' <summary>
''' The editor windows that Form1's tree opens: each shows Form1's values, and an edit lands in
''' Form1's fields. The writes to the unit are in UnitTests.
''' </summary>
Public Class EditorTests

    <Fact>
    Public Sub BasesettingsOpensOnceAndApplyStoresTheSettings()
        ' The first opening shows the defaults "TPS / %" and "440". Apply then copies each edited
        ' box into its Form1 field.
        Dim f As Form1 = NewForm1()
        Dim w As Settings = OpenNode(Of Settings)(f, "Basesettings")
        Run(Sub()
                Assert.Equal("TPS / %", w.ComboBox1.Text)
                Assert.Equal("440", w.TextBox6.Text)
                w.ComboBox1.SelectedIndex = 1
                w.TextBox1.Text = "4"
                w.TextBox7.Text = "550"
                w.Button1.PerformClick()
                Assert.Equal(1, f.Loadtype)
                Assert.Equal(4, f.Zylinder)
                Assert.Equal(3000000UI, f.RPMFaktor)
                Assert.Equal(550, f.injektor_size_neu)
            End Sub)
        ' A second double-click on the same node must not open another Settings window, so the
        ' child count stays at 1.
        OpenNode(Of Settings)(f, "Basesettings")
        Assert.Equal(1, Run(Function() f.MdiChildren.Length))
    End Sub

    <Fact>
    Public Sub TpsWindowShowsMillivoltsAndStoresBytes()
        ' The boxes show millivolts. The stored bytes fit mV × 255 / 5000 with the fraction
        ' dropped: 500 gives 25.5, stored as 25, and 4500 gives 229.5, stored as 229.
        Dim f As Form1 = NewForm1()
        Dim w As TPSSensor = OpenNode(Of TPSSensor)(f, "TPS")
        Run(Sub()
                Assert.Equal("0", w.TextBox1.Text)
                Assert.Equal("5000", w.TextBox2.Text)
                w.TextBox1.Text = "500"
                w.TextBox2.Text = "4500"
                w.Button1.PerformClick()
                Assert.Equal(25, f.tps_min)
                Assert.Equal(229, f.tps_max)
            End Sub)
    End Sub

    <Fact>
    Public Sub AccelFuelApplyStoresTheSettings()
        Dim f As Form1 = NewForm1()
        ' TextBox1 goes to tps_filter and TextBox5 to leanout. The leanout box starts at 1.
        Dim w As Accel_Fuel = OpenNode(Of Accel_Fuel)(f, "ACCELFuel")
        Run(Sub()
                Assert.Equal("1", w.TextBox5.Text)
                w.TextBox1.Text = "7"
                w.TextBox5.Text = "3"
                w.Button1.PerformClick()
                Assert.Equal(7, f.tps_filter)
                Assert.Equal(3, f.leanout)
            End Sub)
    End Sub

    <Fact>
    Public Sub AirflowCellTypedWithEnterStoresTheRawValue()
        Dim f As Form1 = NewForm1()
        Dim w As Airflowout = OpenNode(Of Airflowout)(f, "Airflow")
        ' The numbers fit raw = 250000 / shown: the default raw value 12500 shows as 20, and a
        ' typed 25 stores 10000.
        Assert.Equal("20", Run(Function() CStr(w.DataGridView1.Rows(1).Cells(1).Value)))
        Assert.Equal("8000", Run(Function() CStr(w.DataGridView1.Rows(0).Cells(16).Value)))
        TypeInto(w, 3, 2, 4, 2, "25")
        Run(Sub()
                ' Row 2, columns 3 and 4 are Airflow indices 16 + 2 and 16 + 3. Index 16 + 4 lies
                ' outside the marked range and keeps its default of 12500.
                Assert.Equal(10000, f.Airflow(16 + 2))
                Assert.Equal(10000, f.Airflow(16 + 3))
                Assert.Equal(12500, f.Airflow(16 + 4))
                Assert.Equal("25", CStr(w.DataGridView1.Rows(2).Cells(3).Value))
            End Sub)
        ' Text that is not a number changes nothing.
        TypeInto(w, 3, 2, 3, 2, "abc")
        Assert.Equal(10000, Run(Function() f.Airflow(16 + 2)))
    End Sub

    <Fact>
    Public Sub RealtimeShowsTheLiveValues()
        Dim f As Form1 = NewForm1()
        Run(Sub()
                ' The live values are set before the window opens. The boxes fill in some time
                ' after opening, so the test polls with WaitFor.
                f.log_rpm = 3456
                f.log_inj_adj = -20
            End Sub)
        Dim w As Realtime = OpenNode(Of Realtime)(f, "Realtime")
        Assert.True(WaitFor(Function() w.TextBox1.Text = "3456" And w.TextBox6.Text = "-20"))
    End Sub

End Class
