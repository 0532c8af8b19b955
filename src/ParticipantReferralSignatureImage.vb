' Carries one record that pairs a captured byte image with its capture time, text fields and
' several Guid links for DataContractSerializer. Each field sits behind an Overridable DataMember
' property that stores and returns the value with no checks. CapturedImage, CaptureDt and
' NoSignatureReasonCd are independent: nothing here requires one when another is set.
Imports TALMEBEX.Services.Base.BusinessObjects
Imports System.Runtime.Serialization

<DataContract()> _
Public Class ParticipantReferralSignatureImage
    Inherits WICBusinessObject

#Region "Property Declarations"
    Private _ID As Guid
    ''' <summary>
    ''' BFam_ID is a plain Guid that defaults to Guid.Empty. SPP_ID and FMem_ID are nullable and
    ''' start as Nothing.
    ''' </summary>
    Private _BFam_ID As Guid
    ''' <summary>
    ''' The getter returns the stored array itself, not a copy, so changing an element through the
    ''' property changes this object's image. Assigning Nothing clears it.
    ''' </summary>
    Private _CapturedImage As Byte()
    ''' <summary>
    ''' CaptureDt is nullable, so an image can be present with no capture time.
    ''' </summary>
    Private _CaptureDt As Nullable(Of DateTime)
    Private _SPP_ID As Nullable(Of Guid)
    ''' <summary>
    ''' UserText, NoSignatureReasonCd, PersonType and ProofofIdentityCd start as Nothing and are
    ''' stored as given.
    ''' </summary>
    Private _UserText As String
    Private _NoSignatureReasonCd As String
    Private _PersonType As String
    ''' <summary>
    ''' The name ends in "Id", unlike InsertStfpID in the sibling classes. The data member name
    ''' follows the property, so shared code that matches members by name must use this casing.
    ''' </summary>
    Private _InsertStfpId As Guid
    Private _InsertDt As DateTime
    Private _FMem_ID As Nullable(Of Guid)
    Private _ProofofIdentityCd As String

#End Region

#Region "Public Properties"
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
    Public Overridable Property BFam_ID() As Guid
        Get
            Return _BFam_ID
        End Get
        Set(ByVal value As Guid)
            _BFam_ID = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property CapturedImage() As Byte()
        Get
            Return _CapturedImage
        End Get
        Set(ByVal value As Byte())
            _CapturedImage = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property CaptureDt() As Nullable(Of DateTime)
        Get
            Return _CaptureDt
        End Get
        Set(ByVal value As Nullable(Of DateTime))
            _CaptureDt = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property SPP_ID() As Nullable(Of Guid)
        Get
            Return _SPP_ID
        End Get
        Set(ByVal value As Nullable(Of Guid))
            _SPP_ID = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property UserText() As String
        Get
            Return _UserText
        End Get
        Set(ByVal value As String)
            _UserText = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property NoSignatureReasonCd() As String
        Get
            Return _NoSignatureReasonCd
        End Get
        Set(ByVal value As String)
            _NoSignatureReasonCd = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property PersonType() As String
        Get
            Return _PersonType
        End Get
        Set(ByVal value As String)
            _PersonType = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property InsertStfpId() As Guid
        Get
            Return _InsertStfpId
        End Get
        Set(ByVal value As Guid)
            _InsertStfpId = value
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
    Public Overridable Property FMem_ID() As Nullable(Of Guid)
        Get
            Return _FMem_ID
        End Get
        Set(ByVal value As Nullable(Of Guid))
            _FMem_ID = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property ProofofIdentityCd() As String
        Get
            Return _ProofofIdentityCd
        End Get
        Set(ByVal value As String)
            _ProofofIdentityCd = value
        End Set
    End Property
#End Region


End Class
