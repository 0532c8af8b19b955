' Holds one medical documentation record tied to a PRx_ID: two flags, a diagnosis code and
' free-text fields, approver and prescriber names, a byte-sized number, and insert, modify,
' effective and renewal timestamps, all as Overridable data-contract properties with no
' validation.
Imports System.Runtime.Serialization
Imports TALMEBEX.Services.Base.BusinessObjects
<DataContract()> _
Public Class MedicalDocumentation
    Inherits WICBusinessObject

    ''' <summary>
    ''' ID and PRx_ID are non-nullable Guids, so a record with no link still serializes Guid.Empty
    ''' rather than null.
    ''' </summary>
    Private _ID As Guid
    <DataMember()> _
    Public Overridable Property ID() As Guid
        Get
            Return _ID
        End Get
        Set(ByVal value As Guid)
            _ID = value
        End Set
    End Property

    ''' <summary>
    ''' DocumentationIDNr is a nullable Byte: 0 to 255 or Nothing, and a value above 255 cannot be
    ''' stored.
    ''' </summary>
    Private _DocumentationIDNr As Nullable(Of Byte)
    <DataMember()> _
    Public Overridable Property DocumentationIDNr() As Nullable(Of Byte)
        Get
            Return _DocumentationIDNr
        End Get
        Set(ByVal value As Nullable(Of Byte))
            _DocumentationIDNr = value
        End Set
    End Property

    Private _PRx_ID As Guid
    <DataMember()> _
    Public Overridable Property PRx_ID() As Guid
        Get
            Return _PRx_ID
        End Get
        Set(ByVal value As Guid)
            _PRx_ID = value
        End Set
    End Property

    ''' <summary>
    ''' Both flags default to False, and an incoming message that omits them leaves them False.
    ''' </summary>
    Private _ReligiousNeedIn As Boolean
    <DataMember()> _
    Public Overridable Property ReligiousNeedIn() As Boolean
        Get
            Return _ReligiousNeedIn
        End Get
        Set(ByVal value As Boolean)
            _ReligiousNeedIn = value
        End Set
    End Property

    Private _MedicalDocumentationIn As Boolean
    <DataMember()> _
    Public Overridable Property MedicalDocumentationIn() As Boolean
        Get
            Return _MedicalDocumentationIn
        End Get
        Set(ByVal value As Boolean)
            _MedicalDocumentationIn = value
        End Set
    End Property

    ''' <summary>
    ''' The string fields are stored as given; no length, format or null check happens here, so
    ''' Nothing and empty strings both pass through.
    ''' </summary>
    Private _MedicalDiagCd As String
    <DataMember()> _
    Public Overridable Property MedicalDiagCd() As String
        Get
            Return _MedicalDiagCd
        End Get
        Set(ByVal value As String)
            _MedicalDiagCd = value
        End Set
    End Property

    Private _MedicalDetail As String
    <DataMember()> _
    Public Overridable Property MedicalDetail() As String
        Get
            Return _MedicalDetail
        End Get
        Set(ByVal value As String)
            _MedicalDetail = value
        End Set
    End Property

    Private _ApprovedByNm As String
    <DataMember()> _
    Public Overridable Property ApprovedByNm() As String
        Get
            Return _ApprovedByNm
        End Get
        Set(ByVal value As String)
            _ApprovedByNm = value
        End Set
    End Property

    Private _PrescribingAuthNm As String
    <DataMember()> _
    Public Overridable Property PrescribingAuthNm() As String
        Get
            Return _PrescribingAuthNm
        End Get
        Set(ByVal value As String)
            _PrescribingAuthNm = value
        End Set
    End Property

    ''' <summary>
    ''' Insert and modify stamps come as ID and date pairs; nothing here keeps ModifyDt at or after
    ''' InsertDt, and an unset date is DateTime.MinValue.
    ''' </summary>
    Private _InsertStfpID As Guid
    <DataMember()> _
    Public Overridable Property InsertStfpID() As Guid
        Get
            Return _InsertStfpID
        End Get
        Set(ByVal value As Guid)
            _InsertStfpID = value
        End Set
    End Property

    Private _InsertDt As DateTime
    <DataMember()> _
    Public Overridable Property InsertDt() As DateTime
        Get
            Return _InsertDt
        End Get
        Set(ByVal value As DateTime)
            _InsertDt = value
        End Set
    End Property

    Private _ModifyStfpID As Guid
    <DataMember()> _
    Public Overridable Property ModifyStfpID() As Guid
        Get
            Return _ModifyStfpID
        End Get
        Set(ByVal value As Guid)
            _ModifyStfpID = value
        End Set
    End Property

    Private _ModifyDt As DateTime
    <DataMember()> _
    Public Overridable Property ModifyDt() As DateTime
        Get
            Return _ModifyDt
        End Get
        Set(ByVal value As DateTime)
            _ModifyDt = value
        End Set
    End Property

    ''' <summary>
    ''' EffectiveDt is a DateTimeOffset, so it keeps its UTC offset on the wire, for example 09:00
    ''' at +02:00 stays distinct from 09:00 UTC, whereas InsertDt and ModifyDt are DateTime values
    ''' whose Kind decides how they serialize.
    ''' </summary>
    Private _EffectiveDt As DateTimeOffset
    <DataMember()> _
    Public Overridable Property EffectiveDt() As DateTimeOffset
        Get
            Return _EffectiveDt
        End Get
        Set(ByVal value As DateTimeOffset)
            _EffectiveDt = value
        End Set
    End Property

    ''' <summary>
    ''' SpclForRenewDt is the only optional date: Nothing means no value, while EffectiveDt falls
    ''' back to DateTimeOffset.MinValue when unset.
    ''' </summary>
    Private _SpclForRenewDt As Nullable(Of DateTimeOffset)
    <DataMember()> _
    Public Overridable Property SpclForRenewDt() As Nullable(Of DateTimeOffset)
        Get
            Return _SpclForRenewDt
        End Get
        Set(ByVal value As Nullable(Of DateTimeOffset))
            _SpclForRenewDt = value
        End Set
    End Property

End Class
