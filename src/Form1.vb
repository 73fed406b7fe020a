''' <summary>
''' Acts as the MDI parent window for a unit on a serial port. It finds the unit by scanning ports,
''' keeps a copy of the unit's settings memory in public fields, and moves those fields between the
''' unit and config files. Every frame is 22 bytes and starts with 85. SerialPort1_DataReceived
''' decodes each reply on the port's thread into the fields, sets rx and raises weiter. readunit
''' asks for blocks in rising address order and waits on rx; writeunit starts CommTimer2, which
''' sends one block per step and moves on only after weiter rises. Timer2 runs the port scan until a
''' device reply sets connected, and Timer1 turns the appaction flag left by that reply into a read
''' on the UI thread.
''' </summary>
Public Class Form1
    Dim checksumm As UInt16 = 0
    Dim checksumm_ok As Byte = 0
    ''' <summary>
    ''' Form1_Load fills entries 1 to 128 with 576, 592 and so on up to 2608 (576 plus 16 per
    ''' entry). Entry 0 and the entries above 128 stay 0.
    ''' </summary>
    Public eepromadresse(256) As UInt16
    Public timeout As Byte = 0
    Public afr_min As Byte = 100
    Public afr_max As Byte = 200
    Public filename As String
    Public filesize As UInt64
    Public appaction As String
    ''' <summary>
    ''' Airflow cells and the live airflow values are this constant divided by a raw count, so a raw
    ''' 5000 gives 250000 / 5000 = 50. The default cell of 12500 set in Form1_Load is 250000 / 20.
    ''' </summary>
    Public Faktor_airflow As UInt64 = 250000
    Public datastep As Byte
    Public datastep_alt As Byte
    Public tzyklus As Integer
    ''' <summary>
    ''' Counts frames that are decoded: the receive handler adds 1 for each frame whose bytes 20 and
    ''' 21 are 13 and 10. CommTimer2_Tick sends its next write step only when this rises above
    ''' weiter_alt, and writeunit resets it to 0.
    ''' </summary>
    Public weiter As Integer = -1
    ''' <summary>
    ''' Set to 1 by the receive handler after every frame but live data. readunit clears it before
    ''' each request and waits for it.
    ''' </summary>
    Public rx As Byte = 0
    ''' <summary>
    ''' Holds the last write step CommTimer2_Tick has sent. writeunit sets it to -1 so that step 0
    ''' goes out on the first tick, because 0 &gt; -1.
    ''' </summary>
    Public weiter_alt As Integer = -1
    ''' <summary>
    ''' Set to 1 by the device-found reply, command 253. The port scan and the Connect menu check
    ''' it. Nothing in this form sets it back to 0.
    ''' </summary>
    Public connected As Byte = 0
    Public device As String = ""
    Public rxbyte As Byte
    Public rxcommand As Byte
    Public rxadresse As UInt16
    ''' <summary>
    ''' Both buffers hold one 22-byte frame. Byte 0 is 85 and byte 1 is the command. In replies,
    ''' bytes 2 and 3 are the address, high byte first, and bytes 4 to 19 are the payload. Bytes 20
    ''' and 21 carry the tail.
    ''' </summary>
    Public TXData(22) As Byte
    Public RXData(22) As Byte
    Public rxstring As String = ""
    Public pfad
    ''' <summary>
    ''' This bit mask is tested by the tree double-click handler: 1 fuel map, 2 settings, 4 airflow,
    ''' 8 TPS, 16 MAP, 32 realtime, 64 accel. A set bit stops another copy of that window from
    ''' opening. Nothing in this form sets the bits.
    ''' </summary>
    Public childs As Integer
    ''' <summary>
    ''' Filled from the airflow address range, instead of Airflow, when Airflowtype is not 0.
    ''' </summary>
    Public analog_out(256) As UInt16
    Public tps_faktor As Byte = 0
    Public map_faktor As Byte = 0
    Public tps_filter As Byte = 0
    Public map_filter As Byte = 0
    Public leanout As Byte = 1
    Public tps_time As Byte = 1
    Public map_time As Byte = 1
    Public log_rpm As UInt16
    Public log_inj_in As Integer
    Public log_inj_out As Integer
    Public log_inj_adj As Integer
    Public log_map As UInt16
    Public log_tps As UInt16
    Public log_airflow_in As UInt16
    Public log_airflow_out As UInt16
    Public log_analog3 As UInt16
    Public log_analog4 As UInt16
    Public updatescale As Byte
    Public log As Byte = 0
    Public loadtypename() As String = {"TPS / %", "MAP / kPa", "Analog#3 / mV", "Karman Vortex / Hz"}
    Public manualadjust = 128
    Public tps_min As Byte = 0 '576
    Public tps_max As Byte = 255 '577
    Public Lambda_min As Byte = 100 '578
    Public Lambda_max As Byte = 200 '579
    Public MAP_min_kpa As UInt16 = 0           '582,583
    Public MAP_max_kpa As UInt16 = 250   '583,584
    Public MAP_min_volt As Byte = 0     '584
    Public MAP_max_volt As Byte = 255       '585
    Public Loadtype As Byte = 0      '577
    Public MAPSensorList As Byte = 0     '577
    Public CLTSensorList As Byte = 0
    Public IATSensorList As Byte = 0
    Public RPMDivisor As Byte = 1
    Public Activemaps As Byte = 0      '581
    Public Analog_out_max As Byte = 255       '628
    Public injektor_offset1 As UInt16 = 0  '578/579
    Public injektor_offset2 As UInt16 = 0  '580/581
    Public injektor_size_alt As UInt16 = 440      '582/583
    Public injektor_size_neu As UInt16 = 440      '584/585
    Public injektor_size_corr As Byte = 128        '586
    ''' <summary>
    ''' Turns raw step counts into rpm and back, with rpm = RPMFaktor / raw. It is set from Zylinder
    ''' to 3000000, 5000000 or 1500000 for 4, 6 or 8 cylinders. Any other cylinder count keeps the
    ''' value it had, which is 20000000 at start.
    ''' </summary>
    Public RPMFaktor As UInt32 = 20000000
    Public Ign_per_cycle As Byte = 1
    Public Zylinder As Byte = 0   '592
    Public Injektor_channels As Byte = 0  '593
    Public Airflowtype As Byte = 0 '576
    Public Boostwert As Byte = 0   '593
    Public booststart As Byte = 0   '576
    ''' <summary>
    ''' Step_rpm holds rpm values in memory, while the unit and config files hold raw counts. The
    ''' conversions happen on receive, on file open, on file save and in write steps 4 and 5.
    ''' </summary>
    Public Step_load(15) As UInt16
    Public Step_rpm(15) As UInt16
    ''' <summary>
    ''' Write step 4 copies Step_rpm here, and step 5 copies it back. This way the rpm values
    ''' survive the in-place conversion to raw counts.
    ''' </summary>
    Dim rpm_steps(15) As UInt16
    Public Fuelmap(255) As Byte
    Public Airflow(255) As UInt16
    Public Water_cal(15) As Byte
    Public Water_adj(15) As Byte
    Public IAT_cal(15) As Byte
    Public IAT_adj(15) As Byte
    Public Flexfuel(15) As Byte
    Public Idle_target(15) As UInt16
    Public idle_ref(15) As Byte
    Public AF_target(64) As Byte
    Public AF_P As Byte = 0
    Public AF_i As Byte = 0


    ''' <summary>
    ''' Opens one MDI child per tree node name. The fuel map, settings, airflow, TPS, MAP, realtime
    ''' and accel nodes first check their bit in childs. Coolant and IAT have no such check, so each
    ''' double-click on them opens another window.
    ''' </summary>
    Private Sub TreeView1_NodeMouseDoubleClick(sender As Object, e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles TreeView1.NodeMouseDoubleClick


        Select Case e.Node.Name

            Case Is = "Fuelmap1"
                If (childs And 1) = 0 Then
                    Dim fuel1 As New fuel1
                    fuel1.MdiParent = Me
                    fuel1.Show()
                End If

            Case Is = "Coolant"

                Dim Coolant As New Coolant
                Coolant.MdiParent = Me
                Coolant.Show()


            Case Is = "IAT"

                Dim IAT As New IAT
                IAT.MdiParent = Me
                IAT.Show()

            Case Is = "Basesettings"
                If (childs And 2) = 0 Then
                    Dim Settings As New Settings
                    Settings.MdiParent = Me
                    Settings.Show()
                End If
            Case Is = "Airflow"
                If (childs And 4) = 0 Then
                    Dim Airflowout As New Airflowout
                    Airflowout.MdiParent = Me
                    Airflowout.Show()
                End If
            Case Is = "TPS"
                If (childs And 8) = 0 Then

                    Dim tps As New TPSSensor
                    tps.MdiParent = Me
                    tps.Show()
                End If
            Case Is = "map"
                If (childs And 16) = 0 Then

                    Dim map As New MapSensor
                    map.MdiParent = Me
                    map.Show()
                End If

            Case Is = "Realtime"
                If (childs And 32) = 0 Then

                    ' Uses the form's default instance instead of New, so repeated opens reuse the
                    ' same window object.
                    Realtime.MdiParent = Me
                    Realtime.Show()
                End If
            Case Is = "ACCELFuel"
                If (childs And 64) = 0 Then

                    Dim accelfuel As New Accel_Fuel
                    accelfuel.MdiParent = Me
                    accelfuel.Show()
                End If

        End Select


    End Sub

    ''' <summary>
    ''' Sets the defaults before any unit or file data arrives, then starts the port scan. These
    ''' defaults stay until a read from the unit or a file open replaces them.
    ''' </summary>
    Private Sub Form1_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        Dim portname() As String
        Dim name As String

        ' The baud rate is fixed here, before the scan or the Connect menu first opens the port.
        SerialPort1.BaudRate = 19200
        Dim z As UInt16

        z = 1
        Dim i As Integer
        ' i steps through 0, 16, ... 2032 while z runs from 1 to 128, so eepromadresse(128) = 576
        ' + 2032 = 2608.
        For i = 0 To 2047 Step 16
            eepromadresse(z) = 576 + i
            z = z + 1
        Next i

        pfad = System.IO.Path.GetDirectoryName(System.Windows.Forms.Application.ExecutablePath)

        ComboBox1.Items.Add("Debug: Off")
        ComboBox1.SelectedIndex = 0

        ' Each port name goes into the toolbar list that the Connect menu reads, and into
        ' ComboBox1 after its "Debug: Off" entry. The first port is preselected only when at least
        ' one port exists.
        portname = IO.Ports.SerialPort.GetPortNames()
        For Each name In portname
            ToolStripComboBox1.Items.Add(name)
            ComboBox1.Items.Add(name)
        Next
        If portname.Length > 0 Then ToolStripComboBox1.Text = portname(0)

        ' Initialize map values
        Dim i2 As Integer
        For i2 = 0 To 255
            Fuelmap(i2) = 0
        Next

        ToolStripStatusLabel1.Text = "offline"
        ToolStripStatusLabel1.BackColor = Color.Red

        ToolStripStatusLabel1.Width = 4000
        ToolStripStatusLabel2.Width = 4000
        ToolStripStatusLabel3.Width = 4000
        ToolStripStatusLabel4.Width = 4000
        ToolStripStatusLabel2.Text = ""
        ToolStripStatusLabel3.Text = ""
        ToolStripStatusLabel4.Text = ""
        Dim j As Integer
        ' Fuel cells default to 128. Airflow cells default to Int(250000 / 20) = 12500.
        For j = 0 To 255
            Fuelmap(j) = 128
            Airflow(j) = Int(Faktor_airflow / 20)
        Next

        Dim k As Integer
        ' The load steps become 20, 30, ... 170.
        For k = 0 To 15
            Step_load(k) = (k * 10) + 20
        Next

        Dim m As Integer
        ' The rpm steps become 500, 1000, ... 8000. These are rpm values, not the raw counts the
        ' unit stores.
        For m = 0 To 15
            Step_rpm(m) = (m + 1) * 500
        Next

        ' The port scan, which finds the unit by itself.
        Timer2.Start()

    End Sub

    ''' <summary>
    ''' Keeps ComboBox1 40 pixels in from the right and bottom edges of the form's outer size
    ''' whenever the form is resized.
    ''' </summary>
    Private Sub Form1_SizeChanged(sender As Object, e As System.EventArgs) Handles Me.SizeChanged
        ComboBox1.Location = New Point(Me.Width - ComboBox1.Width - 40, Me.Height - ComboBox1.Height - 40)
    End Sub


    Private Sub ConnectToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ConnectToolStripMenuItem.Click


        ' The port is opened only when not connected, but the frame is sent either way. The port
        ' scan may have left the port open on the last port it tried.
        If connected = 0 Then
            SerialPort1.Close()
            SerialPort1.PortName = ToolStripComboBox1.Text
            SerialPort1.Open()
        End If
        TXData(0) = 85
        TXData(1) = 5
        TXData(2) = 0
        TXData(3) = 0
        TXData(4) = 0
        TXData(5) = 0
        TXData(6) = 0
        TXData(7) = 0
        TXData(8) = 0
        TXData(9) = 0
        TXData(10) = 0
        TXData(11) = 0
        TXData(12) = 0
        TXData(13) = 0
        TXData(14) = 0
        TXData(15) = 0
        TXData(16) = 0
        TXData(17) = 0
        TXData(18) = 0
        TXData(19) = 0
        ' Byte 20 is 90 here, while the scan frame in Timer2_Tick sends 0 in that place. The
        ' command byte 5 is the same in both.
        TXData(20) = 90
        TXData(21) = 13
        ' All 22 bytes are written in one call. Any answer arrives through
        ' SerialPort1_DataReceived.
        SerialPort1.Write(TXData, 0, 22)

    End Sub

    ''' <summary>
    ''' Child windows are closed before readunit replaces the shared fields they show.
    ''' </summary>
    Private Sub ReadDataToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ReadDataToolStripMenuItem.Click
        ToolStripStatusLabel3.Text = "Read Data"
        ToolStripStatusLabel3.BackColor = Color.Yellow
        For Each child As Form In MdiChildren
            child.Close()
        Next
        readunit()


    End Sub

    ''' <summary>
    ''' Runs on the serial port's worker thread, once per DataReceived event. It blocks on ReadByte
    ''' until a whole frame is in: 22 bytes, or fewer if the text ends in CR LF. A byte 85 outside
    ''' a frame throws away what was collected and starts a new frame, so reading falls back in
    ''' step on the start marker. A frame that started with 85 runs to its 22 bytes, whatever its
    ''' data bytes hold (85, or 13 then 10).
    ''' </summary>
    Private Sub SerialPort1_DataReceived(sender As Object, e As System.IO.Ports.SerialDataReceivedEventArgs) Handles SerialPort1.DataReceived
        Dim x As Byte
        Dim frame As Boolean = False

        Do
            x = SerialPort1.ReadByte
            If x = 85 And Not frame Then
                rxstring = Chr(x)
                frame = True
            Else
                rxstring = rxstring + Chr(x)
            End If
        Loop While Len(rxstring) <> 22 And (frame Or Microsoft.VisualBasic.Right(rxstring, 2) <> vbCrLf)
        ' Lets the progress bar and status labels below be changed from this port thread without
        ' the cross-thread check throwing.
        CheckForIllegalCrossThreadCalls = False

        Dim i As Integer
        ' Moves the collected characters into RXData, one per index from 0 to 21.
        For i = 0 To 21
            RXData(i) = Asc(Mid(rxstring, i + 1, 1))
        Next i


        ' Sums bytes 0 to 19 modulo 256 and compares the result with byte 20. Subtracting 256 on
        ' each overflow keeps the sum below 256. For example, 85 and 253 with every other byte 0
        ' give 338 - 256 = 82.
        checksumm = 0
        Dim a As Integer
        For a = 0 To 19
            checksumm = checksumm + RXData(a)
            If checksumm > 255 Then
                checksumm = checksumm - 256
            End If
        Next a
        If checksumm = RXData(20) Then
            checksumm_ok = 1
        Else
            checksumm_ok = 0
        End If


        ' Every frame moves the progress bar on by one step, and the bar wraps back to 0 on
        ' reaching 100.
        ToolStripProgressBar1.PerformStep()
        If ToolStripProgressBar1.Value = 100 Then ToolStripProgressBar1.Value = 0

        ' From here to the end of the handler, any runtime error is skipped and execution goes on
        ' with the next statement.
        On Error Resume Next
        ' The raw frame text is searched for the saved message before rxstring is cleared. This
        ' test runs for every frame, whatever its tail.
        If InStr(rxstring, "Data saved") Then
            ToolStripStatusLabel3.Text = "Data saved"
            ToolStripStatusLabel3.BackColor = SystemColors.Control
        End If

        rxstring = ""

        ' Only frames with 13 then 10 in bytes 20 and 21 are decoded, whatever checksumm_ok holds.
        ' Only these frames change the fields, clear RXData and raise weiter.
        If RXData(0) = 85 And RXData(20) = 13 And RXData(21) = 10 Then

            rxcommand = RXData(1)
            ' The address comes high byte first: 2 and 64 give 2 * 256 + 64 = 576. The payload
            ' words below come low byte first.
            rxadresse = (RXData(2) * 256) + RXData(3)

            'Commands from Device
            Select Case rxcommand
                ' Leaves in rxstring the payload text up to and including the first 0 byte, or all
                ' 16 bytes if there is no 0 byte.
                Case Is = 0 'transmitted String
                    Dim j As Integer
                    For j = 4 To 19
                        rxstring = rxstring + Chr(RXData(j))
                        If RXData(j) = 0 Then Exit For
                    Next

                ' The device reply copies the name into device, marks the unit connected, stops
                ' the scan and enables the toolbar.
                Case Is = 253 'Device found
                    rxstring = ""
                    device = ""
                    Dim j As Integer
                    For j = 4 To 19
                        device = device + Chr(RXData(j))
                        If RXData(j) = 0 Then Exit For
                    Next


                    connected = 1
                    Timer2.Stop()
                    ToolStrip1.Enabled = True
                    ToolStripStatusLabel1.Text = "online"
                    ToolStripStatusLabel1.BackColor = Color.Green


                    ToolStripStatusLabel2.Text = Trim(device)
                    ' The MsgBox runs on the port thread and blocks it until answered. A Yes only
                    ' sets appaction, and Timer1_Tick then starts the read on the UI thread.
                    If MsgBox("Read Data from unit?", MsgBoxStyle.YesNo, "Question") = MsgBoxResult.Yes Then appaction = "readdata"

                ' Memory block reply: rxadresse chooses which fields the 16 payload bytes fill.
                ' Each layout mirrors what CommTimer2_Tick sends for that address, with
                ' settings(n) arriving as RXData(4 + n).
                Case Is = 12


                    Select Case rxadresse
                        ' Words are rebuilt low byte first: bytes 244 and 1 give 1 * 256 + 244 =
                        ' 500.
                        Case Is = 576
                            Loadtype = RXData(4)
                            MAPSensorList = RXData(5)
                            tps_min = RXData(6)
                            tps_max = RXData(7)
                            injektor_offset1 = RXData(9) * 256 + RXData(8)
                            injektor_offset2 = RXData(11) * 256 + RXData(10)
                            injektor_size_alt = RXData(13) * 256 + RXData(12)
                            injektor_size_neu = RXData(15) * 256 + RXData(14)
                            injektor_size_corr = RXData(16)

                            Airflowtype = RXData(17)
                            Analog_out_max = RXData(18)

                        Case Is = 592
                            booststart = RXData(4)
                            Boostwert = RXData(5)

                            Zylinder = RXData(6)
                            ' Zylinder sets RPMFaktor here, so block 592 must be decoded before
                            ' the rpm blocks 640 and 656. The ascending order in readunit keeps
                            ' that true.
                            Select Case Zylinder
                                Case Is = 4
                                    RPMFaktor = 3000000
                                Case Is = 6
                                    RPMFaktor = 5000000
                                Case Is = 8
                                    RPMFaktor = 1500000
                            End Select


                            Injektor_channels = RXData(7)
                            Activemaps = RXData(8)
                            tps_filter = RXData(9)
                            tps_faktor = RXData(10)
                            map_filter = RXData(11)
                            map_faktor = RXData(12)
                            leanout = RXData(13)
                            Ign_per_cycle = RXData(14)

                        Case Is = 608
                            ' Each block carries eight load steps of two bytes each. Block 608
                            ' holds steps 0 to 7, and block 624 holds steps 8 to 15.
                            Step_load(0) = RXData(5) * 256 + RXData(4)
                            Step_load(1) = RXData(7) * 256 + RXData(6)
                            Step_load(2) = RXData(9) * 256 + RXData(8)
                            Step_load(3) = RXData(11) * 256 + RXData(10)
                            Step_load(4) = RXData(13) * 256 + RXData(12)
                            Step_load(5) = RXData(15) * 256 + RXData(14)
                            Step_load(6) = RXData(17) * 256 + RXData(16)
                            Step_load(7) = RXData(19) * 256 + RXData(18)

                        Case Is = 624
                            Step_load(8) = RXData(5) * 256 + RXData(4)
                            Step_load(9) = RXData(7) * 256 + RXData(6)
                            Step_load(10) = RXData(9) * 256 + RXData(8)
                            Step_load(11) = RXData(11) * 256 + RXData(10)
                            Step_load(12) = RXData(13) * 256 + RXData(12)
                            Step_load(13) = RXData(15) * 256 + RXData(14)
                            Step_load(14) = RXData(17) * 256 + RXData(16)
                            Step_load(15) = RXData(19) * 256 + RXData(18)

                        Case Is = 640
                            Step_rpm(0) = RXData(5) * 256 + RXData(4)
                            Step_rpm(1) = RXData(7) * 256 + RXData(6)
                            Step_rpm(2) = RXData(9) * 256 + RXData(8)
                            Step_rpm(3) = RXData(11) * 256 + RXData(10)
                            Step_rpm(4) = RXData(13) * 256 + RXData(12)
                            Step_rpm(5) = RXData(15) * 256 + RXData(14)
                            Step_rpm(6) = RXData(17) * 256 + RXData(16)
                            Step_rpm(7) = RXData(19) * 256 + RXData(18)
                            Dim z As Integer
                            For z = 0 To 7
                                ' Raw counts become rpm, rounded down to a multiple of 100. With 6
                                ' cylinders, a raw 1000 gives 5000000 / 1000 / 100 = 50, stored as
                                ' 5000. With 4 cylinders, a raw 1234 gives 3000000 / 1234 =
                                ' 2431.1, stored as 2400.
                                Step_rpm(z) = Int(RPMFaktor / Step_rpm(z) / 100) * 100
                            Next z

                        Case Is = 656
                            Step_rpm(8) = RXData(5) * 256 + RXData(4)
                            Step_rpm(9) = RXData(7) * 256 + RXData(6)
                            Step_rpm(10) = RXData(9) * 256 + RXData(8)
                            Step_rpm(11) = RXData(11) * 256 + RXData(10)
                            Step_rpm(12) = RXData(13) * 256 + RXData(12)
                            Step_rpm(13) = RXData(15) * 256 + RXData(14)
                            Step_rpm(14) = RXData(17) * 256 + RXData(16)
                            Step_rpm(15) = RXData(19) * 256 + RXData(18)
                            Dim y As Integer
                            For y = 8 To 15
                                Step_rpm(y) = Int(RPMFaktor / Step_rpm(y) / 100) * 100
                            Next y

                        Case 672 To 927
                            Dim zeile As Integer
                            ' Each 16-byte block is one fuel map row. Address 688 gives row (688 -
                            ' 672) / 16 = 1, which fills Fuelmap(16) to Fuelmap(31).
                            zeile = Int((rxadresse - 672) / 16)
                            Dim k As Integer
                            For k = 0 To 15
                                Fuelmap((zeile * 16) + k) = RXData(4 + k)
                            Next k

                        Case 928 To 1439

                            Dim y As Integer
                            ' An airflow row is 16 words and so spans two blocks; y is the row. An
                            ' even address / 16 fills entries 0 to 7, and an odd one fills entries
                            ' 8 to 15. Address 944 gives 944 / 16 = 59, which is odd, and y = 0,
                            ' so it fills entries 8 to 15 of row 0.
                            y = Int((rxadresse - 928) / 32)
                            If Airflowtype = 0 Then

                                If rxadresse / 16 Mod 2 = 0 Then
                                    Airflow((y * 16) + 0) = (RXData(5) * 256 + RXData(4))
                                    Airflow((y * 16) + 1) = (RXData(7) * 256 + RXData(6))
                                    Airflow((y * 16) + 2) = (RXData(9) * 256 + RXData(8))
                                    Airflow((y * 16) + 3) = (RXData(11) * 256 + RXData(10))
                                    Airflow((y * 16) + 4) = (RXData(13) * 256 + RXData(12))
                                    Airflow((y * 16) + 5) = (RXData(15) * 256 + RXData(14))
                                    Airflow((y * 16) + 6) = (RXData(17) * 256 + RXData(16))
                                    Airflow((y * 16) + 7) = (RXData(19) * 256 + RXData(18))
                                Else
                                    Airflow((y * 16) + 8) = (RXData(5) * 256 + RXData(4))
                                    Airflow((y * 16) + 9) = (RXData(7) * 256 + RXData(6))
                                    Airflow((y * 16) + 10) = (RXData(9) * 256 + RXData(8))
                                    Airflow((y * 16) + 11) = (RXData(11) * 256 + RXData(10))
                                    Airflow((y * 16) + 12) = (RXData(13) * 256 + RXData(12))
                                    Airflow((y * 16) + 13) = (RXData(15) * 256 + RXData(14))
                                    Airflow((y * 16) + 14) = (RXData(17) * 256 + RXData(16))
                                    Airflow((y * 16) + 15) = (RXData(19) * 256 + RXData(18))
                                End If

                            Else

                                ' When Airflowtype is not 0, the same blocks fill analog_out
                                ' instead. Only the high byte of each word is used, scaled by 2550
                                ' / 130 (about 19.6 per unit) and rounded down.
                                If rxadresse / 16 Mod 2 = 0 Then
                                    analog_out((y * 16) + 0) = Int(2550 / 130 * RXData(5))
                                    analog_out((y * 16) + 1) = Int(2550 / 130 * RXData(7))
                                    analog_out((y * 16) + 2) = Int(2550 / 130 * RXData(9))
                                    analog_out((y * 16) + 3) = Int(2550 / 130 * RXData(11))
                                    analog_out((y * 16) + 4) = Int(2550 / 130 * RXData(13))
                                    analog_out((y * 16) + 5) = Int(2550 / 130 * RXData(15))
                                    analog_out((y * 16) + 6) = Int(2550 / 130 * RXData(17))
                                    analog_out((y * 16) + 7) = Int(2550 / 130 * RXData(19))
                                Else
                                    analog_out((y * 16) + 8) = Int(2550 / 130 * RXData(5))
                                    analog_out((y * 16) + 9) = Int(2550 / 130 * RXData(7))
                                    analog_out((y * 16) + 10) = Int(2550 / 130 * RXData(9))
                                    analog_out((y * 16) + 11) = Int(2550 / 130 * RXData(11))
                                    analog_out((y * 16) + 12) = Int(2550 / 130 * RXData(13))
                                    analog_out((y * 16) + 13) = Int(2550 / 130 * RXData(15))
                                    analog_out((y * 16) + 14) = Int(2550 / 130 * RXData(17))
                                    analog_out((y * 16) + 15) = Int(2550 / 130 * RXData(19))

                                End If

                            End If

                        ' The AFR limits and MAP calibration arrive in block 1616, with the kPa
                        ' words low byte first. Bytes 8 to 15 are not read.
                        Case Is = 1616
                            afr_min = RXData(4)
                            afr_max = RXData(5)
                            MAP_min_kpa = RXData(7) * 256 + RXData(6)
                            MAP_max_kpa = RXData(9) * 256 + RXData(8)
                            MAP_min_volt = RXData(10)
                            MAP_max_volt = RXData(11)

                    End Select


                    'Live Log
                Case Is = 255

                    ' Live data fills the log_ fields. log_inj_adj is Int(raw / 1.28) - 100, so
                    ' 128 gives 0 and 0 gives -100. Injector times are the raw word times 4. The
                    ' airflow values are Faktor_airflow divided by the raw word, so 5000 gives 50.
                    log_tps = (RXData(4))
                    log_map = RXData(6) * 256 + RXData(5)
                    log_inj_adj = Int(RXData(7) / 1.28) - 100
                    log_inj_in = (RXData(9) * 256 + RXData(8)) * 4
                    log_inj_out = (RXData(11) * 256 + RXData(10)) * 4
                    log_rpm = RXData(13) * 256 + RXData(12)
                    log_airflow_out = Int(Faktor_airflow / (RXData(15) * 256 + RXData(14)))
                    log_analog3 = (RXData(16))
                    log_analog4 = (RXData(17))
                    log_airflow_in = Int(Faktor_airflow / (RXData(19) * 256 + RXData(18)))
            End Select
            ' RXData is cleared once decoding is done. weiter then counts this frame, and that
            ' count is what moves a running write on to its next step.
            Array.Clear(RXData, 0, 22)
            weiter = weiter + 1
        End If
        ' rx is set for every frame, decoded or not, and readunit waits on it; not while the last
        ' decoded frame is live data, which answers no request.
        If rxcommand <> 255 Then rx = 1

    End Sub

    ''' <summary>
    ''' Reads every 16-byte block from 576 to 1616, one request at a time, 66 requests in all. Each
    ''' request waits for the next received frame that is not live data, whatever its address.
    ''' Blocks from 1440 to 1600 are requested but match no case in the receive handler.
    ''' </summary>
    Private Sub readunit()

        ToolStripStatusLabel3.Text = "Read Data"
        ToolStripStatusLabel3.BackColor = Color.Yellow

        Dim z As Integer
        For Each child As Form In MdiChildren
            child.Close()
        Next

        z = 576
        Do
            ' rx is cleared before each request, so only a frame that arrives after it can end the
            ' wait.
            rx = 0
            Sram_lesen(z)
            Do
                ' DoEvents keeps the window and its timers running during the wait. Only the
                ' receive handler setting rx to 1 ends this loop.
                Application.DoEvents()
            Loop While rx <> 1
            ' Moves on to the next 16-byte block. The outer loop ends after the request for z =
            ' 1616.
            z = z + 16


        Loop While z <= 1616

        ToolStripStatusLabel3.Text = "Read Data Complete"
        ToolStripStatusLabel3.BackColor = SystemColors.Control

    End Sub


    ''' <summary>
    ''' Starts the write sequence. weiter_alt = -1 and weiter = 0 make the first tick of CommTimer2
    ''' send step 0. Each later step waits until a decoded reply raises weiter.
    ''' </summary>
    Private Sub writeunit()
        weiter_alt = -1
        weiter = 0
        CommTimer2.Start()
    End Sub

    Public Sub checkresponse()

    End Sub


    Private Sub WriteDataToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles WriteDataToolStripMenuItem.Click
        ToolStripStatusLabel3.Text = "Write Data"
        ToolStripStatusLabel3.BackColor = Color.Yellow

        writeunit()
    End Sub

    Private Sub ToolStripButton2_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripButton2.Click
        readunit()
    End Sub

    ''' <summary>
    ''' Sends command 8 with every data byte 0 and 13 in byte 21, the same frame as the Safe menu
    ''' item. The receive handler resets this label when a frame holding the text Data saved
    ''' arrives.
    ''' </summary>
    Private Sub ToolStripButton1_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripButton1.Click
        ToolStripStatusLabel3.Text = "Make Permanent"
        ToolStripStatusLabel3.BackColor = Color.Yellow

        TXData(0) = 85
        TXData(1) = 8
        TXData(2) = 0
        TXData(3) = 0
        TXData(4) = 0
        TXData(5) = 0
        TXData(6) = 0
        TXData(7) = 0
        TXData(8) = 0
        TXData(9) = 0
        TXData(10) = 0
        TXData(11) = 0
        TXData(12) = 0
        TXData(13) = 0
        TXData(14) = 0
        TXData(15) = 0
        TXData(16) = 0
        TXData(17) = 0
        TXData(18) = 0
        TXData(19) = 0
        TXData(20) = 0
        TXData(21) = 13
        SerialPort1.Write(TXData, 0, 22)


    End Sub

    ''' <summary>
    ''' Polls appaction, which the device-found reply sets on the port thread, so that readunit runs
    ''' on the UI thread. appaction is cleared first, so one Yes gives one read.
    ''' </summary>
    Private Sub Timer1_Tick(sender As System.Object, e As System.EventArgs) Handles Timer1.Tick
        If appaction = "readdata" Then
            appaction = ""
            readunit()

        End If
    End Sub

    ''' <summary>
    ''' Reads a config file in the same field order that SaveToolStripMenuItem_Click writes, after
    ''' skipping a 16-byte header. A file that is too short makes BinaryReader throw partway
    ''' through, leaving the fields already read changed.
    ''' </summary>
    Private Sub OpenToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles OpenToolStripMenuItem.Click

        Dim OpenFileDialog1 As New System.Windows.Forms.OpenFileDialog()
        OpenFileDialog1.InitialDirectory = "c:\"
        OpenFileDialog1.Filter = "LBFC Config Dateien (*.lbconf)| *.lbconf"

        OpenFileDialog1.ShowDialog()

        filename = OpenFileDialog1.FileName
        If filename = "" Then Exit Sub

        Dim br As System.IO.BinaryReader
        Dim stream As System.IO.FileStream
        Dim child As Form

        Dim pad() As Byte


        For Each child In Me.MdiChildren
            child.Close()
        Next child

        stream = System.IO.File.Open(filename, IO.FileMode.Open, IO.FileAccess.Read)
        br = New IO.BinaryReader(stream)

        pad = br.ReadBytes(16)              ' start address eeprom here "0"
        Loadtype = br.ReadByte()
        MAPSensorList = br.ReadByte()
        tps_min = br.ReadByte()
        tps_max = br.ReadByte()

        injektor_offset1 = br.ReadUInt16()
        injektor_offset2 = br.ReadUInt16()
        injektor_size_alt = br.ReadUInt16()
        injektor_size_neu = br.ReadUInt16()
        injektor_size_corr = br.ReadByte()

        Airflowtype = br.ReadByte()
        Analog_out_max = br.ReadByte()
        pad = br.ReadBytes(1)

        booststart = br.ReadByte()
        Boostwert = br.ReadByte()

        ' Zylinder is read, and RPMFaktor set from it, before the rpm steps. That way the steps
        ' convert with the file's own cylinder count.
        Zylinder = br.ReadByte()
        Select Case Zylinder
            Case Is = 4
                RPMFaktor = 3000000
            Case Is = 6
                RPMFaktor = 5000000
            Case Is = 8
                RPMFaktor = 1500000
        End Select


        Injektor_channels = br.ReadByte()



        Activemaps = br.ReadByte()
        tps_filter = br.ReadByte()
        tps_faktor = br.ReadByte()
        ' The byte read as tps_time also sets leanout. Save writes leanout into this same slot.
        tps_time = br.ReadByte()
        leanout = tps_time
        map_filter = br.ReadByte()
        map_faktor = br.ReadByte()
        map_time = br.ReadByte()

        Ign_per_cycle = br.ReadByte()

        pad = br.ReadBytes(5)

        Dim i As Integer

        For i = 0 To 15
            ' Files store raw counts, and each is turned into rpm rounded down to 100, as the
            ' receive handler does. With 4 cylinders, 600 gives 3000000 / 600 = 5000.
            Step_rpm(i) = Int(RPMFaktor / br.ReadUInt16() / 100) * 100
        Next

        For i = 0 To 15
            Step_load(i) = br.ReadUInt16()
        Next

        For i = 0 To 255
            Fuelmap(i) = br.ReadByte()
        Next

        For i = 0 To 255
            Airflow(i) = br.ReadUInt16()
        Next


        For i = 0 To 15
            Water_cal(i) = br.ReadByte()
        Next

        For i = 0 To 15
            Water_adj(i) = br.ReadByte()
        Next

        For i = 0 To 15
            IAT_cal(i) = br.ReadByte()
        Next

        For i = 0 To 15
            IAT_adj(i) = br.ReadByte()
        Next

        For i = 0 To 15
            Flexfuel(i) = br.ReadByte()
        Next

        For i = 0 To 15
            Idle_target(i) = br.ReadUInt16()
        Next

        For i = 0 To 15
            idle_ref(i) = br.ReadByte()
        Next

        ' Eight spare bytes sit between idle_ref and AF_target, and Save writes eight zeros here.
        pad = br.ReadBytes(8)

        For i = 0 To 63
            AF_target(i) = br.ReadByte()
        Next

        AF_P = br.ReadByte()
        AF_i = br.ReadByte()

        MAP_min_kpa = br.ReadUInt16()
        MAP_max_kpa = br.ReadUInt16()
        MAP_min_volt = br.ReadByte()
        MAP_max_volt = br.ReadByte()

        ' Closing the reader also closes the file stream under it.
        br.Close()
    End Sub



    ''' <summary>
    ''' Stops the port scan so it no longer closes and reopens the port, then shows the firmware
    ''' window. This form stays disabled until something enables it again.
    ''' </summary>
    Private Sub FirmwareupdateToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles FirmwareupdateToolStripMenuItem.Click
        Timer2.Stop()
        Firmwareupdate.Visible = True
        Me.Enabled = False


    End Sub

    Private Sub SafeToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles SafeToolStripMenuItem.Click
        ToolStripStatusLabel3.Text = "Make Permanent"
        ToolStripStatusLabel3.BackColor = Color.Yellow


        TXData(0) = 85
        TXData(1) = 8
        TXData(2) = 0
        TXData(3) = 0
        TXData(4) = 0
        TXData(5) = 0
        TXData(6) = 0
        TXData(7) = 0
        TXData(8) = 0
        TXData(9) = 0
        TXData(10) = 0
        TXData(11) = 0
        TXData(12) = 0
        TXData(13) = 0
        TXData(14) = 0
        TXData(15) = 0
        TXData(16) = 0
        TXData(17) = 0
        TXData(18) = 0
        TXData(19) = 0
        TXData(20) = 0
        TXData(21) = 13
        SerialPort1.Write(TXData, 0, 22)


    End Sub

    ''' <summary>
    ''' Writes the fields in the order that OpenToolStripMenuItem_Click reads them, starting at
    ''' offset 16. The first 16 bytes are not written here.
    ''' </summary>
    Private Sub SaveToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles SaveToolStripMenuItem.Click
        Dim SaveFileDialog1 As New System.Windows.Forms.SaveFileDialog()
        SaveFileDialog1.InitialDirectory = "c:\"
        SaveFileDialog1.Filter = "LBFC Config Dateien (*.lbconf)| *.lbconf"

        Dim zahl16 As UInt16
        Dim null As Byte = 0

        SaveFileDialog1.ShowDialog()

        filename = SaveFileDialog1.FileName
        If filename = "" Then Exit Sub
        Dim stream As System.IO.FileStream = System.IO.File.Open(filename, IO.FileMode.OpenOrCreate, IO.FileAccess.Write)
        Dim bw As New System.IO.BinaryWriter(stream)

        bw.Seek(16, IO.SeekOrigin.Begin)

        bw.Write(Loadtype)
        bw.Write(MAPSensorList)
        bw.Write(tps_min)
        bw.Write(tps_max)

        bw.Write(injektor_offset1)
        bw.Write(injektor_offset2)
        bw.Write(injektor_size_alt)
        bw.Write(injektor_size_neu)
        bw.Write(injektor_size_corr)

        bw.Write(Airflowtype)           '576
        bw.Write(Analog_out_max)

        bw.Write(null)

        bw.Write(booststart)
        bw.Write(Boostwert)

        bw.Write(Zylinder)
        bw.Write(Injektor_channels)

        bw.Write(Activemaps)
        bw.Write(tps_filter)
        bw.Write(tps_faktor)
        bw.Write(leanout)
        bw.Write(map_filter)
        bw.Write(map_faktor)
        bw.Write(map_time)
        bw.Write(Ign_per_cycle)

        bw.Write(null)
        bw.Write(null)
        bw.Write(null)
        bw.Write(null)
        bw.Write(null)

        Dim i As Integer

        For i = 0 To 15
            ' Rpm steps are stored as raw counts: with 4 cylinders, Int(3000000 / 5000) = 600.
            ' Open turns 600 back into 5000.
            zahl16 = Int(RPMFaktor / Step_rpm(i))
            bw.Write(zahl16)
        Next

        For i = 0 To 15
            bw.Write(Step_load(i))
        Next

        For i = 0 To 255
            bw.Write(Fuelmap(i))
        Next

        For i = 0 To 255
            bw.Write(Airflow(i))
        Next

        For i = 0 To 15
            bw.Write(Water_cal(i))
        Next

        For i = 0 To 15
            bw.Write(Water_adj(i))
        Next

        For i = 0 To 15
            bw.Write(IAT_cal(i))
        Next

        For i = 0 To 15
            bw.Write(IAT_adj(i))
        Next

        For i = 0 To 15
            bw.Write(Flexfuel(i))
        Next

        For i = 0 To 15
            bw.Write(Idle_target(i))
        Next

        For i = 0 To 15
            bw.Write(idle_ref(i))
        Next

        ' These eight zero bytes fill the gap that Open skips before AF_target.
        For i = 0 To 7
            bw.Write(null)
        Next

        For i = 0 To 63
            bw.Write(AF_target(i))
        Next


        bw.Write(AF_P)
        bw.Write(AF_i)

        bw.Write(MAP_min_kpa)
        bw.Write(MAP_max_kpa)
        bw.Write(MAP_min_volt)
        bw.Write(MAP_max_volt)

        bw.Flush()
        ' Flush pushes out any buffered bytes, and closing the writer also closes the file stream.
        bw.Close()


    End Sub

    ''' <summary>
    ''' Sends at most one block per tick, and only after weiter has risen since the last send, so
    ''' each block follows a decoded reply. Steps 0 and 1 send settings, 2 and 3 the load steps, and
    ''' 4 and 5 the rpm steps. Steps 6 to 21 send fuel rows, 22 to 53 airflow half-rows, and 54 the
    ''' AFR and MAP block, 55 steps in all. Each step passes a block address and 16 bytes to
    ''' sram_schreiben.
    ''' </summary>
    Private Sub CommTimer2_Tick(sender As System.Object, e As System.EventArgs) Handles CommTimer2.Tick
        Dim settings(15) As Byte

        If weiter > weiter_alt Then
            weiter_alt = weiter
            Select Case weiter
                Case Is = 0
                    settings(0) = Loadtype
                    settings(1) = MAPSensorList
                    settings(2) = tps_min
                    settings(3) = tps_max
                    ' Words go out low byte first: And 255 keeps the low byte and \ 256 gives the
                    ' high byte. For example, 440 becomes 184 and 1.
                    settings(4) = injektor_offset1 And 255
                    settings(5) = injektor_offset1 \ 256
                    settings(6) = injektor_offset2 And 255
                    settings(7) = injektor_offset2 \ 256
                    settings(8) = injektor_size_alt And 255
                    settings(9) = injektor_size_alt \ 256
                    settings(10) = injektor_size_neu And 255
                    settings(11) = injektor_size_neu \ 256
                    settings(12) = injektor_size_corr
                    settings(13) = Airflowtype
                    settings(14) = Analog_out_max
                    settings(15) = 0

                    Call sram_schreiben(576, settings)

                Case Is = 1
                    settings(0) = booststart 'starting boost
                    settings(1) = Boostwert
                    settings(2) = Zylinder
                    settings(3) = Injektor_channels
                    settings(4) = Activemaps
                    settings(5) = tps_filter
                    settings(6) = tps_faktor
                    settings(7) = map_filter
                    settings(8) = map_faktor
                    settings(9) = leanout
                    settings(10) = Ign_per_cycle
                    settings(11) = 0
                    settings(12) = 0
                    settings(13) = 0
                    settings(14) = 0
                    settings(15) = 0

                    Call sram_schreiben(592, settings)

                Case Is = 2
                    settings(0) = Step_load(0) And 255
                    settings(1) = Step_load(0) \ 256
                    settings(2) = Step_load(1) And 255
                    settings(3) = Step_load(1) \ 256
                    settings(4) = Step_load(2) And 255
                    settings(5) = Step_load(2) \ 256
                    settings(6) = Step_load(3) And 255
                    settings(7) = Step_load(3) \ 256
                    settings(8) = Step_load(4) And 255
                    settings(9) = Step_load(4) \ 256
                    settings(10) = Step_load(5) And 255
                    settings(11) = Step_load(5) \ 256
                    settings(12) = Step_load(6) And 255
                    settings(13) = Step_load(6) \ 256
                    settings(14) = Step_load(7) And 255
                    settings(15) = Step_load(7) \ 256

                    Call sram_schreiben(608, settings)

                Case Is = 3
                    settings(0) = Step_load(8) And 255
                    settings(1) = Step_load(8) \ 256
                    settings(2) = Step_load(9) And 255
                    settings(3) = Step_load(9) \ 256
                    settings(4) = Step_load(10) And 255
                    settings(5) = Step_load(10) \ 256
                    settings(6) = Step_load(11) And 255
                    settings(7) = Step_load(11) \ 256
                    settings(8) = Step_load(12) And 255
                    settings(9) = Step_load(12) \ 256
                    settings(10) = Step_load(13) And 255
                    settings(11) = Step_load(13) \ 256
                    settings(12) = Step_load(14) And 255
                    settings(13) = Step_load(14) \ 256
                    settings(14) = Step_load(15) And 255
                    settings(15) = Step_load(15) \ 256

                    Call sram_schreiben(624, settings)

                Case Is = 4
                    Dim i As Integer
                    ' From this tick until step 5 restores the copy, Step_rpm holds raw counts.
                    ' Anything that reads it in between sees counts, not rpm.
                    Array.Copy(Step_rpm, rpm_steps, 16)
                    For i = 0 To 15
                        ' Converts all 16 rpm steps back to raw counts in place. With 4 cylinders,
                        ' 3000000 / 5000 = 600. Case 5 relies on entries 8 to 15 already being
                        ' raw, and puts the rpm values back once it has sent them.
                        Step_rpm(i) = RPMFaktor / Step_rpm(i)
                    Next


                    settings(0) = Step_rpm(0) And 255
                    settings(1) = Step_rpm(0) \ 256
                    settings(2) = Step_rpm(1) And 255
                    settings(3) = Step_rpm(1) \ 256
                    settings(4) = Step_rpm(2) And 255
                    settings(5) = Step_rpm(2) \ 256
                    settings(6) = Step_rpm(3) And 255
                    settings(7) = Step_rpm(3) \ 256
                    settings(8) = Step_rpm(4) And 255
                    settings(9) = Step_rpm(4) \ 256
                    settings(10) = Step_rpm(5) And 255
                    settings(11) = Step_rpm(5) \ 256
                    settings(12) = Step_rpm(6) And 255
                    settings(13) = Step_rpm(6) \ 256
                    settings(14) = Step_rpm(7) And 255
                    settings(15) = Step_rpm(7) \ 256

                    Call sram_schreiben(640, settings)

                Case Is = 5
                    settings(0) = Step_rpm(8) And 255
                    settings(1) = Step_rpm(8) \ 256
                    settings(2) = Step_rpm(9) And 255
                    settings(3) = Step_rpm(9) \ 256
                    settings(4) = Step_rpm(10) And 255
                    settings(5) = Step_rpm(10) \ 256
                    settings(6) = Step_rpm(11) And 255
                    settings(7) = Step_rpm(11) \ 256
                    settings(8) = Step_rpm(12) And 255
                    settings(9) = Step_rpm(12) \ 256
                    settings(10) = Step_rpm(13) And 255
                    settings(11) = Step_rpm(13) \ 256
                    settings(12) = Step_rpm(14) And 255
                    settings(13) = Step_rpm(14) \ 256
                    settings(14) = Step_rpm(15) And 255
                    settings(15) = Step_rpm(15) \ 256

                    Call sram_schreiben(656, settings)
                    ' Puts back the rpm values saved in step 4, now that both rpm blocks have been
                    ' sent.
                    Array.Copy(rpm_steps, Step_rpm, 16)


                Case 6 To 21
                    Dim i As Integer
                    For i = 0 To 15
                        ' weiter 6 sends row 0 at address 672, and weiter 21 sends row 15 at 672 +
                        ' 15 * 16 = 912.
                        settings(i) = Fuelmap(((weiter - 6) * 16) + i)
                    Next
                    Call sram_schreiben(672 + ((weiter - 6) * 16), settings)   'Fuelmap (672-927)

                Case 22 To 53


                    ' Even steps send entries 0 to 7 of a row, and odd steps send entries 8 to 15.
                    ' weiter 23 gives Int(11.5) - 11 = 0, so entries 8 to 15 of row 0 go to 928 +
                    ' 16 = 944. The receive handler maps that block back to the same entries.
                    If weiter Mod 2 = 0 Then

                        Dim adresse As UInt16
                        adresse = (Int(weiter / 2) - 11) * 16
                        settings(0) = Airflow(0 + adresse) And 255
                        settings(1) = Airflow(0 + adresse) \ 256
                        settings(2) = Airflow(1 + adresse) And 255
                        settings(3) = Airflow(1 + adresse) \ 256
                        settings(4) = Airflow(2 + adresse) And 255
                        settings(5) = Airflow(2 + adresse) \ 256
                        settings(6) = Airflow(3 + adresse) And 255
                        settings(7) = Airflow(3 + adresse) \ 256
                        settings(8) = Airflow(4 + adresse) And 255
                        settings(9) = Airflow(4 + adresse) \ 256
                        settings(10) = Airflow(5 + adresse) And 255
                        settings(11) = Airflow(5 + adresse) \ 256
                        settings(12) = Airflow(6 + adresse) And 255
                        settings(13) = Airflow(6 + adresse) \ 256
                        settings(14) = Airflow(7 + adresse) And 255
                        settings(15) = Airflow(7 + adresse) \ 256

                        Call sram_schreiben((928 + ((weiter - 22) * 16)), settings)
                    Else

                        Dim adresse As UInt16
                        adresse = (Int(weiter / 2) - 11) * 16
                        settings(0) = Airflow(8 + adresse) And 255
                        settings(1) = Airflow(8 + adresse) \ 256
                        settings(2) = Airflow(9 + adresse) And 255
                        settings(3) = Airflow(9 + adresse) \ 256
                        settings(4) = Airflow(10 + adresse) And 255
                        settings(5) = Airflow(10 + adresse) \ 256
                        settings(6) = Airflow(11 + adresse) And 255
                        settings(7) = Airflow(11 + adresse) \ 256
                        settings(8) = Airflow(12 + adresse) And 255
                        settings(9) = Airflow(12 + adresse) \ 256
                        settings(10) = Airflow(13 + adresse) And 255
                        settings(11) = Airflow(13 + adresse) \ 256
                        settings(12) = Airflow(14 + adresse) And 255
                        settings(13) = Airflow(14 + adresse) \ 256
                        settings(14) = Airflow(15 + adresse) And 255
                        settings(15) = Airflow(15 + adresse) \ 256

                        Call sram_schreiben((928 + ((weiter - 22) * 16)), settings)
                    End If

                Case Is = 54
                    settings(0) = afr_min
                    settings(1) = afr_max
                    ' The payload order matches case 1616 in the receive handler. Bytes 8 to 15
                    ' are sent as zero.
                    settings(3) = MAP_min_kpa \ 256
                    settings(2) = MAP_min_kpa And 255
                    settings(5) = MAP_max_kpa \ 256
                    settings(4) = MAP_max_kpa And 255
                    settings(6) = MAP_min_volt
                    settings(7) = MAP_max_volt
                    Dim i As Integer
                    For i = 8 To 15
                        settings(i) = 0
                    Next i
                    Call sram_schreiben(1616, settings)


            End Select
            ' The timer stops in the same tick that sends the last step, without waiting for that
            ' step's reply.
            If weiter = 54 Then
                CommTimer2.Stop()
                ToolStripStatusLabel3.Text = "Write Data Complete"
                ToolStripStatusLabel3.BackColor = SystemColors.Control

            End If

        End If


    End Sub

    Private Sub CloseAllToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles CloseAllToolStripMenuItem.Click
        Dim child As Form
        For Each child In MdiChildren
            child.Close()
        Next

    End Sub

    Private Sub SolvaTiaHomepageToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles SolvaTiaHomepageToolStripMenuItem.Click
        ' Process.Start hands the address to the system's default handler.
        Process.Start("http://www.contoso-tuning.example")
    End Sub

    ''' <summary>
    ''' Port scan: while not connected, one tick tries every port in turn, sending the command 5
    ''' frame and then calling Sleep(500). The device reply is handled on the port thread and sets
    ''' connected, which ends the scan at the next port check.
    ''' </summary>
    Private Sub Timer2_Tick(sender As System.Object, e As System.EventArgs) Handles Timer2.Tick
        Dim comPorts() As String
        Dim comPort As String

        If connected = 0 Then

            comPorts = IO.Ports.SerialPort.GetPortNames()

            For Each comPort In comPorts
                Try
                    ' Leaving here skips the Close below, so the port stays open on the port that
                    ' answered.
                    If connected = 1 Then Exit Sub

                    ' Closes the previous port before switching. A port that fails to open, or any
                    ' other exception, is passed over by the empty Catch.
                    SerialPort1.Close()

                    SerialPort1.PortName = comPort
                    SerialPort1.Open()

                    TXData(0) = 85
                    TXData(1) = 5
                    TXData(2) = 0
                    TXData(3) = 0
                    TXData(4) = 0
                    TXData(5) = 0
                    TXData(6) = 0
                    TXData(7) = 0
                    TXData(8) = 0
                    TXData(9) = 0
                    TXData(10) = 0
                    TXData(11) = 0
                    TXData(12) = 0
                    TXData(13) = 0
                    TXData(14) = 0
                    TXData(15) = 0
                    TXData(16) = 0
                    TXData(17) = 0
                    TXData(18) = 0
                    TXData(19) = 0
                    TXData(20) = 0
                    TXData(21) = 13
                    SerialPort1.Write(TXData, 0, 22)
                    Application.DoEvents()
                    Call Sleep(500)

                Catch ex As Exception
                End Try
            Next
        Else

            ' Once connected, the timer stops, so no further scan runs.
            Timer2.Stop()

        End If

    End Sub

    Private Sub ToolStripButton3_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripButton3.Click
        ToolStripStatusLabel3.Text = "Write Data"
        ToolStripStatusLabel3.BackColor = Color.Yellow


        writeunit()

    End Sub


    Private Sub TreeView1_AfterSelect(sender As Object, e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterSelect


    End Sub



    ''' <summary>
    ''' Imports 256 airflow cells from an .em2 file. It skips 1300 bytes, then turns each UInt16
    ''' into Faktor_airflow / raw, so 5000 gives 50.
    ''' </summary>
    Private Sub AirflowToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles AirflowToolStripMenuItem.Click
        Dim OpenFileDialog1 As New System.Windows.Forms.OpenFileDialog()
        OpenFileDialog1.InitialDirectory = "c:\"
        OpenFileDialog1.Filter = "Emanage Ultimate (*.em2)| *.em2"

        OpenFileDialog1.ShowDialog()

        filename = OpenFileDialog1.FileName
        If filename = "" Then Exit Sub

        Dim br As System.IO.BinaryReader
        Dim stream As System.IO.FileStream
        Dim child As Form
        Dim pad() As Byte 'em2 file header
        For Each child In Me.MdiChildren
            child.Close()
        Next child

        stream = System.IO.File.Open(filename, IO.FileMode.Open, IO.FileAccess.Read)
        br = New IO.BinaryReader(stream)

        pad = br.ReadBytes(1300)

        Dim i As Integer
        For i = 0 To 255

            Airflow(i) = Int(Faktor_airflow / br.ReadUInt16())

        Next

        br.Close()
        MsgBox("Airflow Map importet")


    End Sub

    ''' <summary>
    ''' Skips 1200 bytes, then reads 16 UInt16 values straight into Step_rpm with no RPMFaktor
    ''' conversion, so they are taken as rpm values.
    ''' </summary>
    Private Sub AirflowRPMToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles AirflowRPMToolStripMenuItem.Click
        Dim OpenFileDialog1 As New System.Windows.Forms.OpenFileDialog()
        OpenFileDialog1.InitialDirectory = "c:\"
        OpenFileDialog1.Filter = "Emanage Ultimate (*.em2)| *.em2"

        OpenFileDialog1.ShowDialog()

        filename = OpenFileDialog1.FileName
        If filename = "" Then Exit Sub

        Dim br As System.IO.BinaryReader
        Dim stream As System.IO.FileStream
        Dim child As Form
        Dim pad() As Byte 'em2 file header
        For Each child In Me.MdiChildren
            child.Close()
        Next child

        stream = System.IO.File.Open(filename, IO.FileMode.Open, IO.FileAccess.Read)
        br = New IO.BinaryReader(stream)

        pad = br.ReadBytes(1200)

        Dim i As Integer
        For i = 0 To 15
            Step_rpm(i) = br.ReadUInt16()
        Next


        br.Close()
        MsgBox("Airflow Map RPM Range importet")

    End Sub

    Private Sub ExitToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub ToolStrip1_ItemClicked(sender As Object, e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolStrip1.ItemClicked

    End Sub
End Class
