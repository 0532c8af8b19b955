' Carries one food line of a remote issuance as a data contract on WICBusinessObject. It holds its
' own ID, a parent EBTRI_ID, a record type code, a decimal quantity, an optional PCon_ID, a
' direct-ship flag, insert stamps, and first and last use times. Unlike EBTIssuedFood, it keeps
' each use time in a single DateTimeOffset, with no AsSaved or plain DateTime forms. A copy into
' EBTIssuedFood therefore finds no value here for those extra fields.
Imports TALMEBEX.Services.Base.BusinessObjects
<System.Runtime.Serialization.DataContract()> _
Public Class EBTRemoteIssuedFood
    Inherits TALMEBEX.Services.Base.BusinessObjects.WICBusinessObject

#Region " Declarations "

    Private _ID As Guid
    Private _EBTRI_ID As Guid
    ''' <summary>
    ''' RecordTypeCd is the one field that EBTIssuedFood lacks; any string, including Nothing, is
    ''' accepted.
    ''' </summary>
    Private _RecordTypeCd As String
    ''' <summary>
    ''' Stored as Decimal, so fractional quantities round-trip without binary rounding; an unset
    ''' quantity is 0.
    ''' </summary>
    Private _Quantity As Decimal
    Private _PCon_ID As Nullable(Of Guid)
    Private _DirectShipIn As Boolean
    Private _InsertStfpID As Guid
    Private _InsertDt As Date
    ''' <summary>
    ''' Both use times are non-Nullable, so an unset time is DateTimeOffset.MinValue, and nothing
    ''' here checks that FirstUseDt comes before LastUseDt.
    ''' </summary>
    Private _FirstUseDt As DateTimeOffset
    Private _LastUseDt As DateTimeOffset

#End Region

#Region " Properties "

    <System.Runtime.Serialization.DataMember()> _
    Public Overridable Property ID() As Guid
        Get
            Return _ID
        End Get
        Set(ByVal Value As Guid)
            _ID = Value
        End Set
    End Property

    <System.Runtime.Serialization.DataMember()> _
    Public Overridable Property EBTRI_ID() As Guid
        Get
            Return _EBTRI_ID
        End Get
        Set(ByVal Value As Guid)
            _EBTRI_ID = Value
        End Set
    End Property

    <System.Runtime.Serialization.DataMember()> _
    Public Overridable Property RecordTypeCd() As String
        Get
            Return _RecordTypeCd
        End Get
        Set(ByVal Value As String)
            _RecordTypeCd = Value
        End Set
    End Property

    <System.Runtime.Serialization.DataMember()> _
    Public Overridable Property Quantity() As Decimal
        Get
            Return _Quantity
        End Get
        Set(ByVal Value As Decimal)
            _Quantity = Value
        End Set
    End Property

    <System.Runtime.Serialization.DataMember()> _
    Public Overridable Property PCon_ID() As Nullable(Of Guid)
        Get
            Return _PCon_ID
        End Get
        Set(ByVal Value As Nullable(Of Guid))
            _PCon_ID = Value
        End Set
    End Property

    <System.Runtime.Serialization.DataMember()> _
    Public Overridable Property DirectShipIn() As Boolean
        Get
            Return _DirectShipIn
        End Get
        Set(ByVal Value As Boolean)
            _DirectShipIn = Value
        End Set
    End Property

    <System.Runtime.Serialization.DataMember()> _
    Public Overridable Property InsertStfpID() As Guid
        Get
            Return _InsertStfpID
        End Get
        Set(ByVal Value As Guid)
            _InsertStfpID = Value
        End Set
    End Property

    <System.Runtime.Serialization.DataMember()> _
    Public Overridable Property InsertDt() As DateTime
        Get
            Return _InsertDt
        End Get
        Set(ByVal Value As DateTime)
            _InsertDt = Value
        End Set
    End Property

    <System.Runtime.Serialization.DataMember()> _
    Public Overridable Property FirstUseDt() As DateTimeOffset
        Get
            Return _FirstUseDt
        End Get
        Set(ByVal Value As DateTimeOffset)
            _FirstUseDt = Value
        End Set
    End Property

    <System.Runtime.Serialization.DataMember()> _
    Public Overridable Property LastUseDt() As DateTimeOffset
        Get
            Return _LastUseDt
        End Get
        Set(ByVal Value As DateTimeOffset)
            _LastUseDt = Value
        End Set
    End Property

#End Region

End Class
