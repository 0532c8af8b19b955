' Data-contract record of one history entry for an item keyed by SII_ID. It carries a transaction
' type code, a comment, an optional Part_ID, audit fields, and recorded and due times, each held
' in three forms. Every recorded field is a non-nullable value type and always holds a value,
' while every due field is Nullable.
Imports TALMEBEX.Services.Base.BusinessObjects
Imports System.Runtime.Serialization

<DataContract()> _
Public Class SerializedInventoryItemHistory
    Inherits WICBusinessObject

    <DataMember()> _
    Public Overridable Property ID As Guid

    <DataMember()> _
    Public Overridable Property RecordedDt As DateTimeOffset

    ''' <summary>
    ''' RecordedDt, RecordedDtAsSaved and RecordedDtDate are set separately; nothing in this class
    ''' keeps them in step.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property RecordedDtAsSaved As DateTimeOffset

    <DataMember()> _
    Public Overridable Property RecordedDtDate As DateTime

    <DataMember()> _
    Public Overridable Property SII_ID As Guid

    <DataMember()> _
    Public Overridable Property Part_ID As Nullable(Of Guid)

    <DataMember()> _
    Public Overridable Property Comment As String

    <DataMember()> _
    Public Overridable Property TransactionTypeCd As String

    <DataMember()> _
    Public Overridable Property InsertStfpID As Guid

    <DataMember()> _
    Public Overridable Property InsertDt As DateTime

    <DataMember()> _
    Public Overridable Property ModifyStfpID As Guid

    <DataMember()> _
    Public Overridable Property ModifyDt As DateTime

    ''' <summary>
    ''' All three due fields are Nullable, so an entry may carry no due time at all.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property DueDt As Nullable(Of DateTimeOffset)

    <DataMember()> _
    Public Overridable Property DueDtAsSaved As Nullable(Of DateTimeOffset)

    <DataMember()> _
    Public Overridable Property DueDtDate As Nullable(Of DateTime)

End Class
