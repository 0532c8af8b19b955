' Holds one participant pamphlet record: its own ID, two Guid references and an insert stamp. It
' has no modify stamp, matching ParticipantCounselingPoint.
Imports TALMEBEX.Services.Base.BusinessObjects
Imports FluentValidation.Attributes
Imports FluentValidation
Imports TALMEBEX.Services.Validation
Imports System.Runtime.Serialization

<DataContract()> _
Public Class ParticipantPamphlet
    Inherits WICBusinessObject

    <DataMember()> _
    Public Overridable Property ID() As System.Guid

    <DataMember()> _
    Public Overridable Property CNE_ID() As System.Guid

    ''' <summary>
    ''' NEP_ID, like CNE_ID, is a non-nullable Guid and defaults to Guid.Empty when unset.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property NEP_ID() As System.Guid

    <DataMember()> _
    Public Overridable Property InsertStfpID() As System.Guid

    <DataMember()> _
    Public Overridable Property InsertDt() As Date


End Class
