' Holds one participant counseling-point record: its own ID, two Guid references and an insert
' stamp. It has no modify stamp, unlike several sibling classes.
Imports TALMEBEX.Services.Base.BusinessObjects
Imports FluentValidation.Attributes
Imports FluentValidation
Imports TALMEBEX.Services.Validation
Imports System.Runtime.Serialization

<DataContract()> _
Public Class ParticipantCounselingPoint
    Inherits WICBusinessObject

    <DataMember()> _
    Public Overridable Property ID() As System.Guid

    ''' <summary>
    ''' CNE_ID and NECP_ID are non-nullable Guids, so an unset reference reads as Guid.Empty rather
    ''' than Nothing.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property CNE_ID() As System.Guid

    <DataMember()> _
    Public Overridable Property NECP_ID() As System.Guid

    <DataMember()> _
    Public Overridable Property InsertStfpID() As System.Guid

    <DataMember()> _
    Public Overridable Property InsertDt() As Date

End Class
