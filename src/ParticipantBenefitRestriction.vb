' Holds one participant benefit-restriction record as a data-contract object. Every property is an
' auto-implemented, Overridable value marked as a data member, so the object crosses a
' data-contract serializer whole, including the insert and modify stamps.
Imports TALMEBEX.Services.Base.BusinessObjects
Imports FluentValidation.Attributes
Imports FluentValidation
Imports TALMEBEX.Services.Validation
Imports System.Runtime.Serialization

<DataContract()>
Public Class ParticipantBenefitRestriction
    Inherits WICBusinessObject

    <DataMember()> _
    Public Overridable Property ID() As System.Guid

    <DataMember()> _
    Public Overridable Property Part_ID() As System.Guid

    ''' <summary>
    ''' NoFoodIn is a plain Boolean, so an instance whose flag was never assigned reads False rather
    ''' than unknown.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property NoFoodIn() As Boolean

    <DataMember()> _
    Public Overridable Property Comment() As String

    <DataMember()> _
    Public Overridable Property InsertStfpID() As System.Guid

    <DataMember()> _
    Public Overridable Property InsertDt() As Date

    <DataMember()> _
    Public Overridable Property ModifyStfpID() As System.Guid

    <DataMember()> _
    Public Overridable Property ModifyDt() As Date

End Class
