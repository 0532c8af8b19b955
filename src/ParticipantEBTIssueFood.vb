' Holds one food line of an EBT issuance. ParticipantEBTIssuance carries instances of this class
' in its two ServiceList properties.
Imports TALMEBEX.Services.Base.BusinessObjects
Imports FluentValidation
Imports FluentValidation.Attributes
Imports TALMEBEX.Services.Validation
Imports System.Runtime.Serialization

<DataContract()> _
Public Class ParticipantEBTIssueFood
    Inherits WICBusinessObject
    <DataMember()> _
    Public Overridable Property ID() As System.Guid
    <DataMember()> _
    Public Overridable Property PEBTI_ID() As System.Guid
    ''' <summary>
    ''' Quantity is Decimal, so fractional amounts keep their exact value.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property Quantity() As Decimal
    ''' <summary>
    ''' PCon_ID and both use dates are nullable. A line can therefore exist with no reference and no
    ''' use window set.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property PCon_ID() As System.Guid?
    <DataMember()> _
    Public Overridable Property FirstUseDt() As DateTimeOffset?
    <DataMember()> _
    Public Overridable Property LastUseDt() As DateTimeOffset?
    ''' <summary>
    ''' DirectShipIn defaults to False when never assigned.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property DirectShipIn() As Boolean
    <DataMember()> _
    Public Overridable Property InsertStfpID() As System.Guid
    <DataMember()> _
    Public Overridable Property InsertDt() As Date
End Class
