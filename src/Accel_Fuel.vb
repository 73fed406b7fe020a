''' <summary>
''' Edits the acceleration fuel settings of block 592. The values are kept in Form1 and sent to
''' the controller on Apply.
''' </summary>
Public Class Accel_Fuel

    ''' <summary>
    ''' Xor clears bit 64 only if Load set it, so each close must follow a Load of the same window.
    ''' </summary>
    Private Sub Accel_Fuel_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Form1.childs = Form1.childs Xor 64
    End Sub

    Private Sub Accel_Fuel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Form1.childs = Form1.childs Or 64
        ' Equal minimum and maximum sizes fix the window at its designer size.
        MinimumSize = Size
        MaximumSize = Size

        TextBox1.Text = Form1.tps_filter
        TextBox2.Text = Form1.tps_faktor
        TextBox3.Text = Form1.map_filter
        TextBox4.Text = Form1.map_faktor
        TextBox5.Text = Form1.leanout
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' CByte throws on text that is not a number or lies outside 0 to 255, and the fields
        ' assigned before that line keep their new values.
        Form1.tps_filter = CByte(TextBox1.Text)
        Form1.tps_faktor = CByte(TextBox2.Text)
        Form1.map_filter = CByte(TextBox3.Text)
        Form1.map_faktor = CByte(TextBox4.Text)
        Form1.leanout = CByte(TextBox5.Text)

        If Form1.connected = 1 Then write_block592()
    End Sub

End Class
