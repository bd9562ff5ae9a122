' STAND-IN for the Zebra USB barcode scanner and its driver (a device): Open listens on a loopback TCP
' port (appSetting ZebraScannerPort, else 9101). A client that connects is a connected scanner, and each
' line it sends is one barcode read, so `printf '12345\n' | nc 127.0.0.1 9101` scans.
Imports System.Configuration
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading

''' <summary>
''' Each accepted connection gets its own background thread and a scanner whose ids count up from 1
''' and whose serial is the client's remote endpoint. That thread adds it to the locked dictionary
''' that ConnectedScanners copies, raises the connect event, and raises BarcodeRead for each trimmed
''' line. It removes the scanner and raises disconnect when the stream ends or Close closes it.
''' </summary>
Public Enum USBHostMode
    IBMTableTop46xx
End Enum

Public Class scanner
    Public Property ScannerId As Integer
    Public Property ModelNumber As String
    Public Property SerialNumber As String
End Class

Public Class BarcodeScanData

    Private ReadOnly mData As String

    Public Sub New(ByVal data As String)
        mData = data
    End Sub

    Public Function BarcodeData() As String
        Return mData
    End Function

End Class

Public Class BarcodeEngine

    Public Delegate Sub ScannerConnectionChangeDelegate(ByVal scnr As scanner, ByVal connected As Boolean)
    Public Delegate Sub BarcodeReadDelegate(ByVal scnr As scanner, ByVal scanData As BarcodeScanData)

    Public Event ScannerConnectionChange As ScannerConnectionChangeDelegate
    Public Event BarcodeRead As BarcodeReadDelegate

    Public Const DEFAULT_PORT As Integer = 9101
    Private mListener As TcpListener
    Private mNextId As Integer = 1
    Private ReadOnly mScanners As New Dictionary(Of scanner, TcpClient)

    Public ReadOnly Property ConnectedScanners As List(Of scanner)
        Get
            SyncLock mScanners
                Return mScanners.Keys.ToList()
            End SyncLock
        End Get
    End Property

    Public ReadOnly Property NumberOfConnectedScanners As Integer
        Get
            Return ConnectedScanners.Count
        End Get
    End Property

    Public Sub Open()
        Dim port As Integer
        If Not Integer.TryParse(ConfigurationManager.AppSettings("ZebraScannerPort"), port) Then port = DEFAULT_PORT
        mListener = New TcpListener(IPAddress.Loopback, port)
        mListener.Start()
        Dim accepter As New Thread(AddressOf Accept) With {.IsBackground = True}
        accepter.Start()
    End Sub

    Public Sub Close()
        If mListener IsNot Nothing Then mListener.Stop()
        SyncLock mScanners
            For Each client In mScanners.Values.ToList()
                client.Close()
            Next
        End SyncLock
    End Sub

    Public Sub ChangeScannerHostMode(ByVal scannerId As Integer, ByVal mode As USBHostMode, ByVal silent As Boolean, ByVal permanent As Boolean)
    End Sub

    Public Function ScanEnable(ByVal scannerId As Integer) As String
        Return "Scanner " & scannerId & " enabled"
    End Function

    Private Sub Accept()
        Try
            Do
                Dim client As TcpClient = mListener.AcceptTcpClient()
                Dim scnr As New scanner With {.ScannerId = Interlocked.Increment(mNextId) - 1, .ModelNumber = "USB stand-in", .SerialNumber = client.Client.RemoteEndPoint.ToString()}
                Dim session As New Thread(Sub() Serve(scnr, client)) With {.IsBackground = True}
                session.Start()
            Loop
        Catch ex As SocketException
        Catch ex As ObjectDisposedException
        End Try
    End Sub

    Private Sub Serve(ByVal scnr As scanner, ByVal client As TcpClient)
        SyncLock mScanners
            mScanners(scnr) = client
        End SyncLock
        RaiseEvent ScannerConnectionChange(scnr, True)
        Try
            Using reader As New StreamReader(client.GetStream())
                Dim line As String = reader.ReadLine()
                Do While line IsNot Nothing
                    RaiseEvent BarcodeRead(scnr, New BarcodeScanData(line.Trim()))
                    line = reader.ReadLine()
                Loop
            End Using
        Catch ex As IOException
        Catch ex As ObjectDisposedException
        End Try
        SyncLock mScanners
            mScanners.Remove(scnr)
        End SyncLock
        RaiseEvent ScannerConnectionChange(scnr, False)
    End Sub

End Class
