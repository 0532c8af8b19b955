' Holds one record pairing a participant Guid with an IncF_ID Guid, plus insert and modify stamps,
' as a serializable data object.
Imports TALMEBEX.Services.Base.BusinessObjects
Imports FluentValidation.Attributes
Imports FluentValidation
Imports TALMEBEX.Services.Validation
Imports System.Runtime.Serialization

<DataContract()> _
Public Class ParticipantIncFamily
    Inherits WICBusinessObject

    <DataMember()> _
    Public Overridable Property ID() As System.Guid

    <DataMember()> _
    Public Overridable Property Part_ID() As System.Guid

    ''' <summary>
    ''' Both Guids are non-nullable, so an unassigned reference reads as Guid.Empty rather than
    ''' Nothing. A consumer cannot tell "not set" apart from an empty Guid.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property IncF_ID() As System.Guid

    <DataMember()> _
    Public Overridable Property InsertStfpID() As System.Guid

    <DataMember()> _
    Public Overridable Property InsertDt() As Date

    <DataMember()> _
    Public Overridable Property ModifyStfpID() As System.Guid

    <DataMember()> _
    Public Overridable Property ModifyDt() As Date

End Class
