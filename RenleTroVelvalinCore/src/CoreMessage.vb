Imports System.Runtime.Serialization

''' <summary>
''' Base of every core reply: an error code with its message. A reply built with New() is not an error.
''' </summary>
<Serializable, DataContract()>
Public Class CoreMessage

    <DataMember(Order:=0)>
    Public ErrCode As ErrorCode = ErrorCode.NoError
    <DataMember(Order:=1)>
    Public ErrMsg As String = ""

    Public Sub New()
    End Sub

    Public Sub New(ErrCode As ErrorCode, ErrMsg As String)
        Me.ErrCode = ErrCode
        Me.ErrMsg = ErrMsg
    End Sub

    Public ReadOnly Property IsError As Boolean
        Get
            Return ErrCode <> ErrorCode.NoError
        End Get
    End Property

End Class

''' <summary>
''' Reply to the calls that only succeed or fail: inserts, updates and station status.
''' </summary>
<Serializable, DataContract()>
Public Class CoreResponse
    Inherits CoreMessage

    Public Sub New()
    End Sub

    Public Sub New(ErrCode As ErrorCode, ErrMsg As String)
        MyBase.New(ErrCode, ErrMsg)
    End Sub

End Class

<DataContract()>
Public Enum ErrorCode
    <EnumMember> NoError = 0
    <EnumMember> CoreNotAvail
    <EnumMember> NotAuthorized
    <EnumMember> InvalidRequest
End Enum

<DataContract()>
Public Enum StationStatus
    <EnumMember> Offline = 0
    <EnumMember> Online
End Enum
