' Holds one participant EBT issuance as a data-contract object together with its food lines.
' Scalar properties describe the issuance. ParticipantEBTIssueFood children travel in two separate
' lists, so a caller can send current and removed lines in one message.
Imports TALMEBEX.Services.Base.BusinessObjects
Imports FluentValidation
Imports FluentValidation.Attributes
Imports TALMEBEX.Services.Validation
Imports System.Runtime.Serialization

<DataContract()> _
Public Class ParticipantEBTIssuance
    Inherits WICBusinessObject
    <DataMember()> _
    Public Overridable Property ID() As System.Guid
    <DataMember()> _
    Public Overridable Property Cln_ID() As System.Guid
    <DataMember()> _
    Public Overridable Property SFI_ID() As System.Guid
    ''' <summary>
    ''' Part_ID is nullable here, unlike the other Guid references, so an issuance can be serialized
    ''' without a participant.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property Part_ID() As System.Guid?
    <DataMember()> _
    Public Overridable Property PRx_ID() As System.Guid
    <DataMember()> _
    Public Overridable Property InsertStfpID() As System.Guid
    <DataMember()> _
    Public Overridable Property InsertDt() As Date
    <DataMember()> _
    Public Overridable Property ProrationCd() As String
    ''' <summary>
    ''' All three DateTimeOffset? values may be Nothing, so readers must check HasValue before using
    ''' them.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property CreateDt() As DateTimeOffset?
    <DataMember()> _
    Public Overridable Property FirstUseDt() As DateTimeOffset?
    <DataMember()> _
    Public Overridable Property LastUseDt() As DateTimeOffset?
    <DataMember()> _
    Public Overridable Property EBTIssueTypeCd() As String

    ''' <summary>
    ''' The New initializer runs only when code constructs the object. The data-contract serializer
    ''' creates instances without running constructors, so after deserialization this list holds
    ''' whatever the message carried.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property ParticipantEBTIssueFoodList() As New ServiceList(Of ParticipantEBTIssueFood)()

    ''' <summary>
    ''' This second list holds the same type as the first. A food line therefore belongs to one list
    ''' or the other only by where the caller puts it.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property ParticipantEBTIssueFoodDeletedList() As New ServiceList(Of ParticipantEBTIssueFood)()
End Class
