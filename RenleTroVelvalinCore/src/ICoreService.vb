Imports System.ServiceModel

''' <summary>
''' The Velvalin Core service contract. The server calls back through ICoreServiceEvents.
''' </summary>
<ServiceContract(CallbackContract:=GetType(ICoreServiceEvents))>
Public Interface ICoreService
    ''' <summary>
    ''' Takes no token; the example calls it after authenticating and calls Unsubscribe before
    ''' StationLogOff.
    ''' </summary>
    <OperationContract> Sub Subscribe()
    <OperationContract> Sub Unsubscribe()
    ''' <summary>
    ''' CoreClientControl calls this every check interval as its link test; an exception there
    ''' counts as a lost core.
    ''' </summary>
    <OperationContract> Function GetVersion() As String
    ''' <summary>
    ''' The AuthToken in its reply is the first argument of every later operation that takes one.
    ''' </summary>
    <OperationContract> Function AuthenticateStation(ActivationKey As String) As CoreAuthResponse
    <OperationContract> Sub StationLogOff(AuthToken As String)
    <OperationContract> Function SetStationStatus(AuthToken As String, Status As StationStatus) As CoreResponse
    <OperationContract> Function TicketLog_Insert(AuthToken As String, pTicketLog As VelvalinLabel) As CoreResponse
    <OperationContract> Function TicketLog_GetHighestLabelNum(AuthToken As String, Direction As String) As CoreTicketLogResponse
    <OperationContract> Function TicketLog_GetByLabelNum(AuthToken As String, LabelNum As String) As CoreTicketLogResponse
    <OperationContract> Function UnitMaster_Insert(AuthToken As String, pUnitMaster As UnitMaster) As CoreResponse
    <OperationContract> Function UnitMaster_Update(AuthToken As String, pUnitMaster As UnitMaster) As CoreResponse
    ''' <summary>
    ''' CoreClientControl turns text into this Long with CLng inside the call it passes to CallCore.
    ''' Text that isn't a number therefore comes back as an error reply, with the client still
    ''' connected.
    ''' </summary>
    <OperationContract> Function UnitMaster_GetByInboundUnit(AuthToken As String, InboundUnit As Long) As CoreUnitMasterResponse
    ''' <summary>
    ''' The outbound unit comes before the inbound one: the example finds the unit inserted as 12500
    ''' &gt; 12600 by passing 12600, 12500.
    ''' </summary>
    <OperationContract> Function UnitMaster_GetByInboundAndOutboundUnit(AuthToken As String, OutboundUnit As Long, InboundUnit As Long) As CoreUnitMasterResponse
    ''' <summary>
    ''' The example passes the same day as both ends to ask for one day's units.
    ''' </summary>
    <OperationContract> Function UnitMaster_GetByDateRange(AuthToken As String, StartDate As Date, EndDate As Date) As CoreUnitMasterResponse
    <OperationContract> Function ProductionRunMaster_Insert(AuthToken As String, pProductionRunMaster As ProductionRunMaster) As CoreResponse
    <OperationContract> Function ProductionRunMaster_Update(AuthToken As String, pProductionRunMaster As ProductionRunMaster) As CoreResponse
    <OperationContract> Function ProductionRunMaster_GetByProdRunAndMachineID(AuthToken As String, ProdRun As String, MachineID As String) As CoreProductionRunMasterResponse
    <OperationContract> Function MachineCenterInfo_GetByMachineCenter(AuthToken As String, MachineCenter As String) As CoreMachineCenterResponse
    <OperationContract> Function MachineCenterInfo_GetAll(AuthToken As String) As CoreMachineCenterResponse
    <OperationContract> Function TableMaster_Insert(AuthToken As String, pTableMaster As TableMaster) As CoreResponse
    <OperationContract> Function TableMaster_Update(AuthToken As String, pTableMaster As TableMaster) As CoreResponse
    <OperationContract> Function TableMaster_GetByRecordId(AuthToken As String, RecordId As Integer) As CoreTableMasterResponse
    <OperationContract> Function TableMaster_GetByTableName(AuthToken As String, TableName As String) As CoreTableMasterResponse
    <OperationContract> Function TableMaster_GetAll(AuthToken As String) As CoreTableMasterResponse
End Interface

''' <summary>
''' The callback contract of ICoreService; a client answers it through the handler in its
''' InstanceContext, such as CoreCallbackHandler.
''' </summary>
Public Interface ICoreServiceEvents
    ''' <summary>
    ''' One-way, so the server doesn't wait for the station's reply when it calls back.
    ''' </summary>
    <OperationContract(IsOneWay:=True)> Sub placeholder()
End Interface
