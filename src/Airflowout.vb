''' <summary>
''' Editor for the 16×16 airflow map, laid out like fuel1. Row 0 shows the RPM steps, column 0 the
''' load steps, and cells 1..16 show each map value as Faktor_airflow / raw.
''' </summary>
Public Class Airflowout
    Dim startrow As Integer
    Dim startcol As Integer
    Dim endrow As Integer
    Dim endcol As Integer
    Dim data(15) As Byte

    Private Sub Airflowout_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Form1.childs = Form1.childs Xor 4
    End Sub

    Private Sub Airflowout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim rindex, cindex As Integer

        Me.Text = Me.Text & Form1.loadtypename(Form1.Loadtype)
        Form1.childs = Form1.childs Or 4
        With DataGridView1
            .ColumnHeadersVisible = False
            .RowHeadersVisible = False
            .AllowUserToResizeColumns = False
            .AllowUserToResizeRows = False
            .AllowUserToOrderColumns = False

            ' 17 columns and 17 rows: index 0 of each holds the step headers, 1..16 the map.
            For cindex = 0 To 16
                .Columns.Add("row" & Str(cindex), cindex)
                .Columns(cindex).Width = 40
            Next
            .Rows.Add(17)
            For rindex = 0 To 16
                .Rows(rindex).Cells(0).Style.BackColor = Color.Gray
                .Rows(0).Cells(rindex).Style.BackColor = Color.Gray
                .Rows(rindex).Height = 20
            Next
            .Columns(0).ReadOnly = True
            .Rows(0).ReadOnly = True
            For cindex = 1 To 16
                .Rows(0).Cells(cindex).Value = Form1.Step_rpm(cindex - 1)
                .Rows(cindex).Cells(0).Value = Form1.Step_load(cindex - 1)
            Next
            ' Airflow is row-major by load, as Fuelmap: index = (row - 1) × 16 + (col - 1).
            For rindex = 1 To 16
                For cindex = 1 To 16
                    .Rows(rindex).Cells(cindex).Value = Int(Form1.Faktor_airflow / Form1.Airflow((rindex - 1) * 16 + cindex - 1))
                    .Rows(rindex).Cells(cindex).Style.Alignment = DataGridViewContentAlignment.MiddleRight
                Next
            Next

            .Width = .Columns.Count * 40 + 3
            .Height = .Rows.Count * 20 + 3
            .DefaultCellStyle.SelectionBackColor = Color.LightGray
        End With
        Me.ClientSize = DataGridView1.Size
        Me.MinimumSize = Me.Size
        Me.MaximumSize = Me.Size
    End Sub

    Private Sub DataGridView1_CellMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView1.CellMouseDown
        If e.Button <> Windows.Forms.MouseButtons.Left Then Exit Sub

        startcol = e.ColumnIndex
        startrow = e.RowIndex
        endcol = startcol
        endrow = startrow

        TextBox1.Location = New Point(DataGridView1.Location.X + e.ColumnIndex * 40 + 1, DataGridView1.Location.Y + e.RowIndex * 20 + 1)
        TextBox1.Text = DataGridView1.Rows(startrow).Cells(startcol).Value
        TextBox1.Visible = True
        TextBox1.SelectAll()
        TextBox1.Focus()
    End Sub

    Private Sub DataGridView1_CellMouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView1.CellMouseUp
        If e.Button <> Windows.Forms.MouseButtons.Left Then Exit Sub

        endcol = e.ColumnIndex
        endrow = e.RowIndex
    End Sub

    ''' <summary>
    ''' Enter stores the typed value into every selected map cell as Airflow = Int(Faktor_airflow /
    ''' value) and, while connected, sends each changed map row.
    ''' </summary>
    Private Sub TextBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox1.KeyPress
        If Asc(e.KeyChar) <> 13 Then Exit Sub
        ' The step headers are not edited here.
        If startrow = 0 Or startcol = 0 Then Exit Sub
        ' Text that is not a number stays in the box to be corrected.
        If Not IsNumeric(TextBox1.Text) Then Exit Sub

        For r = startrow To endrow
            For c = startcol To endcol
                Form1.Airflow((r - 1) * 16 + c - 1) = Int(Form1.Faktor_airflow / CDbl(TextBox1.Text))
                DataGridView1.Rows(r).Cells(c).Value = Int(Form1.Faktor_airflow / Form1.Airflow((r - 1) * 16 + c - 1))
            Next
            If Form1.connected = 1 Then write_row(r - 1)
        Next
        TextBox1.Text = ""
        TextBox1.Visible = False
        DataGridView1.ClearSelection()
    End Sub

    ''' <summary>
    ''' A map row spans two blocks: 928 + row × 32 holds its entries 0-7 and 944 + row × 32 its
    ''' entries 8-15, low byte first, as CommTimer2_Tick sends them.
    ''' </summary>
    Private Sub write_row(ByVal row As Integer)
        Dim half, k As Integer
        For half = 0 To 1
            For k = 0 To 7
                data(k * 2) = Form1.Airflow(row * 16 + half * 8 + k) And 255
                data(k * 2 + 1) = Form1.Airflow(row * 16 + half * 8 + k) \ 256
            Next
            sram_schreiben(928 + row * 32 + half * 16, data)
            sleep(50)
        Next
    End Sub

End Class
