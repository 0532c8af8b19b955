' Carries one issued food line as a data contract on WICBusinessObject. It holds its own ID, a
' parent EBTI_ID, an optional PCon_ID, a decimal quantity, a direct-ship flag, insert stamps, and
' first and last use times. Each use time is kept in three forms: a DateTimeOffset, an AsSaved
' DateTimeOffset and a plain DateTime. Each form has its own field and property, and none updates
' another. No date field is Nullable, so a line always carries a value for each, defaulting to the
' type minimum.
Imports TALMEBEX.Services.Base.BusinessObjects

<System.Runtime.Serialization.DataContract()> _
Public Class EBTIssuedFood
    Inherits TALMEBEX.Services.Base.BusinessObjects.WICBusinessObject

#Region " Declarations "

    Private _ID As Guid
    Private _EBTI_ID As Guid
    ''' <summary>
    ''' The only Nullable reference on this record; ID and EBTI_ID fall back to Guid.Empty instead.
    ''' </summary>
    Private _PCon_ID As Nullable(Of Guid)
    ''' <summary>
    ''' No property compares first and last use, so a line whose LastUseDt is earlier than its
    ''' FirstUseDt is accepted as is.
    ''' </summary>
    Private _LastUseDt As DateTimeOffset
    Private _LastUseDtAsSaved As DateTimeOffset
    ''' <summary>
    ''' Setting LastUseDt leaves this and LastUseDtAsSaved unchanged; callers that change one form
    ''' and want the others to agree must set them too.
    ''' </summary>
    Private _LastUseDtDate As DateTime
    Private _DirectShipIn As Boolean
    Private _InsertStfpID As Guid
    Private _InsertDt As Date
    ''' <summary>
    ''' Decimal keeps base-ten fractions exact, so adding 0.1 and 0.2 gives exactly 0.3, and a
    ''' partial quantity such as 1.5 round-trips without drift.
    ''' </summary>
    Private _Quantity As Decimal
    ''' <summary>
    ''' The FirstUseDt trio follows the same rule as the LastUseDt trio: three separate values with
    ''' no syncing between them.
    ''' </summary>
    Private _FirstUseDt As DateTimeOffset
    Private _FirstUseDtAsSaved As DateTimeOffset
    Private _FirstUseDtDate As DateTime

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
    Public Overridable Property EBTI_ID() As Guid
        Get
            Return _EBTI_ID
        End Get
        Set(ByVal Value As Guid)
            _EBTI_ID = Value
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
    Public Overridable Property LastUseDt() As DateTimeOffset
        Get
            Return _LastUseDt
        End Get
        Set(ByVal Value As DateTimeOffset)
            _LastUseDt = Value
        End Set
    End Property

    <System.Runtime.Serialization.DataMember()> _
    Public Overridable Property LastUseDtAsSaved() As DateTimeOffset
        Get
            Return _LastUseDtAsSaved
        End Get
        Set(ByVal Value As DateTimeOffset)
            _LastUseDtAsSaved = Value
        End Set
    End Property

    <System.Runtime.Serialization.DataMember()> _
    Public Overridable Property LastUseDtDate() As DateTime
        Get
            Return _LastUseDtDate
        End Get
        Set(ByVal Value As DateTime)
            _LastUseDtDate = Value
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
    Public Overridable Property FirstUseDtAsSaved() As DateTimeOffset
        Get
            Return _FirstUseDtAsSaved
        End Get
        Set(ByVal Value As DateTimeOffset)
            _FirstUseDtAsSaved = Value
        End Set
    End Property

    <System.Runtime.Serialization.DataMember()> _
    Public Overridable Property FirstUseDtDate() As DateTime
        Get
            Return _FirstUseDtDate
        End Get
        Set(ByVal Value As DateTime)
            _FirstUseDtDate = Value
        End Set
    End Property

#End Region

End Class
