' Carries one record's values between service layers: scalar keys, flags, text and dates, plus two
' pairs of ServiceList collections, each pair a current list and a deleted list. Every field is
' reached through an Overridable property marked DataMember, so DataContractSerializer reads and
' writes the values through those properties and a subclass can replace any accessor. No property
' validates its value or touches another field, so any rule that ties fields together is kept by
' the code that fills the object.
Imports TALMEBEX.Services.Base.BusinessObjects
Imports System.Runtime.Serialization

<DataContract()> _
Public Class ParticipantRX
    Inherits WICBusinessObject

#Region "Property Declarations"
    ''' <summary>
    ''' The three Original fields are named in parallel with SRx_ID, SRx1_ID and SRX2_ID, but
    ''' nothing in this class copies between them. All three start as Nothing.
    ''' </summary>
    Private _originalSRx_ID As Nullable(Of Guid)
    Private _originalSRx1_ID As Nullable(Of Guid)
    Private _originalSRx2_ID As Nullable(Of Guid)
    Private _ID As Guid
    Private _Part_ID As Guid
    ''' <summary>
    ''' SRx_ID is a plain Guid, so it holds Guid.Empty until set and is never Nothing. SRx1_ID and
    ''' SRX2_ID are nullable, so callers must check HasValue before Value; Value on an empty
    ''' Nullable throws InvalidOperationException.
    ''' </summary>
    Private _SRx_ID As Guid
    ''' <summary>
    ''' Name, Comment and SelfReportingDetail start as Nothing, not as an empty string, so
    ''' String.IsNullOrEmpty is the test that covers both.
    ''' </summary>
    Private _Name As String
    ''' <summary>
    ''' PPro_ID may be Nothing. GetValueOrDefault() turns that into Guid.Empty when a plain Guid is
    ''' needed.
    ''' </summary>
    Private _PPro_ID As Nullable(Of Guid)
    ''' <summary>
    ''' These Boolean flags start as False and are not nullable, so an unset flag and one set to
    ''' False look the same once serialized.
    ''' </summary>
    Private _SpecialDietIn As Boolean
    Private _VerifiedIn As Boolean
    Private _DuplicateIn As Boolean
    Private _EditableIn As Boolean
    Private _LockUseofPkgIn As Boolean
    Private _Comment As String
    ''' <summary>
    ''' InsertStfpID, InsertDt, ModifyStfpID and ModifyDt are non-nullable and default to Guid.Empty
    ''' and DateTime.MinValue. The later CreateDt, CreateStfpId, UpdateDt and UpdateStfpId are
    ''' nullable and start as Nothing, and no code here keeps the two sets in step.
    ''' </summary>
    Private _InsertStfpID As Guid
    Private _InsertDt As DateTime
    Private _ModifyStfpID As Guid
    Private _ModifyDt As DateTime
    Private _SRx1_ID As Nullable(Of Guid)
    Private _SRX2_ID As Nullable(Of Guid)
    Private _SelfReportingIn As Boolean
    Private _SelfReportingDetail As String
    Private _TailoredStfpID As Nullable(Of Guid)
    ''' <summary>
    ''' EffectiveEndDt may be Nothing while EffectiveBegDt holds a value that defaults to
    ''' DateTimeOffset.MinValue. In VB, a comparison such as EffectiveEndDt &lt; cutoff yields
    ''' Nothing when the end is Nothing, and If treats that as False, so an empty end is never
    ''' reported as before the cutoff unless HasValue is tested first.
    ''' </summary>
    Private _EffectiveEndDt As Nullable(Of DateTimeOffset)
    ''' <summary>
    ''' DateTimeOffset compares instants, so 10:00 +02:00 equals 08:00 +00:00. The implicit
    ''' conversion from the DateTime fields treats an Unspecified Kind as local time, which can
    ''' shift a mixed comparison by the local offset.
    ''' </summary>
    Private _EffectiveBegDt As DateTimeOffset
    Private _TailoredDt As Nullable(Of DateTimeOffset)
    Private _CreateDt As Nullable(Of DateTime)
    Private _CreateStfpId As Nullable(Of Guid)
    Private _UpdateDt As Nullable(Of DateTime)
    Private _UpdateStfpId As Nullable(Of Guid)

    ''' <summary>
    ''' The field initializers create these lists when the object is built with New, so a fresh
    ''' instance has empty lists rather than Nothing. DataContractSerializer runs neither
    ''' constructors nor initializers, so after deserialization each list field holds what the
    ''' message carried, or Nothing when that member is absent.
    ''' </summary>
    Private _MedicalDocumentationList As ServiceList(Of MedicalDocumentation) = New ServiceList(Of MedicalDocumentation)()
    ''' <summary>
    ''' The deleted list is a separate collection from the current one. Nothing in this class moves
    ''' items between them, so both are filled only by callers.
    ''' </summary>
    Private _MedicalDocumentationDeletedList As ServiceList(Of MedicalDocumentation) = New ServiceList(Of MedicalDocumentation)()

    ''' <summary>
    ''' The ParticipantRxProdContainer pair follows the same pattern as the MedicalDocumentation
    ''' pair, including the initializer behaviour on New and on deserialization.
    ''' </summary>
    Private _ParticipantRxProdContainerList As ServiceList(Of ParticipantRxProdContainer) = New ServiceList(Of ParticipantRxProdContainer)()
    Private _ParticipantRxProdContainerDeletedList As ServiceList(Of ParticipantRxProdContainer) = New ServiceList(Of ParticipantRxProdContainer)()
#End Region

#Region "Public Properties"
    <DataMember()> _
    Public Overridable Property OriginalSRx_ID() As Nullable(Of Guid)
        Get
            Return _originalSRx_ID
        End Get
        Set(ByVal value As Nullable(Of Guid))
            _originalSRx_ID = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property OriginalSRx1_ID() As Nullable(Of Guid)
        Get
            Return _originalSRx1_ID
        End Get
        Set(ByVal value As Nullable(Of Guid))
            _originalSRx1_ID = value
        End Set
    End Property

    ''' <summary>
    ''' The backing field is _originalSRx2_ID, but the property, and so the data member name, is
    ''' OriginalSRX2_ID with a capital X. Serialized XML names are case-sensitive, so both ends must
    ''' use this spelling.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property OriginalSRX2_ID() As Nullable(Of Guid)
        Get
            Return _originalSRx2_ID
        End Get
        Set(ByVal value As Nullable(Of Guid))
            _originalSRx2_ID = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property ID() As Guid
        Get
            Return _ID
        End Get
        Set(ByVal value As Guid)
            _ID = value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property Part_ID() As Guid
        Get
            Return _Part_ID
        End Get
        Set(ByVal value As Guid)
            _Part_ID = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property SRx_ID() As Guid
        Get
            Return _SRx_ID
        End Get
        Set(ByVal value As Guid)
            _SRx_ID = value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property Name() As String
        Get
            Return _Name
        End Get
        Set(ByVal value As String)
            _Name = value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property PPro_ID() As Nullable(Of Guid)
        Get
            Return _PPro_ID
        End Get
        Set(ByVal value As Nullable(Of Guid))
            _PPro_ID = value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property SpecialDietIn() As Boolean
        Get
            Return _SpecialDietIn
        End Get
        Set(ByVal value As Boolean)
            _SpecialDietIn = value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property VerifiedIn() As Boolean
        Get
            Return _VerifiedIn
        End Get
        Set(ByVal value As Boolean)
            _VerifiedIn = value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property DuplicateIn() As Boolean
        Get
            Return _DuplicateIn
        End Get
        Set(ByVal value As Boolean)
            _DuplicateIn = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property EditableIn() As Boolean
        Get
            Return _EditableIn
        End Get
        Set(ByVal value As Boolean)
            _EditableIn = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property LockUseofPkgIn() As Boolean
        Get
            Return _LockUseofPkgIn
        End Get
        Set(ByVal value As Boolean)
            _LockUseofPkgIn = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property Comment() As String
        Get
            Return _Comment
        End Get
        Set(ByVal value As String)
            _Comment = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property InsertStfpID() As Guid
        Get
            Return _InsertStfpID
        End Get
        Set(ByVal value As Guid)
            _InsertStfpID = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property InsertDt() As DateTime
        Get
            Return _InsertDt
        End Get
        Set(ByVal value As DateTime)
            _InsertDt = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property ModifyStfpID() As Guid
        Get
            Return _ModifyStfpID
        End Get
        Set(ByVal value As Guid)
            _ModifyStfpID = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property ModifyDt() As DateTime
        Get
            Return _ModifyDt
        End Get
        Set(ByVal value As DateTime)
            _ModifyDt = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property SRx1_ID() As Nullable(Of Guid)
        Get
            Return _SRx1_ID
        End Get
        Set(ByVal value As Nullable(Of Guid))
            _SRx1_ID = value
        End Set
    End Property

    ''' <summary>
    ''' Spelled SRX2_ID while its neighbour is SRx1_ID. The member name follows the property
    ''' exactly, so name-based bindings and serialized data must match this casing.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property SRX2_ID() As Nullable(Of Guid)
        Get
            Return _SRX2_ID
        End Get
        Set(ByVal value As Nullable(Of Guid))
            _SRX2_ID = value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property SelfReportingIn() As Boolean
        Get
            Return _SelfReportingIn
        End Get
        Set(ByVal value As Boolean)
            _SelfReportingIn = value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property SelfReportingDetail() As String
        Get
            Return _SelfReportingDetail
        End Get
        Set(ByVal value As String)
            _SelfReportingDetail = value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property TailoredStfpID() As Nullable(Of Guid)
        Get
            Return _TailoredStfpID
        End Get
        Set(ByVal value As Nullable(Of Guid))
            _TailoredStfpID = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property EffectiveEndDt() As Nullable(Of DateTimeOffset)
        Get
            Return _EffectiveEndDt
        End Get
        Set(ByVal value As Nullable(Of DateTimeOffset))
            _EffectiveEndDt = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property EffectiveBegDt() As DateTimeOffset
        Get
            Return _EffectiveBegDt
        End Get
        Set(ByVal value As DateTimeOffset)
            _EffectiveBegDt = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property TailoredDt() As Nullable(Of DateTimeOffset)
        Get
            Return _TailoredDt
        End Get
        Set(ByVal value As Nullable(Of DateTimeOffset))
            _TailoredDt = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property CreateDt() As Nullable(Of DateTime)
        Get
            Return _CreateDt
        End Get
        Set(ByVal value As Nullable(Of DateTime))
            _CreateDt = value
        End Set
    End Property

    ''' <summary>
    ''' Uses "Id" in lower case, unlike InsertStfpID and ModifyStfpID above. The serialized member
    ''' names keep each property's own casing.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property CreateStfpId() As Nullable(Of Guid)
        Get
            Return _CreateStfpId
        End Get
        Set(ByVal value As Nullable(Of Guid))
            _CreateStfpId = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property UpdateDt() As Nullable(Of DateTime)
        Get
            Return _UpdateDt
        End Get
        Set(ByVal value As Nullable(Of DateTime))
            _UpdateDt = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property UpdateStfpId() As Nullable(Of Guid)
        Get
            Return _UpdateStfpId
        End Get
        Set(ByVal value As Nullable(Of Guid))
            _UpdateStfpId = value
        End Set
    End Property

    ''' <summary>
    ''' The getter returns the live list, so items added through it change this object. The setter
    ''' stores the given reference as is, Nothing included, and later reads then return Nothing
    ''' until another list is assigned.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property MedicalDocumentationList() As ServiceList(Of MedicalDocumentation)
        Get
            Return _MedicalDocumentationList
        End Get
        Set(ByVal value As ServiceList(Of MedicalDocumentation))
            _MedicalDocumentationList = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property MedicalDocumentationDeletedList() As ServiceList(Of MedicalDocumentation)
        Get
            Return _MedicalDocumentationDeletedList
        End Get
        Set(ByVal value As ServiceList(Of MedicalDocumentation))
            _MedicalDocumentationDeletedList = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property ParticipantRxProdContainerList() As ServiceList(Of ParticipantRxProdContainer)
        Get
            Return _ParticipantRxProdContainerList
        End Get
        Set(ByVal value As ServiceList(Of ParticipantRxProdContainer))
            _ParticipantRxProdContainerList = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property ParticipantRxProdContainerDeletedList() As ServiceList(Of ParticipantRxProdContainer)
        Get
            Return _ParticipantRxProdContainerDeletedList
        End Get
        Set(ByVal value As ServiceList(Of ParticipantRxProdContainer))
            _ParticipantRxProdContainerDeletedList = value
        End Set
    End Property

#End Region

End Class
