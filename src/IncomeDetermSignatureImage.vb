' Defines a serializable captured signature tied to BFam_ID, with optional FMem_ID and SPP_ID
' links, capture time, user text, person type, an identity-proof code and a no-signature reason
' code.
Imports TALMEBEX.Services.Base.BusinessObjects
Imports System.Runtime.Serialization

<DataContract()> _
Public Class IncomeDetermSignatureImage
    Inherits WICBusinessObject
    'IncomeDetermSignatureImage  Object
    'Object to hold an signature image

    'Properties
    <DataMember()> _
    Public Overridable Property ID() As System.Guid

    <DataMember()> _
    Public Overridable Property BFam_ID() As System.Guid

    ''' <summary>
    ''' DataContractSerializer writes a byte array as base64 text, so a 300-byte image becomes 400
    ''' characters in the payload. The array may be Nothing.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property CapturedImage() As Byte()

    <DataMember()> _
    Public Overridable Property CaptureDt() As System.Nullable(Of System.DateTime)

    <DataMember()> _
    Public Overridable Property SPP_ID() As System.Nullable(Of System.Guid)

    <DataMember()> _
    Public Overridable Property UserText() As String

    <DataMember()> _
    Public Overridable Property NoSignatureReasonCd() As String

    <DataMember()> _
    Public Overridable Property PersonType() As String

    <DataMember()> _
    Public Overridable Property InsertStfpId() As System.Guid

    <DataMember()> _
    Public Overridable Property InsertDt() As System.DateTime

    <DataMember()> _
    Public Overridable Property FMem_ID() As System.Nullable(Of System.Guid)

    <DataMember()> _
    Public Overridable Property ProofofIdentityCd() As String

End Class
