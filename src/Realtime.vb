''' <summary>
''' Shows the live values that the receive handler decodes from command 255 frames, refreshed by
''' Timer1 while the window is open.
''' </summary>
Public Class Realtime

    Private Sub Realtime_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Form1.childs = Form1.childs Xor 32
        Timer1.Stop()
    End Sub

    Private Sub Realtime_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Form1.childs = Form1.childs Or 32
        MinimumSize = Size
        MaximumSize = Size
        Timer1.Start()
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        TextBox1.Text = Form1.log_rpm
        TextBox2.Text = Form1.log_map
        TextBox3.Text = Form1.log_tps
        TextBox4.Text = Form1.log_inj_in
        TextBox5.Text = Form1.log_inj_out
        TextBox6.Text = Form1.log_inj_adj
        TextBox7.Text = Form1.log_airflow_in
        TextBox8.Text = Form1.log_airflow_out
        TextBox9.Text = Form1.log_analog3
        TextBox10.Text = Form1.log_analog4
    End Sub

End Class
