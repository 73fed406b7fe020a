Imports System.Windows.Forms.DataVisualization.Charting

''' <summary>The Coolant window: the voltage row of Form1.Water_cal and its curve.</summary>
Public Class CoolantTests

    ''' <summary>
    ''' Fills Water_cal with 0, 10, … 150 on the UI thread before the window opens, so every text
    ''' the tests read comes from a known byte.
    ''' </summary>
    Private Shared Function Open() As Coolant
        Dim f As Form1 = NewForm1()
        Run(Sub()
                For i = 0 To 15
                    f.Water_cal(i) = i * 10
                Next
            End Sub)
        Return OpenNode(Of Coolant)(f, "Coolant")
    End Function

    ''' <summary>
    ''' Reads the voltage row, grid row 1. Column col shows Water_cal(col - 1), so Cell(w, 1) is
    ''' index 0 and Cell(w, 16) is index 15.
    ''' </summary>
    Private Shared Function Cell(w As Coolant, col As Integer) As String
        Return Run(Function() CStr(w.DataGridView1.Rows(1).Cells(col).Value))
    End Function

    Private Shared Function Curve(w As Coolant) As Double()
        ' Rounds each Y value to two places so it can be compared with the cell texts. Point i
        ' belongs to Water_cal(i).
        Return Run(Function() w.Chart1.Series("Series1").Points.Select(Function(p) Math.Round(p.YValues(0), 2)).ToArray())
    End Function

    <Fact>
    Public Sub ShowsTheVoltageRowAndItsCurve()
        Dim w As Coolant = Open()
        ' The expected texts fit raw × 5 / 255 to two places: 10 gives 0.196, shown as 0.20, and
        ' 150 gives 2.941, shown as 2.94.
        Assert.Equal("0.00", Cell(w, 1))
        Assert.Equal("0.20", Cell(w, 2))
        Assert.Equal("2.94", Cell(w, 16))
        Assert.Equal(16, Curve(w).Length)
        Assert.Equal(2.94, Curve(w)(15))
        Assert.Equal(Drawing.Color.Red, Run(Function() w.Chart1.Series("Series1").Points(3).Color))
    End Sub

    <Fact>
    Public Sub VoltageTypedWithEnterChangesTheRangeAndTheCurve()
        Dim w As Coolant = Open()
        ' Columns 3 to 5 of row 1 hold Water_cal(2) to Water_cal(4). Column 6 (byte 50, 0.98) lies
        ' outside the marked range and must not change.
        Mark(w, 3, 1, 5, 1)
        Run(Sub() w.TextBox1.Text = "2.5")
        Key(w, ChrW(13))
        Assert.Equal({"2.50", "2.50", "2.50", "0.98"}, {Cell(w, 3), Cell(w, 4), Cell(w, 5), Cell(w, 6)})
        ' 2.5 V lands as byte 128; 2.5 × 255 / 5 is 127.5.
        Assert.Equal(128, Run(Function() Form1Of(w).Water_cal(3)))
        ' A step outside the range keeps its byte, though its text has two decimals.
        Assert.Equal(50, Run(Function() Form1Of(w).Water_cal(5)))
        Assert.Equal(2.5, Curve(w)(4))
        ' An empty box changes nothing.
        Mark(w, 3, 1, 3, 1)
        Run(Sub() w.TextBox1.Text = "")
        Key(w, ChrW(13))
        Assert.Equal("2.50", Cell(w, 3))
    End Sub

    <Fact>
    Public Sub PlusAndMinusStepTheRangeByATenthOfAVolt()
        Dim w As Coolant = Open()
        ' Two presses of + add 0.2 V to each marked cell: 0.20 becomes 0.40 and 0.39 becomes 0.59.
        ' The byte under cell 2 becomes 20.
        Mark(w, 2, 1, 3, 1)
        Key(w, "+"c)
        Key(w, "+"c)
        Assert.Equal({"0.40", "0.59"}, {Cell(w, 2), Cell(w, 3)})
        Assert.Equal(20, Run(Function() Form1Of(w).Water_cal(1)))
        ' At 0.00, - leaves the cell at 0.00. Curve point 2 still shows the 0.59 from the earlier
        ' steps, because marking a new range does not undo them.
        Mark(w, 1, 1, 1, 1)
        Key(w, "-"c)
        Assert.Equal("0.00", Cell(w, 1))
        Assert.Equal(0.59, Curve(w)(2))
    End Sub

    <Fact>
    Public Sub CalcRowFillsBetweenTheEnds()
        Dim w As Coolant = Open()
        Mark(w, 2, 1, 2, 1)
        Run(Sub() w.TextBox1.Text = "1")
        Key(w, ChrW(13))
        Mark(w, 6, 1, 6, 1)
        Run(Sub() w.TextBox1.Text = "2")
        Key(w, ChrW(13))
        ' The ends are 1 V and 2 V, four columns apart, so each step adds 0.25 V. Cell 4, at 1.50
        ' V, lands as byte 76.
        Mark(w, 2, 1, 6, 1)
        Run(Sub() w.CalcRowToolStripMenuItem.PerformClick())
        Assert.Equal({"1.25", "1.50", "1.75"}, {Cell(w, 3), Cell(w, 4), Cell(w, 5)})
        Assert.Equal(76, Run(Function() Form1Of(w).Water_cal(3)))
        Assert.Equal(1.75, Curve(w)(4))
        ' The label column has no values to fill.
        Mark(w, 0, 1, 0, 1)
        ' Posted rather than run, because the error box is modal and would block Run. Answer then
        ' closes it.
        Post(Sub() w.CalcRowToolStripMenuItem.PerformClick())
        Answer("Error", "OK")
    End Sub

    ''' <summary>
    ''' Coolant is opened as an MDI child, so its parent is the main window whose bytes it edits.
    ''' </summary>
    Private Shared Function Form1Of(w As Coolant) As Form1
        Return CType(w.MdiParent, Form1)
    End Function

End Class
