''' <summary>
''' Lets the user pick a binary firmware image and streams it over this form's own serial port to a
''' device in 128-byte blocks, waiting after each block for an acknowledgement byte of 6.
''' Button1_Click checks the file's size and records its name, and both send buttons do nothing
''' until a name is recorded. Each send button closes Form1's port, opens this form's port (set up
''' in Load with Form1's port name at 19200 baud) and sends 1016 blocks, padding past the end of the
''' file with 0xFF. Button2 first sends a 22-byte frame and drains any reply, while Button3 skips
''' it. Closing the form gives the port back to Form1.
''' </summary>
Public Class Firmwareupdate
    Public bereit As Byte = 0
    Public weiter As Byte = 0
    Public start As Byte = 0
    Dim filename As String
    Dim filepos As ULong
    Dim filesize As ULong
    Dim gesendet As ULong
    Dim txdata(22) As Byte
    Dim rxdata As Byte
    Dim data As Byte
    Public txbuffer(128) As Byte

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim OpenFileDialog As New OpenFileDialog()

        OpenFileDialog.InitialDirectory = "c:\"
        OpenFileDialog.Filter = "Binary Dateien (*.bin)| *.bin"
        If OpenFileDialog.ShowDialog() <> DialogResult.OK Then
            Exit Sub
        End If

        FileOpen(1, OpenFileDialog.FileName, OpenMode.Binary)
        filename = OpenFileDialog.FileName
        filesize = LOF(1)
        ' 130048 is exactly 1016 blocks of 128 bytes, the fixed amount both send loops transmit,
        ' so a larger file would not fit.
        If filesize > 130048 Then
            ' A refused file is not sent.
            filename = ""
            MsgBox("Datei zu groß!", 16, "Error")
        End If
        FileClose(1)
    End Sub

    Private Sub Firmwareupdate_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        SerialPort1.Close()
        Form1.Enabled = True
        ' Form1's port is reopened only if Form1 recorded a connection and the port is not already
        ' open.
        If Form1.connected = 1 And Not Form1.SerialPort1.IsOpen Then
            Form1.SerialPort1.Open()
        End If
    End Sub

    Private Sub Firmwareupdate_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Setting the minimum and maximum to the current size keeps the form from being resized.
        MinimumSize = Size
        MaximumSize = Size
        If Form1.connected = 1 Then
            ' Without a connection in Form1, the port keeps whatever name it already has.
            SerialPort1.PortName = Form1.SerialPort1.PortName
        End If
        SerialPort1.BaudRate = 19200
        ' A block that gets no acknowledgement within this time ends the update.
        SerialPort1.ReadTimeout = 2000
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim counter As Integer
        Dim k As Integer
        If filename = "" Then Exit Sub
        ' Form1's port is closed first because it may be the same physical port, which cannot be
        ' open twice.
        Form1.SerialPort1.Close()
        SerialPort1.Open()
        ' A 22-byte frame is built: 85 first, 4 second, zeros in between and 13 last. It is sent
        ' once before the image.
        txdata(0) = 85 'Startbit
        txdata(1) = 4
        txdata(2) = &H0
        txdata(3) = &H0
        txdata(4) = &H0
        txdata(5) = &H0

        txdata(6) = &H0
        txdata(7) = &H0
        txdata(8) = &H0
        txdata(9) = &H0
        txdata(10) = &H0
        txdata(11) = &H0
        txdata(12) = &H0
        txdata(13) = &H0
        txdata(14) = &H0
        txdata(15) = &H0
        txdata(16) = &H0
        txdata(17) = &H0
        txdata(18) = &H0
        txdata(19) = &H0
        txdata(20) = &H0
        txdata(21) = 13 'Stop bit
        SerialPort1.Write(txdata, 0, 22)
        Label2.Text = "idle"
        sleep(500)
        ' Any reply to the frame is read and discarded. The 100 ms pauses let late bytes arrive
        ' before the loop ends.
        While (SerialPort1.BytesToRead > 0)
            rxdata = SerialPort1.ReadByte
            sleep(100)
        End While
        Label2.Text = "Send Data"
        Label2.BackColor = Color.Yellow
        FileOpen(1, filename, OpenMode.Binary)
        gesendet = 0
        Try
            For counter = 1 To 1016
                For k = 1 To 128
                    ' gesendet counts every buffered byte, including padding. With a 300-byte
                    ' file, block 3 holds bytes 257 to 300 and then 84 bytes of 0xFF.
                    If gesendet < filesize Then
                        FileGet(1, data)
                    Else
                        data = &HFF
                    End If
                    gesendet = gesendet + 1
                    txbuffer(k) = data
                    ProgressBar1.Value = gesendet
                Next
                ' Sends txbuffer(1) to txbuffer(128); index 0 is never sent.
                SerialPort1.Write(txbuffer, &H1, &H80)
                ' One byte is read every 10 ms, and anything other than 6 is discarded. If 2000 ms
                ' pass with no byte, a TimeoutException ends the transfer.
                Do
                    sleep(10)
                Loop While SerialPort1.ReadByte <> &H6
            Next counter
            Label2.Text = "Complete"
            Label2.BackColor = Color.Green
        Catch ex As TimeoutException
            Label2.Text = "No answer"
            Label2.BackColor = Color.Red
        Finally
            FileClose(1)
            ' Closed, so that the next update can open it again.
            SerialPort1.Close()
        End Try
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim counter As Integer
        Dim k As Integer
        Dim read As Long = 1
        If filename = "" Then Exit Sub
        ' Form1's port may be the same port, as in Button2_Click.
        Form1.SerialPort1.Close()
        SerialPort1.Open()
        Label2.Text = "idle"
        sleep(500)
        Label2.Text = "Send Data"
        Label2.BackColor = Color.Yellow
        FileOpen(1, filename, OpenMode.Binary)
        Try
            For counter = 1 To 1016
                For k = 1 To 128
                    ' read starts at 1, so read <= filesize matches gesendet < filesize in
                    ' Button2_Click.
                    If read <= filesize Then
                        FileGet(1, data)
                    Else
                        data = &HFF
                    End If
                    txbuffer(k) = data
                    read = read + 1
                Next
                SerialPort1.Write(txbuffer, &H1, &H80)
                ' Progress is updated once per block. After block 2, read is 257, so the value is
                ' 256.
                ProgressBar1.Value = read - 1
                Do
                    sleep(10)
                Loop While SerialPort1.ReadByte <> &H6
            Next counter
            Label2.Text = "Complete"
            Label2.BackColor = Color.Green
        Catch ex As TimeoutException
            Label2.Text = "No answer"
            Label2.BackColor = Color.Red
        Finally
            FileClose(1)
            ' Closed, so that the next update can open it again.
            SerialPort1.Close()
        End Try
    End Sub

    Private Sub Label1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
End Class
