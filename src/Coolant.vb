' Edits a 16-point curve of voltage against coolant temperature that is stored as integer steps in
' Form1.Water_cal. On load, the table is scaled to volts and shown both in the second grid row and
' as an area chart. A left mouse press on a cell records the start of a range and opens a floating
' text box over that cell, and the release records the end of the range. Keys typed in the box
' set, raise or lower the voltages in the range, and a menu command fills the range by linear
' interpolation. After each change, the whole voltage row is written back to Water_cal and the
' chart is rebuilt from the grid.
Imports System
Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Windows.Forms.DataVisualization.Charting
Public Class Coolant

    Dim höhe As Integer
    Dim breite As Integer

    ''' <summary>
    ''' Holds the temperature of each of the 16 points, from -30 to 120 °C in 10-degree steps. It is
    ''' filled on load and reused as the chart X values each time the series is rebuilt.
    ''' </summary>
    Dim xpos(15) As Integer
    Dim ypos(15) As Integer
    Dim ypos_alt(15) As Integer
    Dim xstep As Integer
    Dim spalte As Integer
    Dim value As Single
    ''' <summary>
    ''' Holds the cell range from the last left press (start) and release (end). Data columns start
    ''' at 1 because column 0 holds the labels. If the mouse is released left of where it was
    ''' pressed, endcol is below startcol and the range loops below run zero times.
    ''' </summary>
    Private startrow As Integer
    Private startcol As Integer
    Private endrow As Integer
    Private endcol As Integer
    ''' <summary>
    ''' Is set once '+' or '-' has changed the range, so a following Enter only closes the box
    ''' instead of overwriting the cells with the box's value. It is cleared on each new press and
    ''' on focus loss.
    ''' </summary>
    Private inc_dec As Boolean = False


    Private Sub Coolant_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.MinimumSize = Me.Size
        Me.MaximumSize = Me.Size

        With DataGridView1
            DataGridView1.ColumnHeadersVisible = False
            DataGridView1.RowHeadersVisible = False
            .AllowUserToResizeColumns = False
            .AllowUserToResizeRows = False
            .AllowUserToAddRows = False
            .AllowUserToDeleteRows = False
            .AllowUserToOrderColumns = False
            ' Adds 17 columns: column 0 holds labels and is widened to 60 px, and the 16 point
            ' columns are 30 px each.
            For i = 0 To 16
                DataGridView1.Columns.Add("row" & Str(i), CStr(i))
                .Columns(i).Width = 30
            Next
            .Columns(0).Width = 60
            ' Adds two rows: row 0 holds temperatures and row 1 holds voltages.
            DataGridView1.Rows.Add(2)

            DataGridView1.Rows(1).Cells(0).Style.BackColor = Color.Gray


            For i = 1 To 17
                DataGridView1.Rows(0).Cells(i - 1).Style.BackColor = Color.Gray
            Next

            ' Makes the label column and temperature row read-only to the user, so only voltages
            ' are typed directly.
            DataGridView1.Columns(0).ReadOnly = True

            DataGridView1.Rows(0).ReadOnly = True


            .Rows(0).Cells(0).Value = "Temp / °C"
            .Rows(1).Cells(0).Value = "Voltage"
            For i = 1 To 16
                .Rows(0).Cells(i).Value = i * 10 - 40
            Next
            ' Sizes the grid from its counts, for example 17 columns give 17 * 31 + 23 = 550 px.
            .Width = .Columns.Count * 31 + 23
            .Height = .Rows.Count * 24 + 3
            .DefaultCellStyle.SelectionBackColor = Color.LightGray
        End With
        ' --------------------- Textbox ----------------------

        TextBox1.Width = 40
        ' Matches the box height to a row, so the box covers exactly one cell.
        TextBox1.Height = DataGridView1.Rows(0).Height
        TextBox1.MinimumSize = TextBox1.Size

        '--------------------------- Grafik --------------------------
        With Chart1
            .ChartAreas.Clear()
            .Series.Clear()
            ' The lookups below by "ChartArea1" and "Series1" rely on the names the chart gives
            ' these unnamed objects when they are added.
            Dim carea As New ChartArea
            .ChartAreas.Add(carea)
            Dim CS As New Series
            .Series.Add(CS)
            .AntiAliasing = AntiAliasingStyles.All
            .TextAntiAliasingQuality = TextAntiAliasingQuality.High
            .BackColor = System.Drawing.Color.Transparent
            .BackSecondaryColor = System.Drawing.Color.Transparent
            .BackHatchStyle = ChartHatchStyle.DashedHorizontal
            .BackGradientStyle = GradientStyle.DiagonalRight
            .BorderColor = Color.Black
            .BorderDashStyle = ChartDashStyle.Solid
            .BorderWidth = 1

            .ChartAreas("ChartArea1").AxisX.Maximum = 120 ' Maximaler X - Wert
            .ChartAreas("ChartArea1").AxisX.Minimum = -30
            .ChartAreas("ChartArea1").AxisY.Minimum = 0
            .ChartAreas("ChartArea1").AxisY.Maximum = 5
            .Series("Series1").ChartType = SeriesChartType.Area
            .Series("Series1").BorderColor = Color.Blue
            Dim y As Single
            Dim i As Integer
            For i = 0 To 15
                xpos(i) = i * 10 - 30
                ' Scales each stored step to volts by 1/51, so 255 shows as 5.00 and 102 as 2.00.
                y = 0.0196078431372549 * Form1.Water_cal(i)
                DataGridView1.Rows(1).Cells(i + 1).Value = Format(y, "0.00")
                .Series("Series1").Points.AddXY(CType(xpos(i), Double), CType(y, Double))
                .Series("Series1").Points(i).Color = Color.Red
            Next
        End With

    End Sub

    Private Sub DataGridView1_CellMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView1.CellMouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then
            startcol = e.ColumnIndex
            startrow = e.RowIndex
            ' Places the box over the pressed cell: the label-column width plus 30 px for each
            ' data column before it. For column 3, that is the grid's left edge + 60 + 60.
            Dim x As Integer = (DataGridView1.Location.X + (e.ColumnIndex - 1) * 30 + DataGridView1.Rows(0).Cells(0).Size.Width)
            Dim y As Integer = (DataGridView1.Location.Y + e.RowIndex * (DataGridView1.Rows(0).Height))
            TextBox1.Location = New Point(x + 1, y + 1)
            ' The box starts with the cell's text selected, so typing replaces it.
            TextBox1.Text = DataGridView1.Rows(startrow).Cells(startcol).Value
            TextBox1.Visible = True
            TextBox1.SelectAll()
            TextBox1.Focus()
            inc_dec = False
        End If
    End Sub

    Private Sub DataGridView1_CellMouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView1.CellMouseUp
        If e.Button = Windows.Forms.MouseButtons.Left Then
            endcol = e.ColumnIndex
            endrow = e.RowIndex
        End If
    End Sub

    Private Sub TextBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox1.KeyPress
        ' A press in the label column or temperature row leaves every key as ordinary typing.
        If startrow = 0 Or startcol = 0 Then Exit Sub
        Dim t As Single
        ' Enter (13), '+' (43) and '-' (45) drive the edit, and other keys go into the box
        ' unchanged.
        Dim k As Integer = Asc(e.KeyChar)
        ' Text that is not a number stays in the box to be corrected.
        If (k = 13 Or k = 43 Or k = 45) And Not IsNumeric(TextBox1.Text) Then Exit Sub
        If k = 13 Then
            If inc_dec = False Then
                ' Enter clamps the typed value to 0..5 and writes it to every cell from startcol
                ' to endcol. For example, typing 7 over columns 2 to 4 sets three cells to 5.00.
                If CDbl(TextBox1.Text) < 0 Then TextBox1.Text = CStr(0)
                If CDbl(TextBox1.Text) > 5 Then TextBox1.Text = CStr(5)
                t = CSng(TextBox1.Text)
                For i = startcol To endcol
                    DataGridView1.Rows(1).Cells(i).Value = Format(t, "0.00")
                Next
                ' Rebuilds the series from the grid rather than patching it, so the chart, the
                ' grid and Water_cal stay in step.
                Chart1.Series("Series1").Points.Clear()
                For i = 0 To 15
                    ' This is the inverse of the load scaling, rounded. For example, 2.50 V gives
                    ' 128. The whole row is re-read from its two-decimal text, and rounding gives
                    ' each unedited step back its own byte.
                    Form1.Water_cal(i) = CInt(51.0 * DataGridView1.Rows(1).Cells(i + 1).Value)
                    t = DataGridView1.Rows(1).Cells(i + 1).Value
                    Chart1.Series("Series1").Points.AddXY(CType(xpos(i), Double), CType(t, Double))
                    Chart1.Series("Series1").Points(i).Color = Color.Red
                Next
                Call sleep(50)
            End If
            ' The box is hidden after Enter in both cases. After '+' or '-', Enter only closes it.
            TextBox1.Text = ""
            TextBox1.Visible = False
            DataGridView1.ClearSelection()
            '------------------------------------------
        ElseIf (k = 43) Then
            inc_dec = True
            ' Steps the box by 0.1 V, capped at 5.00. Each selected cell is stepped from its own
            ' value, so a range of differing voltages keeps its shape until a cell reaches the
            ' cap. Setting KeyChar to Chr(0) keeps the '+' out of the box.
            TextBox1.Text = Format(CDbl(TextBox1.Text) + 0.1, "0.00")
            If CDbl(TextBox1.Text) > 5 Then TextBox1.Text = "5.00"
            e.KeyChar = Chr(0)
            For i = startcol To endcol
                DataGridView1.Rows(1).Cells(i).Value = Format((DataGridView1.Rows(1).Cells(i).Value + 0.1), "0.00")
                If DataGridView1.Rows(1).Cells(i).Value > 5.0 Then DataGridView1.Rows(1).Cells(i).Value = Format(5, "0.00")
                t = DataGridView1.Rows(1).Cells(i).Value
            Next
            Chart1.Series("Series1").Points.Clear()
            For i = 0 To 15
                Form1.Water_cal(i) = CInt(51.0 * DataGridView1.Rows(1).Cells(i + 1).Value)
                t = DataGridView1.Rows(1).Cells(i + 1).Value
                Chart1.Series("Series1").Points.AddXY(CType(xpos(i), Double), CType(t, Double))
                Chart1.Series("Series1").Points(i).Color = Color.Red
            Next
            '------------------------------------------
        ElseIf (k = 45) Then
            ' Works like '+' in reverse, with a floor of 0.00.
            TextBox1.Text = Format(CDbl(TextBox1.Text) - 0.1, "0.00")
            If CDbl(TextBox1.Text) < 0 Then TextBox1.Text = "0.00"
            inc_dec = True
            e.KeyChar = Chr(0)
            For i = startcol To endcol
                DataGridView1.Rows(1).Cells(i).Value = Format((DataGridView1.Rows(1).Cells(i).Value - 0.1), "0.00")
                If DataGridView1.Rows(1).Cells(i).Value < 0 Then DataGridView1.Rows(1).Cells(i).Value = Format(0, "0.00")
                t = DataGridView1.Rows(1).Cells(i).Value
            Next
            Chart1.Series("Series1").Points.Clear()
            For i = 0 To 15
                Form1.Water_cal(i) = CInt(51.0 * DataGridView1.Rows(1).Cells(i + 1).Value)
                t = DataGridView1.Rows(1).Cells(i + 1).Value
                Chart1.Series("Series1").Points.AddXY(CType(xpos(i), Double), CType(t, Double))
                Chart1.Series("Series1").Points(i).Color = Color.Red
            Next
        End If
    End Sub

    ''' <summary>
    ''' Leaving the box discards any text not committed with Enter and resets the +/- mode.
    ''' </summary>
    Private Sub TextBox1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.LostFocus
        inc_dec = False
        TextBox1.Text = ""
        TextBox1.Visible = False
        DataGridView1.ClearSelection()
    End Sub

    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged
    End Sub

    Private Sub CalcRowToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CalcRowToolStripMenuItem.Click
        ' This refuses a range that starts in the label column, or in the temperature row and
        ' reaches past it.
        If startrow = 0 And endrow > 0 Or startcol = 0 Then
            MsgBox("Mark only Load or Data Range!", MsgBoxStyle.Information, "Error")
            TextBox1.Text = ""
            TextBox1.Visible = False
            DataGridView1.ClearSelection()
            Exit Sub
        End If
        ' Fills each marked row linearly between its two end cells, which keep their own values.
        ' From 1.00 in column 2 to 2.00 in column 6, the interval is 0.25 and columns 3 to 5 get
        ' 1.25, 1.50 and 1.75. A range in the temperature row alone passes the check above and is
        ' filled the same way.
        Dim t As Single
        Dim endval As Single
        Dim startval As Single
        Dim interval As Single
        For j = startrow To endrow
            startval = DataGridView1.Rows(j).Cells(startcol).Value
            endval = DataGridView1.Rows(j).Cells(endcol).Value
            ' When start and end columns match, this Single division gives a non-finite value, but
            ' the inner loop then runs zero times, so no cell changes.
            interval = (endval - startval) / (endcol - startcol)
            t = startval + interval
            For i = startcol + 1 To endcol - 1
                DataGridView1.Rows(j).Cells(i).Value = Format(t, "0.00")
                t += interval
            Next
        Next
        Chart1.Series("Series1").Points.Clear()
        For i = 0 To 15
            ' Writes the interpolated voltages back as steps, using the same rounding as the key
            ' edits.
            Form1.Water_cal(i) = CInt(51.0 * DataGridView1.Rows(1).Cells(i + 1).Value)
            t = DataGridView1.Rows(1).Cells(i + 1).Value
            Chart1.Series("Series1").Points.AddXY(CType(xpos(i), Double), CType(t, Double))
            Chart1.Series("Series1").Points(i).Color = Color.Red
        Next
        TextBox1.Text = ""
        TextBox1.Visible = False
        DataGridView1.ClearSelection()
        If Form1.connected = 1 Then
            For j = startrow To endrow
                For i = 0 To 15
                Next
                sleep(50)
            Next
        End If

    End Sub

End Class
