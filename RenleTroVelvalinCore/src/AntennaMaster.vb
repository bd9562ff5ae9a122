' Carries one antenna's configuration record as a serializable message derived from CoreMessage,
' with a comma-separated text form and a field-by-field equality check. The shared Compare does
' the work, and CompareTo and the = and <> operators all route through it, so changing which
' fields count for equality means editing Compare only.
Imports System.Runtime.Serialization

<Serializable>
<CLSCompliant(False)>
<DataContract()> _
<DebuggerDisplay("{ToString(),nq}")> _
Public Class AntennaMaster
    Inherits CoreMessage

    <DataMember(Order:=0)>
    Public RecId As Integer = 0
    <DataMember(Order:=1)>
    Public StationName As String = Nothing
    <DataMember(Order:=2)>
    Public PortalName As String = Nothing
    <DataMember(Order:=3)>
    Public AntennaID As Integer = 0
    <DataMember(Order:=4)>
    Public RFIDAntenna As Integer = 0
    <DataMember(Order:=5)>
    Public TxPower As Double = 0
    <DataMember(Order:=6)>
    Public RxSensitivity As Integer = 0
    <DataMember(Order:=7)>
    Public Enabled As Boolean
    <DataMember(Order:=8)>
    Public TagMgrTimeOut As Integer = 0
    <DataMember(Order:=9)>
    Public TagMgrDupTime As Integer = 0
    <DataMember(Order:=10)>
    Public TimeStamp As Date = Nothing

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ErrCode As ErrorCode, ErrMsg As String)
        MyBase.New()
        Me.ErrCode = ErrCode
        Me.ErrMsg = ErrMsg
    End Sub

    ''' <summary>
    ''' RecId and TimeStamp are left out, so two records that differ only in those print the same
    ''' text.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return String.Join(",", StationName, PortalName, AntennaID.ToString, RFIDAntenna.ToString, TxPower.ToString, RxSensitivity.ToString, Enabled.ToString, TagMgrTimeOut.ToString, TagMgrDupTime.ToString)
    End Function

    ''' <summary>
    ''' Uses the non-short-circuit And, so every listed field is read even after a mismatch; RecId
    ''' is ignored but TimeStamp counts. VB string = treats Nothing and "" as equal, and TxPower is
    ''' compared exactly as a Double.
    ''' </summary>
    Public Shared Function Compare(ByVal am1 As AntennaMaster, ByVal am2 As AntennaMaster) As Boolean
        Return am1.StationName = am2.StationName And
        am1.PortalName = am2.PortalName And
        am1.AntennaID = am2.AntennaID And
        am1.RFIDAntenna = am2.RFIDAntenna And
        am1.TxPower = am2.TxPower And
        am1.RxSensitivity = am2.RxSensitivity And
        am1.Enabled = am2.Enabled And
        am1.TagMgrTimeOut = am2.TagMgrTimeOut And
        am1.TagMgrDupTime = am2.TagMgrDupTime And
        am1.TimeStamp = am2.TimeStamp
    End Function

    Public Function CompareTo(ByVal AntMaster As AntennaMaster) As Boolean
        Return AntennaMaster.Compare(Me, AntMaster)
    End Function

    ''' <summary>
    ''' Both operands must be non-Nothing, because am1 is dereferenced directly and Compare reads
    ''' every field of am2.
    ''' </summary>
    Public Shared Operator =(ByVal am1 As AntennaMaster, ByVal am2 As AntennaMaster) As Boolean
        Return am1.CompareTo(am2)
    End Operator

    Public Shared Operator <>(ByVal am1 As AntennaMaster, ByVal am2 As AntennaMaster) As Boolean
        Return Not am1.CompareTo(am2)
    End Operator

End Class
