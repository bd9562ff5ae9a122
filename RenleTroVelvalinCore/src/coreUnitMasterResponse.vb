' Response returning an auth token with an optional list of UnitMaster entries, built either from
' an error code and message or from a token and list. The list is stored as given, not copied.
Imports System.ServiceModel
Imports System.Runtime.Serialization

<Serializable()>
<CLSCompliant(False)>
<DataContract()> _
<DebuggerDisplay("{ToString(),nq}")> _
Public Class CoreUnitMasterResponse
    Inherits CoreMessage

    <DataMember(IsRequired:=True, Order:=0)>
    Public AuthToken As String

    <DataMember(IsRequired:=False, Order:=1)>
    Public UnitMasterList As List(Of UnitMaster)

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ErrCode As ErrorCode, ErrMsg As String)
        MyBase.New(ErrCode, ErrMsg)
    End Sub

    Public Sub New(ByVal AuthToken As String, ByVal pUnitMasterList As List(Of UnitMaster))
        MyBase.New()
        Me.AuthToken = AuthToken
        Me.UnitMasterList = pUnitMasterList
    End Sub

End Class
