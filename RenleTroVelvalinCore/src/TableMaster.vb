Imports System.Runtime.Serialization

<Serializable(), DataContract()>
Public Class TableMaster

    ''' <summary>
    ''' IsRequired makes deserializing a TableMaster fail when either member is absent; Order fixes
    ''' the element order.
    ''' </summary>
    <DataMember(IsRequired:=True, Order:=0)>
    Public RecordId As Integer

    <DataMember(IsRequired:=True, Order:=1)>
    Public TableName As String

End Class

<Serializable(), DataContract()>
Public Class CoreTableMasterResponse
    Inherits CoreMessage

    <DataMember(IsRequired:=True, Order:=0)>
    Public AuthToken As String

    ''' <summary>
    ''' Not required: the error constructor leaves the list Nothing.
    ''' </summary>
    <DataMember(IsRequired:=False, Order:=1)>
    Public TableMasterList As List(Of TableMaster)

    Public Sub New()
    End Sub

    Public Sub New(ErrCode As ErrorCode, ErrMsg As String)
        MyBase.New(ErrCode, ErrMsg)
    End Sub

    ''' <summary>
    ''' Uses the base New(), so ErrCode stays NoError and IsError is False.
    ''' </summary>
    Public Sub New(AuthToken As String, pTableMasterList As List(Of TableMaster))
        Me.AuthToken = AuthToken
        Me.TableMasterList = pTableMasterList
    End Sub

End Class
