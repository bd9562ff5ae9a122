Imports System.IO.Ports

Namespace Communications

    ''' <summary>
    ''' One serial port, opened by Connect and closed by Disconnect.
    ''' </summary>
    Public Class SerialConnection
        Implements IDisposable

        Private ReadOnly mPort As SerialPort

        Public Sub New(ByVal portName As String, ByVal baudRate As Integer, ByVal parity As Parity, ByVal dataBits As Integer, ByVal stopBits As StopBits)
            mPort = New SerialPort(portName, baudRate, parity, dataBits, stopBits)
        End Sub

        Public Sub Connect()
            ' SerialPort.Open throws when the port doesn't exist, is already open or is held
            ' elsewhere; the exception goes to the caller.
            mPort.Open()
        End Sub

        Public Sub Disconnect()
            ' The IsOpen check lets Disconnect run before Connect, or twice, without effect.
            If mPort.IsOpen Then mPort.Close()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            mPort.Dispose()
        End Sub

    End Class

End Namespace
