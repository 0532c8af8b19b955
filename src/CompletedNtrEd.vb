' Data-contract record for a Part_ID, holding two flags, a recorded date and audit fields, plus
' child collections of counseling points and pamphlets. Each child type has a current list and a
' deleted list, and all four start empty through their New initializers.
Imports System.Runtime.Serialization
Imports TALMEBEX.Services.Base.BusinessObjects
<DataContract()> Public Class CompletedNtrEd
    Inherits WICBusinessObject

#Region " BO Properties "

    <DataMember()> Public Overridable Property ID As Guid
    <DataMember()> Public Overridable Property Part_ID As Guid
    <DataMember()> Public Overridable Property HighRiskFollowUpIn As Boolean
    <DataMember()> Public Overridable Property RefusedIn As Boolean
    <DataMember()> Public Overridable Property ModifyStfpID As Guid
    <DataMember()> Public Overridable Property ModifyDt As Date
    <DataMember()> Public Overridable Property InsertStfpID As Guid
    <DataMember()> Public Overridable Property InsertDt As Date
    ''' <summary>
    ''' LA_ID is a non-nullable Guid, so an unset value reads as Guid.Empty.
    ''' </summary>
    <DataMember()> Public Overridable Property LA_ID As Guid
    ''' <summary>
    ''' The recorded date appears in three members of different types, each set independently.
    ''' </summary>
    <DataMember()> Public Overridable Property RecordedDt As DateTimeOffset
    <DataMember()> Public Overridable Property RecordedDtAsSaved As DateTimeOffset
    <DataMember()> Public Overridable Property RecordedDtDate As Date

#End Region

#Region " Child Properties "

    <DataMember()> Public Overridable Property ParticipantCounselingPointList As New ServiceList(Of ParticipantCounselingPoint)
    <DataMember()> Public Overridable Property ParticipantCounselingPointDeletedList As New ServiceList(Of ParticipantCounselingPoint)
    <DataMember()> Public Overridable Property ParticipantPamphletList As New ServiceList(Of ParticipantPamphlet)
    <DataMember()> Public Overridable Property ParticipantPamphletDeletedList As New ServiceList(Of ParticipantPamphlet)

#End Region

End Class
