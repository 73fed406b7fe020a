''' <summary>
''' Edits the MAP sensor range held in Form1: pressure limits in kPa, and voltage limits shown in
''' millivolts but stored as 0-255 bytes. Load and FormClosing set and clear bit 4 of Form1.childs
''' while the form is open. The combo box fills in preset ranges. Button1 copies the boxes into
''' Form1 and, when connected, writes two 16-byte settings blocks to the device.
''' </summary>
Public Class MapSensor

    Private Sub MapSensor_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Xor clears bit 4 (value 16), which Load set.
        Form1.childs = Form1.childs Xor 2 ^ 4
    End Sub

    Private Sub MapSensor_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Form1.childs = Form1.childs Or 2 ^ 4
        MinimumSize = Size
        MaximumSize = Size

        TextBox1.Text = Form1.MAP_min_kpa
        TextBox2.Text = Form1.MAP_max_kpa
        ' A byte maps 0-255 onto 0-5000 mV, so a stored 10 shows as Int(196.08) = 196.
        TextBox3.Text = Int(5000 / 255 * Form1.MAP_min_volt)
        TextBox4.Text = Int(5000 / 255 * Form1.MAP_max_volt)
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim Data(15) As Byte
        Form1.MAP_min_kpa = CUShort(TextBox1.Text)
        Form1.MAP_max_kpa = CUShort(TextBox2.Text)
        ' 0.051 is about 255 / 5000, the inverse of Load. 4900 mV becomes Int(249.9) = 249, which
        ' reads back as 4882, so a value can drop slightly on each save.
        Form1.MAP_min_volt = Int(0.051 * CDbl(TextBox3.Text))
        Form1.MAP_max_volt = Int(0.051 * CDbl(TextBox4.Text))

        If Form1.connected = 1 Then
            Data(0) = Form1.afr_min
            Data(1) = Form1.afr_max
            ' 16-bit kPa values are stored low byte first: 400 kPa gives byte 2 = 144 and byte 3 =
            ' 1.
            Data(3) = Form1.MAP_min_kpa \ 256
            Data(2) = Form1.MAP_min_kpa And &HFF
            Data(5) = Form1.MAP_max_kpa \ 256
            Data(4) = Form1.MAP_max_kpa And &HFF
            Data(6) = Form1.MAP_min_volt
            Data(7) = Form1.MAP_max_volt
            For zz = 8 To 15
                Data(zz) = 0
            Next zz
            sleep(100)
            sram_schreiben(&H650, Data)

            ' ReDim starts a fresh zeroed array for the block at &H240. That block repeats the
            ' other settings held in Form1, so MAPSensorList reaches the device as well.
            ReDim Data(15)
            Data(0) = Form1.Loadtype
            Data(1) = Form1.MAPSensorList
            Data(2) = Form1.tps_min
            Data(3) = Form1.tps_max
            Data(4) = Form1.injektor_offset1 And &HFF
            Data(5) = Form1.injektor_offset1 \ 256
            Data(6) = Form1.injektor_offset2 And &HFF
            Data(7) = Form1.injektor_offset2 \ 256
            Data(8) = Form1.injektor_size_alt And &HFF
            Data(9) = Form1.injektor_size_alt \ 256
            Data(10) = Form1.injektor_size_neu And &HFF
            Data(11) = Form1.injektor_size_neu \ 256
            Data(12) = Form1.injektor_size_corr
            Data(13) = Form1.Airflowtype
            Data(14) = Form1.Analog_out_max
            Data(15) = 0
            sram_schreiben(&H240, Data)
        End If
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        ' The presets only fill the text boxes, and Form1 takes them on the next Button1 click.
        ' MAPSensorList is the exception and is stored at once.
        Form1.MAPSensorList = ComboBox1.SelectedIndex
        Select Case ComboBox1.SelectedIndex
            Case 0
                TextBox1.Text = 20
                TextBox2.Text = 250
                TextBox3.Text = 200
                TextBox4.Text = 4900
            Case 1
                TextBox1.Text = 0
                TextBox2.Text = 400
                TextBox3.Text = 500
                TextBox4.Text = 4500
        End Select

    End Sub

End Class
