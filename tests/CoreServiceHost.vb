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
        mHost = New ServiceHost(New CoreServiceStandIn.CoreService(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "seed.txt")))
        mHost.AddServiceEndpoint(GetType(ICoreService), New NetTcpBinding(SecurityMode.None), Address)
        mHost.Open()
    End Sub

    Public Function NewClient() As CoreClient
        Dim binding As New NetTcpBinding(SecurityMode.None) With {.SendTimeout = TimeSpan.FromSeconds(5)}
        Return New CoreClient(New InstanceContext(New CoreCallbackHandler()), binding, New EndpointAddress(Address))
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        mHost.Abort()
    End Sub

End Class
