' Data-contract record of a customer service entry keyed by BFam_ID. It holds a type code, a
' free-text description and resolution, a referral code, a civil-rights flag, audit fields and an
' optional closed date, with values only.
Imports System.Runtime.Serialization
Imports TALMEBEX.Services.Base.BusinessObjects
<DataContract()> Public Class CustomerService
    Inherits WICBusinessObject

#Region " BO Properties "

    <DataMember()> Public Overridable Property ID As Guid
    <DataMember()> Public Overridable Property BFam_ID As Guid
    ''' <summary>
    ''' The recorded date is held in three typed members that nothing here keeps consistent, and
    ''' when unset they hold their MinValue.
    ''' </summary>
    <DataMember()> Public Overridable Property RecordedDt As DateTimeOffset
    <DataMember()> Public Overridable Property RecordedDtAsSaved As DateTimeOffset
    <DataMember()> Public Overridable Property RecordedDtDate As Date
    <DataMember()> Public Overridable Property ServiceTypeCd As String
    <DataMember()> Public Overridable Property Description As String
    <DataMember()> Public Overridable Property CivilRightsIn As Boolean
    <DataMember()> Public Overridable Property Resolution As String
    <DataMember()> Public Overridable Property ReferredToCd As String
    <DataMember()> Public Overridable Property InsertStfpID As Guid
    <DataMember()> Public Overridable Property InsertDt As Date
    <DataMember()> Public Overridable Property ModifyStfpID As Guid
    <DataMember()> Public Overridable Property ModifyDt As Date
    ''' <summary>
    ''' The closed members are nullable, so Nothing marks no closed date, whereas the recorded
    ''' members can never be Nothing.
    ''' </summary>
    <DataMember()> Public Overridable Property ClosedDt As DateTimeOffset?
    <DataMember()> Public Overridable Property ClosedDtAsSaved As DateTimeOffset?
    <DataMember()> Public Overridable Property ClosedDtDate As Date?

#End Region

#Region " Child Properties "


#End Region

End Class
