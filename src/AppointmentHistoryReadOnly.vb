' Carries one flattened row combining appointment, participant and person fields, as a WCF data
' contract with plain Overridable get/set properties marked DataMember. Every property has a
' public setter, and nothing in the class prevents changes. It holds no collections and no object
' links to Appointment or AppointmentParticipant, only their Guid values. Several members share
' names with those classes but differ in type, so mapping code has to handle each difference.
Imports System.Runtime.Serialization
Imports TALMEBEX.Services.Base.BusinessObjects

<DataContract()> _
Public Class AppointmentHistoryReadOnly
    Inherits WICBusinessObject

#Region " Private Fields "

    Private _ID As Guid
    ''' <summary>
    ''' FFMemberID is a required Integer, so a missing value reads as 0.
    ''' </summary>
    Private _FFMemberID As Integer
    ''' <summary>
    ''' The name parts are separate strings, and nothing here joins or trims them. Display code must
    ''' handle Nothing in any part, such as a missing MiddleName.
    ''' </summary>
    Private _FirstName As String
    Private _MiddleName As String
    Private _LastName As String
    Private _LastNameSuffix As String
    Private _ParticipantTypeCd As String
    ''' <summary>
    ''' AppointmentTypeCd and AppointmentParticipantAppointmentTypeCd match by name the separate
    ''' AppointmentTypeCd members on Appointment and AppointmentParticipant. This class does not
    ''' check whether the two agree.
    ''' </summary>
    Private _AppointmentTypeCd As String
    Private _AppointmentStatusCd As String
    Private _RescheduledReason As String
    ''' <summary>
    ''' DisplayText is a stored string, not built from the name fields.
    ''' </summary>
    Private _DisplayText As String
    ''' <summary>
    ''' Cln_ID has the same required Guid type as Appointment.Cln_ID.
    ''' </summary>
    Private _Cln_ID As Guid
    Private _AutoDialResult As String
    Private _AutoDialPhoneNr As String
    Private _AutoDialResponse As String
    ''' <summary>
    ''' BFam_ID is a required Guid here but Nullable on Appointment. A source row with no BFam_ID
    ''' can only appear here as the default Guid.
    ''' </summary>
    Private _BFam_ID As Guid
    ''' <summary>
    ''' Part_ID has the same type as AppointmentParticipant.Part_ID and can be compared directly.
    ''' </summary>
    Private _Part_ID As Guid
    Private _WICAppointmentTypeCd As String
    ''' <summary>
    ''' Only StartTime is carried, with no EndTime member, so a duration cannot be worked out from
    ''' this row.
    ''' </summary>
    Private _StartTime As DateTimeOffset
    ''' <summary>
    ''' AutoDialFileDt stays Nullable as on Appointment, so Nothing carries through unchanged.
    ''' </summary>
    Private _AutoDialFileDt As Nullable(Of DateTimeOffset)
    Private _AppointmentParticipantAppointmentTypeCd As String
    ''' <summary>
    ''' Only the modify audit pair is present, and this type has no InsertStfpID or InsertDt.
    ''' </summary>
    Private _ModifyStfpID As Guid
    Private _ModifyDt As DateTime

#End Region ' Private Fields 

#Region " Services Objects "
#End Region

#Region " Indexes "
#End Region ' Indexes

#Region " Public Properties "

    <DataMember()> _
    Public Overridable Property ID() As Guid
        Get

            Return Me._ID
        End Get
        Set(ByVal value As Guid)
            Me._ID = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property FFMemberID() As Integer
        Get

            Return Me._FFMemberID
        End Get
        Set(ByVal value As Integer)
            Me._FFMemberID = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property FirstName() As String
        Get

            Return Me._FirstName
        End Get
        Set(ByVal value As String)
            Me._FirstName = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property MiddleName() As String
        Get

            Return Me._MiddleName
        End Get
        Set(ByVal value As String)
            Me._MiddleName = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property LastName() As String
        Get

            Return Me._LastName
        End Get
        Set(ByVal value As String)
            Me._LastName = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property LastNameSuffix() As String
        Get

            Return Me._LastNameSuffix
        End Get
        Set(ByVal value As String)
            Me._LastNameSuffix = value
        End Set
    End Property

    ''' <summary>
    ''' ParticipantTypeCd has no counterpart on AppointmentParticipant, so it cannot be filled from
    ''' that class alone.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property ParticipantTypeCd() As String
        Get

            Return Me._ParticipantTypeCd
        End Get
        Set(ByVal value As String)
            Me._ParticipantTypeCd = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property AppointmentTypeCd() As String
        Get

            Return Me._AppointmentTypeCd
        End Get
        Set(ByVal value As String)
            Me._AppointmentTypeCd = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property AppointmentStatusCd() As String
        Get

            Return Me._AppointmentStatusCd
        End Get
        Set(ByVal value As String)
            Me._AppointmentStatusCd = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property RescheduledReason() As String
        Get

            Return Me._RescheduledReason
        End Get
        Set(ByVal value As String)
            Me._RescheduledReason = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property DisplayText() As String
        Get

            Return Me._DisplayText
        End Get
        Set(ByVal value As String)
            Me._DisplayText = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property Cln_ID() As Guid
        Get

            Return Me._Cln_ID
        End Get
        Set(ByVal value As Guid)
            Me._Cln_ID = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property AutoDialResult() As String
        Get

            Return Me._AutoDialResult
        End Get
        Set(ByVal value As String)
            Me._AutoDialResult = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property AutoDialPhoneNr() As String
        Get

            Return Me._AutoDialPhoneNr
        End Get
        Set(ByVal value As String)
            Me._AutoDialPhoneNr = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property AutoDialResponse() As String
        Get

            Return Me._AutoDialResponse
        End Get
        Set(ByVal value As String)
            Me._AutoDialResponse = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property BFam_ID() As Guid
        Get

            Return Me._BFam_ID
        End Get
        Set(ByVal value As Guid)
            Me._BFam_ID = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property Part_ID() As Guid
        Get

            Return Me._Part_ID
        End Get
        Set(ByVal value As Guid)
            Me._Part_ID = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property WICAppointmentTypeCd() As String
        Get

            Return Me._WICAppointmentTypeCd
        End Get
        Set(ByVal value As String)
            Me._WICAppointmentTypeCd = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property StartTime() As DateTimeOffset
        Get

            Return Me._StartTime
        End Get
        Set(ByVal value As DateTimeOffset)
            Me._StartTime = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property AutoDialFileDt() As Nullable(Of DateTimeOffset)
        Get

            Return Me._AutoDialFileDt
        End Get
        Set(ByVal value As Nullable(Of DateTimeOffset))
            Me._AutoDialFileDt = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property AppointmentParticipantAppointmentTypeCd() As String
        Get

            Return Me._AppointmentParticipantAppointmentTypeCd
        End Get
        Set(ByVal value As String)
            Me._AppointmentParticipantAppointmentTypeCd = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property ModifyStfpID() As Guid
        Get

            Return Me._ModifyStfpID
        End Get
        Set(ByVal value As Guid)
            Me._ModifyStfpID = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property ModifyDt() As DateTime
        Get

            Return Me._ModifyDt
        End Get
        Set(ByVal value As DateTime)
            Me._ModifyDt = value
        End Set
    End Property
#End Region ' Public Properties 

#Region " Public Collections "
#End Region

End Class
