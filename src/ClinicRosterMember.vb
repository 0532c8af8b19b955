' Data-contract row that ties a clinic key to a member number, with insert audit fields only.
Imports System.Runtime.Serialization
Imports TALMEBEX.Services.Base.BusinessObjects
<DataContract()> Public Class ClinicRosterMember
    Inherits WICBusinessObject

#Region " BO Properties "

    <DataMember()> Public Overridable Property ID As Guid
    <DataMember()> Public Overridable Property Cln_ID As Guid
    ''' <summary>
    ''' This is a non-nullable Integer, so an unset value reads as 0 and cannot be told apart from a
    ''' real 0.
    ''' </summary>
    <DataMember()> Public Overridable Property FFMemberID As Integer
    <DataMember()> Public Overridable Property InsertStfpID As Guid
    <DataMember()> Public Overridable Property InsertDt As Date

#End Region

#Region " Child Properties "


#End Region

End Class
