' Holds a scanned document as a serializable data contract: a byte array with its description and
' file extension, a scan timestamp, optional links through three nullable Guids, and insert and
' modify stamps. Every property only reads or writes its own backing field, so callers fill the
' object and DataContractSerializer ships it whole.
Imports System.Runtime.Serialization
Imports TALMEBEX.Services.Base.BusinessObjects

<DataContract()> _
Public Class ParticipantScannedDocument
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

    Private _Description As String
    <DataMember()> _
    Public Overridable Property Description() As String
        Get
            Return _Description
        End Get
        Set(ByVal value As String)
            _Description = value
        End Set
    End Property

    ''' <summary>
    ''' The setter stores the caller's array reference and the getter hands back that same
    ''' reference, so changing bytes through either side changes this object; the whole image is
    ''' serialized inline with the other members.
    ''' </summary>
    Private _DocumentImage As Byte()
    <DataMember()> _
    Public Overridable Property DocumentImage() As Byte()
        Get
            Return _DocumentImage
        End Get
        Set(ByVal value As Byte())
            _DocumentImage = value
        End Set
    End Property

    Private _InsertStfpID As System.Guid
    <DataMember()> _
    Public Overridable Property InsertStfpID() As System.Guid
        Get
            Return _InsertStfpID
        End Get
        Set(ByVal value As System.Guid)
            _InsertStfpID = value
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

    Private _ModifyStfpID As System.Guid
    <DataMember()> _
    Public Overridable Property ModifyStfpID() As System.Guid
        Get
            Return _ModifyStfpID
        End Get
        Set(ByVal value As System.Guid)
            _ModifyStfpID = value
        End Set
    End Property

    Private _ModifyDt As System.DateTime
    <DataMember()> _
    Public Overridable Property ModifyDt() As System.DateTime
        Get
            Return _ModifyDt
        End Get
        Set(ByVal value As System.DateTime)
            _ModifyDt = value
        End Set
    End Property

    ''' <summary>
    ''' Unlike InsertDt and ModifyDt, which are DateTime, this is a DateTimeOffset that keeps the
    ''' offset it was assigned with; comparing it with those stamps needs an explicit conversion.
    ''' </summary>
    Private _ScannedDtTm As System.DateTimeOffset
    <DataMember()> _
    Public Overridable Property ScannedDtTm() As System.DateTimeOffset
        Get
            Return _ScannedDtTm
        End Get
        Set(ByVal value As System.DateTimeOffset)
            _ScannedDtTm = value
        End Set
    End Property

    ''' <summary>
    ''' Nullable, so a document can exist with no value here; Nothing means unset, unlike the
    ''' non-nullable ID, where unset reads as Guid.Empty.
    ''' </summary>
    Private _BFam_ID As System.Guid?
    <DataMember()> _
    Public Overridable Property BFam_ID() As System.Guid?
        Get
            Return _BFam_ID
        End Get
        Set(ByVal value As System.Guid?)
            _BFam_ID = value
        End Set
    End Property

    Private _Part_Id As System.Guid?
    <DataMember()> _
    Public Overridable Property Part_Id() As System.Guid?
        Get
            Return _Part_Id
        End Get
        Set(ByVal value As System.Guid?)
            _Part_Id = value
        End Set
    End Property

    ''' <summary>
    ''' Stored exactly as given; nothing here adds or strips a leading dot or checks the value
    ''' against the bytes in DocumentImage.
    ''' </summary>
    Private _FileExtension As String
    <DataMember()> _
    Public Overridable Property FileExtension() As String
        Get
            Return _FileExtension
        End Get
        Set(ByVal value As String)
            _FileExtension = value
        End Set
    End Property

    Private _Vend_ID As System.Guid?
    <DataMember()> _
    Public Overridable Property Vend_ID() As System.Guid?
        Get
            Return _Vend_ID
        End Get
        Set(ByVal value As System.Guid?)
            _Vend_ID = value
        End Set
    End Property

End Class
