' Data-contract record that ties a risk code to the IC_ID and PRC_ID keys and adds insert and
' modify audit fields. It carries data only.
Imports System.Runtime.Serialization
Imports TALMEBEX.Services.Base.BusinessObjects
<DataContract()> Public Class ChildInterviewRisk
    Inherits WICBusinessObject

#Region " BO Properties "

    <DataMember()> Public Overridable Property ID As Guid
    <DataMember()> Public Overridable Property IC_ID As Guid
    <DataMember()> Public Overridable Property PRC_ID As Guid
    <DataMember()> Public Overridable Property RiskCd As String
    ''' <summary>
    ''' RiskList is a single String, not a collection, so any splitting of it is left to callers.
    ''' </summary>
    <DataMember()> Public Overridable Property RiskList As String
    <DataMember()> Public Overridable Property InsertStfpID As Guid
    <DataMember()> Public Overridable Property InsertDt As Date
    <DataMember()> Public Overridable Property ModifyStfpID As Guid
    <DataMember()> Public Overridable Property ModifyDt As Date

#End Region

#Region " Child Properties "


#End Region

End Class
