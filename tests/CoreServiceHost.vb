Imports System.IO
Imports System.ServiceModel
Imports RenleTro.Velvalin.Core

''' <summary>
''' Test helper: the core service stand-in hosted in the test process, seeded from its own data file.
''' </summary>
Public Class CoreServiceHost
    Implements IDisposable

    Public ReadOnly Address As String
    Private ReadOnly mHost As ServiceHost

    Public Sub New(ByVal port As Integer)
        Address = "net.tcp://127.0.0.1:" & port & "/VelvalinCore"
        mHost = CoreServiceStandIn.CoreService.CreateHost(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "seed.txt"), Address)
        mHost.Open()
    End Sub

    Public Function NewClient() As CoreClient
        Dim binding As New NetTcpBinding(SecurityMode.None) With {.SendTimeout = TimeSpan.FromSeconds(5)}
        Dim client As New CoreClient(New InstanceContext(New CoreCallbackHandler()), binding, New EndpointAddress(Address))
        ' Opened as CoreClientControl opens one: Mono's client would wait for the service's answer forever.
        Dim opening As IAsyncResult = client.InnerChannel.BeginOpen(Nothing, Nothing)
        If Not opening.AsyncWaitHandle.WaitOne(TimeSpan.FromSeconds(10)) Then
            client.Abort()
            Throw New TimeoutException("the core service did not answer a new connection in time")
        End If
        client.InnerChannel.EndOpen(opening)
        Return client
    End Function

    Public ReadOnly Property IsOpen As Boolean
        Get
            Return mHost.State = CommunicationState.Opened
        End Get
    End Property

    Public Sub Dispose() Implements IDisposable.Dispose
        Try
            mHost.Close(TimeSpan.FromSeconds(2))
        Catch ex As Exception
            mHost.Abort()
        End Try
    End Sub

End Class
