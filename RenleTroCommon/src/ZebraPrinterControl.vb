Imports System.Net.Sockets
Imports System.Text
Imports System.Threading

Namespace Communications

    ''' <summary>
    ''' Where the Zebra label printer is. With DeferConnect False the control connects as soon as it
    ''' starts; with True it waits one check interval first.
    ''' </summary>
    Public Class ZebraConfig

        Public Const PORT As Integer = 9100
        Public ReadOnly IPAddress As String
        Public ReadOnly DeferConnect As Boolean

        Public Sub New(ByVal ipAddress As String, ByVal deferConnect As Boolean)
            Me.IPAddress = ipAddress
            Me.DeferConnect = deferConnect
        End Sub

    End Class

    ''' <summary>
    ''' Keeps the connection to a Zebra label printer on its own thread: connects over TCP port 9100,
    ''' reads the printer's serial number and MAC address with SGD getvar commands and reports Idle;
    ''' a lost printer is reported and connected again.
    ''' </summary>
    Public Class PrinterControl

        Public Enum CtrlState
            Initializing
            Stopped
            Faulted
            Idle
            PrintingLabel
        End Enum

        Public Delegate Sub ConnectionStatusChangedDelegate(ByVal pc As PrinterControl, ByVal isConnected As Boolean)
        Public Delegate Sub StatusChangeDelegate(ByVal pc As PrinterControl, ByVal thisState As CtrlState)
        Public Delegate Sub LabelPrintedDelegate(ByVal pc As PrinterControl, ByVal success As Boolean, ByVal msg As String)
        Public Delegate Sub PrintQueueEmptyDelegate(ByVal pc As PrinterControl)

        Public Event ConnectionStatusChanged As ConnectionStatusChangedDelegate
        Public Event StatusChange As StatusChangeDelegate
        Public Event LabelPrinted As LabelPrintedDelegate
        Public Event PrintQueueEmpty As PrintQueueEmptyDelegate

        Public Const CHECK_INTERVAL_MS As Integer = 2000
        Private Const SERIAL_VAR As String = "device.unique_id"
        Private Const MAC_VAR As String = "interface.network.active.mac_addr"

        Private ReadOnly mConfig As ZebraConfig
        Private ReadOnly mStopRequested As New ManualResetEvent(False)
        Private mThread As Thread
        Private mConnection As TcpClient

        Public ReadOnly Property PrinterSerialNbr As String
        Public ReadOnly Property PrinterMAC As String
        Public ReadOnly Property IsConnected As Boolean

        Public Sub New(ByVal cfg As ZebraConfig)
            mConfig = cfg
        End Sub

        Public ReadOnly Property IsRunning As Boolean
            Get
                Return mThread IsNot Nothing AndAlso mThread.IsAlive
            End Get
        End Property

        Public Sub Start()
            mStopRequested.Reset()
            mThread = New Thread(AddressOf Run) With {.IsBackground = True, .Name = "PrinterControl"}
            mThread.Start()
        End Sub

        Public Sub Shutdown()
            mStopRequested.Set()
            Dim connection = mConnection
            If connection IsNot Nothing Then connection.Close()
        End Sub

        Public Sub ShutdownWithWait(ByVal milliseconds As Integer)
            Shutdown()
            WaitForShutdown(milliseconds)
        End Sub

        ''' <summary>
        ''' True once the control's thread has ended, waiting up to the time given.
        ''' </summary>
        Public Function WaitForShutdown(ByVal milliseconds As Integer) As Boolean
            Return mThread Is Nothing OrElse mThread.Join(milliseconds)
        End Function

        Private Sub Run()
            RaiseEvent StatusChange(Me, CtrlState.Initializing)
            If mConfig.DeferConnect AndAlso mStopRequested.WaitOne(CHECK_INTERVAL_MS) Then Return
            Do
                Try
                    If mConnection Is Nothing Then
                        Connect()
                    Else
                        GetVar(SERIAL_VAR)
                    End If
                Catch ex As Exception
                    Lost(CtrlState.Faulted)
                End Try
            Loop Until mStopRequested.WaitOne(CHECK_INTERVAL_MS)
            Lost(CtrlState.Stopped)
        End Sub

        Private Sub Connect()
            Dim connection As New TcpClient()
            If Not connection.ConnectAsync(mConfig.IPAddress, ZebraConfig.PORT).Wait(CHECK_INTERVAL_MS) Then
                connection.Close()
                Throw New TimeoutException("No printer at " & mConfig.IPAddress)
            End If
            connection.ReceiveTimeout = CHECK_INTERVAL_MS
            mConnection = connection
            _PrinterSerialNbr = GetVar(SERIAL_VAR)
            _PrinterMAC = GetVar(MAC_VAR)
            _IsConnected = True
            RaiseEvent ConnectionStatusChanged(Me, True)
            RaiseEvent StatusChange(Me, CtrlState.Idle)
        End Sub

        ''' <summary>
        ''' Drops the connection and reports a lost printer (Faulted) or the control's end (Stopped); a
        ''' fault in the host's handlers doesn't end the control.
        ''' </summary>
        Private Sub Lost(ByVal state As CtrlState)
            If mConnection IsNot Nothing Then mConnection.Close()
            mConnection = Nothing
            Dim wasConnected As Boolean = IsConnected
            _IsConnected = False
            Try
                If wasConnected Then RaiseEvent ConnectionStatusChanged(Me, False)
                If wasConnected OrElse state = CtrlState.Stopped Then RaiseEvent StatusChange(Me, state)
            Catch ex As Exception
            End Try
        End Sub

        ''' <summary>
        ''' Sends one SGD getvar command; the printer answers with the value in double quotes.
        ''' </summary>
        Private Function GetVar(ByVal name As String) As String
            Dim stream As NetworkStream = mConnection.GetStream()
            Dim command As Byte() = Encoding.ASCII.GetBytes("! U1 getvar """ & name & """" & vbCrLf)
            stream.Write(command, 0, command.Length)
            Dim reply As New StringBuilder()
            Dim quotes As Integer = 0
            Do While quotes < 2
                Dim b As Integer = stream.ReadByte()
                If b < 0 Then Throw New IO.IOException("The printer closed the connection.")
                If b = AscW(""""c) Then quotes += 1 Else If quotes = 1 Then reply.Append(ChrW(b))
            Loop
            Return reply.ToString()
        End Function

    End Class

End Namespace
