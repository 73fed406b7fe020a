' Stand-in for the unit, the fuel controller that the program tunes, which we do not have. It
' opens the far end of a linked pseudo-terminal pair and answers the program's frames as the
' protocol in the program's code has them. Frames are 22 bytes: 85, command, address high,
' address low, 16 data bytes, byte 20 (the checksum, on a write), 13; every reply ends 13, 10.
'
'   Unit.exe PORT EEPROM [--image FILE] [--recovery] [--rpm N] [--tps N] [--map N] [--inj N] [--airflow N]
'
' EEPROM holds the unit's memory, addresses 576 to 2623; without it the unit starts from the
' program's own defaults. --image names the file that a firmware update writes, --recovery starts
' the unit in its bootloader, and the sensor readings feed the live data.
Imports System.IO
Imports System.Threading

Module Unit
    Const Base As Integer = 576
    Const Name As String = "Stand-in unit" ' no byte 85 ("U"): it would restart the program's frame reader
    Dim memory(2047) As Byte
    Dim port As FileStream
    Dim eepromFile As String
    Dim imageFile As String = "firmware.bin"
    Dim bootloader As Boolean
    Dim trim As Integer = 128
    Dim lastRequest As Date = Date.MinValue
    ReadOnly sensors As New Dictionary(Of String, Integer) From {{"rpm", 0}, {"tps", 0}, {"map", 0}, {"inj", 0}, {"airflow", 1}}
    ReadOnly sending As New Object

    Sub Main(args As String())
        port = New FileStream(args(0), FileMode.Open, FileAccess.ReadWrite, FileShare.ReadWrite, 1)
        eepromFile = args(1)
        Dim i As Integer = 2
        While i < args.Length
            Select Case args(i)
                Case "--recovery"
                    bootloader = True
                Case "--image"
                    i += 1
                    imageFile = args(i)
                Case Else
                    sensors(args(i).TrimStart("-"c)) = CInt(args(i + 1))
                    i += 1
            End Select
            i += 1
        End While
        If File.Exists(eepromFile) Then
            memory = File.ReadAllBytes(eepromFile)
        Else
            SetDefaults()
        End If
        Dim live As New Thread(AddressOf SendLiveData) With {.IsBackground = True}
        live.Start()
        Do
            If bootloader Then
                TakeFirmware()
            Else
                Answer(ReadFrame())
            End If
        Loop
    End Sub

    ''' <summary>Form1's field values and Form1_Load's axes and maps, in the unit's layout.</summary>
    Private Sub SetDefaults()
        memory(3) = 255                     ' 576: tps_max
        SetWord(584, 440)                   ' injektor_size_alt
        SetWord(586, 440)                   ' injektor_size_neu
        memory(12) = 128                    ' injektor_size_corr
        memory(14) = 255                    ' Analog_out_max
        memory(592 - Base + 9) = 1          ' leanout
        memory(592 - Base + 10) = 1         ' Ign_per_cycle
        For k = 0 To 15
            SetWord(608 + k * 2, k * 10 + 20)
            ' Raw counts of RPMFaktor 20000000, the factor for Zylinder 0.
            SetWord(640 + k * 2, CUShort(20000000 / ((k + 1) * 500)))
        Next
        For k = 0 To 255
            memory(672 - Base + k) = 128
            SetWord(928 + k * 2, 12500)
        Next
        memory(1616 - Base) = 100           ' afr_min
        memory(1616 - Base + 1) = 200       ' afr_max
        SetWord(1620, 250)                  ' MAP_max_kpa
        memory(1616 - Base + 7) = 255       ' MAP_max_volt
    End Sub

    Private Function Word(address As Integer) As Integer
        Return memory(address - Base) + memory(address - Base + 1) * 256
    End Function

    Private Sub SetWord(address As Integer, value As Integer)
        memory(address - Base) = value And 255
        memory(address - Base + 1) = value \ 256
    End Sub

    Private Function ReadBytes(count As Integer) As Byte()
        Dim data(count - 1) As Byte
        Dim got As Integer = 0
        While got < count
            Dim n As Integer = port.Read(data, got, count - got)
            If n = 0 Then End
            got += n
        End While
        Return data
    End Function

    ''' <summary>A frame starts at the next byte 85.</summary>
    Private Function ReadFrame() As Byte()
        Dim frame(21) As Byte
        Do
            frame(0) = ReadBytes(1)(0)
        Loop Until frame(0) = 85
        Array.Copy(ReadBytes(21), 0, frame, 1, 21)
        Return frame
    End Function

    Private Sub Send(command As Byte, address As Integer, data As Byte())
        Dim frame(21) As Byte
        frame(0) = 85
        frame(1) = command
        frame(2) = address \ 256
        frame(3) = address And 255
        Array.Copy(data, 0, frame, 4, Math.Min(16, data.Length))
        frame(20) = 13
        frame(21) = 10
        ' A reply takes its time on the wire: 22 bytes of 10 bits at 19200 baud, about 11 ms.
        Thread.Sleep(11)
        SyncLock sending
            port.Write(frame, 0, 22)
            port.Flush()
        End SyncLock
    End Sub

    Private Sub SendText(command As Byte, message As String)
        Send(command, 0, Text.Encoding.ASCII.GetBytes(message & vbNullChar))
    End Sub

    Private Sub Answer(frame As Byte())
        lastRequest = Now
        Dim address As Integer = frame(2) * 256 + frame(3)
        Dim inMemory As Boolean = address >= Base And address + 16 <= Base + memory.Length
        Select Case frame(1)
            Case 5
                SendText(253, Name)
            Case 12
                If Not inMemory Then
                    SendText(0, "Bad address")
                    Return
                End If
                Dim data(15) As Byte
                Array.Copy(memory, address - Base, data, 0, 16)
                Send(12, address, data)
            Case 11
                Dim sum As Integer = 0
                For k = 0 To 19
                    sum += frame(k)
                Next
                If sum Mod 256 <> frame(20) Then
                    SendText(0, "Checksum error")
                ElseIf Not inMemory Then
                    SendText(0, "Bad address")
                Else
                    Array.Copy(frame, 4, memory, address - Base, 16)
                    Send(11, address, New Byte() {})
                End If
            Case 8
                File.WriteAllBytes(eepromFile, memory)
                SendText(0, "Data saved")
            Case 3
                trim = frame(4)
            Case 4
                bootloader = True
        End Select
    End Sub

    ''' <summary>
    ''' The bootloader: 1016 blocks of 128 bytes, each answered with 6; then the image is written
    ''' to its file and the unit answers frames again. A block that stops short for more than
    ''' 200 ms is dropped, so the program's port scan, which probes every port once a second, does
    ''' not end up in the image.
    ''' </summary>
    Private Sub TakeFirmware()
        Dim block(127) As Byte
        Dim got As Integer = 0
        Dim last As Date = Now
        Using image As New MemoryStream()
            While image.Length < 1016 * 128
                Dim n As Integer = port.Read(block, got, 128 - got)
                If n = 0 Then End
                If (Now - last).TotalMilliseconds > 200 And got > 0 Then
                    Array.Copy(block, got, block, 0, n)
                    got = 0
                End If
                last = Now
                got += n
                If got = 128 Then
                    image.Write(block, 0, 128)
                    got = 0
                    SyncLock sending
                        port.WriteByte(6)
                        port.Flush()
                    End SyncLock
                End If
            End While
            File.WriteAllBytes(imageFile, image.ToArray())
        End Using
        bootloader = False
    End Sub

    ''' <summary>
    ''' About once a second, while no request has come for a second, a command 255 frame in the
    ''' layout that the program's receive handler decodes. The fuel map cell at the rpm and load
    ''' steps of the readings, with the live trim, gives the injection adjust (128 = 0 %) and the
    ''' injection time out; the airflow map cell gives the airflow out.
    ''' </summary>
    Private Sub SendLiveData()
        Do
            Thread.Sleep(1000)
            If bootloader OrElse (Now - lastRequest).TotalSeconds < 1 Then Continue Do
            Dim faktor As Double
            Select Case memory(592 - Base + 2)
                Case 4 : faktor = 3000000
                Case 6 : faktor = 5000000
                Case 8 : faktor = 1500000
                Case Else : faktor = 20000000
            End Select
            Dim load As Integer = If(memory(0) = 1, sensors("map"), sensors("tps"))
            Dim col As Integer = 0, row As Integer = 0
            For k = 0 To 15
                If Word(640 + k * 2) > 0 AndAlso faktor / Word(640 + k * 2) <= sensors("rpm") Then col = k
                If Word(608 + k * 2) <= load Then row = k
            Next
            Dim adjust As Integer = Math.Min(255, memory(672 - Base + row * 16 + col) * trim \ 128)
            Dim injOut As Integer = sensors("inj") * adjust \ 128
            Dim airflowOut As Integer = Word(928 + row * 32 + col * 2)
            Dim data As Byte() = {sensors("tps"), sensors("map") And 255, sensors("map") \ 256, adjust,
                                  (sensors("inj") \ 4) And 255, sensors("inj") \ 1024, (injOut \ 4) And 255, injOut \ 1024,
                                  sensors("rpm") And 255, sensors("rpm") \ 256, airflowOut And 255, airflowOut \ 256,
                                  0, 0, sensors("airflow") And 255, sensors("airflow") \ 256}
            Send(255, 0, data)
        Loop
    End Sub
End Module
