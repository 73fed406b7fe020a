''' <summary>
''' Builds fixed 22-byte frames and writes them to Form1's serial port to read or write 16-byte
''' blocks of the connected device's SRAM, and packs Form1's settings tables into such blocks. Each
''' frame is 0x55, a command byte (0x0C read, 0x0B write), the address high byte then low byte, 16
''' data bytes, a checksum byte and 0x0D. The write_ routines fill a 16-byte buffer from Form1
''' fields and hand it to sram_schreiben, which copies it into the shared Form1.TXData array. The
''' blocks sit back to back at 576, 592, 608, 624, 640 and 656, and nothing is sent unless
''' Form1.connected is True.
''' </summary>
Module Module1
    ''' <summary>
    ''' adresse_high and adresse_low hold the address of the most recent frame as two bytes, e.g.
    ''' 640 gives 2 and 128; they are module-wide and overwritten by each read or write call.
    ''' </summary>
    Public adresse_high As Byte
    Public adresse_low As Byte
    ''' <summary>
    ''' Running checksum of frame bytes 0 to 19, reset at the start of every read or write call;
    ''' only sram_schreiben uses its value.
    ''' </summary>
    Private checksumm As UInt16 = 0


    ''' <summary>
    ''' Blocks the calling thread; the write routines use it to space two consecutive frames 100 ms
    ''' apart.
    ''' </summary>
    Public Sub sleep(ByVal millisekunden As Integer)

        System.Threading.Thread.Sleep(millisekunden)
    End Sub
    ''' <summary>
    ''' Sends a read request for the 16-byte block at Adresse. Adresse is untyped and must lie in
    ''' 0..65535 so that the high byte fits a Byte.
    ''' </summary>
    Public Sub Sram_lesen(ByVal Adresse)
        checksumm = 0                       'clear checksumm
        ' Returns silently when no connection is open, so the caller gets neither a frame nor an
        ' error.
        If Form1.connected = False Then Exit Sub
        ' Integer division and masking put the address in the header high byte first, e.g. 592
        ' becomes 2 and 80.
        adresse_high = Adresse \ 256        'high-adresse ermitteln
        adresse_low = (Adresse And 255)     'low-adresse ermitteln

        Form1.TXData(0) = &H55
        Form1.TXData(1) = &HC
        Form1.TXData(2) = adresse_high
        Form1.TXData(3) = adresse_low
        ' The 16 data bytes are all zero in a read request.
        Form1.TXData(4) = &H0
        Form1.TXData(5) = &H0
        Form1.TXData(6) = &H0
        Form1.TXData(7) = &H0
        Form1.TXData(8) = &H0
        Form1.TXData(9) = &H0
        Form1.TXData(10) = &H0
        Form1.TXData(11) = &H0
        Form1.TXData(12) = &H0
        Form1.TXData(13) = &H0
        Form1.TXData(14) = &H0
        Form1.TXData(15) = &H0
        Form1.TXData(16) = &H0
        Form1.TXData(17) = &H0
        Form1.TXData(18) = &H0
        Form1.TXData(19) = &H0
        Form1.TXData(20) = &H0
        ' Byte 20, the checksum slot, stays 0 for reads; byte 21 ends the frame.
        Form1.TXData(21) = &HD
        Form1.SerialPort1.Write(Form1.TXData, 0, 22)

    End Sub

    ''' <summary>
    ''' Writes 16 bytes to SRAM at adresse; daten must have at least 16 elements, and only the first
    ''' 16 are sent.
    ''' </summary>
    Public Sub sram_schreiben(ByVal adresse As UInt16, ByVal daten() As Byte)
        Dim count As Integer
        checksumm = 0
        If Form1.connected = False Then Exit Sub
        adresse_high = adresse \ 256        'high-adresse ermitteln
        adresse_low = (adresse And 255)     'low-adresse ermitteln

        Form1.TXData(0) = &H55
        ' 0x0B marks a write, against 0x0C for a read.
        Form1.TXData(1) = &HB
        Form1.TXData(2) = adresse_high
        Form1.TXData(3) = adresse_low
        Form1.TXData(4) = daten(0)
        Form1.TXData(5) = daten(1)
        Form1.TXData(6) = daten(2)
        Form1.TXData(7) = daten(3)
        Form1.TXData(8) = daten(4)
        Form1.TXData(9) = daten(5)
        Form1.TXData(10) = daten(6)
        Form1.TXData(11) = daten(7)
        Form1.TXData(12) = daten(8)
        Form1.TXData(13) = daten(9)
        Form1.TXData(14) = daten(10)
        Form1.TXData(15) = daten(11)
        Form1.TXData(16) = daten(12)
        Form1.TXData(17) = daten(13)
        Form1.TXData(18) = daten(14)
        Form1.TXData(19) = daten(15)
        ' Sums header, command, address and data bytes modulo 256; the running value is at most
        ' 255 and each byte at most 255, so one subtraction of 256 always suffices. E.g. for
        ' address 576, 0x55 + 0x0B = 96, then adding 2 and 64 gives 162.
        For count = 0 To 19
            checksumm = (checksumm + Form1.TXData(count))
            If checksumm > 255 Then
                checksumm -= 256
            End If
        Next count
        ' The checksum goes into byte 20, just before the 0x0D terminator.
        Form1.TXData(20) = checksumm

        Form1.TXData(21) = &HD

        Form1.SerialPort1.Write(Form1.TXData, 0, 22)
    End Sub
    'write load table
    Public Sub write_load()
        ' Each 16-bit Step_load value takes two bytes, low byte first, unlike the address in the
        ' header; e.g. 1000 becomes 232, 3.
        Dim datenbuffer(15) As Byte
        datenbuffer(0) = (Form1.Step_load(0) And 255)
        datenbuffer(1) = Form1.Step_load(0) \ 256
        datenbuffer(2) = (Form1.Step_load(1) And 255)
        datenbuffer(3) = (Form1.Step_load(1) \ 256)
        datenbuffer(4) = (Form1.Step_load(2) And 255)
        datenbuffer(5) = (Form1.Step_load(2) \ 256)
        datenbuffer(6) = (Form1.Step_load(3) And 255)
        datenbuffer(7) = (Form1.Step_load(3) \ 256)
        datenbuffer(8) = (Form1.Step_load(4) And 255)
        datenbuffer(9) = (Form1.Step_load(4) \ 256)
        datenbuffer(10) = (Form1.Step_load(5) And 255)
        datenbuffer(11) = (Form1.Step_load(5) \ 256)
        datenbuffer(12) = (Form1.Step_load(6) And 255)
        datenbuffer(13) = (Form1.Step_load(6) \ 256)
        datenbuffer(14) = (Form1.Step_load(7) And 255)
        datenbuffer(15) = (Form1.Step_load(7) \ 256)
        ' The first eight values go to 608, the next eight to 624, 16 bytes further on.
        sram_schreiben(608, datenbuffer)
        ' The same datenbuffer and TXData are reused for the second block; sram_schreiben has
        ' already copied the first block into TXData and written it out, and the pause spaces the
        ' two frames.
        sleep(100)
        datenbuffer(0) = (Form1.Step_load(8) And 255)
        datenbuffer(1) = Form1.Step_load(8) \ 256
        datenbuffer(2) = (Form1.Step_load(9) And 255)
        datenbuffer(3) = (Form1.Step_load(9) \ 256)
        datenbuffer(4) = (Form1.Step_load(10) And 255)
        datenbuffer(5) = (Form1.Step_load(10) \ 256)
        datenbuffer(6) = (Form1.Step_load(11) And 255)
        datenbuffer(7) = (Form1.Step_load(11) \ 256)
        datenbuffer(8) = (Form1.Step_load(12) And 255)
        datenbuffer(9) = (Form1.Step_load(12) \ 256)
        datenbuffer(10) = (Form1.Step_load(13) And 255)
        datenbuffer(11) = (Form1.Step_load(13) \ 256)
        datenbuffer(12) = (Form1.Step_load(14) And 255)
        datenbuffer(13) = (Form1.Step_load(14) \ 256)
        datenbuffer(14) = (Form1.Step_load(15) And 255)
        datenbuffer(15) = (Form1.Step_load(15) \ 256)
        sram_schreiben(624, datenbuffer)
    End Sub
    'write rpm
    Public Sub write_rpm()
        ' Sends RPMFaktor divided by each of the 16 Step_rpm values, low byte first, to 640 and
        ' 656.
        Dim datenbuffer(15) As Byte, count As Integer
        ' Clone returns a separate array, so rpm keeps the original values while Step_rpm is
        ' converted.
        Dim rpm() As UInt16 = Form1.Step_rpm.Clone()
        For count = 0 To 15
            ' The conversion overwrites Step_rpm in place, and the rpm values are put back once
            ' both blocks are sent.
            Form1.Step_rpm(count) = Form1.RPMFaktor / Form1.Step_rpm(count)
        Next count
        ' With a factor of 600000 and a value of 3000, for example, 200 is sent as the bytes 200
        ' and 0.
        datenbuffer(0) = (Form1.Step_rpm(0) And 255)
        datenbuffer(1) = Form1.Step_rpm(0) \ 256
        datenbuffer(2) = (Form1.Step_rpm(1) And 255)
        datenbuffer(3) = (Form1.Step_rpm(1) \ 256)
        datenbuffer(4) = (Form1.Step_rpm(2) And 255)
        datenbuffer(5) = (Form1.Step_rpm(2) \ 256)
        datenbuffer(6) = (Form1.Step_rpm(3) And 255)
        datenbuffer(7) = (Form1.Step_rpm(3) \ 256)
        datenbuffer(8) = (Form1.Step_rpm(4) And 255)
        datenbuffer(9) = (Form1.Step_rpm(4) \ 256)
        datenbuffer(10) = (Form1.Step_rpm(5) And 255)
        datenbuffer(11) = (Form1.Step_rpm(5) \ 256)
        datenbuffer(12) = (Form1.Step_rpm(6) And 255)
        datenbuffer(13) = (Form1.Step_rpm(6) \ 256)
        datenbuffer(14) = (Form1.Step_rpm(7) And 255)
        datenbuffer(15) = (Form1.Step_rpm(7) \ 256)
        ' The layout matches write_load: value n sits at bytes 2n and 2n+1 of its block.
        sram_schreiben(640, datenbuffer)
        sleep(100)
        datenbuffer(0) = (Form1.Step_rpm(8) And 255)
        datenbuffer(1) = Form1.Step_rpm(8) \ 256
        datenbuffer(2) = (Form1.Step_rpm(9) And 255)
        datenbuffer(3) = (Form1.Step_rpm(9) \ 256)
        datenbuffer(4) = (Form1.Step_rpm(10) And 255)
        datenbuffer(5) = (Form1.Step_rpm(10) \ 256)
        datenbuffer(6) = (Form1.Step_rpm(11) And 255)
        datenbuffer(7) = (Form1.Step_rpm(11) \ 256)
        datenbuffer(8) = (Form1.Step_rpm(12) And 255)
        datenbuffer(9) = (Form1.Step_rpm(12) \ 256)
        datenbuffer(10) = (Form1.Step_rpm(13) And 255)
        datenbuffer(11) = (Form1.Step_rpm(13) \ 256)
        datenbuffer(12) = (Form1.Step_rpm(14) And 255)
        datenbuffer(13) = (Form1.Step_rpm(14) \ 256)
        datenbuffer(14) = (Form1.Step_rpm(15) And 255)
        datenbuffer(15) = (Form1.Step_rpm(15) \ 256)
        sram_schreiben(656, datenbuffer)
        ' This runs whether or not a frame was sent, as sram_schreiben only returns early when
        ' disconnected.
        Array.Copy(rpm, Form1.Step_rpm, 16)
    End Sub
    'write base settings
    Public Sub write_block576()
        ' Only bytes 0 to 14 are set, so byte 15 keeps the 0 of the new array. One-byte fields are
        ' copied directly, while the injector offsets and sizes go low byte first.
        Dim datenbuffer(15) As Byte
        ' The layout of CommTimer2_Tick step 0, the same as the receive handler decodes.
        datenbuffer(0) = Form1.Loadtype
        datenbuffer(1) = Form1.MAPSensorList
        datenbuffer(2) = Form1.tps_min
        datenbuffer(3) = Form1.tps_max
        datenbuffer(4) = (Form1.injektor_offset1 And 255)
        datenbuffer(5) = Form1.injektor_offset1 \ 256
        datenbuffer(6) = (Form1.injektor_offset2 And 255)
        datenbuffer(7) = Form1.injektor_offset2 \ 256
        datenbuffer(8) = (Form1.injektor_size_alt And 255)
        datenbuffer(9) = Form1.injektor_size_alt \ 256
        datenbuffer(10) = (Form1.injektor_size_neu And 255)
        datenbuffer(11) = Form1.injektor_size_neu \ 256
        datenbuffer(12) = Form1.injektor_size_corr
        datenbuffer(13) = Form1.Airflowtype
        datenbuffer(14) = Form1.Analog_out_max
        sram_schreiben(576, datenbuffer)
    End Sub
    'write boost, cylinder and accel fuel settings
    Public Sub write_block592()
        ' Eleven one-byte settings fill bytes 0 to 10; bytes 11 to 15 are sent as 0.
        Dim datenbuffer(15) As Byte
        ' The layout of CommTimer2_Tick step 1.
        datenbuffer(0) = Form1.booststart
        datenbuffer(1) = Form1.Boostwert
        datenbuffer(2) = Form1.Zylinder
        datenbuffer(3) = Form1.Injektor_channels
        datenbuffer(4) = Form1.Activemaps
        datenbuffer(5) = Form1.tps_filter
        datenbuffer(6) = Form1.tps_faktor
        datenbuffer(7) = Form1.map_filter
        datenbuffer(8) = Form1.map_faktor
        datenbuffer(9) = Form1.leanout
        datenbuffer(10) = Form1.Ign_per_cycle
        ' Block 592 sits between the base settings at 576 and the load table at 608.
        sram_schreiben(592, datenbuffer)
    End Sub
End Module
