Imports RenleTro.Velvalin.Core
Imports Xunit

''' <summary>
''' xUnit creates one CoreFixture for CoreClientTests through IClassFixture and disposes it after
''' that class's last test, so every test there shares one host on port 8790 and one open client.
''' </summary>
Public Class CoreFixture
    Implements IDisposable
    ''' <summary>
    ''' Field initializers run in order, so the host is open before the Client initializer calls
    ''' NewClient on it.
    ''' </summary>
    Public ReadOnly Host As New CoreServiceHost(8790)
    ''' <summary>
    ''' One connection for the class: Mono's net.tcp listener now and then misses a new one.
    ''' </summary>
    Public ReadOnly Client As CoreClient = Host.NewClient()
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Abort drops the client channel without a closing exchange; the client goes before the
        ' host it is connected to.
        Client.Abort()
        Host.Dispose()
    End Sub
End Class

''' <summary>
''' xUnit makes a new instance for each test, so the constructor logs in again every time: each test
''' gets its own token while sharing the fixture's client.
''' </summary>
Public Class CoreClientTests
    Implements IClassFixture(Of CoreFixture)

    Private ReadOnly mClient As CoreClient
    Private ReadOnly mToken As String

    Public Sub New(fixture As CoreFixture)
        mClient = fixture.Client
        ' Every call below passes this token; a NotAuthorized reply in any test points back to
        ' this login.
        mToken = mClient.AuthenticateStation("EXAMPLE-STATION-KEY").AuthToken
    End Sub

    <Fact>
    Public Sub Station_KeyIsCheckedAndTheTokenEndsAtLogOff()
        Assert.StartsWith("Velvalin Core", mClient.GetVersion())
        ' An unknown key does not throw; it comes back as a reply object flagged as an error with
        ' NotAuthorized.
        Dim refused = mClient.AuthenticateStation("NO-SUCH-KEY")
        Assert.True(refused.IsError)
        Assert.Equal(ErrorCode.NotAuthorized, refused.ErrCode)
        Dim auth = mClient.AuthenticateStation("EXAMPLE-STATION-KEY")
        Assert.False(auth.IsError)
        Assert.Equal("Example Station", auth.Name)
        ' Each login issues a new token, and the earlier one stays valid, which the last assertion
        ' of this test relies on.
        Assert.NotEqual(mToken, auth.AuthToken)
        mClient.Subscribe()
        Assert.False(mClient.SetStationStatus(auth.AuthToken, StationStatus.Online).IsError)
        mClient.Unsubscribe()
        ' Status is only accepted for a token the service issued; a made-up one gives an error
        ' reply.
        Assert.True(mClient.SetStationStatus("made-up", StationStatus.Online).IsError)
        mClient.StationLogOff(auth.AuthToken)
        ' After log off, that token alone is refused, while mToken from the constructor still
        ' works.
        Assert.Equal(ErrorCode.NotAuthorized, mClient.MachineCenterInfo_GetAll(auth.AuthToken).ErrCode)
        Assert.False(mClient.MachineCenterInfo_GetAll(mToken).IsError)
    End Sub

    <Fact>
    Public Sub TicketLog_InsertHighestAndLookup()
        Dim label As New VelvalinLabel("99001", "OAK", "4/4", "1", "2", "3", "8", "V", "WC", "T", "2024-12-18", "TEST", "Ripsaw", "RS-01")
        Assert.False(mClient.TicketLog_Insert(mToken, label).IsError)
        ' A second insert with the same label number is refused, so label numbers stay unique.
        Assert.True(mClient.TicketLog_Insert(mToken, label).IsError)
        ' Its reply is not checked; this label only has to lose the highest-number lookup for
        ' direction TEST, and "99001" beats "1002" whether compared as text or as numbers.
        mClient.TicketLog_Insert(mToken, New VelvalinLabel With {.LabelNum = "1002", .Direction = "TEST"})
        Assert.Equal("99001", mClient.TicketLog_GetHighestLabelNum(mToken, "TEST").LabelNum)
        Assert.Equal("RS-01", mClient.TicketLog_GetByLabelNum(mToken, "99001").TicketResponse.MachineID)
        ' An unknown label number is not an error: the reply succeeds with a null TicketResponse,
        ' so callers have to check both.
        Dim missing = mClient.TicketLog_GetByLabelNum(mToken, "00000")
        Assert.False(missing.IsError)
        Assert.Null(missing.TicketResponse)
    End Sub

    <Fact>
    Public Sub UnitMaster_InsertUpdateAndLookups()
        Dim unit As New UnitMaster("R9", 77001, 77002, 1D, "T", 0, "BF", "OAK", 8, "Ripsaw", "V", "PO")
        Assert.False(mClient.UnitMaster_Insert(mToken, unit).IsError)
        ' Single fails unless exactly one stored row matches, so this checks the insert added one
        ' row and no more.
        Dim stored = mClient.UnitMaster_GetByInboundAndOutboundUnit(mToken, 77002, 77001).UnitMasterList.Single()
        stored.CountedBy = "T2"
        Assert.False(mClient.UnitMaster_Update(mToken, stored).IsError)
        Assert.Equal("T2", mClient.UnitMaster_GetByInboundUnit(mToken, 77001).UnitMasterList.Single().CountedBy)
        ' Update finds its row by RecId; an id with no row makes Update report an error instead of
        ' adding a record.
        stored.RecId = 999999
        Assert.True(mClient.UnitMaster_Update(mToken, stored).IsError)
        ' The start given is later in the day than the end; the three units asserted below are
        ' what the lookup returns for this pair, sorted here because reply order is not relied on.
        Dim byDate = mClient.UnitMaster_GetByDateRange(mToken, #12/17/2024 11:00:00 PM#, #12/17/2024 1:00:00 AM#).UnitMasterList
        Assert.Equal({12345L, 12400L, 12500L}, byDate.Select(Function(u) u.OutboundUnit).OrderBy(Function(n) n).ToArray())
    End Sub

    <Fact>
    Public Sub ProductionRuns_InsertUpdateAndLookup()
        ' CloseDate is passed as Nothing, and the read-back asserts it stays null through the
        ' round trip.
        Dim run As New ProductionRunMaster("R900", "M-9", "Sander", Now, Nothing, "Open", "A", "B", 1, "PC", "S", Now)
        Assert.False(mClient.ProductionRunMaster_Insert(mToken, run).IsError)
        Dim stored = mClient.ProductionRunMaster_GetByProdRunAndMachineID(mToken, "R900", "M-9").ProductionRunList.Single()
        Assert.Null(stored.CloseDate)
        stored.Status = "Closed"
        Assert.False(mClient.ProductionRunMaster_Update(mToken, stored).IsError)
        Assert.Equal("Closed", mClient.ProductionRunMaster_GetByProdRunAndMachineID(mToken, "R900", "M-9").ProductionRunList.Single().Status)
        ' Both keys must match: the same run under another machine returns an empty list, not a
        ' missing one.
        Assert.Empty(mClient.ProductionRunMaster_GetByProdRunAndMachineID(mToken, "R900", "RS-01").ProductionRunList)
    End Sub

    <Fact>
    Public Sub MachineCenters_ByNameAndAll()
        Assert.Equal("Widebelt", mClient.MachineCenterInfo_GetByMachineCenter(mToken, "Sander").MachineCenterList.Single().Comment)
        ' Assert.Equal compares the arrays element by element, so the service has to return
        ' machine centers in this exact order.
        Assert.Equal({"Ripsaw", "Moulder", "Sander"}, mClient.MachineCenterInfo_GetAll(mToken).MachineCenterList.Select(Function(m) m.MachineCenter).ToArray())
    End Sub

    <Fact>
    Public Sub TableMaster_InsertUpdateAndLookups()
        ' No RecordId is set here; the stored row receives one, which the lookup by record id
        ' below uses.
        Assert.False(mClient.TableMaster_Insert(mToken, New TableMaster With {.TableName = "Dyes"}).IsError)
        Dim stored = mClient.TableMaster_GetByTableName(mToken, "Dyes").TableMasterList.Single()
        stored.TableName = "Stains"
        Assert.False(mClient.TableMaster_Update(mToken, stored).IsError)
        Assert.Equal("Stains", mClient.TableMaster_GetByRecordId(mToken, stored.RecordId).TableMasterList.Single().TableName)
        ' "Species" is not inserted by this test, so it must already be in the store the host
        ' opens with.
        Assert.Contains("Species", mClient.TableMaster_GetAll(mToken).TableMasterList.Select(Function(t) t.TableName))
    End Sub

End Class

''' <summary>
''' These tests touch no service; they check equality, ToString and error flags on the data classes
''' alone.
''' </summary>
Public Class DataContractTests

    <Fact>
    Public Sub AntennaMaster_CompareIgnoresRecIdButNotTimeStamp()
        Dim a As New AntennaMaster With {.RecId = 1, .StationName = "S", .AntennaID = 2, .TimeStamp = #1/1/2024#}
        Dim b As New AntennaMaster With {.RecId = 9, .StationName = "S", .AntennaID = 2, .TimeStamp = #1/1/2024#}
        ' Equality ignores RecId, so records with ids 1 and 9 compare equal; both = and <> are
        ' asserted because each operator is written on its own.
        Assert.True(a = b)
        Assert.False(a <> b)
        b.TimeStamp = #1/2/2024#
        ' TimeStamp does count for equality: one day apart makes the records unequal.
        Assert.True(a <> b)
        ' ToString leaves out RecId and TimeStamp, so it stays the same although the records now
        ' differ.
        Assert.Equal(a.ToString(), b.ToString())
        Assert.Equal("S,,2,0,0,0,False,0,0", a.ToString())
    End Sub

    <Fact>
    Public Sub Replies_ErrorOrNot()
        ' A reply built from values is not an error and lists its fields in ToString.
        Assert.False(New CoreAuthResponse("t", "Viewer", "One").IsError)
        Assert.Equal("CoreAuthResponse: AuthToken=t, AppType=Viewer, Name=One", New CoreAuthResponse("t", "Viewer", "One").ToString())
        ' The ErrorCode and message constructor sets IsError, and ToString switches to the "ERROR:
        ' [code] message" form.
        Dim failed As New CoreAuthResponse(ErrorCode.CoreNotAvail, "down")
        Assert.True(failed.IsError)
        Assert.Equal("ERROR: [CoreNotAvail] down", failed.ToString())
        ' AntennaMaster has the same error constructor, so a record can serve as a failed reply
        ' too.
        Assert.True(New AntennaMaster(ErrorCode.InvalidRequest, "x").IsError)
    End Sub

End Class
