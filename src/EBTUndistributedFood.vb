' Carries one undistributed food record as a data contract on WICBusinessObject. It holds its own
' ID, IncF_ID and PCon_ID links, a quantity and a returned quantity, a first use time, and insert
' and modify stamps. Every field is non-Nullable, so each link and time always serializes.
' Guid.Empty or the type minimum is sent for any value a caller never set.
Imports TALMEBEX.Services.Base.BusinessObjects

<System.Runtime.Serialization.DataContract()> _
Public Class EBTUndistributedFood
    Inherits TALMEBEX.Services.Base.BusinessObjects.WICBusinessObject

#Region " Declarations "

    Private _ID As Guid
    Private _IncF_ID As Guid
    ''' <summary>
    ''' PCon_ID is a plain Guid here, while EBTIssuedFood and EBTRemoteIssuedFood keep the
    ''' same-named field as Nullable.
    ''' </summary>
    Private _PCon_ID As Guid
    ''' <summary>
    ''' Quantity and ReturnedQty are set separately and never compared, so a ReturnedQty of 3
    ''' against a Quantity of 2 is stored as given. Any remaining amount, such as 5 minus 2 giving
    ''' 3, must be worked out by the caller.
    ''' </summary>
    Private _Quantity As Decimal
    Private _FirstUseDt As DateTimeOffset
    Private _InsertDt As Date
    Private _InsertStfpID As Guid
    ''' <summary>
    ''' Among these records, only this class and EBTCardTransaction carry modify stamps; nothing
    ''' here updates ModifyDt or ModifyStfpID when another property changes.
    ''' </summary>
    Private _ModifyDt As Date
    Private _ModifyStfpID As Guid
    Private _ReturnedQty As Decimal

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
    Public Overridable Property IncF_ID() As Guid
        Get
            Return _IncF_ID
        End Get
        Set(ByVal Value As Guid)
            _IncF_ID = Value
        End Set
    End Property

    <System.Runtime.Serialization.DataMember()> _
    Public Overridable Property PCon_ID() As Guid
        Get
            Return _PCon_ID
        End Get
        Set(ByVal Value As Guid)
            _PCon_ID = Value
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
    Public Overridable Property FirstUseDt() As DateTimeOffset
        Get
            Return _FirstUseDt
        End Get
        Set(ByVal Value As DateTimeOffset)
            _FirstUseDt = Value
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
    Public Overridable Property InsertStfpID() As Guid
        Get
            Return _InsertStfpID
        End Get
        Set(ByVal Value As Guid)
            _InsertStfpID = Value
        End Set
    End Property

    <System.Runtime.Serialization.DataMember()> _
    Public Overridable Property ModifyDt() As DateTime
        Get
            Return _ModifyDt
        End Get
        Set(ByVal Value As DateTime)
            _ModifyDt = Value
        End Set
    End Property

    <System.Runtime.Serialization.DataMember()> _
    Public Overridable Property ModifyStfpID() As Guid
        Get
            Return _ModifyStfpID
        End Get
        Set(ByVal Value As Guid)
            _ModifyStfpID = Value
        End Set
    End Property

    <System.Runtime.Serialization.DataMember()> _
    Public Overridable Property ReturnedQty() As Decimal
        Get
            Return _ReturnedQty
        End Get
        Set(ByVal Value As Decimal)
            _ReturnedQty = Value
        End Set
    End Property

#End Region

End Class
