' Has the same members, names and types as BreastPumpSignatureImage but is its own class and data
' contract. It serializes under a different contract name, so the two are not interchangeable on
' the wire.
Imports System.Runtime.Serialization
Imports TALMEBEX.Services.Base
Imports TALMEBEX.Services.Base.BusinessObjects

<DataContract()> _
Public Class CertificationSignatureImage
    Inherits WICBusinessObject

    <DataMember()> Public Overridable Property ID() As System.Guid
    <DataMember()> Public Overridable Property BFam_ID() As System.Guid
    ''' <summary>
    ''' The image bytes and the nullable CaptureDt can each be absent, so readers must handle
    ''' Nothing for both.
    ''' </summary>
    <DataMember()> Public Overridable Property CapturedImage() As Byte()
    <DataMember()> Public Overridable Property CaptureDt() As System.Nullable(Of System.DateTime)
    <DataMember()> Public Overridable Property SPP_ID() As System.Nullable(Of System.Guid)
    <DataMember()> Public Overridable Property UserText() As String
    <DataMember()> Public Overridable Property NoSignatureReasonCd() As String
    <DataMember()> Public Overridable Property PersonType() As String
    ''' <summary>
    ''' The casing of InsertStfpId forms part of the contract name, so renaming the property changes
    ''' it.
    ''' </summary>
    <DataMember()> Public Overridable Property InsertStfpId() As System.Guid
    <DataMember()> Public Overridable Property InsertDt() As System.DateTime
    <DataMember()> Public Overridable Property FMem_ID() As System.Nullable(Of System.Guid)
    <DataMember()> Public Overridable Property ProofofIdentityCd() As String

End Class
