' Data-contract record for one scanned document: raw image bytes, file extension, description,
' scan time and audit fields, plus optional BFam_ID, Vend_ID and Part_Id links.
' ScannedDocumentConvertor builds these from dataset rows.
Imports TALMEBEX.Services.Base.BusinessObjects
Imports System.Runtime.Serialization


<DataContract()> _
Public Class ScannedDocument
    Inherits WICBusinessObject
    <DataMember()> _
    Public Overridable Property ID As Guid

    <DataMember()> _
    Public Overridable Property BFam_ID As Nullable(Of Guid)

    <DataMember()> _
    Public Overridable Property Description As String

    <DataMember()> _
    Public Overridable Property ScannedDtTm As DateTimeOffset

    ''' <summary>
    ''' Nothing when the source row has no image.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property DocumentImage As Byte()

    <DataMember()> _
    Public Overridable Property InsertStfpID As Guid

    <DataMember()> _
    Public Overridable Property InsertDt As DateTime

    <DataMember()> _
    Public Overridable Property ModifyStfpID As Guid

    <DataMember()> _
    Public Overridable Property ModifyDt As DateTime

    ''' <summary>
    ''' When filled by ScannedDocumentConvertor, a null link arrives as Guid.Empty, so HasValue
    ''' alone does not show that a link exists.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property Vend_ID As Nullable(Of Guid)

    <DataMember()> _
    Public Overridable Property Part_Id As Nullable(Of Guid)

    <DataMember()> _
    Public Overridable Property FileExtension As String
End Class
