' Carries one Appointment record and its attached AppointmentParticipant rows as a WCF data
' contract. Every scalar field maps one-to-one to an Overridable property marked DataMember, with
' no validation, defaults or cross-field rules. Combinations the class does not rule out, such as
' an EndTime before StartTime or an OverBookReason set while OverBookAllowIn is False, pass
' through unchanged. Participants travel in AppointmentParticipantList and
' AppointmentParticipantDeletedList, two lists this class only holds and never reconciles.
' Scheduling times are DateTimeOffset, while the insert and modify stamps are plain DateTime.
Imports System.Runtime.Serialization
Imports TALMEBEX.Services.Base.BusinessObjects

<DataContract()> _
Public Class Appointment
    Inherits WICBusinessObject

#Region " Private Fields "

    Private _ID As Guid
    ''' <summary>
    ''' BFam_ID, Stfp_ID, Org_ID and NEClass_ID are Nullable, so an appointment can lack any of
    ''' them. Cln_ID, by contrast, is a required Guid.
    ''' </summary>
    Private _BFam_ID As Nullable(Of Guid)
    ''' <summary>
    ''' Resource_ID is a String here but an Integer in AppointmentResource, so code matching the two
    ''' must convert explicitly.
    ''' </summary>
    Private _Resource_ID As String
    Private _Cln_ID As Guid
    ''' <summary>
    ''' Two separate type codes are kept. The class neither derives one from the other nor checks
    ''' that they agree.
    ''' </summary>
    Private _AppointmentTypeCd As String
    Private _WICAppointmentTypeCd As String
    Private _Subject As String
    ''' <summary>
    ''' These Boolean flags are False unless set. That includes after deserializing a payload that
    ''' omits them, since no initializer runs.
    ''' </summary>
    Private _OverBookAllowIn As Boolean
    Private _WalkInIn As Boolean
    ''' <summary>
    ''' ExceedProcStandardIn is a plain Boolean here but Nullable(Of Boolean) on
    ''' AppointmentParticipant. Copying a participant's value into this one therefore needs a rule
    ''' for Nothing.
    ''' </summary>
    Private _ExceedProcStandardIn As Boolean
    Private _ProcStandardReasonCd As String
    Private _Note As String
    ''' <summary>
    ''' MaxStudentNr and UpdatedMaxStudentNr are separate Nullable counts, and neither is computed
    ''' from the other. Nothing stays distinct from 0.
    ''' </summary>
    Private _MaxStudentNr As Nullable(Of Integer)
    Private _UpdatedMaxStudentNr As Nullable(Of Integer)
    Private _OverBookReason As String
    Private _AppointmentStatusCd As String
    Private _RescheduledReason As String
    Private _Stfp_ID As Nullable(Of Guid)
    Private _Org_ID As Nullable(Of Guid)
    Private _NEClass_ID As Nullable(Of Guid)
    ''' <summary>
    ''' The three AutoDial strings and AutoDialFileDt are independent, and no member here requires
    ''' another to be filled.
    ''' </summary>
    Private _AutoDialResult As String
    Private _AutoDialPhoneNr As String
    Private _AutoDialResponse As String
    Private _InsertStfpID As Guid
    Private _InsertDt As DateTime
    ''' <summary>
    ''' ModifyStfpID is a required Guid, so it holds a value even on a record whose modify fields
    ''' were never assigned.
    ''' </summary>
    Private _ModifyStfpID As Guid
    ''' <summary>
    ''' StartTime and EndTime are DateTimeOffset, so comparisons use the instant. For example, 09:00
    ''' -05:00 is later than 13:00 +00:00, because it is 14:00 UTC versus 13:00 UTC.
    ''' </summary>
    Private _StartTime As DateTimeOffset
    Private _EndTime As DateTimeOffset
    ''' <summary>
    ''' AutoDialFileDt is Nullable, so an unset date stays Nothing rather than becoming
    ''' DateTimeOffset.MinValue.
    ''' </summary>
    Private _AutoDialFileDt As Nullable(Of DateTimeOffset)
    ''' <summary>
    ''' ModifyDt and InsertDt are DateTime with no stored offset, so only their Kind indicates which
    ''' clock they use.
    ''' </summary>
    Private _ModifyDt As DateTime

#End Region ' Private Fields 

#Region " Services Objects "

    ''' <summary>
    ''' These initializers only apply to objects built with New. A deserialized instance gets its
    ''' lists through the setters, or Nothing when the payload omits them.
    ''' </summary>
    Private _AppointmentParticipantList As New ServiceList(Of AppointmentParticipant)
    ''' <summary>
    ''' This list is kept separate from AppointmentParticipantList, and nothing here moves
    ''' participants between them.
    ''' </summary>
    Private _AppointmentParticipantDeletedList As New ServiceList(Of AppointmentParticipant)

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
    Public Overridable Property BFam_ID() As Nullable(Of Guid)
        Get

            Return Me._BFam_ID
        End Get
        Set(ByVal value As Nullable(Of Guid))
            Me._BFam_ID = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property Resource_ID() As String
        Get

            Return Me._Resource_ID
        End Get
        Set(ByVal value As String)
            Me._Resource_ID = value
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
    Public Overridable Property AppointmentTypeCd() As String
        Get

            Return Me._AppointmentTypeCd
        End Get
        Set(ByVal value As String)
            Me._AppointmentTypeCd = value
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
    Public Overridable Property Subject() As String
        Get

            Return Me._Subject
        End Get
        Set(ByVal value As String)
            Me._Subject = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property OverBookAllowIn() As Boolean
        Get

            Return Me._OverBookAllowIn
        End Get
        Set(ByVal value As Boolean)
            Me._OverBookAllowIn = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property WalkInIn() As Boolean
        Get

            Return Me._WalkInIn
        End Get
        Set(ByVal value As Boolean)
            Me._WalkInIn = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property ExceedProcStandardIn() As Boolean
        Get

            Return Me._ExceedProcStandardIn
        End Get
        Set(ByVal value As Boolean)
            Me._ExceedProcStandardIn = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property ProcStandardReasonCd() As String
        Get

            Return Me._ProcStandardReasonCd
        End Get
        Set(ByVal value As String)
            Me._ProcStandardReasonCd = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property Note() As String
        Get

            Return Me._Note
        End Get
        Set(ByVal value As String)
            Me._Note = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property MaxStudentNr() As Nullable(Of Integer)
        Get

            Return Me._MaxStudentNr
        End Get
        Set(ByVal value As Nullable(Of Integer))
            Me._MaxStudentNr = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property UpdatedMaxStudentNr() As Nullable(Of Integer)
        Get

            Return Me._UpdatedMaxStudentNr
        End Get
        Set(ByVal value As Nullable(Of Integer))
            Me._UpdatedMaxStudentNr = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property OverBookReason() As String
        Get

            Return Me._OverBookReason
        End Get
        Set(ByVal value As String)
            Me._OverBookReason = value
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
    Public Overridable Property Stfp_ID() As Nullable(Of Guid)
        Get

            Return Me._Stfp_ID
        End Get
        Set(ByVal value As Nullable(Of Guid))
            Me._Stfp_ID = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property Org_ID() As Nullable(Of Guid)
        Get

            Return Me._Org_ID
        End Get
        Set(ByVal value As Nullable(Of Guid))
            Me._Org_ID = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property NEClass_ID() As Nullable(Of Guid)
        Get

            Return Me._NEClass_ID
        End Get
        Set(ByVal value As Nullable(Of Guid))
            Me._NEClass_ID = value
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
    Public Overridable Property InsertStfpID() As Guid
        Get

            Return Me._InsertStfpID
        End Get
        Set(ByVal value As Guid)
            Me._InsertStfpID = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property InsertDt() As DateTime
        Get

            Return Me._InsertDt
        End Get
        Set(ByVal value As DateTime)
            Me._InsertDt = value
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
    Public Overridable Property StartTime() As DateTimeOffset
        Get

            Return Me._StartTime
        End Get
        Set(ByVal value As DateTimeOffset)
            Me._StartTime = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property EndTime() As DateTimeOffset
        Get

            Return Me._EndTime
        End Get
        Set(ByVal value As DateTimeOffset)
            Me._EndTime = value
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

    <DataMember()> _
    Public Overridable Property AppointmentParticipantList() As ServiceList(Of AppointmentParticipant)
        Get

            Return Me._AppointmentParticipantList
        End Get
        'For the data contract serializer.
        Set(ByVal value As ServiceList(Of AppointmentParticipant))
            ' Assigns the incoming reference as is, so the previous list is dropped rather than
            ' merged.
            Me._AppointmentParticipantList = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property AppointmentParticipantDeletedList() As ServiceList(Of AppointmentParticipant)
        Get

            Return Me._AppointmentParticipantDeletedList
        End Get
        'For the data contract serializer.
        Set(ByVal value As ServiceList(Of AppointmentParticipant))
            Me._AppointmentParticipantDeletedList = value
        End Set
    End Property


#End Region

End Class
