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
        Return New CoreClient(New InstanceContext(New CoreCallbackHandler()), binding, New EndpointAddress(Address))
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
