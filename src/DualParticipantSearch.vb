' Flat data-contract row carrying family and member keys, name parts, an endorser name, a birth
' date and status codes. Unlike the other records here, it has no ID or audit members.
Imports System.Runtime.Serialization
Imports TALMEBEX.Services.Base.BusinessObjects
<DataContract()> Public Class DualParticipantSearch
    Inherits WICBusinessObject

#Region " BO Properties "

    <DataMember()> Public Overridable Property ParticipantTypeCd As String
    ''' <summary>
    ''' The Guid keys are non-nullable and read as Guid.Empty when unset, while the paired Integer
    ''' numbers are nullable.
    ''' </summary>
    <DataMember()> Public Overridable Property FamilyID As Guid
    <DataMember()> Public Overridable Property FFFamilyID As Integer?
    <DataMember()> Public Overridable Property FamilyMemberID As Guid
    <DataMember()> Public Overridable Property FFMemberID As Integer?
    <DataMember()> Public Overridable Property FirstName As String
    <DataMember()> Public Overridable Property MiddleName As String
    <DataMember()> Public Overridable Property LastName As String
    <DataMember()> Public Overridable Property LastNameSuffix As String
    <DataMember()> Public Overridable Property EndorserName As String
    <DataMember()> Public Overridable Property BirthDt As Date?
    <DataMember()> Public Overridable Property WICStatusCd As String

#End Region

#Region " Child Properties "


#End Region

End Class
