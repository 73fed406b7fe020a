''' <summary>
''' The fuel map window offline: its grid shows the map as a percentage, raw / 1.28 - 100, row 0
''' the rpm steps and column 0 the load steps.
''' </summary>
Public Class FuelMapTests

    ''' <summary>
    ''' Returns the window and, through f, the main window that holds the map.
    ''' </summary>
    Private Shared Function Open(ByRef f As Form1) As fuel1
        f = NewForm1()
        Return OpenNode(Of fuel1)(f, "Fuelmap1")
    End Function

    Private Shared Function Cells(w As fuel1, row As Integer, col1 As Integer, col2 As Integer) As String()
        ' Returns the texts of one grid row, from column col1 to col2 inclusive.
        Return Run(Function() Enumerable.Range(col1, col2 - col1 + 1).Select(Function(c) CStr(w.DataGridView1.Rows(row).Cells(c).Value)).ToArray())
    End Function

    <Fact>
    Public Sub EnterStoresTheClampedValueInEveryMarkedCell()
        Dim f As Form1 = Nothing
        Dim w As fuel1 = Open(f)
        ' Cell (col, row) holds map index (row - 1) × 16 + (col - 1), so the marked square covers
        ' indices 17, 18, 33 and 34. A value of 120 % would need more than a byte, so 255 is
        ' stored, which shows as 255 / 1.28 - 100 = 99.
        TypeInto(w, 2, 2, 3, 3, "120")
        Assert.Equal({"0", "99", "99", "0"}, Cells(w, 3, 1, 4))
        Assert.Equal({255, 255, 255, 255, 128}, Run(Function() {f.Fuelmap(17), f.Fuelmap(18), f.Fuelmap(33), f.Fuelmap(34), f.Fuelmap(35)}))
        ' -80 is raised to -50, which is raw 64: 64 / 1.28 - 100 = -50.
        TypeInto(w, 2, 2, 2, 2, "-80")
        Assert.Equal("-50", Cells(w, 2, 2, 2)(0))
        Assert.Equal(64, Run(Function() f.Fuelmap(17)))
        ' Text that is not a number changes nothing.
        TypeInto(w, 2, 2, 2, 2, "abc")
        Assert.Equal("-50", Cells(w, 2, 2, 2)(0))
        Assert.Equal(64, Run(Function() f.Fuelmap(17)))
    End Sub

    <Fact>
    Public Sub CtrlAAndCtrlBStepTheGridAndEnterStoresIt()
        Dim f As Form1 = Nothing
        Dim w As fuel1 = Open(f)
        Mark(w, 1, 1, 2, 1)
        ' Two Ctrl+A and one Ctrl+B leave 1 in both marked cells and in the box. The map bytes
        ' keep 128 until Enter.
        Key(w, ChrW(1))
        Key(w, ChrW(1))
        Key(w, ChrW(2))
        Assert.Equal({"1", "1"}, Cells(w, 1, 1, 2))
        Assert.Equal("1", Run(Function() w.TextBox1.Text))
        Assert.Equal(128, Run(Function() f.Fuelmap(0)))
        Key(w, ChrW(13))
        ' 1 % stores 1.01 × 128 = 129.28, which becomes 129. Index 2 was not marked and keeps 128.
        Assert.Equal({129, 129, 128}, Run(Function() {f.Fuelmap(0), f.Fuelmap(1), f.Fuelmap(2)}))
    End Sub

    <Fact>
    Public Sub CalculateRowColAndAreaFillBetweenTheMarkedEnds()
        Dim f As Form1 = Nothing
        Dim w As fuel1 = Open(f)
        TypeInto(w, 5, 1, 5, 1, "40")
        Mark(w, 1, 1, 5, 1)
        ' Between 0 at column 1 and 40 at column 5, each column adds 10. A value of 10 % stores
        ' 128 × 1.1 = 140.8, which becomes 141.
        Run(Sub() w.CalculateRowToolStripMenuItem.PerformClick())
        Assert.Equal({"0", "10", "20", "30", "40"}, Cells(w, 1, 1, 5))
        Assert.Equal(141, Run(Function() f.Fuelmap(1)))

        TypeInto(w, 1, 5, 1, 5, "40")
        Mark(w, 1, 1, 1, 5)
        Run(Sub() w.CalculateColToolStripMenuItem.PerformClick())
        Assert.Equal({"10", "20", "30"}, Run(Function() Enumerable.Range(2, 3).Select(Function(r) CStr(w.DataGridView1.Rows(r).Cells(1).Value)).ToArray()))
        Assert.Equal(141, Run(Function() f.Fuelmap(16)))

        TypeInto(w, 14, 10, 14, 10, "40")
        TypeInto(w, 10, 14, 10, 14, "40")
        TypeInto(w, 14, 14, 14, 14, "80")
        Mark(w, 10, 10, 14, 14)
        ' The corners are 0, 40, 40 and 80. Row 12 lies halfway down, so it runs from 20 to 60.
        ' Its column 12 shows 40, which stores 128 × 1.4 = 179.2, or 179.
        Run(Sub() w.CalculateAreaToolStripMenuItem.PerformClick())
        Assert.Equal({"0", "10", "20", "30", "40"}, Cells(w, 10, 10, 14))
        Assert.Equal({"20", "30", "40", "50", "60"}, Cells(w, 12, 10, 14))
        Assert.Equal(179, Run(Function() f.Fuelmap(11 * 16 + 11)))
    End Sub

    <Fact>
    Public Sub PercentageChangeScalesTheMarkedCellsAndNoInputChangesNothing()
        Dim f As Form1 = Nothing
        Dim w As fuel1 = Open(f)
        TypeInto(w, 1, 1, 2, 1, "20")
        Mark(w, 1, 1, 1, 1)
        Post(Sub() w.PercentageChangeToolStripMenuItem.PerformClick())
        ' The input 110 scales the shown 20 to 22, and 1.22 × 128 = 156.16 is stored as 156. Cell
        ' 2 was not marked, so it stays at 20.
        Answer("Input", "OK", "110")
        Assert.True(WaitFor(Function() f.Fuelmap(0) = 156))
        Post(Sub() w.PercentageChangeToolStripMenuItem.PerformClick())
        ' Both an empty input and Cancel leave the cell and its byte as they were.
        Answer("Input", "OK", "")
        Post(Sub() w.PercentageChangeToolStripMenuItem.PerformClick())
        Answer("Input", "Cancel")
        Assert.Equal({"22", "20"}, Cells(w, 1, 1, 2))
        Assert.Equal(156, Run(Function() f.Fuelmap(0)))
    End Sub

    <Fact>
    Public Sub StepsTypedIntoTheHeadersChangeTheAxes()
        Dim f As Form1 = Nothing
        Dim w As fuel1 = Open(f)
        ' Header column c holds Step_rpm(c - 1), and header row r holds Step_load(r - 1).
        TypeInto(w, 3, 0, 3, 0, "1600")
        TypeInto(w, 0, 4, 0, 4, "55")
        Assert.Equal(1600, Run(Function() f.Step_rpm(2)))
        Assert.Equal(55, Run(Function() f.Step_load(3)))
    End Sub

    <Fact>
    Public Sub RangeFromAHeaderIntoTheMapIsRefused()
        Dim f As Form1 = Nothing
        Dim w As fuel1 = Open(f)
        TypeInto(w, 2, 3, 2, 3, "40")
        ' The range runs from the rpm header down into the map. The refusal leaves the header, the
        ' cells and map index 17 as they were.
        Mark(w, 2, 0, 2, 3)
        Post(Sub() w.CalculateColToolStripMenuItem.PerformClick())
        Answer("Error", "OK")
        Assert.Equal({"1000", "0", "0", "40"}, Run(Function() Enumerable.Range(0, 4).Select(Function(r) CStr(w.DataGridView1.Rows(r).Cells(2).Value)).ToArray()))
        Assert.Equal(128, Run(Function() f.Fuelmap(17)))
        ' A header alone is no area, no column and no map cell to scale.
        Mark(w, 0, 2, 0, 5)
        Post(Sub() w.CalculateAreaToolStripMenuItem.PerformClick())
        Answer("Error", "OK")
        Mark(w, 2, 0, 5, 0)
        Post(Sub() w.CalculateColToolStripMenuItem.PerformClick())
        Answer("Error", "OK")
        Post(Sub() w.PercentageChangeToolStripMenuItem.PerformClick())
        Answer("Error", "OK")
        Assert.Equal({"30", "40", "50", "60"}, Run(Function() Enumerable.Range(2, 4).Select(Function(r) CStr(w.DataGridView1.Rows(r).Cells(0).Value)).ToArray()))
        Assert.Equal({"1000", "1500", "2000", "2500"}, Cells(w, 0, 2, 5))
        ' Only index 33, typed as 40 at the start, differs from 128. That leaves 255 bytes at
        ' their default.
        Assert.Equal(255, Run(Function() f.Fuelmap.Count(Function(b) b = 128)))
    End Sub

End Class
