' Defines a record that the services layer sends and receives, built on WICBusinessObject with
' every property marked DataMember, so DataContractSerializer writes each of them by its property
' name. Two lists of the same BFSupply type travel with the parent, kept separate so a caller can
' carry two distinct sets of child items in one payload.
Imports System.Runtime.Serialization
Imports TALMEBEX.Services.Base
Imports TALMEBEX.Services.Base.BusinessObjects

<DataContract()> _
Public Class BreastPump
    Inherits WICBusinessObject

    <DataMember()> Public Overridable Property ID() As System.Guid
    <DataMember()> Public Overridable Property Preg_ID() As System.Guid
    ''' <summary>
    ''' RecordedDt and RecordedDtAsSaved are both DateTimeOffset and keep an offset, while
    ''' RecordedDtDate is a plain DateTime with no offset attached.
    ''' </summary>
    <DataMember()> Public Overridable Property RecordedDt() As System.DateTimeOffset
    <DataMember()> Public Overridable Property RecordedDtAsSaved() As System.DateTimeOffset
    <DataMember()> Public Overridable Property RecordedDtDate() As System.DateTime
    ''' <summary>
    ''' These Nullable(Of Guid) links may be Nothing, whereas ID, Preg_ID and the Stfp IDs are value
    ''' types and never Nothing.
    ''' </summary>
    <DataMember()> Public Overridable Property SIIHIssued_ID() As System.Nullable(Of System.Guid)
    <DataMember()> Public Overridable Property IssueReasonCd() As String
    <DataMember()> Public Overridable Property SI_ID() As System.Nullable(Of System.Guid)
    <DataMember()> Public Overridable Property SIIHDisposition_ID() As System.Nullable(Of System.Guid)
    <DataMember()> Public Overridable Property ProofofIdentityCd() As String
    <DataMember()> Public Overridable Property Contact1() As String
    <DataMember()> Public Overridable Property Contact2() As String
    <DataMember()> Public Overridable Property Contact3() As String
    <DataMember()> Public Overridable Property InsertStfpID() As System.Guid
    <DataMember()> Public Overridable Property InsertDt() As System.DateTime
    <DataMember()> Public Overridable Property ModifyStfpID() As System.Guid
    <DataMember()> Public Overridable Property ModifyDt() As System.DateTime

    ''' <summary>
    ''' The New initializers run only when the object is constructed. DataContractSerializer skips
    ''' constructors when it deserializes, so a received object holds Nothing here unless the
    ''' payload carried the list.
    ''' </summary>
    <DataMember()> Public Overridable Property BFSupplyList() As ServiceList(Of BFSupply) = New ServiceList(Of BFSupply)
    <DataMember()> Public Overridable Property BFSupplyDeletedList() As ServiceList(Of BFSupply) = New ServiceList(Of BFSupply)

End Class
