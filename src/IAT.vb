' Lets the user draw a 16-point voltage curve against temperature. A two-row grid lists
' temperatures from -30 to 120 degrees with a voltage under each. A picture box shows the same
' points as a red polyline. Load fills in the layout fields höhe, breite and xstep, which both
' mouse handlers need in order to map the pointer to a point. Pressing or dragging with the left
' button picks the nearest point and turns the pointer height into 0 to 5 volts, then updates the
' grid and ypos and redraws the whole line from ypos.
Imports System.Data.OleDb

Public Class IAT
    Dim höhe, breite As Integer
    Dim xpos(15), ypos(15), ypos_alt(15), xstep As Integer
    Dim spalte As Integer
    Dim value As Single

    Private Sub IAT_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim col, yy, xx, zz As Integer

        MinimumSize = Size
        MaximumSize = Size

        With DataGridView1
            DataGridView1.ColumnHeadersVisible = False
            DataGridView1.RowHeadersVisible = False
            .AllowUserToResizeColumns = False
            .AllowUserToResizeRows = False
            .AllowUserToAddRows = False
            .AllowUserToDeleteRows = False
            .AllowUserToOrderColumns = False
            For col = 0 To 16
                DataGridView1.Columns.Add("row" & Str(col), col)
                .Columns(col).Width = 30
            Next col
            .Columns(0).Width = 60
            DataGridView1.Rows.Add(2)
            DataGridView1.Rows(1).Cells(0).Style.BackColor = Color.Gray
            For xx = 1 To 17
                DataGridView1.Rows(0).Cells(xx - 1).Style.BackColor = Color.Gray
            Next xx
            DataGridView1.Columns(0).ReadOnly = True
            DataGridView1.Rows(0).ReadOnly = True
            .Rows(0).Cells(0).Value = "Temp"
            .Rows(1).Cells(0).Value = "Voltage"
            For yy = 1 To 16
                .Rows(0).Cells(yy).Value = yy * 10 - 40 & "°C"
            Next yy
            ' 17 columns give 17 * 31 + 23 = 550 px, a little more than the 540 px that the column
            ' widths (60 + 16 * 30) need.
            .Width = .Columns.Count * 31 + 23
            .Height = .Rows.Count * 24 + 3
            .DefaultCellStyle.SelectionBackColor = Color.LightGray
        End With
        Me.Show()
        höhe = PictureBox1.Height
        breite = PictureBox1.Width
        ' Assigning to an Integer rounds the result, so a 555 px box gives an xstep of 37 and
        ' point 15 lands on the right edge.
        xstep = breite / 15
        For xx = 0 To 15
            ypos(xx) = höhe
        Next xx
        For zz = 0 To 15
            ' Replaces the labels written by the first loop with the same temperatures, -30 to
            ' 120, each followed by a plain degree sign.
            DataGridView1.Rows(0).Cells(zz + 1).Value = zz * 10 - 30 & "°"
            DataGridView1.Rows(1).Cells(zz + 1).Value = 0
            ' Each cell starts at 0, so each point starts 3 px above the bottom edge.
            ypos(zz) = höhe - DataGridView1.Rows(1).Cells(zz + 1).Value - 3
            PictureBox1.Update()
        Next zz
    End Sub

    Private Sub PictureBox1_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseDown
        Dim aGraphics As Graphics
        If e.Button = Windows.Forms.MouseButtons.Left Then
            If e.X > breite Or e.X < 0 Or e.Y < 0 Or e.Y > höhe Then
                Exit Sub
            End If
            ' The nearest point, xstep apart as drawn: e.X = 100 with 37 px selects point 3 (grid
            ' cell 4).
            spalte = e.X / xstep
            ' The top of the box is 5 V and the bottom is 0 V. With höhe 200 and e.Y 50 this gives
            ' 5 - 0.025 * 50 = 3.75.
            value = Format(5 - (5 / höhe * e.Y), "0.00")
            ypos(spalte) = e.Y
            DataGridView1.Rows(1).Cells(spalte + 1).Value = value
            ' Refresh repaints the box first and erases the previous line, because that line was
            ' drawn only on a temporary Graphics and is not kept.
            PictureBox1.Refresh()
            aGraphics = Me.PictureBox1.CreateGraphics
            For zz = 0 To 14
                aGraphics.DrawLine(Pens.Red, zz * xstep, ypos(zz), (zz + 1) * xstep, ypos(zz + 1))
            Next zz
            aGraphics.Dispose()
        End If

    End Sub

    Private Sub PictureBox1_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseMove
        Dim aGraphics As Graphics
        ' Unlike MouseDown, this rejects x = breite, and spalte is clamped to 15 below.
        If e.X >= breite Or e.X < 0 Or e.Y < 0 Or e.Y > höhe Then
            Exit Sub
        End If

        If e.Button = Windows.Forms.MouseButtons.Left Then
            spalte = e.X / xstep
            If spalte > 15 Then
                spalte = 15
            End If
            value = Format(5 - (5 / höhe * e.Y), "0.00")
            DataGridView1.Rows(1).Cells(spalte + 1).Value = value
            ypos(spalte) = e.Y
            PictureBox1.Refresh()
            aGraphics = Me.PictureBox1.CreateGraphics
            For zz = 0 To 14
                aGraphics.DrawLine(Pens.Red, zz * xstep, ypos(zz), (zz + 1) * xstep, ypos(zz + 1))
            Next zz
            aGraphics.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Draws the current ypos curve without clearing the box first.
    ''' </summary>
    Private Sub init_graf()
        Dim aGraphics As Graphics
        aGraphics = Me.PictureBox1.CreateGraphics
        For zz = 0 To 14
            aGraphics.DrawLine(Pens.Red, zz * xstep, ypos(zz), (zz + 1) * xstep, ypos(zz + 1))
        Next zz
    End Sub


End Class
