' Data-contract header for a risk assessment. It holds high-risk, more-assessment and resolved
' flags, and an optional staff ID and time for the resolution. It also holds a Cert_ID, audit
' fields, and the RiskDet entries beneath it. Child entries travel in two lists: RiskDetList holds
' the current rows and RiskDetDeletedList holds removed rows, so the two stay apart.
Option Explicit On
Option Strict On
Imports TALMEBEX.Services.Base.BusinessObjects
Imports System.Runtime.Serialization

<DataContract()>
Public Class RiskHeader
    Inherits WICBusinessObject
    <DataMember()> _
    Public Overridable Property ID As Guid
    <DataMember()> _
    Public Overridable Property HighRiskIn As Boolean
    <DataMember()> _
    Public Overridable Property Part_ID As Guid
    <DataMember()> _
    Public Overridable Property MoreAssessmentIn As Boolean
    <DataMember()> _
    Public Overridable Property HRResolvedIn As Boolean
    <DataMember()> _
    Public Overridable Property HRResolvedStfpID As Nullable(Of Guid)
    <DataMember()> _
    Public Overridable Property Cert_ID As Nullable(Of Guid)
    <DataMember()> _
    Public Overridable Property InsertStfpID As Guid
    <DataMember()> _
    Public Overridable Property InsertDt As DateTime
    <DataMember()> _
    Public Overridable Property ModifyStfpID As Guid
    <DataMember()> _
    Public Overridable Property ModifyDt As DateTime
    <DataMember()> _
    Public Overridable Property RecordedDt As DateTimeOffset
    <DataMember()> _
    Public Overridable Property HRResolvedDt As Nullable(Of DateTimeOffset)
    <DataMember()> _
    Public Overridable Property UpdateDt As Nullable(Of DateTime)
    <DataMember()> _
    Public Overridable Property UpdateStfpID As Nullable(Of Guid)
    <DataMember()> _
     Public Overridable Property RiskDetList As New ServiceList(Of RiskDet)
    <DataMember()> _
     Public Overridable Property RiskDetDeletedList As New ServiceList(Of RiskDet)
End Class
