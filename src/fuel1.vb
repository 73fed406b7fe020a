' Edits a 16-by-16 fuel map shown as percent offsets in a grid whose top row holds rpm steps and
' whose left column holds load steps, all kept in arrays on Form1. A left-button press picks the
' start cell and lays an overlay text box over it, and the release picks the end cell. The Enter
' key, the interpolation menu items and the percentage menu item then act on the rectangle between
' those two cells. Map edits made through Enter, interpolation or the percentage item are turned
' back into raw bytes in Form1.Fuelmap, and when Form1.connected is 1 each touched map row is
' passed as 16 bytes to sram_schreiben. Header edits go to Step_rpm or Step_load and set
' Form1.updatescale, which a timer polls to reload the headers, while the trackbar sends a manual
' adjustment value over Form1.SerialPort1.
Option Explicit On

Public Class fuel1
    ''' <summary>
    ''' Corners of the marked range: pressing the left button sets startrow and startcol, and
    ''' releasing it sets endrow and endcol. Every range loop runs from start to end, so a range
    ''' dragged up or to the left makes those loops run zero times. Row 0 and column 0 are the
    ''' header cells.
    ''' </summary>
    Dim startrow As Integer
    Dim startcol As Integer
    Dim endrow As Integer
    Dim endcol As Integer
    ''' <summary>
    ''' Send buffer for one map row. The handlers copy 16 Fuelmap bytes into elements 0 to 15 before
    ''' each sram_schreiben call, and element 16 is not written here. Handlers that declare a local
    ''' named data reach this field as Me.data.
    ''' </summary>
    Public data(16) As Byte
    ''' <summary>
    ''' Outgoing 22-byte frame (indices 0 to 21), filled by the trackbar handler.
    ''' </summary>
    Dim txdata(21) As Byte

    Private Sub fuel1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Bit 0 of Form1.childs marks this form as open. Load sets it with Or, so Xor here clears
        ' it. Stopping the timer keeps its tick from touching the grid after closing.
        Form1.childs = Form1.childs Xor 1
        Timer1.Stop()
    End Sub
    Private Sub fuel1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Leave

    End Sub
    Private Sub fuel1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim row As DataGridViewRow
        Dim rindex, cindex As Integer

        If Form1.connected = 0 Then
            GroupBox1.Enabled = False
        End If
        Me.Text = Me.Text & Form1.loadtypename(Form1.Loadtype)
        ' The trackbar holds the raw adjustment and TextBox2 shows it as Int(v / 1.28) - 100
        ' percent, so 128 shows 0 % and 192 shows 50 %.
        TrackBar1.Value = Form1.manualadjust
        TextBox2.Text = Int(Form1.manualadjust / 1.28) - 100 & " %"
        Form1.childs = Form1.childs Or 1
        With DataGridView1
            DataGridView1.ColumnHeadersVisible = False
            DataGridView1.RowHeadersVisible = False
            .AllowUserToResizeColumns = False
            .AllowUserToResizeRows = False
            .AllowUserToAddRows = False
            .AllowUserToDeleteRows = False
            .AllowUserToOrderColumns = False

            ' Seventeen 35-pixel columns and seventeen 20-pixel rows. Index 0 of each is a gray
            ' read-only header, and indices 1 to 16 hold the map. CellMouseDown relies on these
            ' fixed sizes to place the text box.
            For cindex = 0 To 16
                DataGridView1.Columns.Add("row" & Str(cindex), cindex)
                .Columns(cindex).Width = 35
            Next
            DataGridView1.Rows.Add(17)
            For rindex = 1 To 17
                DataGridView1.Rows(rindex - 1).Cells(0).Style.BackColor = Color.Gray
                DataGridView1.Rows(0).Cells(rindex - 1).Style.BackColor = Color.Gray
                row = DataGridView1.Rows(rindex - 1)
                row.Height = 20
            Next
            DataGridView1.Columns(0).ReadOnly = True
            DataGridView1.Rows(0).ReadOnly = True
            ' Header row 0 gets Step_rpm(0..15) in columns 1 to 16, and header column 0 gets
            ' Step_load(0..15) in rows 1 to 16.
            For cindex = 1 To 16
                .Rows(0).Cells(cindex).Value = Form1.Step_rpm(cindex - 1)
                .Rows(cindex).Cells(0).Value = Form1.Step_load(cindex - 1)
            Next

            ' Sizes the grid to its cells plus a 3-pixel border: 17 * 35 + 3 = 598 wide and 17 *
            ' 20 + 3 = 343 high.
            .Width = .Columns.Count * 35 + 3
            .Height = .Rows.Count * 20 + 3
            .DefaultCellStyle.SelectionBackColor = Color.LightGray
        End With
        TextBox1.Width = 40
        TextBox1.Height = DataGridView1.Rows(0).Height
        TextBox1.MinimumSize = TextBox1.Size

        Dim i As Integer
        i = 0
        ' Fuelmap is read row by row, so grid cell (r, c) shows element (r - 1) * 16 + c - 1:
        ' (1,1) is 0 and (16,16) is 255. A raw byte b shows as Int(b / 1.28 - 100) percent, so 128
        ' gives 0 and 192 gives 50, and its colour has red b and green 255 - b.
        For rindex = 1 To 16
            For cindex = 1 To 16
                DataGridView1.Rows(rindex).Cells(cindex).Value = Int(Form1.Fuelmap(i) / 1.28 - 100)
                DataGridView1.Rows(rindex).Cells(cindex).Style.Alignment = DataGridViewContentAlignment.MiddleRight
                DataGridView1.Rows(rindex).Cells(cindex).Style.BackColor = System.Drawing.Color.FromArgb(Form1.Fuelmap(i), 255 - Form1.Fuelmap(i), 0)
                i = i + 1
            Next
        Next
        Me.Width = DataGridView1.Size.Width + 20
        GroupBox1.Width = DataGridView1.Size.Width
        Me.Height = DataGridView1.Size.Height + 45 + GroupBox1.Height
        ' Equal minimum and maximum sizes fix the form to the grid plus GroupBox1.
        Me.MinimumSize = Me.Size
        Me.MaximumSize = Me.Size
        TextBox1.Height = 20
        Timer1.Start()
    End Sub
    
    Private Sub DataGridView1_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellEndEdit


    End Sub
    Private Sub DataGridView1_CellMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView1.CellMouseDown
        ' Only the left button marks a range, and the press fixes the range's start corner.
        If e.Button <> Windows.Forms.MouseButtons.Left Then Exit Sub

        Dim xpos, ypos As Integer

        startcol = e.ColumnIndex
        startrow = e.RowIndex

        ' The box is placed from the fixed 35-pixel column width and the row height, so column 3,
        ' row 2 lies 105 and 40 pixels from the grid's origin. SelectAll and Focus let the first
        ' keystroke replace the shown value.
        xpos = DataGridView1.Location.X + e.ColumnIndex * 35
        ypos = DataGridView1.Location.Y + e.RowIndex * DataGridView1.Rows(0).Height
        TextBox1.Location = New Point(xpos + 1, ypos + 1)
        TextBox1.Text = DataGridView1.Rows(startrow).Cells(startcol).Value
        TextBox1.Visible = True
        TextBox1.SelectAll()
        TextBox1.Focus()

    End Sub
    Private Sub DataGridView1_CellMouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView1.CellMouseUp
        If e.Button <> Windows.Forms.MouseButtons.Left Then Exit Sub

        ' Releasing on a different cell from the press gives a multi-cell range.
        endcol = e.ColumnIndex
        endrow = e.RowIndex

    End Sub
    Private Sub CalculateRowToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CalculateRowToolStripMenuItem.Click
        Dim fdata As Single
        Dim sdata, edata As Integer
        Dim interval As Single
        Dim data As UShort
        Dim col, row As Integer

        ' A range that starts in a header and reaches into the map is refused. With startrow 0,
        ' only the rpm header row is filled. Otherwise each marked row is filled between its start
        ' and end column.
        If (startrow = 0 And endrow > 0) Or (startcol = 0 And endcol > 0) Then
            MsgBox("Mark only Load or Data Range!", MsgBoxStyle.Information, "Error")
            TextBox1.Text = ""
            TextBox1.Visible = False
            DataGridView1.ClearSelection()
            Exit Sub
        End If
        'Rpm werte
        If startrow = 0 Then
            ' Linear fill of the cells strictly between the two ends. With 1000 in column 1 and
            ' 3000 in column 5, interval is 2000 / 4 = 500, so columns 2 to 4 get 1500, 2000 and
            ' 2500, with Int cutting off any fraction.
            sdata = DataGridView1.Rows(0).Cells(startcol).Value
            edata = DataGridView1.Rows(0).Cells(endcol).Value
            interval = (edata - sdata) / (endcol - startcol)
            fdata = sdata + interval

            For c = startcol + 1 To endcol - 1
                DataGridView1.Rows(0).Cells(c).Value = Int(fdata)
                data = Int(DataGridView1.Rows(0).Cells(c).Value + 100) * 1.28
                fdata = fdata + interval
            Next

            ' The whole header row is copied back to Form1.Step_rpm. Setting updatescale to 2 is
            ' what Timer1_Tick polls.
            For cindex = 1 To 16
                Form1.Step_rpm(cindex - 1) = DataGridView1.Rows(0).Cells(cindex).Value
            Next
            If Form1.connected = 1 Then write_rpm()
            Form1.updatescale = 2

            TextBox1.Text = ""
            TextBox1.Visible = False
            DataGridView1.ClearSelection()
            Exit Sub
        Else
            For r = startrow To endrow
                sdata = DataGridView1.Rows(r).Cells(startcol).Value
                edata = DataGridView1.Rows(r).Cells(endcol).Value
                interval = (edata - sdata) / (endcol - startcol)
                fdata = sdata + interval

                For c = startcol + 1 To endcol - 1
                    DataGridView1.Rows(r).Cells(c).Value = Int(fdata)
                    ' A percent value v becomes the raw byte Int(v + 100) * 1.28, rounded when it
                    ' is stored into the UShort. For example, 10 gives 140.8, stored as 141 and
                    ' coloured red 141, green 114. It lands in the same Fuelmap slot that Load
                    ' read the cell from.
                    data = Int(DataGridView1.Rows(r).Cells(c).Value + 100) * 1.28
                    DataGridView1.Rows(r).Cells(c).Style.BackColor = System.Drawing.Color.FromArgb(data, 255 - data, 0)
                    Form1.Fuelmap((r - 1) * 16 + c - 1) = data
                    fdata = fdata + interval
                Next
            Next
        End If
        TextBox1.Text = ""
        TextBox1.Visible = False
        DataGridView1.ClearSelection()

        If Form1.connected <> 1 Then Exit Sub
        ' Each marked row is sent whole: its 16 Fuelmap bytes are copied into Me.data and passed
        ' to sram_schreiben with 672 plus 16 per row, so row 1 uses 672 and row 3 uses 704. A
        ' sleep(50) follows every row.
        For row = startrow To endrow
            For col = 0 To 15
                Me.data(col) = Form1.Fuelmap((row - 1) * 16 + col)
            Next col
            sram_schreiben(672 + ((row - 1) * 16), Me.data)
            sleep(50)
        Next row
    End Sub
    Private Sub CalculateColToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CalculateColToolStripMenuItem.Click
        Dim fdata As Single
        Dim sdata, edata As Integer
        Dim interval As Single
        Dim data As UShort
        Dim col, row As Integer

        ' The rpm header row has no column to fill.
        If startrow = 0 Or (startcol = 0 And endcol > 0) Then
            MsgBox("Mark only Load or Data Range!", MsgBoxStyle.Information, "Error")
            TextBox1.Text = ""
            TextBox1.Visible = False
            DataGridView1.ClearSelection()
            Exit Sub
        End If
        ' With startcol 0, the load column is filled between startrow and endrow, copied to
        ' Step_load and passed to write_load when connected. Otherwise each marked column is
        ' filled between its top and bottom cells: 0 in row 2 and 30 in row 5 give 10 and 20 in
        ' rows 3 and 4.
        If startcol = 0 Then
            sdata = DataGridView1.Rows(startrow).Cells(0).Value
            edata = DataGridView1.Rows(endrow).Cells(0).Value
            interval = (edata - sdata) / (endrow - startrow)
            fdata = sdata + interval

            For r = startrow + 1 To endrow - 1
                DataGridView1.Rows(r).Cells(0).Value = Int(fdata)
                fdata = fdata + interval
            Next
            For rindex = 1 To 16
                Form1.Step_load(rindex - 1) = DataGridView1.Rows(rindex).Cells(0).Value
            Next


            TextBox1.Text = ""
            TextBox1.Visible = False
            DataGridView1.ClearSelection()
            Form1.updatescale = 2
            If Form1.connected = 1 Then write_load()
            Exit Sub
        Else
            For c = startcol To endcol
                sdata = DataGridView1.Rows(startrow).Cells(c).Value
                edata = DataGridView1.Rows(endrow).Cells(c).Value
                interval = (edata - sdata) / (endrow - startrow)
                fdata = sdata + interval
                For r = startrow + 1 To endrow - 1
                    DataGridView1.Rows(r).Cells(c).Value = Int(fdata)
                    ' Same conversion as in the row calculation. The index (r - 1) * 16 + c - 1
                    ' keeps Fuelmap in step with the grid.
                    data = Int(DataGridView1.Rows(r).Cells(c).Value + 100) * 1.28
                    Form1.Fuelmap((r - 1) * 16 + c - 1) = data
                    DataGridView1.Rows(r).Cells(c).Style.BackColor = System.Drawing.Color.FromArgb(data, 255 - data, 0)
                    fdata = fdata + interval
                Next
            Next
        End If

        TextBox1.Text = ""
        TextBox1.Visible = False
        DataGridView1.ClearSelection()

        If Form1.connected <> 1 Then Exit Sub
        For row = startrow To endrow
            For col = 0 To 15
                Me.data(col) = Form1.Fuelmap((row - 1) * 16 + col)
            Next col
            sram_schreiben(672 + ((row - 1) * 16), Me.data)
            sleep(50)
        Next row

    End Sub
    Private Sub CalculateAreaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CalculateAreaToolStripMenuItem.Click
        Dim fdata As Single
        Dim sdata, edata As Integer
        Dim interval As Single
        Dim data As UShort
        Dim row, col As Integer

        ' An area lies in the map cells only: the headers are not map cells.
        If startrow = 0 Or startcol = 0 Then
            MsgBox("Mark only Load or Data Range!", MsgBoxStyle.Information, "Error")
            TextBox1.Text = ""
            TextBox1.Visible = False
            DataGridView1.ClearSelection()
            Exit Sub
        End If

        ' The top and bottom marked rows are filled first from their corners. The column pass then
        ' fills every column between the new top and bottom values, so each inner cell comes from
        ' the four corners. Corners 0 and 20 on top and 40 and 60 below give 10 and 50 in the
        ' middle of those rows, then 20, 30 and 40 down the middle row.
        row = startrow
        sdata = DataGridView1.Rows(row).Cells(startcol).Value
        edata = DataGridView1.Rows(row).Cells(endcol).Value
        interval = (edata - sdata) / (endcol - startcol)
        fdata = sdata + interval
        For c = startcol + 1 To endcol - 1
            DataGridView1.Rows(row).Cells(c).Value = Int(fdata)
            data = Int(DataGridView1.Rows(row).Cells(c).Value + 100) * 1.28
            Form1.Fuelmap((row - 1) * 16 + c - 1) = data
            DataGridView1.Rows(row).Cells(c).Style.BackColor = System.Drawing.Color.FromArgb(data, 255 - data, 0)
            fdata = fdata + interval
        Next

        row = endrow
        sdata = DataGridView1.Rows(row).Cells(startcol).Value
        edata = DataGridView1.Rows(row).Cells(endcol).Value
        interval = (edata - sdata) / (endcol - startcol)
        fdata = sdata + interval
        For c = startcol + 1 To endcol - 1
            DataGridView1.Rows(row).Cells(c).Value = Int(fdata)
            data = Int(DataGridView1.Rows(row).Cells(c).Value + 100) * 1.28
            Form1.Fuelmap((row - 1) * 16 + c - 1) = data
            DataGridView1.Rows(row).Cells(c).Style.BackColor = System.Drawing.Color.FromArgb(data, 255 - data, 0)
            fdata = fdata + interval
        Next

        ' This pass covers startcol to endcol, so the edge columns between the corners are filled
        ' too.
        For c = startcol To endcol
            sdata = DataGridView1.Rows(startrow).Cells(c).Value
            edata = DataGridView1.Rows(endrow).Cells(c).Value
            interval = (edata - sdata) / (endrow - startrow)
            fdata = sdata + interval
            For r = startrow + 1 To endrow - 1
                DataGridView1.Rows(r).Cells(c).Value = Int(fdata)
                ' Here Int is taken after scaling, so 10 becomes Int(140.8) = 140, where the row
                ' passes store 141.
                data = Int((DataGridView1.Rows(r).Cells(c).Value + 100) * 1.28)
                Form1.Fuelmap((r - 1) * 16 + c - 1) = data
                DataGridView1.Rows(r).Cells(c).Style.BackColor = System.Drawing.Color.FromArgb(data, 255 - data, 0)
                fdata = fdata + interval
            Next
        Next

        ' Rows startrow to endrow are sent as 16-byte rows, the same way as in the row
        ' calculation.
        If Form1.connected = 1 Then
            For row = startrow To endrow
                For col = 0 To 15
                    Me.data(col) = Form1.Fuelmap((row - 1) * 16 + col)
                Next col
                sram_schreiben(672 + ((row - 1) * 16), Me.data)
                sleep(50)
            Next row
        End If
        TextBox1.Text = ""
        TextBox1.Visible = False
        DataGridView1.ClearSelection()
        Exit Sub

    End Sub
    Private Sub TextBox1_KeyPress(ByVal sender As Object, _
                               ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox1.KeyPress

        Dim data, col As Integer

        ' Text that is not a number stays in the box to be corrected.
        If Asc(e.KeyChar) = 13 And Not IsNumeric(TextBox1.Text) Then Exit Sub
        ' A range that starts in a header takes the typed text as it is, with no limits. Enter
        ' writes the text to every marked cell and copies the headers back to Step_rpm or
        ' Step_load. Other keys reach the box unchanged.
        If startrow = 0 Or startcol = 0 Then

            Select Case Asc(e.KeyChar)
                Case Asc(vbCr)
                    For r = startrow To endrow
                        For c = startcol To endcol
                            DataGridView1.Rows(r).Cells(c).Value = TextBox1.Text
                        Next
                    Next
                    TextBox1.Text = ""
                    TextBox1.Visible = False
                    DataGridView1.ClearSelection()

                    If startrow = 0 Then
                        For cindex = 1 To 16
                            Form1.Step_rpm(cindex - 1) = DataGridView1.Rows(0).Cells(cindex).Value
                            Form1.updatescale = 2
                            If Form1.connected = 1 Then write_rpm()
                        Next
                    End If
                    If startcol = 0 Then
                        For cindex = 1 To 16
                            Form1.Step_load(cindex - 1) = DataGridView1.Rows(cindex).Cells(0).Value
                            Form1.updatescale = 2
                            If Form1.connected = 1 Then write_load()
                        Next
                    End If
            End Select
            Exit Sub
        End If

        ' For map cells, Enter clamps the text, writes it to every marked cell and stores the raw
        ' byte, and each row is sent once its cells are done. Keys other than Enter, 1 and 2 go
        ' into the box as typed.
        Select Case Asc(e.KeyChar)
            Case Asc(vbCr)
                ' The limits keep raw values within 64..255.
                If TextBox1.Text < -50 Then TextBox1.Text = -50
                If TextBox1.Text > 99 Then TextBox1.Text = 99
                For r = startrow To endrow
                    For c = startcol To endcol
                        DataGridView1.Rows(r).Cells(c).Value = TextBox1.Text
                        ' Stored into an Integer, the raw value is rounded. For 99 this gives 199
                        ' * 1.28 = 254.72, stored as 255 and coloured red 254, green 1. For -50 it
                        ' gives 64, coloured red 63, green 192.
                        data = (Int(DataGridView1.Rows(r).Cells(c).Value + 100)) * 1.28
                        DataGridView1.Rows(r).Cells(c).Style.BackColor = System.Drawing.Color.FromArgb(data - 1, 256 - data, 0)
                        Form1.Fuelmap((r - 1) * 16 + c - 1) = data
                    Next
                    If Form1.connected = 1 Then
                        For col = 0 To 15
                            Me.data(col) = Form1.Fuelmap((r - 1) * 16 + col)
                        Next col
                        sram_schreiben(672 + ((r - 1) * 16), Me.data)
                        sleep(50)
                    End If
                Next
                TextBox1.Text = ""
                TextBox1.Visible = False
                DataGridView1.ClearSelection()
            ' Characters 1 and 2 (Ctrl+A and Ctrl+B) are swallowed, and they step every marked
            ' cell and the box value up or down by one, with no limits. Only the grid and the box
            ' change here, and Fuelmap is rewritten when Enter then writes the box value.
            Case 1
                e.KeyChar = vbNullChar
                For r = startrow To endrow
                    For c = startcol To endcol
                        DataGridView1.Rows(r).Cells(c).Value = DataGridView1.Rows(r).Cells(c).Value + 1
                        data = DataGridView1.Rows(r).Cells(c).Value
                    Next
                Next
                TextBox1.Text = TextBox1.Text + 1
            Case 2
                e.KeyChar = vbNullChar
                For r = startrow To endrow
                    For c = startcol To endcol
                        DataGridView1.Rows(r).Cells(c).Value = DataGridView1.Rows(r).Cells(c).Value - 1
                        data = DataGridView1.Rows(r).Cells(c).Value
                    Next
                Next
                TextBox1.Text = TextBox1.Text - 1
        End Select

    End Sub
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Dim rindex As Integer

        ' A nonzero updatescale reloads both headers from Form1 and then flips bit 0. A value of 2
        ' alternates with 3, so after a header edit the reload repeats on every tick, while 1
        ' turns into 0 after a single reload.
        If Form1.updatescale <> 0 Then
            For rindex = 1 To 16
                DataGridView1.Rows(rindex).Cells(0).Value = Form1.Step_load(rindex - 1)
                DataGridView1.Rows(0).Cells(rindex).Value = Form1.Step_rpm(rindex - 1)
            Next
            Form1.updatescale = Form1.updatescale Xor 1
        End If
    End Sub

    Private Sub TrackBar1_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrackBar1.Scroll
        ' manualadjust holds the raw trackbar value, and TextBox2 shows it as percent: 160 gives
        ' 125 - 100 = 25 %.
        Form1.manualadjust = TrackBar1.Value
        TextBox2.Text = Int(TrackBar1.Value / 1.28) - 100 & " %"
        If Form1.connected = 1 Then
            ' Frame layout: "U", then 3, two zeros, the adjustment in byte 4, zeros up to byte 20
            ' and a carriage return in byte 21.
            txdata(0) = Asc("U")
            txdata(1) = 3            'CMT
            txdata(2) = 0
            txdata(3) = 0
            txdata(4) = Form1.manualadjust            'Value
            txdata(5) = 0
            txdata(6) = 0
            txdata(7) = 0
            txdata(8) = 0
            txdata(9) = 0
            txdata(10) = 0
            txdata(11) = 0
            txdata(12) = 0
            txdata(13) = 0
            txdata(14) = 0
            txdata(15) = 0
            txdata(16) = 0
            txdata(17) = 0
            txdata(18) = 0
            txdata(19) = 0
            txdata(20) = 0
            txdata(21) = Asc(vbCr)

            Form1.SerialPort1.Write(txdata, 0, 22)
        End If
    End Sub

    Private Sub PercentageChangeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PercentageChangeToolStripMenuItem.Click
        Dim factor As Single
        Dim data As Integer
        Dim kdata As UShort
        Dim col, row As Integer

        ' Only map cells are scaled: the headers are not map cells.
        If startrow = 0 Or startcol = 0 Then
            MsgBox("Mark only Load or Data Range!", MsgBoxStyle.Information, "Error")
            TextBox1.Text = ""
            TextBox1.Visible = False
            DataGridView1.ClearSelection()
            Exit Sub
        End If

        ' Val of the input divided by 100 gives the factor, so 150 gives 1.5. An empty, cancelled
        ' or non-numeric answer gives 0, and the handler stops without any change.
        factor = Val(InputBox("Perentage Change (50 - 150%)", "Input", "100")) / 100

        If factor = 0 Then Exit Sub

        ' The factor scales the shown percent offset, not the raw byte, so 0 % stays 0 and 20 % at
        ' 150 becomes 30, while -40 becomes -60 and is clamped to -50. The result is stored as
        ' Int((v + 100) * 1.28), so 30 gives 166.
        For c = startcol To endcol
            For r = startrow To endrow
                data = DataGridView1.Rows(r).Cells(c).Value
                data = Int(data * factor)
                If data > 99 Then data = 99
                If data < -50 Then data = -50
                DataGridView1.Rows(r).Cells(c).Value = data
                kdata = Int((DataGridView1.Rows(r).Cells(c).Value + 100) * 1.28)
                Form1.Fuelmap((r - 1) * 16 + c - 1) = kdata
                DataGridView1.Rows(r).Cells(c).Style.BackColor = System.Drawing.Color.FromArgb(kdata, 255 - kdata, 0)
            Next
        Next
        If Form1.connected = 1 Then
            For row = startrow To endrow
                For col = 0 To 15
                    Me.data(col) = Form1.Fuelmap((row - 1) * 16 + col)
                Next col
                sram_schreiben(672 + ((row - 1) * 16), Me.data)
                sleep(50)
            Next row
        End If
        TextBox1.Text = ""
        TextBox1.Visible = False
        DataGridView1.ClearSelection()
    End Sub

    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged

    End Sub
End Class
