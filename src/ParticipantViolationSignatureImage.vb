' Carries captured image bytes as a DataContract object, along with the fields around them: user
' text, reason and proof codes, a person type, several Guid links, and insert stamps. Each
' property passes straight to its backing field and none reads another, so values can be combined
' in whatever way the caller assigns them.
Imports System.Runtime.Serialization
Imports TALMEBEX.Services.Base.BusinessObjects

<DataContract()> _
Public Class ParticipantViolationSignatureImage
    Inherits WICBusinessObject


    Private _ID As System.Guid
    <DataMember()> _
    Public Overridable Property ID() As System.Guid
        Get
            Return _ID
        End Get
        Set(ByVal value As System.Guid)
            _ID = value
        End Set
    End Property

    Private _BFam_ID As System.Guid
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
    ''' The array reference is stored and returned as is, not copied, so a caller that later edits
    ''' the array edits this object's image too; nothing here treats an empty array differently from
    ''' Nothing.
    ''' </summary>
    Private _CapturedImage As Byte()
    <DataMember()> _
    Public Overridable Property CapturedImage() As Byte()
        Get
            Return _CapturedImage
        End Get
        Set(ByVal value As Byte())
            _CapturedImage = value
        End Set
    End Property

    ''' <summary>
    ''' A nullable DateTime, so Nothing records no capture time; a set value carries a Kind but no
    ''' offset.
    ''' </summary>
    Private _CaptureDt As System.DateTime?
    <DataMember()> _
    Public Overridable Property CaptureDt() As System.DateTime?
        Get
            Return _CaptureDt
        End Get
        Set(ByVal value As System.DateTime?)
            _CaptureDt = value
        End Set
    End Property

    Private _SPP_ID As System.Guid?
    <DataMember()> _
    Public Overridable Property SPP_ID() As System.Guid?
        Get
            Return _SPP_ID
        End Get
        Set(ByVal value As System.Guid?)
            _SPP_ID = value
        End Set
    End Property

    Private _UserText As String
    <DataMember()> _
    Public Overridable Property UserText() As String
        Get
            Return _UserText
        End Get
        Set(ByVal value As String)
            _UserText = value
        End Set
    End Property

    Private _NoSignatureReasonCd As String
    <DataMember()> _
    Public Overridable Property NoSignatureReasonCd() As String
        Get
            Return _NoSignatureReasonCd
        End Get
        Set(ByVal value As String)
            _NoSignatureReasonCd = value
        End Set
    End Property

    Private _PersonType As String
    <DataMember()> _
    Public Overridable Property PersonType() As String
        Get
            Return _PersonType
        End Get
        Set(ByVal value As String)
            _PersonType = value
        End Set
    End Property

    ''' <summary>
    ''' Spelled InsertStfpId with a lowercase d, unlike InsertStfpID in the sibling classes; the
    ''' DataMember name follows the property name, so the serialized element differs in case from
    ''' theirs.
    ''' </summary>
    Private _InsertStfpId As System.Guid
    <DataMember()> _
    Public Overridable Property InsertStfpId() As System.Guid
        Get
            Return _InsertStfpId
        End Get
        Set(ByVal value As System.Guid)
            _InsertStfpId = value
        End Set
    End Property

    Private _InsertDt As System.DateTime
    <DataMember()> _
    Public Overridable Property InsertDt() As System.DateTime
        Get
            Return _InsertDt
        End Get
        Set(ByVal value As System.DateTime)
            _InsertDt = value
        End Set
    End Property

    ''' <summary>
    ''' FMem_ID and SPP_ID are nullable links that can be Nothing, whereas BFam_ID is a plain Guid
    ''' that reads as Guid.Empty when unset.
    ''' </summary>
    Private _FMem_ID As System.Guid?
    <DataMember()> _
    Public Overridable Property FMem_ID() As System.Guid?
        Get
            Return _FMem_ID
        End Get
        Set(ByVal value As System.Guid?)
            _FMem_ID = value
        End Set
    End Property

    Private _ProofofIdentityCd As String
    <DataMember()> _
    Public Overridable Property ProofofIdentityCd() As String
        Get
            Return _ProofofIdentityCd
        End Get
        Set(ByVal value As String)
            _ProofofIdentityCd = value
        End Set
    End Property

End Class
