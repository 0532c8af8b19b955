' Holds one captured signature image with its capture details and audit stamp as a data-contract
' object. The image bytes and every descriptive field are data members, so the whole record
' serializes together.
Imports TALMEBEX.Services.Base.BusinessObjects
Imports FluentValidation
Imports FluentValidation.Attributes
Imports System.Runtime.Serialization

<DataContract()> _
Public Class ParticipantIdentitySignatureImage
    Inherits WICBusinessObject
    <DataMember()> _
    Public Overridable Property ID() As System.Guid

    <DataMember()> _
    Public Overridable Property BFam_ID() As System.Guid

    ''' <summary>
    ''' A byte array data member is written as base64 text by the XML data-contract serializer, so
    ''' large images make large messages.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property CapturedImage() As Byte()

    ''' <summary>
    ''' CaptureDt is nullable, so a record can exist without an image capture time.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property CaptureDt() As Date?

    <DataMember()> _
    Public Overridable Property SPP_ID() As System.Guid?

    <DataMember()> _
    Public Overridable Property UserText() As String
    ''' <summary>
    ''' NoSignatureReasonCd sits beside CapturedImage, so a record can be kept even when no image
    ''' was captured.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property NoSignatureReasonCd() As String
    <DataMember()> _
    Public Overridable Property PersonType() As String
    ''' <summary>
    ''' Without an explicit Name, each data member is serialized under its property name, case
    ''' included. InsertStfpId and ProofofIdentityCd therefore appear with exactly this casing on
    ''' the wire.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property InsertStfpId() As System.Guid

    <DataMember()> _
    Public Overridable Property InsertDt() As Date
    <DataMember()> _
    Public Overridable Property FMem_ID() As System.Guid?
    <DataMember()> _
    Public Overridable Property ProofofIdentityCd() As String
End Class
