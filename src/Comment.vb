' Data-contract record for a text comment on a Part_ID key, optionally flagged as an alert with an
' expiry. It stores values only and enforces no link between AlertIn and the expiry members.
Imports System.Runtime.Serialization
Imports TALMEBEX.Services.Base.BusinessObjects
<DataContract()> Public Class Comment
    Inherits WICBusinessObject

#Region " BO Properties "

    <DataMember()> Public Overridable Property ID As Guid
    <DataMember()> Public Overridable Property Part_ID As Guid
    <DataMember()> Public Overridable Property CommentText As String
    <DataMember()> Public Overridable Property AlertIn As Boolean
    ''' <summary>
    ''' The effective date is held three ways, and no code keeps these members in step.
    ''' </summary>
    <DataMember()> Public Overridable Property EffectiveDt As DateTimeOffset
    <DataMember()> Public Overridable Property EffectiveDtAsSaved As DateTimeOffset
    <DataMember()> Public Overridable Property EffectiveDtDate As Date
    ''' <summary>
    ''' StaffFullNm is a plain string stored beside InsertStfpID, and nothing here derives one from
    ''' the other.
    ''' </summary>
    <DataMember()> Public Overridable Property StaffFullNm As String
    <DataMember()> Public Overridable Property InsertStfpID As Guid
    <DataMember()> Public Overridable Property InsertDt As Date
    <DataMember()> Public Overridable Property ModifyStfpID As Guid
    <DataMember()> Public Overridable Property ModifyDt As Date
    ''' <summary>
    ''' The expiry members can stay Nothing even when AlertIn is True, because nothing here checks
    ''' them together.
    ''' </summary>
    <DataMember()> Public Overridable Property AlertExpireDt As DateTimeOffset?
    <DataMember()> Public Overridable Property AlertExpireDtAsSaved As DateTimeOffset?
    <DataMember()> Public Overridable Property AlertExpireDtDate As Date?

#End Region

#Region " Child Properties "


#End Region

End Class
