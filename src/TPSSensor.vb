''' <summary>
''' Edits the throttle sensor's voltage range. The values are kept in Form1 and sent to the
''' controller on Apply.
''' </summary>
Public Class TPSSensor

    Private Sub TPSSensor_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Form1.childs = Form1.childs Xor 8
    End Sub

    Private Sub TPSSensor_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Form1.childs = Form1.childs Or 8
        MinimumSize = Size
        MaximumSize = Size

        ' Voltages are stored as bytes where 255 = 5000 mV, as in MapSensor.
        TextBox1.Text = Int(5000 / 255 * Form1.tps_min)
        TextBox2.Text = Int(5000 / 255 * Form1.tps_max)
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Form1.tps_min = Int(0.051 * CDbl(TextBox1.Text))
        Form1.tps_max = Int(0.051 * CDbl(TextBox2.Text))

        If Form1.connected = 1 Then write_block576()
    End Sub

End Class
