''' <summary>
''' Under Mono, SerialPort.ReadExisting waits ReadTimeout and throws TimeoutException when nothing
''' has arrived, where .NET returns "" at once. Every caller here uses it to drop old input, so
''' this keeps the .NET behaviour.
''' </summary>
Public Class monoSerialPort
    Inherits System.IO.Ports.SerialPort

    Public Shadows Function ReadExisting() As String
        If BytesToRead = 0 Then Return ""
        Return MyBase.ReadExisting()
    End Function
End Class
