' Data-contract container for a batch of ScannedDocument objects, split into current and deleted
' lists. It also carries service messages, a session ID and a Disconnected flag. All three lists
' start empty on a new instance.
Imports TALMEBEX.Services.Base.BusinessObjects
Imports System.Runtime.Serialization

<DataContract()> _
Public Class ScannedDocumentDatasetEntity

    ' Class properties
    <DataMember()> _
    Public Overridable Property Disconnected As Boolean

    <DataMember()> _
    Public Overridable Property SessionID As Guid

    <DataMember()> _
    Public Overridable Property ServiceMessages As New ServiceList(Of String)

    ''' <summary>
    ''' ScannedDocumentConvertor appends one item here per dataset row, in row order.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property ScannedDocumentList As New ServiceList(Of ScannedDocument)

    <DataMember()> _
    Public Overridable Property ScannedDocumentDeletedList As New ServiceList(Of ScannedDocument)


End Class
