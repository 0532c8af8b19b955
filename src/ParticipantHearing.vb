' Holds one participant hearing record: its description, type and outcome codes, audit stamps and
' dates. Every property is an Overridable data member, so all of them serialize.
Imports TALMEBEX.Services.Base.BusinessObjects
Imports FluentValidation
Imports FluentValidation.Attributes
Imports TALMEBEX.Services.Validation
Imports System.Runtime.Serialization

<DataContract()> _
Public Class ParticipantHearing
    Inherits WICBusinessObject

    <DataMember()> _
   Public Overridable Property ID() As System.Guid
    <DataMember()> _
    Public Overridable Property Part_ID() As System.Guid
    <DataMember()> _
    Public Overridable Property Description() As String
    <DataMember()> _
    Public Overridable Property HearingTypeCd() As String
    ''' <summary>
    ''' The outcome is kept twice, as a code and as free-text OutcomeDescription, so the two can be
    ''' set independently.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property OutcomeTypeCd() As String
    <DataMember()> _
    Public Overridable Property OutcomeDescription() As String
    <DataMember()> _
    Public Overridable Property InsertStfpID() As System.Guid
    <DataMember()> _
    Public Overridable Property InsertDt() As Date
    <DataMember()> _
    Public Overridable Property ModifyStfpID() As System.Guid
    <DataMember()> _
    Public Overridable Property ModifyDt() As Date
    ''' <summary>
    ''' AppealDt is the only non-nullable date in the hearing timeline, so every record carries a
    ''' value, at least the type's default. The hearing, closed and outcome dates may be Nothing
    ''' while still pending.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property AppealDt() As DateTimeOffset
    <DataMember()> _
    Public Overridable Property HearingDt() As DateTimeOffset?
    <DataMember()> _
    Public Overridable Property ClosedDt() As DateTimeOffset?
    <DataMember()> _
    Public Overridable Property OutcomeDt() As DateTimeOffset?
End Class
