Imports System.ServiceModel
Imports System.Threading

''' <summary>
''' Keeps a station logged in to the Velvalin Core. On its own thread it opens a CoreClient on the named
''' endpoint configuration, authenticates with the activation key, and reports both; a lost core is
''' reported and connected again. The lookups use the session's token and always hand back a reply,
''' an error reply when the core can't be reached.
''' </summary>
Public Class CoreClientControl

    Public Delegate Sub ConnectionStatusChangedDelegate(ByVal sender As Object, ByVal isConnected As Boolean)
    Public Delegate Sub AuthenticationChangedDelegate(ByVal sender As Object, ByVal authResponse As CoreAuthResponse)

    Public Event ConnectionStatusChanged As ConnectionStatusChangedDelegate
    Public Event AuthenticationChanged As AuthenticationChangedDelegate

    ''' <summary>
    ''' How often the link is checked, and how long to wait before connecting again.
    ''' </summary>
    Public Const CHECK_INTERVAL_MS As Integer = 2000

    Private ReadOnly mCoreEndPointName As String
    Private ReadOnly mActivationKey As String
    Private ReadOnly mStopRequested As New ManualResetEvent(False)
    Private mThread As Thread
    Private mClient As CoreClient
    Private mAuthToken As String

    Public Sub New(ByVal coreEndPointName As String, ByVal endPointName As String)
        mCoreEndPointName = coreEndPointName
        mActivationKey = endPointName
    End Sub

    Public Sub Start()
        mStopRequested.Reset()
        mThread = New Thread(AddressOf Run) With {.IsBackground = True, .Name = "CoreClientControl"}
        mThread.Start()
    End Sub

    Public Sub Shutdown()
        mStopRequested.Set()
    End Sub

    Public Sub ShutdownWithWait(ByVal milliseconds As Integer)
        Shutdown()
        If mThread IsNot Nothing Then mThread.Join(milliseconds)
    End Sub

    Private Sub Run()
        Do
            If mClient Is Nothing Then
                Connect()
            Else
                Try
                    mClient.GetVersion()
                Catch ex As Exception
                    Disconnect()
                End Try
            End If
        Loop Until mStopRequested.WaitOne(CHECK_INTERVAL_MS)

        If mClient IsNot Nothing Then
            Try
                mClient.StationLogOff(mAuthToken)
            Catch ex As Exception
            End Try
            AbortQuietly(mClient)
            mClient = Nothing
        End If
    End Sub

    Private Sub Connect()
        Dim client As CoreClient = Nothing
        Dim auth As CoreAuthResponse
        Try
            client = New CoreClient(New InstanceContext(New CoreCallbackHandler()), mCoreEndPointName)
            ' Mono's net.tcp client waits for the service's answer to a new connection with no time
            ' limit, and Mono's listener can miss a connection: the binding's open timeout is kept
            ' here, and the next check connects again.
            Dim opening As IAsyncResult = client.InnerChannel.BeginOpen(Nothing, Nothing)
            If Not opening.AsyncWaitHandle.WaitOne(client.Endpoint.Binding.OpenTimeout) Then Throw New TimeoutException()
            client.InnerChannel.EndOpen(opening)
            auth = client.AuthenticateStation(mActivationKey)
        Catch ex As Exception
            AbortQuietly(client)
            Return
        End Try
        mAuthToken = auth.AuthToken
        mClient = client
        RaiseEvent ConnectionStatusChanged(Me, True)
        RaiseEvent AuthenticationChanged(Me, auth)
    End Sub

    Private Sub Disconnect()
        Dim client As CoreClient = Interlocked.Exchange(mClient, Nothing)
        If client Is Nothing Then Return
        AbortQuietly(client)
        RaiseEvent ConnectionStatusChanged(Me, False)
    End Sub

    ''' <summary>
    ''' Closing a duplex client can hang under Mono, so it is aborted; a client whose channel never
    ''' opened can throw even then.
    ''' </summary>
    Private Shared Sub AbortQuietly(ByVal client As CoreClient)
        If client Is Nothing Then Return
        Try
            client.Abort()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Runs one call on the open client. Without one, or when the call fails, the reply is an error.
    ''' </summary>
    Private Function CallCore(Of T)(ByVal request As Func(Of CoreClient, T), ByVal errorReply As Func(Of String, T)) As T
        Dim client As CoreClient = mClient
        If client Is Nothing Then Return errorReply("Velvalin Core is not available.")
        Try
            Return request(client)
        Catch ex As Exception
            If client.State <> CommunicationState.Opened Then Disconnect()
            Return errorReply(ex.Message)
        End Try
    End Function

    Public Sub MachineCenterInfo_GetAll(ByRef response As CoreMachineCenterResponse)
        response = CallCore(Function(c) c.MachineCenterInfo_GetAll(mAuthToken), Function(msg) New CoreMachineCenterResponse(ErrorCode.CoreNotAvail, msg))
    End Sub

    Public Sub UnitMaster_GetByInboundUnit(ByVal inboundUnit As String, ByRef response As CoreUnitMasterResponse)
        response = CallCore(Function(c) c.UnitMaster_GetByInboundUnit(mAuthToken, CLng(inboundUnit)), Function(msg) New CoreUnitMasterResponse(ErrorCode.CoreNotAvail, msg))
    End Sub

    Public Sub UnitMaster_GetByDateRange(ByVal startDate As Date, ByVal endDate As Date, ByRef response As CoreUnitMasterResponse)
        response = CallCore(Function(c) c.UnitMaster_GetByDateRange(mAuthToken, startDate, endDate), Function(msg) New CoreUnitMasterResponse(ErrorCode.CoreNotAvail, msg))
    End Sub

    Public Sub TicketLog_GetByLabelNum(ByVal labelNum As String, ByRef response As CoreTicketLogResponse)
        response = CallCore(Function(c) c.TicketLog_GetByLabelNum(mAuthToken, labelNum), Function(msg) New CoreTicketLogResponse(ErrorCode.CoreNotAvail, msg))
    End Sub

End Class
