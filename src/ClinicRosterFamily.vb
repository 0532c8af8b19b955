' Data-contract row that ties a clinic key to a family number, with insert audit fields and no
' modify fields.
Imports System.Runtime.Serialization
Imports TALMEBEX.Services.Base.BusinessObjects
<DataContract()> Public Class ClinicRosterFamily
    Inherits WICBusinessObject

#Region " BO Properties "

    <DataMember()> Public Overridable Property ID As Guid
    <DataMember()> Public Overridable Property Cln_ID As Guid
    ''' <summary>
    ''' This is nullable, so a row may have no family number; by contrast, ClinicRosterMember's
    ''' number defaults to 0.
    ''' </summary>
    <DataMember()> Public Overridable Property FFFamilyID As Integer?
    <DataMember()> Public Overridable Property InsertStfpID As Guid
    <DataMember()> Public Overridable Property InsertDt As Date

#End Region

#Region " Child Properties "


#End Region

End Class
