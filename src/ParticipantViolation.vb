' Describes one violation tied to Part_ID as a serializable data contract: a type code, free-text
' details, the violation time, an optional SI_ID link, and insert and modify stamps. The class
' computes nothing; each property passes straight through to its backing field, and the serializer
' writes every one of them.
Option Explicit On
Option Strict On

Imports System.Runtime.Serialization
Imports TALMEBEX.Services.Base.BusinessObjects

<DataContract()> _
Public Class ParticipantViolation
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

    Private _ViolationTypeCd As String
    <DataMember()> _
    Public Overridable Property ViolationTypeCd() As String
        Get
            Return _ViolationTypeCd
        End Get
        Set(ByVal value As String)
            _ViolationTypeCd = value
        End Set
    End Property

    ''' <summary>
    ''' No length limit is enforced here, so any cap on the text has to come from the code that
    ''' stores or displays it.
    ''' </summary>
    Private _Details As String
    <DataMember()> _
    Public Overridable Property Details() As String
        Get
            Return _Details
        End Get
        Set(ByVal value As String)
            _Details = value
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
    ''' The modify pair starts at Guid.Empty and DateTime.MinValue; nothing here updates them on
    ''' change, so they hold only what the caller assigns.
    ''' </summary>
    Private _ModifyStfpID As System.Guid
    <DataMember()> _
    Public Overridable Property ModifyStfpID() As System.Guid
        Get
            Return _ModifyStfpID
        End Get
        Set(ByVal value As System.Guid)
            _ModifyStfpID = value
        End Set
    End Property

    Private _ModifyDt As System.DateTime
    <DataMember()> _
    Public Overridable Property ModifyDt() As System.DateTime
        Get
            Return _ModifyDt
        End Get
        Set(ByVal value As System.DateTime)
            _ModifyDt = value
        End Set
    End Property

    ''' <summary>
    ''' This is the only optional link: Nothing means no SI_ID, whereas Part_ID, a plain Guid,
    ''' always has a value and reads Guid.Empty if unset.
    ''' </summary>
    Private _SI_ID As System.Guid?
    <DataMember()> _
    Public Overridable Property SI_ID() As System.Guid?
        Get
            Return _SI_ID
        End Get
        Set(ByVal value As System.Guid?)
            _SI_ID = value
        End Set
    End Property

    ''' <summary>
    ''' A DateTimeOffset that keeps the offset it was set with, unlike the DateTime stamps above;
    ''' without an assignment it reads as DateTimeOffset.MinValue.
    ''' </summary>
    Private _ViolationDt As System.DateTimeOffset
    <DataMember()> _
    Public Overridable Property ViolationDt() As System.DateTimeOffset
        Get
            Return _ViolationDt
        End Get
        Set(ByVal value As System.DateTimeOffset)
            _ViolationDt = value
        End Set
    End Property

End Class
