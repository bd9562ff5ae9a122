Imports System.Collections.Concurrent
Imports RenleTro.Velvalin.Core
Imports Xunit

Public Class CoreClientControlTests

    <Fact>
    Public Sub LogsIn_LooksUp_NoticesALostCore_AndConnectsAgain()
        ' Both handlers feed one queue, so Take returns events in the order the control raised
        ' them: the connection status comes first, then the login reply.
        Dim events As New BlockingCollection(Of Object)
        Dim control As New CoreClientControl("TestCore", "EXAMPLE-STATION-KEY")
        AddHandler control.ConnectionStatusChanged, Sub(s, connected) events.Add(connected)
        AddHandler control.AuthenticationChanged, Sub(s, auth) events.Add(auth)
        Dim reply As CoreUnitMasterResponse = Nothing

        ' Before Start, and with nothing listening, the lookup must come back at once with
        ' CoreNotAvail rather than wait for a connection.
        control.UnitMaster_GetByInboundUnit("12345", reply)
        Assert.Equal(ErrorCode.CoreNotAvail, reply.ErrCode)

        ' Port 8791 is not used by the other test classes (8790 and 8792), so this host can be
        ' closed and reopened without touching theirs.
        Dim host As New CoreServiceHost(8791)
        control.Start()
        Try
            Assert.Equal(True, Take(events))
            Assert.Equal("Example Station", DirectCast(Take(events), CoreAuthResponse).Name)
            control.UnitMaster_GetByInboundUnit("012345", reply)
            Assert.Equal(2, reply.UnitMasterList.Count)

            ' Closing the host is the only cue the control gets; it has to notice the lost service
            ' itself and raise a False status.
            host.Dispose()
            Assert.Equal(False, Take(events))
            control.UnitMaster_GetByInboundUnit("12345", reply)
            Assert.True(reply.IsError)

            ' A new host on the same port, with no call on the control: the control reconnects and
            ' logs in again by itself.
            host = New CoreServiceHost(8791)
            Assert.Equal(True, Take(events))
            Assert.False(DirectCast(Take(events), CoreAuthResponse).IsError)
        Finally
            control.ShutdownWithWait(5000)
            host.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' TryTake waits up to 20 seconds; on timeout the assertion fails with its message instead of
    ''' handing back Nothing.
    ''' </summary>
    Private Shared Function Take(events As BlockingCollection(Of Object)) As Object
        Dim item As Object = Nothing
        Assert.True(events.TryTake(item, 20000), "no event from CoreClientControl")
        Return item
    End Function

End Class
