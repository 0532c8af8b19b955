' Holds one participant care-plan record as a data-contract object of free-text sections, goals
' and audit stamps. Each property is an Overridable auto-property marked as a data member, so all
' of them serialize.
Imports TALMEBEX.Services.Base.BusinessObjects
Imports FluentValidation
Imports FluentValidation.Attributes
Imports TALMEBEX.Services.Validation
Imports System.Runtime.Serialization

<DataContract()> _
Public Class ParticipantCarePlan
    Inherits WICBusinessObject

    <DataMember()> _
    Public Overridable Property ID() As System.Guid

    <DataMember()> _
    Public Overridable Property Part_ID() As System.Guid

    ''' <summary>
    ''' The S, O and A sections each keep two strings, one system-supplied and one user-supplied, so
    ''' both can be stored side by side; P, further down, has only a user-supplied string.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property SSystemSupplied() As String

    <DataMember()> _
    Public Overridable Property SUserSupplied() As String

    <DataMember()> _
    Public Overridable Property OSystemSupplied() As String

    <DataMember()> _
    Public Overridable Property OUserSupplied() As String

    <DataMember()> _
    Public Overridable Property ASystemSupplied() As String

    <DataMember()> _
    Public Overridable Property AUserSupplied() As String

    <DataMember()> _
    Public Overridable Property PUserSupplied() As String

    ''' <summary>
    ''' The three goals are fixed, separate string properties, so a plan carries at most three
    ''' goals.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property Goal1() As String

    <DataMember()> _
    Public Overridable Property Goal2() As String

    <DataMember()> _
    Public Overridable Property Goal3() As String

    <DataMember()> _
    Public Overridable Property InsertStfpID() As System.Guid

    <DataMember()> _
    Public Overridable Property InsertDt() As Date

    <DataMember()> _
    Public Overridable Property ModifyStfpID() As System.Guid

    <DataMember()> _
    Public Overridable Property ModifyDt() As Date

    <DataMember()> _
    Public Overridable Property CounselingPoint() As String

    <DataMember()> _
    Public Overridable Property Pamphlet() As String

    <DataMember()> _
    Public Overridable Property Referral() As String

    ''' <summary>
    ''' RecordedDt is a DateTimeOffset and keeps its UTC offset, unlike the Date-typed insert and
    ''' modify stamps above. It is not nullable, so an unset value is the type's default.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property RecordedDt() As DateTimeOffset

    ''' <summary>
    ''' CE has only a user-supplied string, with no system-supplied counterpart.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property CEUserSupplied() As String

End Class
