' Stand-in for a host piece that Mono lacks: Mono's SerialPort never raises DataReceived, and the
' program's whole receive path is that event's handler. This program starts WindowsApplication1
' in its own process, through the program's own start (its entry point), after starting
' DataReceivedPump, which raises the event as .NET does.
Imports System.IO.Ports
Imports System.Reflection
Imports System.Threading

Public Module SerialHost

    <STAThread>
    Public Sub Main(args As String())
        DataReceivedPump.Start()
        GetType(WindowsApplication1.Form1).Assembly.EntryPoint.Invoke(Nothing, {args})
    End Sub

End Module

''' <summary>
''' A thread that watches the SerialPort fields of the open forms and, while one of those ports is
''' open and has bytes to read, raises its DataReceived event, one call at a time, as .NET does
''' from its own thread.
''' </summary>
Public Class DataReceivedPump
    Private Shared started As Boolean

    Public Shared Sub Start()
        If started Then Return
        started = True
        Dim t As New Thread(AddressOf Watch) With {.IsBackground = True, .Name = "DataReceived"}
        t.Start()
    End Sub

    Private Shared Sub Watch()
        Dim raise As MethodInfo = GetType(SerialPort).GetMethod("OnDataReceived", BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, {GetType(SerialDataReceivedEventArgs)}, Nothing)
        Dim chars As Object = Activator.CreateInstance(GetType(SerialDataReceivedEventArgs), BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, {SerialData.Chars}, Nothing)
        Do
            For Each port As SerialPort In OpenPorts()
                Try
                    If port.IsOpen AndAlso port.BytesToRead > 0 Then raise.Invoke(port, {chars})
                Catch ex As Exception
                    ' A port closed under the handler: .NET ends that event too.
                End Try
            Next
            Thread.Sleep(5)
        Loop
    End Sub

    Private Shared Function OpenPorts() As List(Of SerialPort)
        Dim ports As New List(Of SerialPort)
        Dim forms As Form()
        Try
            forms = Application.OpenForms.Cast(Of Form)().ToArray()
        Catch ex As InvalidOperationException
            Return ports ' the list changed while it was read; the next round reads it again
        End Try
        For Each f As Form In forms
            For Each field As FieldInfo In f.GetType().GetFields(BindingFlags.NonPublic Or BindingFlags.Instance)
                If field.FieldType Is GetType(SerialPort) AndAlso field.GetValue(f) IsNot Nothing Then ports.Add(field.GetValue(f))
            Next
        Next
        Return ports
    End Function
End Class
