' STAND-IN for the Velvalin Core server: serves every ICoreService operation from data kept in memory,
' seeded from a plain file (one record a line, fields split by "|", the first field naming the record).
Imports System.Globalization
Imports System.IO
Imports System.ServiceModel
Imports RenleTro.Velvalin.Core

<ServiceBehavior(InstanceContextMode:=InstanceContextMode.Single, ConcurrencyMode:=ConcurrencyMode.Multiple)>
Public Class CoreService
    Implements ICoreService

    Private Const NOT_AUTHENTICATED As String = "The station is not authenticated."
    Private ReadOnly mLock As New Object
    Private ReadOnly mStations As New Dictionary(Of String, CoreAuthResponse)
    Private ReadOnly mSessions As New Dictionary(Of String, String)
    Private ReadOnly mSubscribers As New List(Of ICoreServiceEvents)
    Private ReadOnly mStationStatuses As New Dictionary(Of String, StationStatus)
    Private ReadOnly mUnits As New List(Of UnitMaster)
    Private ReadOnly mTickets As New List(Of VelvalinLabel)
    Private ReadOnly mRuns As New List(Of ProductionRunMaster)
    Private ReadOnly mCenters As New List(Of MachineCenter)
    Private ReadOnly mTables As New List(Of TableMaster)

    Public Sub New(ByVal seedFile As String)
        For Each line In File.ReadAllLines(seedFile)
            If line.Trim() = "" OrElse line.StartsWith("#") Then Continue For
            Dim f As String() = line.Split("|"c)
            Select Case f(0)
                Case "station"
                    mStations(f(1)) = New CoreAuthResponse(Nothing, f(2), f(3))
                Case "machinecenter"
                    Dim mc As New MachineCenter(f(2), CBool(f(3)), CBool(f(4)), CBool(f(5)), CBool(f(6)), CBool(f(7)), CBool(f(8)), CBool(f(9)), f(10), f(11), CBool(f(12)), CBool(f(13)), CBool(f(14)), f(15))
                    mc.RecordId = CInt(f(1))
                    mCenters.Add(mc)
                Case "unit"
                    Dim um As New UnitMaster(f(2), CLng(f(3)), CLng(f(4)), Decimal.Parse(f(5), CultureInfo.InvariantCulture), f(6), CInt(f(7)), f(8), f(9), CInt(f(10)), f(11), f(12), f(13))
                    um.RecId = CLng(f(1))
                    um.TimeStamp = ParseDate(f(14)).Value
                    mUnits.Add(um)
                Case "ticket"
                    mTickets.Add(New VelvalinLabel(f(1), f(2), f(3), f(4), f(5), f(6), f(7), f(8), f(9), f(10), f(11), f(12), f(13), f(14)))
                Case "run"
                    mRuns.Add(New ProductionRunMaster(f(2), f(3), f(4), ParseDate(f(5)), ParseDate(f(6)), f(7), f(8), f(9), CInt(f(10)), f(11), f(12), ParseDate(f(13)).Value) With {.RecordId = CLng(f(1))})
                Case "table"
                    mTables.Add(New TableMaster With {.RecordId = CInt(f(1)), .TableName = f(2)})
            End Select
        Next
    End Sub

    ''' <summary>
    ''' A host for the service at the address given. Sessions that clients drop without closing stay
    ''' counted here, so the session limit is set high.
    ''' </summary>
    Public Shared Function CreateHost(ByVal seedFile As String, ByVal address As String) As ServiceHost
        Dim host As New ServiceHost(New CoreService(seedFile))
        host.AddServiceEndpoint(GetType(ICoreService), New NetTcpBinding(SecurityMode.None), address)
        host.Description.Behaviors.Add(New Description.ServiceThrottlingBehavior With {.MaxConcurrentSessions = 10000, .MaxConcurrentCalls = 1000})
        Return host
    End Function

    Private Shared Function ParseDate(ByVal text As String) As Date?
        If text = "" Then Return Nothing
        Return Date.ParseExact(text, "yyyy-MM-dd HH:mm", CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' Runs a lookup for an authenticated session; any other token gets a NotAuthorized reply.
    ''' </summary>
    Private Function Query(Of T)(ByVal authToken As String, ByVal errorReply As Func(Of ErrorCode, String, T), ByVal lookup As Func(Of T)) As T
        SyncLock mLock
            If Not mSessions.ContainsKey(If(authToken, "")) Then Return errorReply(ErrorCode.NotAuthorized, NOT_AUTHENTICATED)
            Return lookup()
        End SyncLock
    End Function

    ''' <summary>
    ''' Runs a change for an authenticated session. The change returns Nothing, or the reason it was refused.
    ''' </summary>
    Private Function Change(ByVal authToken As String, ByVal apply As Func(Of String)) As CoreResponse
        Return Query(authToken, Function(code, msg) New CoreResponse(code, msg),
            Function()
                Dim refused As String = apply()
                Return If(refused Is Nothing, New CoreResponse(), New CoreResponse(ErrorCode.InvalidRequest, refused))
            End Function)
    End Function

    Public Sub Subscribe() Implements ICoreService.Subscribe
        Dim callback = OperationContext.Current.GetCallbackChannel(Of ICoreServiceEvents)()
        SyncLock mLock
            If Not mSubscribers.Contains(callback) Then mSubscribers.Add(callback)
        End SyncLock
    End Sub

    Public Sub Unsubscribe() Implements ICoreService.Unsubscribe
        Dim callback = OperationContext.Current.GetCallbackChannel(Of ICoreServiceEvents)()
        SyncLock mLock
            mSubscribers.Remove(callback)
        End SyncLock
    End Sub

    Public Function GetVersion() As String Implements ICoreService.GetVersion
        Return "Velvalin Core stand-in " & GetType(CoreService).Assembly.GetName().Version.ToString()
    End Function

    Public Function AuthenticateStation(ActivationKey As String) As CoreAuthResponse Implements ICoreService.AuthenticateStation
        SyncLock mLock
            Dim station As CoreAuthResponse = Nothing
            If Not mStations.TryGetValue(If(ActivationKey, ""), station) Then
                Return New CoreAuthResponse(ErrorCode.NotAuthorized, "Unknown activation key: " & ActivationKey)
            End If
            Dim token As String = Guid.NewGuid().ToString("N")
            mSessions(token) = station.Name
            mStationStatuses(station.Name) = StationStatus.Online
            Return New CoreAuthResponse(token, station.StationType, station.Name)
        End SyncLock
    End Function

    Public Sub StationLogOff(AuthToken As String) Implements ICoreService.StationLogOff
        SyncLock mLock
            Dim name As String = Nothing
            If mSessions.TryGetValue(If(AuthToken, ""), name) Then
                mSessions.Remove(AuthToken)
                mStationStatuses(name) = StationStatus.Offline
            End If
        End SyncLock
    End Sub

    Public Function SetStationStatus(AuthToken As String, Status As StationStatus) As CoreResponse Implements ICoreService.SetStationStatus
        Return Change(AuthToken, Function()
                                     mStationStatuses(mSessions(AuthToken)) = Status
                                     Return Nothing
                                 End Function)
    End Function

    Public Function TicketLog_Insert(AuthToken As String, pTicketLog As VelvalinLabel) As CoreResponse Implements ICoreService.TicketLog_Insert
        Return Change(AuthToken, Function()
                                     If mTickets.Any(Function(t) t.LabelNum = pTicketLog.LabelNum) Then Return "Label " & pTicketLog.LabelNum & " already exists."
                                     mTickets.Add(pTicketLog)
                                     Return Nothing
                                 End Function)
    End Function

    ''' <summary>
    ''' Label numbers are compared as numbers; the reply's LabelNum is Nothing when the direction has none.
    ''' </summary>
    Public Function TicketLog_GetHighestLabelNum(AuthToken As String, Direction As String) As CoreTicketLogResponse Implements ICoreService.TicketLog_GetHighestLabelNum
        Return Query(AuthToken, Function(code, msg) New CoreTicketLogResponse(code, msg),
                     Function()
                         Dim highest = mTickets.Where(Function(t) t.Direction = Direction).OrderByDescending(Function(t) CLng(t.LabelNum)).FirstOrDefault()
                         Return New CoreTicketLogResponse(AuthToken, highest?.LabelNum) With {.TicketResponse = highest}
                     End Function)
    End Function

    Public Function TicketLog_GetByLabelNum(AuthToken As String, LabelNum As String) As CoreTicketLogResponse Implements ICoreService.TicketLog_GetByLabelNum
        Return Query(AuthToken, Function(code, msg) New CoreTicketLogResponse(code, msg),
                     Function() New CoreTicketLogResponse(AuthToken, LabelNum) With {.TicketResponse = mTickets.FirstOrDefault(Function(t) t.LabelNum = LabelNum)})
    End Function

    Public Function UnitMaster_Insert(AuthToken As String, pUnitMaster As UnitMaster) As CoreResponse Implements ICoreService.UnitMaster_Insert
        Return Change(AuthToken, Function()
                                     pUnitMaster.RecId = If(mUnits.Count = 0, 1, mUnits.Max(Function(u) u.RecId) + 1)
                                     mUnits.Add(pUnitMaster)
                                     Return Nothing
                                 End Function)
    End Function

    Public Function UnitMaster_Update(AuthToken As String, pUnitMaster As UnitMaster) As CoreResponse Implements ICoreService.UnitMaster_Update
        Return Change(AuthToken, Function() Replace(mUnits, Function(u) u.RecId = pUnitMaster.RecId, pUnitMaster, "unit record " & pUnitMaster.RecId))
    End Function

    Public Function UnitMaster_GetByInboundUnit(AuthToken As String, InboundUnit As Long) As CoreUnitMasterResponse Implements ICoreService.UnitMaster_GetByInboundUnit
        Return Units(AuthToken, Function(u) u.InboundUnit = InboundUnit)
    End Function

    Public Function UnitMaster_GetByInboundAndOutboundUnit(AuthToken As String, OutboundUnit As Long, InboundUnit As Long) As CoreUnitMasterResponse Implements ICoreService.UnitMaster_GetByInboundAndOutboundUnit
        Return Units(AuthToken, Function(u) u.InboundUnit = InboundUnit AndAlso u.OutboundUnit = OutboundUnit)
    End Function

    ''' <summary>
    ''' Whole days: a unit stamped on either end date is in the range.
    ''' </summary>
    Public Function UnitMaster_GetByDateRange(AuthToken As String, StartDate As Date, EndDate As Date) As CoreUnitMasterResponse Implements ICoreService.UnitMaster_GetByDateRange
        Return Units(AuthToken, Function(u) u.TimeStamp.Date >= StartDate.Date AndAlso u.TimeStamp.Date <= EndDate.Date)
    End Function

    Private Function Units(ByVal authToken As String, ByVal match As Func(Of UnitMaster, Boolean)) As CoreUnitMasterResponse
        Return Query(authToken, Function(code, msg) New CoreUnitMasterResponse(code, msg),
                     Function() New CoreUnitMasterResponse(authToken, mUnits.Where(match).ToList()))
    End Function

    Public Function ProductionRunMaster_Insert(AuthToken As String, pProductionRunMaster As ProductionRunMaster) As CoreResponse Implements ICoreService.ProductionRunMaster_Insert
        Return Change(AuthToken, Function()
                                     pProductionRunMaster.RecordId = If(mRuns.Count = 0, 1, mRuns.Max(Function(r) r.RecordId) + 1)
                                     mRuns.Add(pProductionRunMaster)
                                     Return Nothing
                                 End Function)
    End Function

    Public Function ProductionRunMaster_Update(AuthToken As String, pProductionRunMaster As ProductionRunMaster) As CoreResponse Implements ICoreService.ProductionRunMaster_Update
        Return Change(AuthToken, Function() Replace(mRuns, Function(r) r.RecordId = pProductionRunMaster.RecordId, pProductionRunMaster, "production run " & pProductionRunMaster.RecordId))
    End Function

    Public Function ProductionRunMaster_GetByProdRunAndMachineID(AuthToken As String, ProdRun As String, MachineID As String) As CoreProductionRunMasterResponse Implements ICoreService.ProductionRunMaster_GetByProdRunAndMachineID
        Return Query(AuthToken, Function(code, msg) New CoreProductionRunMasterResponse(code, msg),
                     Function() New CoreProductionRunMasterResponse(AuthToken, mRuns.Where(Function(r) r.ProdRun = ProdRun AndAlso r.MachineID = MachineID).ToList()))
    End Function

    Public Function MachineCenterInfo_GetByMachineCenter(AuthToken As String, MachineCenter As String) As CoreMachineCenterResponse Implements ICoreService.MachineCenterInfo_GetByMachineCenter
        Return Query(AuthToken, Function(code, msg) New CoreMachineCenterResponse(code, msg),
                     Function() New CoreMachineCenterResponse(AuthToken, mCenters.Where(Function(m) m.MachineCenter = MachineCenter).ToList()))
    End Function

    Public Function MachineCenterInfo_GetAll(AuthToken As String) As CoreMachineCenterResponse Implements ICoreService.MachineCenterInfo_GetAll
        Return Query(AuthToken, Function(code, msg) New CoreMachineCenterResponse(code, msg),
                     Function() New CoreMachineCenterResponse(AuthToken, mCenters.ToList()))
    End Function

    Public Function TableMaster_Insert(AuthToken As String, pTableMaster As TableMaster) As CoreResponse Implements ICoreService.TableMaster_Insert
        Return Change(AuthToken, Function()
                                     pTableMaster.RecordId = If(mTables.Count = 0, 1, mTables.Max(Function(t) t.RecordId) + 1)
                                     mTables.Add(pTableMaster)
                                     Return Nothing
                                 End Function)
    End Function

    Public Function TableMaster_Update(AuthToken As String, pTableMaster As TableMaster) As CoreResponse Implements ICoreService.TableMaster_Update
        Return Change(AuthToken, Function() Replace(mTables, Function(t) t.RecordId = pTableMaster.RecordId, pTableMaster, "table record " & pTableMaster.RecordId))
    End Function

    Public Function TableMaster_GetByRecordId(AuthToken As String, RecordId As Integer) As CoreTableMasterResponse Implements ICoreService.TableMaster_GetByRecordId
        Return Tables(AuthToken, Function(t) t.RecordId = RecordId)
    End Function

    Public Function TableMaster_GetByTableName(AuthToken As String, TableName As String) As CoreTableMasterResponse Implements ICoreService.TableMaster_GetByTableName
        Return Tables(AuthToken, Function(t) t.TableName = TableName)
    End Function

    Public Function TableMaster_GetAll(AuthToken As String) As CoreTableMasterResponse Implements ICoreService.TableMaster_GetAll
        Return Tables(AuthToken, Function(t) True)
    End Function

    Private Function Tables(ByVal authToken As String, ByVal match As Func(Of TableMaster, Boolean)) As CoreTableMasterResponse
        Return Query(authToken, Function(code, msg) New CoreTableMasterResponse(code, msg),
                     Function() New CoreTableMasterResponse(authToken, mTables.Where(match).ToList()))
    End Function

    ''' <summary>
    ''' Puts the record in the place of the one that matches; Nothing when done, else the reason.
    ''' </summary>
    Private Shared Function Replace(Of T)(ByVal records As List(Of T), ByVal match As Predicate(Of T), ByVal record As T, ByVal what As String) As String
        Dim index As Integer = records.FindIndex(match)
        If index < 0 Then Return "No " & what & " to update."
        records(index) = record
        Return Nothing
    End Function

End Class
