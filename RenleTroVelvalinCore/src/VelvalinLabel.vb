' Holds the fields of one label as plain strings in a data contract, exposed through properties
' over private backing fields, with a positional constructor and a readable ToString. Values are
' stored exactly as given: nothing is parsed, trimmed or checked, so any format rules for sizes,
' dates or counts live with the callers. The DataMember attributes sit on the properties, so the
' contract serializer goes through them, while the Serializable attribute covers the private
' fields.
Imports System.ServiceModel
Imports System.Runtime.Serialization
Imports System.Xml.Serialization

<Serializable()>
<DataContract()> _
Public Class VelvalinLabel
    ''' <summary>
    ''' Backing fields for the properties below; each property reads and writes only its own field,
    ''' with no validation or change notification.
    ''' </summary>
    Private _LabelNum As String
    Private _ItemCode As String
    Private _ProductSize As String
    Private _LF As String
    Private _BF As String
    Private _PC As String
    Private _Lengths As String
    Private _Vendor As String
    Private _WorkCenter As String
    Private _CountedBy As String
    Private _DateField As String
    Private _Direction As String
    Private _MachineCenter As String
    Private _MachineID As String

    ''' <summary>
    ''' Leaves every field Nothing, so serializers and callers can build an empty label and fill it
    ''' through the properties.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Arguments are positional and follow the DataMember Order of the properties, from LabelNum at
    ''' 0 to MachineID at 13; since all are strings, swapping two arguments still compiles.
    ''' </summary>
    Public Sub New(ByVal LabelNum As String, ByVal ItemCode As String, ByVal ProductSize As String, ByVal LF As String, BF As String, PC As String, Lengths As String, Vendor As String, WorkCenter As String, CountedBy As String, DateField As String, Direction As String, MachineCenter As String, MachineID As String)
        MyBase.New()
        Me.LabelNum = LabelNum
        Me.ItemCode = ItemCode
        Me.ProductSize = ProductSize
        Me.LF = LF
        Me.BF = BF
        Me.PC = PC
        Me.Lengths = Lengths
        Me.Vendor = Vendor
        Me.WorkCenter = WorkCenter
        Me.CountedBy = CountedBy
        Me.DateField = DateField
        Me.Direction = Direction
        Me.MachineCenter = MachineCenter
        Me.MachineID = MachineID
    End Sub

    ''' <summary>
    ''' Interpolation renders a Nothing field as empty text, so a missing value shows as a bare
    ''' "Vendor: " rather than failing.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return $"LabelNum: {LabelNum}, ItemCode: {ItemCode}, ProductSize: {ProductSize}, LF: {LF}" &
            $", BF: {BF}, PC: {PC}, Lengths: {Lengths}, Vendor: {Vendor}, WorkCenter: {WorkCenter}" &
            $", CountedBy: {CountedBy}, DateField: {DateField}, Direction: {Direction}" &
            $", MachineCenter: {MachineCenter}, MachineID: {MachineID}"
    End Function

    ''' <summary>
    ''' LabelNum and Direction are the only members marked IsRequired, so deserializing data that
    ''' lacks either of them throws, while missing optional members stay Nothing.
    ''' </summary>
    <DataMember(IsRequired:=True, Order:=0)>
    Public Property LabelNum As String
        Get
            Return _LabelNum
        End Get
        Set(ByVal value As String)
            _LabelNum = value
        End Set
    End Property

    <DataMember(IsRequired:=False, Order:=1)>
    Public Property ItemCode As String
        Get
            Return _ItemCode
        End Get
        Set(ByVal value As String)
            _ItemCode = value
        End Set
    End Property

    <DataMember(IsRequired:=False, Order:=2)>
    Public Property ProductSize As String
        Get
            Return _ProductSize
        End Get
        Set(ByVal value As String)
            _ProductSize = value
        End Set
    End Property

    <DataMember(IsRequired:=False, Order:=3)>
    Public Property LF As String
        Get
            Return _LF
        End Get
        Set(ByVal value As String)
            _LF = value
        End Set
    End Property

    <DataMember(IsRequired:=False, Order:=4)>
    Public Property BF As String
        Get
            Return _BF
        End Get
        Set(ByVal value As String)
            _BF = value
        End Set
    End Property

    <DataMember(IsRequired:=False, Order:=5)>
    Public Property PC As String
        Get
            Return _PC
        End Get
        Set(ByVal value As String)
            _PC = value
        End Set
    End Property

    <DataMember(IsRequired:=False, Order:=6)>
    Public Property Lengths As String
        Get
            Return _Lengths
        End Get
        Set(ByVal value As String)
            _Lengths = value
        End Set
    End Property

    <DataMember(IsRequired:=False, Order:=7)>
    Public Property Vendor As String
        Get
            Return _Vendor
        End Get
        Set(ByVal value As String)
            _Vendor = value
        End Set
    End Property

    <DataMember(IsRequired:=False, Order:=8)>
    Public Property WorkCenter As String
        Get
            Return _WorkCenter
        End Get
        Set(ByVal value As String)
            _WorkCenter = value
        End Set
    End Property

    <DataMember(IsRequired:=False, Order:=9)>
    Public Property CountedBy As String
        Get
            Return _CountedBy
        End Get
        Set(ByVal value As String)
            _CountedBy = value
        End Set
    End Property

    ''' <summary>
    ''' Kept as raw text rather than a Date, so its format is whatever the sender supplied.
    ''' </summary>
    <DataMember(IsRequired:=False, Order:=10)>
    Public Property DateField As String
        Get
            Return _DateField
        End Get
        Set(ByVal value As String)
            _DateField = value
        End Set
    End Property

    ''' <summary>
    ''' Second required member after LabelNum; its Order of 11 places it between DateField and
    ''' MachineCenter in the serialized layout.
    ''' </summary>
    <DataMember(IsRequired:=True, Order:=11)>
    Public Property Direction As String
        Get
            Return _Direction
        End Get
        Set(ByVal value As String)
            _Direction = value
        End Set
    End Property

    <DataMember(IsRequired:=False, Order:=12)>
    Public Property MachineCenter As String
        Get
            Return _MachineCenter
        End Get
        Set(ByVal value As String)
            _MachineCenter = value
        End Set
    End Property

    ''' <summary>
    ''' MachineID has the highest Order, 13, so a new member needs 14 or above to keep the existing
    ''' order intact.
    ''' </summary>
    <DataMember(IsRequired:=False, Order:=13)>
    Public Property MachineID As String
        Get
            Return _MachineID
        End Get
        Set(ByVal value As String)
            _MachineID = value
        End Set
    End Property

End Class
