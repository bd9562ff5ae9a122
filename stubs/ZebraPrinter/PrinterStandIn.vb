' STAND-IN for a Zebra label printer (a device): listens on TCP port 9100 at the address given and
' answers SGD getvar commands for its serial number and MAC address, each value in double quotes.
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text.RegularExpressions
Imports System.Threading

Public Class PrinterStandIn

    Private ReadOnly mListener As TcpListener
    Private ReadOnly mVariables As New Dictionary(Of String, String)
    Private ReadOnly mClients As New List(Of TcpClient)

    Public Sub New(ByVal address As String, ByVal serialNumber As String, ByVal macAddress As String)
        mListener = New TcpListener(IPAddress.Parse(address), 9100)
        mVariables("device.unique_id") = serialNumber
        mVariables("interface.network.active.mac_addr") = macAddress
    End Sub

    Public Sub Start()
        mListener.Start()
        Dim accepter As New Thread(AddressOf Accept) With {.IsBackground = True}
        accepter.Start()
    End Sub

    ''' <summary>
    ''' Stops listening and drops every connection, as a printer that is switched off.
    ''' </summary>
    Public Sub [Stop]()
        mListener.Stop()
        SyncLock mClients
            For Each client In mClients
                client.Close()
            Next
        End SyncLock
    End Sub

    Private Sub Accept()
        Try
            Do
                Dim client As TcpClient = mListener.AcceptTcpClient()
                SyncLock mClients
                    mClients.Add(client)
                End SyncLock
                Dim session As New Thread(Sub() Serve(client)) With {.IsBackground = True}
                session.Start()
            Loop
        Catch ex As SocketException
        Catch ex As ObjectDisposedException
        End Try
    End Sub

    Private Sub Serve(ByVal client As TcpClient)
        Try
            Using stream = client.GetStream(), reader As New StreamReader(stream), writer As New StreamWriter(stream) With {.AutoFlush = True}
                Dim line As String = reader.ReadLine()
                Do While line IsNot Nothing
                    Dim getvar As Match = Regex.Match(line, "^!\s*U1\s+getvar\s+""([^""]+)""", RegexOptions.IgnoreCase)
                    ' Lines that are not a getvar, including ZPL label formats and setvar
                    ' commands, get no reply and have no effect here, while a real Zebra printer
                    ' acts on them.
                    If getvar.Success Then
                        Dim value As String = Nothing
                        writer.Write("""" & If(mVariables.TryGetValue(getvar.Groups(1).Value, value), value, "?") & """")
                    End If
                    line = reader.ReadLine()
                Loop
            End Using
        Catch ex As IOException
        Catch ex As ObjectDisposedException
        End Try
    End Sub

End Class
