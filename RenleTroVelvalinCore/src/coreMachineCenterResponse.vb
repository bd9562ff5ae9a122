' Returns the machine center definitions under an auth token, and defines MachineCenter, where
' each entry names a center, flags which inputs are required for work recorded there and gives the
' quantity units used. The response is built either with an error code and message through the
' CoreMessage constructor, or with a token and list on success, in which case the error members
' keep whatever the base constructor sets.
Imports System.ServiceModel
Imports System.Runtime.Serialization

<Serializable>
<CLSCompliant(False)>
<DataContract()> _
<DebuggerDisplay("{ToString(),nq}")> _
Public Class CoreMachineCenterResponse
    Inherits CoreMessage

    <DataMember(IsRequired:=True, Order:=0)>
    Public AuthToken As String

    ''' <summary>
    ''' Optional member, so a response without a list deserializes with this left Nothing; callers
    ''' need to check before iterating.
    ''' </summary>
    <DataMember(IsRequired:=False, Order:=1)>
    Public MachineCenterList As List(Of MachineCenter)


    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ByVal ErrCode As ErrorCode, ByVal ErrMsg As String)
        MyBase.New(ErrCode, ErrMsg)
    End Sub

    ''' <summary>
    ''' Stores the caller's list reference itself, not a copy, so later changes to that list appear
    ''' in the response.
    ''' </summary>
    Public Sub New(ByVal AuthToken As String, ByVal pMachineCenterList As List(Of MachineCenter))
        MyBase.New()
        Me.AuthToken = AuthToken
        Me.MachineCenterList = pMachineCenterList
    End Sub


End Class

''' <summary>
''' Every member except Comment is IsRequired, so a serialized MachineCenter missing any flag or
''' unit fails to deserialize.
''' </summary>
<Serializable()>
<DataContract()> _
Public Class MachineCenter
    <DataMember(IsRequired:=True, Order:=0)>
    Public RecordId As Integer

    ''' <summary>
    ''' The field shares the class name; inside the class Me.MachineCenter refers to this field.
    ''' </summary>
    <DataMember(IsRequired:=True, Order:=1)>
    Public MachineCenter As String

    <DataMember(IsRequired:=True, Order:=2)>
    Public MachineIDRequired As Boolean

    <DataMember(IsRequired:=True, Order:=3)>
    Public RunNumberRequired As Boolean

    <DataMember(IsRequired:=True, Order:=4)>
    Public StartTimeRequired As Boolean

    <DataMember(IsRequired:=True, Order:=5)>
    Public EndTimeRequired As Boolean

    <DataMember(IsRequired:=True, Order:=6)>
    Public ThicknessRequired As Boolean

    <DataMember(IsRequired:=True, Order:=7)>
    Public SpeciesRequired As Boolean

    <DataMember(IsRequired:=True, Order:=8)>
    Public GradeRequired As Boolean

    <DataMember(IsRequired:=True, Order:=9)>
    Public InputQuantityUnit As String

    <DataMember(IsRequired:=True, Order:=10)>
    Public OutputQuantityUnit As String

    <DataMember(IsRequired:=True, Order:=11)>
    Public GlueUpRatioRequired As Boolean

    <DataMember(IsRequired:=True, Order:=12)>
    Public OutputProductRequired As Boolean

    <DataMember(IsRequired:=True, Order:=13)>
    Public YieldRequired As Boolean

    <DataMember(IsRequired:=False, Order:=14)>
    Public Comment As String


    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' RecordId has no parameter and stays 0, so records built here carry no id until it is set
    ''' separately.
    ''' </summary>
    Public Sub New(ByVal MachineCenter As String,
                   ByVal MachineIDRequired As Boolean,
                   ByVal RunNumberRequired As Boolean,
                   ByVal StartTimeRequired As Boolean,
                   ByVal EndTimeRequired As Boolean,
                   ByVal ThicknessRequired As Boolean,
                   ByVal SpeciesRequired As Boolean,
                   ByVal GradeRequired As Boolean,
                   ByVal InputQuantityUnit As String,
                   ByVal OutputQuantityUnit As String,
                   ByVal GlueUpRatioRequired As Boolean,
                   ByVal OutputProductRequired As Boolean,
                   ByVal YieldRequired As Boolean,
                   ByVal Comment As String
                   )
        MyBase.New()
        Me.MachineCenter = MachineCenter
        Me.MachineIDRequired = MachineIDRequired
        Me.RunNumberRequired = RunNumberRequired
        Me.StartTimeRequired = StartTimeRequired
        Me.EndTimeRequired = EndTimeRequired
        Me.ThicknessRequired = ThicknessRequired
        Me.SpeciesRequired = SpeciesRequired
        Me.GradeRequired = GradeRequired
        Me.InputQuantityUnit = InputQuantityUnit
        Me.OutputQuantityUnit = OutputQuantityUnit
        Me.GlueUpRatioRequired = GlueUpRatioRequired
        Me.OutputProductRequired = OutputProductRequired
        Me.YieldRequired = YieldRequired
        Me.Comment = Comment
    End Sub
End Class
