' Holds one captured image as a serializable record on WICBusinessObject. CapturedImage travels as
' raw bytes next to its capture time, the codes and the person links, and every property is a
' DataMember. It has insert fields but no modify fields.
Imports System.Runtime.Serialization
Imports TALMEBEX.Services.Base
Imports TALMEBEX.Services.Base.BusinessObjects

<DataContract()> _
Public Class BreastPumpSignatureImage
    Inherits WICBusinessObject

    <DataMember()> Public Overridable Property ID() As System.Guid
    <DataMember()> Public Overridable Property BFam_ID() As System.Guid
    ''' <summary>
    ''' CapturedImage may be Nothing. CaptureDt, being Nullable, can likewise stay empty when no
    ''' capture time is set.
    ''' </summary>
    <DataMember()> Public Overridable Property CapturedImage() As Byte()
    <DataMember()> Public Overridable Property CaptureDt() As System.Nullable(Of System.DateTime)
    <DataMember()> Public Overridable Property SPP_ID() As System.Nullable(Of System.Guid)
    <DataMember()> Public Overridable Property UserText() As String
    <DataMember()> Public Overridable Property NoSignatureReasonCd() As String
    <DataMember()> Public Overridable Property PersonType() As String
    ''' <summary>
    ''' InsertStfpId ends in a lowercase d, unlike InsertStfpID in sibling classes. Because the
    ''' DataMember name comes from the property name, renaming it changes the wire contract.
    ''' </summary>
    <DataMember()> Public Overridable Property InsertStfpId() As System.Guid
    <DataMember()> Public Overridable Property InsertDt() As System.DateTime
    <DataMember()> Public Overridable Property FMem_ID() As System.Nullable(Of System.Guid)
    <DataMember()> Public Overridable Property ProofofIdentityCd() As String

End Class
