' Carries one address record as a data contract: street, postal and county text, a family key, an
' address type code, three Boolean flags, insert and modify audit values and an effective/end date
' range. Each of its twenty-six properties is an Overridable pass-through over a private field and
' is marked DataMember, so every value declared here is serialized as assigned, with no trimming,
' formatting or checks. The effective and end dates each come as an offset value, an AsSaved value
' and a DateTime value that the class keeps separately, and no ordering between EffectiveDt and
' EndDt is enforced here.
Imports System.Runtime.Serialization
Imports TALMEBEX.Services.Base.BusinessObjects

<DataContract()> _
Public Class FamilyAddress
    Inherits WICBusinessObject

#Region " Private Fields "

    Private _ID As Guid
    ''' <summary>
    ''' String fields start as Nothing, not empty, so an unset line serializes as null and consumers
    ''' must handle both Nothing and empty text.
    ''' </summary>
    Private _AttentionNm As String
    Private _StreetAddrLine1 As String
    Private _StreetAddrLine2 As String
    Private _Apartment As String
    Private _POBox As String
    Private _City As String
    Private _State As String
    ''' <summary>
    ''' ZipCode and ZipPlus4 are separate strings; the class does not combine, pad or validate them,
    ''' so any joined form must be built by the caller.
    ''' </summary>
    Private _ZipCode As String
    Private _ZipPlus4 As String
    Private _CountyNm As String
    Private _BFam_ID As Guid
    Private _AddressTypeCd As String
    ''' <summary>
    ''' Boolean flags default to False, so an address whose flags were never set reads as False for
    ''' all three; there is no unknown state.
    ''' </summary>
    Private _HomelessIn As Boolean
    Private _MigrantIn As Boolean
    Private _InsertStfpID As Guid
    Private _InsertDt As DateTime
    Private _ModifyStfpID As Guid
    Private _ModifyDt As DateTime
    ''' <summary>
    ''' _RefugeeIn sits after the audit fields, apart from the other flags. With no Order given,
    ''' DataContractSerializer writes members alphabetically, so this position does not change the
    ''' serialized layout.
    ''' </summary>
    Private _RefugeeIn As Boolean
    ''' <summary>
    ''' The Effective trio is non-nullable and so always holds values, while the End trio is
    ''' Nullable and may be Nothing.
    ''' </summary>
    Private _EffectiveDt As DateTimeOffset
    Private _EffectiveDtAsSaved As DateTimeOffset
    Private _EffectiveDtDate As DateTime
    Private _EndDt As Nullable(Of DateTimeOffset)
    Private _EndDtAsSaved As Nullable(Of DateTimeOffset)
    Private _EndDtDate As Nullable(Of DateTime)

#End Region

#Region " Public Properites "

    <DataMember()> _
    Public Overridable Property ID() As System.Guid
        Get
            Return _ID
        End Get
        Set(ByVal value As System.Guid)
            _ID = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property AttentionNm() As String
        Get
            Return _AttentionNm
        End Get
        Set(ByVal value As String)
            _AttentionNm = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property StreetAddrLine1() As String
        Get
            Return _StreetAddrLine1
        End Get
        Set(ByVal value As String)
            _StreetAddrLine1 = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property StreetAddrLine2() As String
        Get
            Return _StreetAddrLine2
        End Get
        Set(ByVal value As String)
            _StreetAddrLine2 = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property Apartment() As String
        Get
            Return _Apartment
        End Get
        Set(ByVal value As String)
            _Apartment = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property POBox() As String
        Get
            Return _POBox
        End Get
        Set(ByVal value As String)
            _POBox = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property City() As String
        Get
            Return _City
        End Get
        Set(ByVal value As String)
            _City = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property State() As String
        Get
            Return _State
        End Get
        Set(ByVal value As String)
            _State = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property ZipCode() As String
        Get
            Return _ZipCode
        End Get
        Set(ByVal value As String)
            _ZipCode = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property ZipPlus4() As String
        Get
            Return _ZipPlus4
        End Get
        Set(ByVal value As String)
            _ZipPlus4 = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property CountyNm() As String
        Get
            Return _CountyNm
        End Get
        Set(ByVal value As String)
            _CountyNm = value
        End Set
    End Property

    ''' <summary>
    ''' The key is held as a bare Guid; no related object is loaded or referenced here.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property BFam_ID() As System.Guid
        Get
            Return _BFam_ID
        End Get
        Set(ByVal value As System.Guid)
            _BFam_ID = value
        End Set
    End Property

    ''' <summary>
    ''' Free text; allowed codes are not checked in this class.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property AddressTypeCd() As String
        Get
            Return _AddressTypeCd
        End Get
        Set(ByVal value As String)
            _AddressTypeCd = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property HomelessIn() As Boolean
        Get
            Return _HomelessIn
        End Get
        Set(ByVal value As Boolean)
            _HomelessIn = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property MigrantIn() As Boolean
        Get
            Return _MigrantIn
        End Get
        Set(ByVal value As Boolean)
            _MigrantIn = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property InsertStfpID() As System.Guid
        Get
            Return _InsertStfpID
        End Get
        Set(ByVal value As System.Guid)
            _InsertStfpID = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property InsertDt() As System.DateTime
        Get
            Return _InsertDt
        End Get
        Set(ByVal value As System.DateTime)
            _InsertDt = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property ModifyStfpID() As System.Guid
        Get
            Return _ModifyStfpID
        End Get
        Set(ByVal value As System.Guid)
            _ModifyStfpID = value
        End Set
    End Property

    ''' <summary>
    ''' DateTime rather than DateTimeOffset, unlike the Effective and End values, so no offset is
    ''' kept for the audit stamp.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property ModifyDt() As System.DateTime
        Get
            Return _ModifyDt
        End Get
        Set(ByVal value As System.DateTime)
            _ModifyDt = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property RefugeeIn() As Boolean
        Get
            Return _RefugeeIn
        End Get
        Set(ByVal value As Boolean)
            _RefugeeIn = value
        End Set
    End Property

    ''' <summary>
    ''' Setting EffectiveDt does not update EffectiveDtAsSaved or EffectiveDtDate; all three are
    ''' independent stores.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property EffectiveDt() As System.DateTimeOffset
        Get
            Return _EffectiveDt
        End Get
        Set(ByVal value As System.DateTimeOffset)
            _EffectiveDt = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property EffectiveDtAsSaved() As System.DateTimeOffset
        Get
            Return _EffectiveDtAsSaved
        End Get
        Set(ByVal value As System.DateTimeOffset)
            _EffectiveDtAsSaved = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property EffectiveDtDate() As System.DateTime
        Get
            Return _EffectiveDtDate
        End Get
        Set(ByVal value As System.DateTime)
            _EffectiveDtDate = value
        End Set
    End Property

    ''' <summary>
    ''' Nullable; check HasValue before reading .Value, or an InvalidOperationException results when
    ''' it is empty.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property EndDt() As Nullable(Of System.DateTimeOffset)
        Get
            Return _EndDt
        End Get
        Set(ByVal value As Nullable(Of System.DateTimeOffset))
            _EndDt = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property EndDtAsSaved() As Nullable(Of System.DateTimeOffset)
        Get
            Return _EndDtAsSaved
        End Get
        Set(ByVal value As Nullable(Of System.DateTimeOffset))
            _EndDtAsSaved = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property EndDtDate() As Nullable(Of System.DateTime)
        Get
            Return _EndDtDate
        End Get
        Set(ByVal value As Nullable(Of System.DateTime))
            _EndDtDate = value
        End Set
    End Property

#End Region

End Class
