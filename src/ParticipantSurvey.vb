' Holds one survey record keyed by ID and linked through Sur_ID and Part_ID, together with two
' collections of ParticipantResponse, all exposed as DataMember properties. The scalar properties
' are plain pass-throughs. Both lists start as new, empty ServiceList instances, so code building
' the object in memory can add to them without assigning them first.
Option Explicit On
Option Strict On

Imports System.Runtime.Serialization
Imports TALMEBEX.Services.Base.BusinessObjects

<DataContract()> _
Public Class ParticipantSurvey
    Inherits WICBusinessObject

    Private _ID As System.Guid
    <DataMember()> _
    Public Overridable Property ID() As System.Guid
        Get
            Return _ID
        End Get
        Set(ByVal value As System.Guid)
            _ID = value
        End Set
    End Property

    Private _Sur_ID As System.Guid

    <DataMember()> _
    Public Overridable Property Sur_ID() As System.Guid
        Get
            Return _Sur_ID
        End Get
        Set(ByVal value As System.Guid)
            _Sur_ID = value
        End Set
    End Property

    Private _Part_ID As System.Guid
    <DataMember()> _
    Public Overridable Property Part_ID() As System.Guid
        Get
            Return _Part_ID
        End Get
        Set(ByVal value As System.Guid)
            _Part_ID = value
        End Set
    End Property

    ''' <summary>
    ''' This is a Boolean rather than a Boolean?, so an unset flag and an explicit False look the
    ''' same once serialized.
    ''' </summary>
    Private _DeclinedIn As Boolean
    <DataMember()> _
    Public Overridable Property DeclinedIn() As Boolean
        Get
            Return _DeclinedIn
        End Get
        Set(ByVal value As Boolean)
            _DeclinedIn = value
        End Set
    End Property

    Private _InsertStfpID As System.Guid
    <DataMember()> _
    Public Overridable Property InsertStfpID() As System.Guid
        Get
            Return _InsertStfpID
        End Get
        Set(ByVal value As System.Guid)
            _InsertStfpID = value
        End Set
    End Property

    Private _InsertDt As System.DateTime
    <DataMember()> _
    Public Overridable Property InsertDt() As System.DateTime
        Get
            Return _InsertDt
        End Get
        Set(ByVal value As System.DateTime)
            _InsertDt = value
        End Set
    End Property

    ''' <summary>
    ''' Nullable, unlike InsertDt, so Nothing leaves the collection time unknown instead of
    ''' defaulting to MinValue.
    ''' </summary>
    Private _CollectedDt As System.DateTimeOffset?
    <DataMember()> _
    Public Overridable Property CollectedDt() As System.DateTimeOffset?
        Get
            Return _CollectedDt
        End Get
        Set(ByVal value As System.DateTimeOffset?)
            _CollectedDt = value
        End Set
    End Property

    ''' <summary>
    ''' DataContractSerializer creates the object without running field initializers, so after
    ''' deserialization this list is whatever the payload held, and it is Nothing if the member was
    ''' missing.
    ''' </summary>
    Private _ParticipantResponseList As ServiceList(Of ParticipantResponse) = New ServiceList(Of ParticipantResponse)
    <DataMember()> _
    Public Overridable Property ParticipantResponseList() As ServiceList(Of ParticipantResponse)
        Get
            Return _ParticipantResponseList
        End Get
        Set(ByVal value As ServiceList(Of ParticipantResponse))
            _ParticipantResponseList = value
        End Set
    End Property

    ''' <summary>
    ''' Kept apart from ParticipantResponseList; nothing in this class moves items between the two
    ''' lists, so the code that fills them decides which items go where.
    ''' </summary>
    Private _ParticipantResponseDeletedList As ServiceList(Of ParticipantResponse) = New ServiceList(Of ParticipantResponse)
    <DataMember()> _
    Public Overridable Property ParticipantResponseDeletedList() As ServiceList(Of ParticipantResponse)
        Get
            Return _ParticipantResponseDeletedList
        End Get
        Set(ByVal value As ServiceList(Of ParticipantResponse))
            _ParticipantResponseDeletedList = value
        End Set
    End Property

End Class
