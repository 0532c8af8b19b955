' Data-contract record for one risk detail entry. It carries a code, an optional priority number,
' a flag for manual entry, a flag for being copied from before, a RskH_ID Guid and audit fields.
' RiskHeader holds these records in its lists.
Option Explicit On
Option Strict On
Imports TALMEBEX.Services.Base.BusinessObjects
Imports System.Runtime.Serialization

<DataContract()>
Public Class RiskDet
    Inherits WICBusinessObject
    <DataMember()> _
    Public Overridable Property ID As Guid
    <DataMember()> _
    Public Overridable Property ParticipantRiskCd As String
    <DataMember()> _
    Public Overridable Property ParticipantRiskPrtyNr As Nullable(Of Int16)
    <DataMember()> _
    Public Overridable Property ManuallyEnteredIn As Boolean
    <DataMember()> _
    Public Overridable Property RskH_ID As Guid
    <DataMember()> _
    Public Overridable Property InsertStfpID As Guid
    <DataMember()> _
    Public Overridable Property InsertDt As DateTime
    <DataMember()> _
    Public Overridable Property ModifyStfpID As Guid
    <DataMember()> _
    Public Overridable Property ModifyDt As DateTime
    <DataMember()> _
    Public Overridable Property CopiedFromPreviousIn As Nullable(Of Boolean)
End Class
