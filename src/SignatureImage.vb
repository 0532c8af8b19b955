' Data-contract record of one signature capture for a BFam_ID. It holds the captured image bytes,
' a no-signature reason code, free user text, a person type, optional FMem_ID and SPP_ID links, a
' proof-of-identity code, insert audit fields and capture times.
Imports TALMEBEX.Services.Base.BusinessObjects
Imports System.Runtime.Serialization


<DataContract()>
Public Class SignatureImage
    Inherits WICBusinessObject

    <DataMember()> _
    Public Overridable Property ID As Guid

    <DataMember()> _
    Public Overridable Property BFam_ID As Guid

    <DataMember()> _
    Public Overridable Property CapturedImage As Byte()

    <DataMember()> _
    Public Overridable Property SPP_ID As Nullable(Of Guid)

    <DataMember()> _
    Public Overridable Property UserText As String

    <DataMember()> _
    Public Overridable Property NoSignatureReasonCd As String
    <DataMember()> _
    Public Overridable Property PersonType As String
    <DataMember()> _
    Public Overridable Property FMem_ID As Nullable(Of Guid)
    <DataMember()> _
    Public Overridable Property ProofofIdentityCd As String

    ''' <summary>
    ''' Spelled InsertStfpId; a data member's serialized name defaults to its property name, so this
    ''' differs from the InsertStfpID used by the other records.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property InsertStfpId As Guid

    <DataMember()> _
    Public Overridable Property InsertDt As DateTime

    ''' <summary>
    ''' Capture time is held three ways, as a DateTimeOffset, a second AsSaved DateTimeOffset and a
    ''' plain DateTime, all Nullable and set independently.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property CaptureDt As Nullable(Of DateTimeOffset)
    <DataMember()> _
    Public Overridable Property CaptureDtAsSaved As Nullable(Of DateTimeOffset)
    <DataMember()> _
    Public Overridable Property CaptureDtDate As Nullable(Of DateTime)

End Class
