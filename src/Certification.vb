' Serializable certification record on WICBusinessObject, holding its start and end dates, an
' App_ID link and codes. It also carries a list of CertificationTermination children and a second
' list of the same type, each set up empty when the object is constructed.
Imports System.Runtime.Serialization
Imports TALMEBEX.Services.Base
Imports TALMEBEX.Services.Base.BusinessObjects

<DataContract()> _
Public Class Certification
    Inherits WICBusinessObject

    <DataMember()> Public Overridable Property ID() As System.Guid
    ''' <summary>
    ''' StartDt and the end dates are non-nullable DateTimeOffset values, so each always holds a
    ''' date and offset. Nothing here checks that StartDt falls before CertificationEndDt.
    ''' </summary>
    <DataMember()> Public Overridable Property StartDt() As System.DateTimeOffset
    <DataMember()> Public Overridable Property CategoricalEligibilityEndDt() As System.DateTimeOffset
    <DataMember()> Public Overridable Property ApplicationTypeCd() As String
    <DataMember()> Public Overridable Property App_ID() As System.Guid
    <DataMember()> Public Overridable Property SI_ID() As System.Nullable(Of System.Guid)
    <DataMember()> Public Overridable Property InsertStfpID() As System.Guid
    <DataMember()> Public Overridable Property InsertDt() As System.DateTime
    <DataMember()> Public Overridable Property ModifyStfpID() As System.Guid
    <DataMember()> Public Overridable Property ModifyDt() As System.DateTime
    <DataMember()> Public Overridable Property CertificationEndDt() As System.DateTimeOffset
    ''' <summary>
    ''' OriginalCEDt is a separate member from CategoricalEligibilityEndDt and CertificationEndDt,
    ''' so all three can differ on one record.
    ''' </summary>
    <DataMember()> Public Overridable Property OriginalCEDt() As System.DateTimeOffset

    ''' <summary>
    ''' As with any initializer, this list exists only after construction. A deserialized
    ''' Certification gets whatever list the payload held, or Nothing when the payload held none.
    ''' </summary>
    <DataMember()> Public Overridable Property CertificationTerminationList() As ServiceList(Of CertificationTermination) = New ServiceList(Of CertificationTermination)
    <DataMember()> Public Overridable Property CertificationTerminationDeletedList() As ServiceList(Of CertificationTermination) = New ServiceList(Of CertificationTermination)

End Class
