' Holds one participant proof-of-identity record as a data-contract object: reason and status
' codes, audit stamps and dates. It also holds ParticipantProgram children in two separate lists,
' which travel with the identity in one message.
Imports TALMEBEX.Services.Base.BusinessObjects
Imports FluentValidation
Imports FluentValidation.Attributes
Imports TALMEBEX.Services.Validation
Imports System.Runtime.Serialization

<DataContract()> _
Public Class ParticipantIdentity
    Inherits WICBusinessObject

    <DataMember()> _
    Public Overridable Property ID() As System.Guid

    <DataMember()> _
    Public Overridable Property Part_ID() As System.Guid

    <DataMember()> _
    Public Overridable Property ProofOfIdentityCd() As String

    ''' <summary>
    ''' The four reason and status codes are plain strings with no constraint declared here, so any
    ''' value, including Nothing, is accepted.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property AffiidavitReasonCd() As String

    <DataMember()> _
    Public Overridable Property PhysicallySeenCd() As String

    <DataMember()> _
    Public Overridable Property MedicalReasonCd() As String

    ''' <summary>
    ''' SI_ID is nullable, so an identity record may have no such reference.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property SI_ID() As System.Guid?

    <DataMember()> _
    Public Overridable Property InsertStfpID() As System.Guid

    <DataMember()> _
    Public Overridable Property InsertDt() As Date

    <DataMember()> _
    Public Overridable Property ModifyStfpID() As System.Guid

    <DataMember()> _
    Public Overridable Property ModifyDt() As Date

    ''' <summary>
    ''' ConfirmationDt may be Nothing, while RecordedDt below is non-nullable and so always carries
    ''' a value.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property ConfirmationDt() As DateTimeOffset?

    <DataMember()> _
    Public Overridable Property RecordedDt() As DateTimeOffset

    <DataMember()> _
    Public Overridable Property UseHIECd() As String

    ''' <summary>
    ''' The initializer runs only when code constructs the object. Deserialization does not run it,
    ''' so this list then holds whatever the payload supplied.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property ParticipantProgramList() As New ServiceList(Of ParticipantProgram)()

    <DataMember()> _
    Public Overridable Property ParticipantProgramDeletedList() As New ServiceList(Of ParticipantProgram)()

End Class
