''' <summary>The MAP sensor and IAT windows.</summary>
Public Class SensorTests

    <Fact>
    Public Sub MapSensorPresetFillsTheBoxesAndApplyStoresThem()
        Dim f As Form1 = NewForm1()
        ' Preset 1 fills the kPa range and the millivolt range. Apply stores the millivolts as
        ' bytes: 500 gives 25 and 4500 gives 229, as in the TPS window.
        Dim w As MapSensor = OpenNode(Of MapSensor)(f, "map")
        Run(Sub()
                w.ComboBox1.SelectedIndex = 1
                Assert.Equal({"0", "400", "500", "4500"}, {w.TextBox1.Text, w.TextBox2.Text, w.TextBox3.Text, w.TextBox4.Text})
                w.Button1.PerformClick()
                Assert.Equal(1, f.MAPSensorList)
                Assert.Equal(0, f.MAP_min_kpa)
                Assert.Equal(400, f.MAP_max_kpa)
                Assert.Equal(25, f.MAP_min_volt)
                Assert.Equal(229, f.MAP_max_volt)
            End Sub)
    End Sub

    <Fact>
    Public Sub IatPressAndDragSetThePointsVoltage()
        Dim w As IAT = OpenNode(Of IAT)(NewForm1(), "IAT")
        Dim width As Integer = Run(Function() w.PictureBox1.Width)
        Dim height As Integer = Run(Function() w.PictureBox1.Height)
        ' The top edge is 5 V and the bottom edge 0 V. A press at the top left sets cell 1 to 5, a
        ' drag to the bottom right sets cell 16 to 0, and a press at the centre sets cell 9 to
        ' 2.5.
        Handle(w, "PictureBox1_MouseDown", New MouseEventArgs(MouseButtons.Left, 1, 1, 0, 0))
        Handle(w, "PictureBox1_MouseMove", New MouseEventArgs(MouseButtons.Left, 0, width - 1, height, 0))
        Handle(w, "PictureBox1_MouseDown", New MouseEventArgs(MouseButtons.Left, 1, width \ 2, height \ 2, 0))
        Assert.Equal({"5", "0", "2.5"}, Run(Function() {CStr(w.DataGridView1.Rows(1).Cells(1).Value), CStr(w.DataGridView1.Rows(1).Cells(16).Value), CStr(w.DataGridView1.Rows(1).Cells(9).Value)}))
        ' A press just left of point 3, as the points are drawn, sets point 3 (cell 4).
        Handle(w, "PictureBox1_MouseDown", New MouseEventArgs(MouseButtons.Left, 1, 3 * CInt(width / 15) - 10, 0, 0))
        Assert.Equal({"0", "5"}, Run(Function() {CStr(w.DataGridView1.Rows(1).Cells(3).Value), CStr(w.DataGridView1.Rows(1).Cells(4).Value)}))
    End Sub

End Class
