' Records a single status code and a change reason, both as strings, tied to App_ID, along with
' insert stamps and a recorded DateTimeOffset. The class is a DataContract whose properties pass
' straight through to their backing fields.
Imports System.Runtime.Serialization
Imports TALMEBEX.Services.Base.BusinessObjects

<DataContract()> _
Public Class ParticipantStatus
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

    ''' <summary>
    ''' App_ID is a non-nullable Guid, so an object built without it serializes Guid.Empty rather
    ''' than omitting the link.
    ''' </summary>
    Private _App_ID As System.Guid
    <DataMember()> _
    Public Overridable Property App_ID() As System.Guid
        Get
            Return _App_ID
        End Get
        Set(ByVal value As System.Guid)
            _App_ID = value
        End Set
    End Property

    ''' <summary>
    ''' Both codes are free strings: no list of allowed values is checked, and Nothing, empty or
    ''' mixed-case input is kept exactly as set.
    ''' </summary>
    Private _WICStatusCd As String
    <DataMember()> _
    Public Overridable Property WICStatusCd() As String
        Get
            Return _WICStatusCd
        End Get
        Set(ByVal value As String)
            _WICStatusCd = value
        End Set
    End Property

    Private _ChangeReasonCd As String
    <DataMember()> _
    Public Overridable Property ChangeReasonCd() As String
        Get
            Return _ChangeReasonCd
        End Get
        Set(ByVal value As String)
            _ChangeReasonCd = value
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

    ''' <summary>
    ''' The two timestamps have different types: InsertDt is a DateTime without an offset and
    ''' RecordedDt is a DateTimeOffset; since neither is nullable, each reads as its type's MinValue
    ''' when never assigned.
    ''' </summary>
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

    Private _RecordedDt As System.DateTimeOffset
    <DataMember()> _
    Public Overridable Property RecordedDt() As System.DateTimeOffset
        Get
            Return _RecordedDt
        End Get
        Set(ByVal value As System.DateTimeOffset)
            _RecordedDt = value
        End Set
    End Property


End Class
