''' <summary>
''' Edits the base settings of blocks 576 and 592 that no other editor covers. The values are kept
''' in Form1 and sent to the controller on Apply.
''' </summary>
Public Class Settings

    ''' <summary>
    ''' Xor clears bit 2 only if Load set it, so each close must follow a Load of this window.
    ''' </summary>
    Private Sub Settings_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Form1.childs = Form1.childs Xor 2
    End Sub

    Private Sub Settings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Form1.childs = Form1.childs Or 2
        MinimumSize = Size
        MaximumSize = Size

        ' The items are the loadtypename entries in order, so a Loadtype value is the index of its
        ' name, and SelectedIndex throws if Loadtype is past the last item.
        ComboBox1.Items.AddRange(Form1.loadtypename)
        ComboBox1.SelectedIndex = Form1.Loadtype
        TextBox1.Text = Form1.Zylinder
        TextBox2.Text = Form1.Injektor_channels
        TextBox3.Text = Form1.Ign_per_cycle
        TextBox4.Text = Form1.injektor_offset1
        TextBox5.Text = Form1.injektor_offset2
        TextBox6.Text = Form1.injektor_size_alt
        TextBox7.Text = Form1.injektor_size_neu
        TextBox8.Text = Form1.injektor_size_corr
        TextBox9.Text = Form1.Airflowtype
        TextBox10.Text = Form1.Analog_out_max
        TextBox11.Text = Form1.booststart
        TextBox12.Text = Form1.Boostwert
        TextBox13.Text = Form1.Activemaps
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Non-numeric or out-of-range text throws here, before anything is written.
        Form1.Loadtype = ComboBox1.SelectedIndex
        Form1.Zylinder = CByte(TextBox1.Text)
        Form1.Injektor_channels = CByte(TextBox2.Text)
        Form1.Ign_per_cycle = CByte(TextBox3.Text)
        ' The two offsets and the two injector sizes take 0 to 65535, while every other text field
        ' takes 0 to 255.
        Form1.injektor_offset1 = CUShort(TextBox4.Text)
        Form1.injektor_offset2 = CUShort(TextBox5.Text)
        Form1.injektor_size_alt = CUShort(TextBox6.Text)
        Form1.injektor_size_neu = CUShort(TextBox7.Text)
        Form1.injektor_size_corr = CByte(TextBox8.Text)
        Form1.Airflowtype = CByte(TextBox9.Text)
        Form1.Analog_out_max = CByte(TextBox10.Text)
        Form1.booststart = CByte(TextBox11.Text)
        Form1.Boostwert = CByte(TextBox12.Text)
        Form1.Activemaps = CByte(TextBox13.Text)
        ' The same rule as the receive handler and Open File.
        Select Case Form1.Zylinder
            ' A Zylinder other than 4, 6 or 8 matches no case and leaves RPMFaktor at its earlier
            ' value.
            Case Is = 4
                Form1.RPMFaktor = 3000000
            Case Is = 6
                Form1.RPMFaktor = 5000000
            Case Is = 8
                Form1.RPMFaktor = 1500000
        End Select

        ' The blocks are sent only while connected is 1: block 576 first, then block 592 after
        ' sleep(100).
        If Form1.connected = 1 Then
            write_block576()
            sleep(100)
            write_block592()
        End If
    End Sub

End Class
