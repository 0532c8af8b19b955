' Carries one signature image record across the service boundary as a WCF data contract. Each
' property is a DataMember over its own private field, with no checks, defaults or conversions, so
' what a caller sets is exactly what gets serialized. The capture date and two of the identifiers
' are nullable and may be absent. The other Guid and Date values always hold something, and take
' their type defaults if never set.
Imports System.Runtime.Serialization
Imports TALMEBEX.Services.Base.BusinessObjects

<DataContract()> _
Public Class FamilyReferralSignatureImage
    Inherits WICBusinessObject

#Region " Private Member Variables "

    Private m_id As System.Guid
    Private m_BFam_ID As System.Guid
    ''' <summary>
    ''' Raw image bytes; the class keeps the array reference it was given, so this may be Nothing,
    ''' and later changes to the caller's array show up here.
    ''' </summary>
    Private m_CapturedImage() As Byte
    ''' <summary>
    ''' Nullable, unlike InsertDt, so a record can carry no capture time at all.
    ''' </summary>
    Private m_CaptureDt As System.Nullable(Of Date)
    Private m_SPP_ID As System.Nullable(Of Guid)
    Private m_UserText As String
    Private m_NoSignatureReasonCd As String
    Private m_PersonType As String
    ''' <summary>
    ''' InsertStfpId and InsertDt are plain value types, not nullable, so if a caller never sets
    ''' them they are sent as their type defaults rather than as missing.
    ''' </summary>
    Private m_InsertStfpId As System.Guid
    Private m_InsertDt As Date
    Private m_FMem_ID As System.Nullable(Of Guid)
    Private m_ProofofIdentityCd As String

#End Region

#Region " Public Properties "
    <DataMember()> _
    Public Overridable Property ID() As System.Guid
        Get
            Return m_id
        End Get
        Set(ByVal Value As System.Guid)
            m_id = Value
        End Set
    End Property


    <DataMember()> _
    Public Overridable Property BFam_ID() As System.Guid
        Get
            Return m_BFam_ID
        End Get
        Set(ByVal Value As System.Guid)
            m_BFam_ID = Value
        End Set
    End Property


    <DataMember()> _
    Public Overridable Property CapturedImage() As Byte()
        Get
            ' Returns the stored array itself, not a copy, so writing into the returned bytes
            ' changes this object's image.
            Return m_CapturedImage
        End Get
        Set(ByVal Value As Byte())
            ' Keeps the caller's reference as is; Nothing is accepted without a check.
            m_CapturedImage = Value
        End Set
    End Property


    <DataMember()> _
    Public Overridable Property CaptureDt() As System.Nullable(Of Date)
        Get
            Return m_CaptureDt
        End Get
        Set(ByVal Value As System.Nullable(Of Date))
            m_CaptureDt = Value
        End Set
    End Property


    <DataMember()> _
    Public Overridable Property SPP_ID() As System.Nullable(Of Guid)
        Get
            Return m_SPP_ID
        End Get
        Set(ByVal Value As System.Nullable(Of Guid))
            m_SPP_ID = Value
        End Set
    End Property


    <DataMember()> _
    Public Overridable Property UserText() As String
        Get
            Return m_UserText
        End Get
        Set(ByVal Value As String)
            m_UserText = Value
        End Set
    End Property


    <DataMember()> _
    Public Overridable Property NoSignatureReasonCd() As String
        Get
            Return m_NoSignatureReasonCd
        End Get
        Set(ByVal Value As String)
            m_NoSignatureReasonCd = Value
        End Set
    End Property


    <DataMember()> _
    Public Overridable Property PersonType() As String
        Get
            Return m_PersonType
        End Get
        Set(ByVal Value As String)
            m_PersonType = Value
        End Set
    End Property


    <DataMember()> _
    Public Overridable Property InsertStfpId() As System.Guid
        Get
            Return m_InsertStfpId
        End Get
        Set(ByVal Value As System.Guid)
            m_InsertStfpId = Value
        End Set
    End Property


    <DataMember()> _
    Public Overridable Property InsertDt() As Date
        Get
            Return m_InsertDt
        End Get
        Set(ByVal Value As Date)
            m_InsertDt = Value
        End Set
    End Property


    <DataMember()> _
    Public Overridable Property FMem_ID() As System.Nullable(Of Guid)
        Get
            Return m_FMem_ID
        End Get
        Set(ByVal Value As System.Nullable(Of Guid))
            m_FMem_ID = Value
        End Set
    End Property


    <DataMember()> _
    Public Overridable Property ProofofIdentityCd() As String
        Get
            Return m_ProofofIdentityCd
        End Get
        Set(ByVal Value As String)
            m_ProofofIdentityCd = Value
        End Set
    End Property


#End Region

End Class
