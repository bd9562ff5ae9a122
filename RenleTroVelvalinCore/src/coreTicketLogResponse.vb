' Response carrying an auth token, the requested label number and, optionally, the matching
' VelvalinLabel. The token-and-number constructor leaves TicketResponse Nothing, so the label has
' to be assigned afterwards.
Imports System.Runtime.Serialization

<Serializable>
<DataContract()> _
<CLSCompliant(False)>
<DebuggerDisplay("{ToString(),nq}")> _
Public Class CoreTicketLogResponse
    Inherits CoreMessage

    <DataMember(IsRequired:=True, Order:=0)>
    Public AuthToken As String

    <DataMember(IsRequired:=False, Order:=1)>
    Public LabelNum As String

    <DataMember(IsRequired:=False, Order:=2)>
    Public TicketResponse As VelvalinLabel

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ByVal ErrCode As ErrorCode, ByVal ErrMsg As String)
        MyBase.New(ErrCode, ErrMsg)
    End Sub

    Public Sub New(ByVal AuthToken As String, ByVal LabelNum As String)
        MyBase.New()
        Me.AuthToken = AuthToken
        Me.LabelNum = LabelNum
    End Sub


End Class
