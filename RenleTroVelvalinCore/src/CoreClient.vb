' Defines the data contracts for unit and production-run records, the response messages that carry
' them, and a duplex client plus callback handler for the core service. The record and response
' classes are plain holders: they are marked with DataContract and DataMember, so
' DataContractSerializer writes only the DataMember properties and fields, in the order given by
' each Order value, and ignores the private backing fields. CoreClient forwards every ICoreService
' operation unchanged to its Channel, with no retries, caching or error handling. It needs an
' InstanceContext at construction, whose object receives any callbacks from the service.
' CoreCallbackHandler implements the callback contract ICoreServiceEvents, whose one member does
' nothing.
Imports System.Runtime.Serialization

<Serializable(), DataContract()>
Public Class UnitMaster
#Region " Private Variables "
    ''' <summary>
    ''' RecId is never set by either constructor, so it stays 0 until a caller or the deserializer
    ''' assigns it.
    ''' </summary>
    Private _RecId As Long
    Private _ProdRun As String
    Private _InboundUnit As Long
    Private _OutboundUnit As Long
    Private _UMCost As Decimal
    Private _CountedBy As String
    Private _UnusedMaterialAmt As Integer
    Private _MaterialUM As String
    Private _ItemCode As String
    Private _Lengths As Integer
    Private _OutputProcess As String
    Private _Vendor As String
    Private _PO_Nbr As String
    Private _TimeStamp As DateTime

#End Region

#Region " Constructors "
    ''' <summary>
    ''' The parameterless constructor is used by callers that fill properties one by one. Here
    ''' TimeStamp keeps its default of DateTime.MinValue, since only the full constructor stamps it.
    ''' </summary>
    Public Sub New()
    End Sub
    Public Sub New(ProdRun As String, InboundUnit As Long, OutboundUnit As Long, UMCost As Decimal, CountedBy As String, UnusedMaterialAmt As Integer, MaterialUM As String, ItemCode As String, Lengths As Integer, OutputProcess As String, Vendor As String, PO_Nbr As String)
        Me.ProdRun = ProdRun
        Me.InboundUnit = InboundUnit
        Me.OutboundUnit = OutboundUnit
        Me.UMCost = UMCost
        Me.CountedBy = CountedBy
        Me.UnusedMaterialAmt = UnusedMaterialAmt
        Me.MaterialUM = MaterialUM
        Me.ItemCode = ItemCode
        Me.Lengths = Lengths
        Me.OutputProcess = OutputProcess
        Me.Vendor = Vendor
        Me.PO_Nbr = PO_Nbr
        ' TimeStamp is taken from the local clock of the machine that builds the object, at
        ' construction time. The value is not the time the record is sent, and Now() carries local
        ' time.
        Me.TimeStamp = Now()
    End Sub
#End Region

#Region " Properties "
    ''' <summary>
    ''' IsRequired makes deserialization fail when the element is absent from the message. A Nothing
    ''' string still passes, because the serializer writes it as a nil element by default. RecId,
    ''' ProdRun, InboundUnit, OutboundUnit, UMCost and TimeStamp are required, and the rest are
    ''' optional.
    ''' </summary>
    <DataMember(IsRequired:=True, Order:=0)> Public Property RecId() As Long
        Get
            Return _RecId
        End Get
        Set(ByVal Value As Long)
            _RecId = Value
        End Set
    End Property
    <DataMember(IsRequired:=True, Order:=1)> Public Property ProdRun() As String
        Get
            Return _ProdRun
        End Get
        Set(ByVal Value As String)
            _ProdRun = Value
        End Set
    End Property
    <DataMember(IsRequired:=True, Order:=2)> Public Property InboundUnit() As Long
        Get
            Return _InboundUnit
        End Get
        Set(ByVal Value As Long)
            _InboundUnit = Value
        End Set
    End Property
    <DataMember(IsRequired:=True, Order:=3)> Public Property OutboundUnit() As Long
        Get
            Return _OutboundUnit
        End Get
        Set(ByVal Value As Long)
            _OutboundUnit = Value
        End Set
    End Property
    <DataMember(IsRequired:=True, Order:=4)> Public Property UMCost() As Decimal
        Get
            Return _UMCost
        End Get
        Set(ByVal Value As Decimal)
            _UMCost = Value
        End Set
    End Property
    <DataMember(IsRequired:=False, Order:=5)> Public Property CountedBy() As String
        Get
            Return _CountedBy
        End Get
        Set(ByVal Value As String)
            _CountedBy = Value
        End Set
    End Property
    ''' <summary>
    ''' Optional Integer members such as this one deserialize to 0 when the element is absent, so 0
    ''' cannot be told apart from not sent.
    ''' </summary>
    <DataMember(IsRequired:=False, Order:=6)> Public Property UnusedMaterialAmt() As Integer
        Get
            Return _UnusedMaterialAmt
        End Get
        Set(ByVal Value As Integer)
            _UnusedMaterialAmt = Value
        End Set
    End Property
    <DataMember(IsRequired:=False, Order:=7)> Public Property MaterialUM() As String
        Get
            Return _MaterialUM
        End Get
        Set(ByVal Value As String)
            _MaterialUM = Value
        End Set
    End Property
    <DataMember(IsRequired:=False, Order:=8)> Public Property ItemCode() As String
        Get
            Return _ItemCode
        End Get
        Set(ByVal Value As String)
            _ItemCode = Value
        End Set
    End Property
    <DataMember(IsRequired:=False, Order:=9)> Public Property Lengths() As Integer
        Get
            Return _Lengths
        End Get
        Set(ByVal Value As Integer)
            _Lengths = Value
        End Set
    End Property
    <DataMember(IsRequired:=False, Order:=10)> Public Property OutputProcess() As String
        Get
            Return _OutputProcess
        End Get
        Set(ByVal Value As String)
            _OutputProcess = Value
        End Set
    End Property
    <DataMember(IsRequired:=False, Order:=11)> Public Property Vendor() As String
        Get
            Return _Vendor
        End Get
        Set(ByVal Value As String)
            _Vendor = Value
        End Set
    End Property
    <DataMember(IsRequired:=False, Order:=12)> Public Property PO_Nbr() As String
        Get
            Return _PO_Nbr
        End Get
        Set(ByVal Value As String)
            _PO_Nbr = Value
        End Set
    End Property
    ''' <summary>
    ''' TimeStamp has Order 13, so it is written last even though its field is declared after PO_Nbr
    ''' with no gap. Changing any Order value changes the element order on the wire, and the service
    ''' side must match it.
    ''' </summary>
    <DataMember(IsRequired:=True, Order:=13)> Public Property TimeStamp() As DateTime
        Get
            Return _TimeStamp
        End Get
        Set(ByVal Value As DateTime)
            _TimeStamp = Value
        End Set
    End Property
#End Region

End Class


''' <summary>
''' CoreProductionRunMasterResponse wraps the result of
''' ProductionRunMaster_GetByProdRunAndMachineID. DebuggerDisplay shows the ToString result without
''' quotes, and this class does not override ToString, so the debugger shows whatever it inherits
''' from CoreMessage.
''' </summary>
<CLSCompliant(False), Serializable(), DebuggerDisplay("{ToString(),nq}"), DataContract()>
Public Class CoreProductionRunMasterResponse
    Inherits CoreMessage

    <DataMember(IsRequired:=True, Order:=0)> Public AuthToken As String
    ''' <summary>
    ''' ProductionRunList is optional, so a response built with the error constructor can leave it
    ''' Nothing. Readers should check for Nothing before enumerating it.
    ''' </summary>
    <DataMember(IsRequired:=False, Order:=1)> Public ProductionRunList As List(Of ProductionRunMaster)

    Public Sub New()
    End Sub
    ''' <summary>
    ''' The error constructor passes the code and message to CoreMessage and leaves AuthToken and
    ''' ProductionRunList as Nothing.
    ''' </summary>
    Public Sub New(ErrCode As ErrorCode, ErrMsg As String)
        MyBase.New(ErrCode, ErrMsg)
    End Sub

    ''' <summary>
    ''' The success constructor calls the parameterless base constructor implicitly. The list is
    ''' stored by reference, so changes the caller makes to it before serialization are sent.
    ''' </summary>
    Public Sub New(AuthToken As String, pProductionRunList As List(Of ProductionRunMaster))
        Me.AuthToken = AuthToken
        Me.ProductionRunList = pProductionRunList
    End Sub

End Class

''' <summary>
''' ProductionRunMaster differs from UnitMaster in its constructor, which takes TimeStamp from the
''' caller instead of reading the clock. RecordId is still left at 0 by this constructor.
''' </summary>
<Serializable(), DataContract()>
Public Class ProductionRunMaster

#Region " Private Variables "
    Private _RecordId As Long
    Private _ProdRun As String
    Private _MachineID As String
    Private _MachineCenter As String
    ''' <summary>
    ''' OpenDate and CloseDate are Nullable, so an unset date is sent as nil rather than as
    ''' DateTime.MinValue.
    ''' </summary>
    Private _OpenDate As Nullable(Of DateTime)
    Private _CloseDate As Nullable(Of DateTime)
    Private _Status As String
    Private _InputMaterial As String
    Private _ItemCode As String
    Private _MaterialAmtRequired As Integer
    Private _MaterialUM As String
    Private _ProductSize As String
    Private _TimeStamp As DateTime

#End Region

#Region " Constructors "
    Public Sub New()
    End Sub
    Public Sub New(ProdRun As String, MachineID As String, MachineCenter As String, OpenDate As Nullable(Of DateTime), CloseDate As Nullable(Of DateTime), Status As String, InputMaterial As String, ItemCode As String, MaterialAmtRequired As Integer, MaterialUM As String, ProductSize As String, TimeStamp As DateTime)
        Me.ProdRun = ProdRun
        Me.MachineID = MachineID
        Me.MachineCenter = MachineCenter
        Me.OpenDate = OpenDate
        Me.CloseDate = CloseDate
        Me.Status = Status
        Me.InputMaterial = InputMaterial
        Me.ItemCode = ItemCode
        Me.MaterialAmtRequired = MaterialAmtRequired
        Me.MaterialUM = MaterialUM
        Me.ProductSize = ProductSize
        Me.TimeStamp = TimeStamp
    End Sub
#End Region

#Region " Properties "
    <DataMember(IsRequired:=True, Order:=0)> Public Property RecordId() As Long
        Get
            Return _RecordId
        End Get
        Set(ByVal Value As Long)
            _RecordId = Value
        End Set
    End Property
    ''' <summary>
    ''' ProdRun is optional here but required in UnitMaster. MachineID and MachineCenter are the
    ''' required string members of this contract, and ProductionRunMaster_GetByProdRunAndMachineID
    ''' looks records up by ProdRun together with MachineID.
    ''' </summary>
    <DataMember(IsRequired:=False, Order:=1)> Public Property ProdRun() As String
        Get
            Return _ProdRun
        End Get
        Set(ByVal Value As String)
            _ProdRun = Value
        End Set
    End Property
    <DataMember(IsRequired:=True, Order:=2)> Public Property MachineID() As String
        Get
            Return _MachineID
        End Get
        Set(ByVal Value As String)
            _MachineID = Value
        End Set
    End Property

    <DataMember(IsRequired:=True, Order:=3)> Public Property MachineCenter() As String
        Get
            Return _MachineCenter
        End Get
        Set(ByVal Value As String)
            _MachineCenter = Value
        End Set
    End Property
    <DataMember(IsRequired:=False, Order:=4)> Public Property OpenDate() As Nullable(Of DateTime)
        Get
            Return _OpenDate
        End Get
        Set(ByVal Value As Nullable(Of DateTime))
            _OpenDate = Value
        End Set
    End Property
    <DataMember(IsRequired:=False, Order:=5)> Public Property CloseDate() As Nullable(Of DateTime)
        Get
            Return _CloseDate
        End Get
        Set(ByVal Value As Nullable(Of DateTime))
            _CloseDate = Value
        End Set
    End Property
    <DataMember(IsRequired:=False, Order:=6)> Public Property Status() As String
        Get
            Return _Status
        End Get
        Set(ByVal Value As String)
            _Status = Value
        End Set
    End Property
    <DataMember(IsRequired:=False, Order:=7)> Public Property InputMaterial() As String
        Get
            Return _InputMaterial
        End Get
        Set(ByVal Value As String)
            _InputMaterial = Value
        End Set
    End Property
    <DataMember(IsRequired:=False, Order:=8)> Public Property ItemCode() As String
        Get
            Return _ItemCode
        End Get
        Set(ByVal Value As String)
            _ItemCode = Value
        End Set
    End Property
    <DataMember(IsRequired:=False, Order:=9)> Public Property MaterialAmtRequired() As Integer
        Get
            Return _MaterialAmtRequired
        End Get
        Set(ByVal Value As Integer)
            _MaterialAmtRequired = Value
        End Set
    End Property
    <DataMember(IsRequired:=False, Order:=10)> Public Property MaterialUM() As String
        Get
            Return _MaterialUM
        End Get
        Set(ByVal Value As String)
            _MaterialUM = Value
        End Set
    End Property

    <DataMember(IsRequired:=False, Order:=11)> Public Property ProductSize() As String
        Get
            Return _ProductSize
        End Get
        Set(ByVal Value As String)
            _ProductSize = Value
        End Set
    End Property
    ''' <summary>
    ''' TimeStamp is optional in this contract. When it is absent, the deserialized value is
    ''' DateTime.MinValue.
    ''' </summary>
    <DataMember(IsRequired:=False, Order:=12)> Public Property TimeStamp() As DateTime
        Get
            Return _TimeStamp
        End Get
        Set(ByVal Value As DateTime)
            _TimeStamp = Value
        End Set
    End Property

#End Region

End Class


''' <summary>
''' CoreAuthResponse is returned by AuthenticateStation. All three of its fields are required
''' DataMembers, so the success constructor should be given values for each of them.
''' </summary>
<CLSCompliant(False), Serializable(), DebuggerDisplay("{ToString(),nq}"), DataContract()>
Public Class CoreAuthResponse
    Inherits CoreMessage

    <DataMember(IsRequired:=True, Order:=0)> Public AuthToken As String
    <DataMember(IsRequired:=True, Order:=1)> Public StationType As String
    <DataMember(IsRequired:=True, Order:=2)> Public Name As String

    Public Sub New()
    End Sub
    ''' <summary>
    ''' The error constructor leaves AuthToken, StationType and Name as Nothing. Those required
    ''' elements are still written, but as nil.
    ''' </summary>
    Public Sub New(ErrCode As ErrorCode, ErrMsg As String)
        MyBase.New(ErrCode, ErrMsg)
    End Sub

    Public Sub New(AuthToken As String, StationType As String, Name As String)
        Me.AuthToken = AuthToken
        Me.StationType = StationType
        Me.Name = Name
    End Sub

    ''' <summary>
    ''' ToString picks its format from IsError, which is inherited from CoreMessage. An error prints
    ''' the code and message, for example "ERROR: [code] text". Success prints the three fields, and
    ''' StationType is labelled AppType in that text.
    ''' </summary>
    Overrides Function ToString() As String
        If Me.IsError Then
            Return String.Format("ERROR: [{0}] {1}", ErrCode, ErrMsg)
        Else
            Return String.Format("CoreAuthResponse: AuthToken={0}, AppType={1}, Name={2}", AuthToken, StationType, Name)
        End If
    End Function

End Class



''' <summary>
''' Each operation reads Me.Channel, which DuplexClientBase creates from the endpoint and the
''' callback InstanceContext. ClientBase opens the channel on the first call if it is not already
''' open. Communication and fault exceptions from the service propagate straight to the caller,
''' because nothing here catches them.
''' </summary>
Public Class CoreClient
    Inherits System.ServiceModel.DuplexClientBase(Of ICoreService)
    Implements ICoreService

    ''' <summary>
    ''' Every constructor requires the callback InstanceContext, because a duplex client cannot be
    ''' built without one. This overload takes the endpoint from configuration.
    ''' </summary>
    Public Sub New(callbackInstance As System.ServiceModel.InstanceContext)
        MyBase.New(callbackInstance)
    End Sub

    Public Sub New(callbackInstance As System.ServiceModel.InstanceContext, endpointConfigurationName As String)
        MyBase.New(callbackInstance, endpointConfigurationName)
    End Sub

    ''' <summary>
    ''' The remoteAddress overloads keep the named configuration's binding but replace its address
    ''' with the one given.
    ''' </summary>
    Public Sub New(callbackInstance As System.ServiceModel.InstanceContext, endpointConfigurationName As String, remoteAddress As String)
        MyBase.New(callbackInstance, endpointConfigurationName, remoteAddress)
    End Sub

    Public Sub New(callbackInstance As System.ServiceModel.InstanceContext, endpointConfigurationName As String, remoteAddress As System.ServiceModel.EndpointAddress)
        MyBase.New(callbackInstance, endpointConfigurationName, remoteAddress)
    End Sub

    ''' <summary>
    ''' This overload needs no configuration file, because the binding and address are supplied in
    ''' code.
    ''' </summary>
    Public Sub New(callbackInstance As System.ServiceModel.InstanceContext, binding As System.ServiceModel.Channels.Binding, remoteAddress As System.ServiceModel.EndpointAddress)
        MyBase.New(callbackInstance, binding, remoteAddress)
    End Sub

    ''' <summary>
    ''' Subscribe and Unsubscribe take no AuthToken, unlike every operation from StationLogOff down.
    ''' </summary>
    Public Sub Subscribe() Implements ICoreService.Subscribe
        Me.Channel.Subscribe()
    End Sub
    Public Sub Unsubscribe() Implements ICoreService.Unsubscribe
        Me.Channel.Unsubscribe()
    End Sub

    Public Function GetVersion() As String Implements ICoreService.GetVersion
        ' Assigning to the function name sets the return value, the same as a Return statement.
        GetVersion = Me.Channel.GetVersion()
    End Function

    ''' <summary>
    ''' AuthenticateStation exchanges an activation key for a CoreAuthResponse, which is the one
    ''' shown type with an AuthToken field. Every later operation takes an AuthToken string as its
    ''' first argument.
    ''' </summary>
    Public Function AuthenticateStation(ActivationKey As String) As CoreAuthResponse Implements ICoreService.AuthenticateStation
        AuthenticateStation = Me.Channel.AuthenticateStation(ActivationKey)
    End Function

    Public Sub StationLogOff(AuthToken As String) Implements ICoreService.StationLogOff
        Me.Channel.StationLogOff(AuthToken)
    End Sub

    Public Function SetStationStatus(AuthToken As String, Status As StationStatus) As CoreResponse Implements ICoreService.SetStationStatus
        SetStationStatus = Me.Channel.SetStationStatus(AuthToken, Status)
    End Function
    Public Function TicketLog_Insert(AuthToken As String, pTicketLog As VelvalinLabel) As CoreResponse Implements ICoreService.TicketLog_Insert
        TicketLog_Insert = Me.Channel.TicketLog_Insert(AuthToken, pTicketLog)
    End Function

    Public Function TicketLog_GetHighestLabelNum(AuthToken As String, Direction As String) As CoreTicketLogResponse Implements ICoreService.TicketLog_GetHighestLabelNum
        TicketLog_GetHighestLabelNum = Me.Channel.TicketLog_GetHighestLabelNum(AuthToken, Direction)
    End Function

    Public Function TicketLog_GetByLabelNum(AuthToken As String, LabelNum As String) As CoreTicketLogResponse Implements ICoreService.TicketLog_GetByLabelNum
        TicketLog_GetByLabelNum = Me.Channel.TicketLog_GetByLabelNum(AuthToken, LabelNum)
    End Function

    Public Function UnitMaster_Insert(AuthToken As String, pUnitMaster As UnitMaster) As CoreResponse Implements ICoreService.UnitMaster_Insert
        UnitMaster_Insert = Me.Channel.UnitMaster_Insert(AuthToken, pUnitMaster)
    End Function
    Public Function UnitMaster_Update(AuthToken As String, pUnitMaster As UnitMaster) As CoreResponse Implements ICoreService.UnitMaster_Update
        UnitMaster_Update = Me.Channel.UnitMaster_Update(AuthToken, pUnitMaster)
    End Function
    Public Function UnitMaster_GetByInboundUnit(AuthToken As String, InboundUnit As Long) As CoreUnitMasterResponse Implements ICoreService.UnitMaster_GetByInboundUnit
        UnitMaster_GetByInboundUnit = Me.Channel.UnitMaster_GetByInboundUnit(AuthToken, InboundUnit)
    End Function
    ''' <summary>
    ''' The parameters are OutboundUnit then InboundUnit, the reverse of the method name. They are
    ''' forwarded in that same order, so positional callers must pass the outbound unit first.
    ''' </summary>
    Public Function UnitMaster_GetByInboundAndOutboundUnit(AuthToken As String, OutboundUnit As Long, InboundUnit As Long) As CoreUnitMasterResponse Implements ICoreService.UnitMaster_GetByInboundAndOutboundUnit
        UnitMaster_GetByInboundAndOutboundUnit = Me.Channel.UnitMaster_GetByInboundAndOutboundUnit(AuthToken, OutboundUnit, InboundUnit)
    End Function
    ''' <summary>
    ''' Date is DateTime in Visual Basic, so any time-of-day part is sent as well. How the range
    ''' bounds are applied is left to the service.
    ''' </summary>
    Public Function UnitMaster_GetByDateRange(AuthToken As String, StartDate As Date, EndDate As Date) As CoreUnitMasterResponse Implements ICoreService.UnitMaster_GetByDateRange
        UnitMaster_GetByDateRange = Me.Channel.UnitMaster_GetByDateRange(AuthToken, StartDate, EndDate)
    End Function
    Public Function ProductionRunMaster_Insert(AuthToken As String, pProductionRunMaster As ProductionRunMaster) As CoreResponse Implements ICoreService.ProductionRunMaster_Insert
        ProductionRunMaster_Insert = Me.Channel.ProductionRunMaster_Insert(AuthToken, pProductionRunMaster)
    End Function
    Public Function ProductionRunMaster_Update(AuthToken As String, pProductionRunMaster As ProductionRunMaster) As CoreResponse Implements ICoreService.ProductionRunMaster_Update
        ProductionRunMaster_Update = Me.Channel.ProductionRunMaster_Update(AuthToken, pProductionRunMaster)
    End Function
    ''' <summary>
    ''' This call returns a CoreProductionRunMasterResponse whose ProductionRunList may hold zero or
    ''' more records for the given run and machine pair.
    ''' </summary>
    Public Function ProductionRunMaster_GetByProdRunAndMachineID(AuthToken As String, ProdRun As String, MachineID As String) As CoreProductionRunMasterResponse Implements ICoreService.ProductionRunMaster_GetByProdRunAndMachineID
        ProductionRunMaster_GetByProdRunAndMachineID = Me.Channel.ProductionRunMaster_GetByProdRunAndMachineID(AuthToken, ProdRun, MachineID)
    End Function

    Public Function MachineCenterInfo_GetByMachineCenter(AuthToken As String, MachineCenter As String) As CoreMachineCenterResponse Implements ICoreService.MachineCenterInfo_GetByMachineCenter
        MachineCenterInfo_GetByMachineCenter = Me.Channel.MachineCenterInfo_GetByMachineCenter(AuthToken, MachineCenter)
    End Function

    Public Function MachineCenterInfo_GetAll(AuthToken As String) As CoreMachineCenterResponse Implements ICoreService.MachineCenterInfo_GetAll
        MachineCenterInfo_GetAll = Me.Channel.MachineCenterInfo_GetAll(AuthToken)
    End Function

    Public Function TableMaster_Insert(AuthToken As String, pTableMaster As TableMaster) As CoreResponse Implements ICoreService.TableMaster_Insert
        TableMaster_Insert = Me.Channel.TableMaster_Insert(AuthToken, pTableMaster)
    End Function
    Public Function TableMaster_Update(AuthToken As String, pTableMaster As TableMaster) As CoreResponse Implements ICoreService.TableMaster_Update
        TableMaster_Update = Me.Channel.TableMaster_Update(AuthToken, pTableMaster)
    End Function
    ''' <summary>
    ''' RecordId here is an Integer, while the record ids of UnitMaster and ProductionRunMaster are
    ''' Long.
    ''' </summary>
    Public Function TableMaster_GetByRecordId(AuthToken As String, RecordId As Integer) As CoreTableMasterResponse Implements ICoreService.TableMaster_GetByRecordId
        TableMaster_GetByRecordId = Me.Channel.TableMaster_GetByRecordId(AuthToken, RecordId)
    End Function
    Public Function TableMaster_GetByTableName(AuthToken As String, TableName As String) As CoreTableMasterResponse Implements ICoreService.TableMaster_GetByTableName
        TableMaster_GetByTableName = Me.Channel.TableMaster_GetByTableName(AuthToken, TableName)
    End Function
    Public Function TableMaster_GetAll(AuthToken As String) As CoreTableMasterResponse Implements ICoreService.TableMaster_GetAll
        TableMaster_GetAll = Me.Channel.TableMaster_GetAll(AuthToken)
    End Function


End Class

''' <summary>
''' CoreCallbackHandler is the object to wrap in the InstanceContext given to CoreClient. Its one
''' callback, placeholder, has an empty body, so callbacks from the service have no effect.
''' </summary>
Public Class CoreCallbackHandler
    Implements ICoreServiceEvents

    Public Sub placeholder() Implements ICoreServiceEvents.placeholder
    End Sub

End Class
