' Carries one record with ID and Part_ID keys, optional Org_ID and SI_ID links, two code strings,
' insert and modify fields and a RecordedDt time with offset. DataContractSerializer moves these
' values through Overridable DataMember properties. The accessors only store and return, so
' validating codes or keys falls to the callers that fill the object.
Imports TALMEBEX.Services.Base.BusinessObjects
Imports System.Runtime.Serialization

<DataContract()> _
Public Class ParticipantReferral
    Inherits WICBusinessObject

#Region "Property Declarations"
    Private _ID As Guid
    Private _Part_ID As Guid
    ''' <summary>
    ''' Org_ID and SI_ID may be Nothing while Part_ID always holds a Guid. Reading Value on an empty
    ''' one throws InvalidOperationException, whereas GetValueOrDefault() returns Guid.Empty.
    ''' </summary>
    Private _Org_ID As Nullable(Of Guid)
    ''' <summary>
    ''' FollowupCd and TypeCd start as Nothing and accept any string; no list of allowed codes is
    ''' checked here.
    ''' </summary>
    Private _FollowupCd As String
    Private _TypeCd As String
    Private _SI_ID As Nullable(Of Guid)
    Private _InsertStfpID As Guid
    ''' <summary>
    ''' InsertDt and ModifyDt are DateTime and carry only a Kind, not an offset, so an Unspecified
    ''' value stays ambiguous about its zone after serialization.
    ''' </summary>
    Private _InsertDt As DateTime
    Private _ModifyStfpID As Guid
    Private _ModifyDt As DateTime
    ''' <summary>
    ''' RecordedDt keeps its offset. Because it is not nullable, an unset value reads as
    ''' DateTimeOffset.MinValue with a zero offset.
    ''' </summary>
    Private _RecordedDt As DateTimeOffset
#End Region

#Region "Public Properties"
    <DataMember()> _
    Public Overridable Property ID() As Guid
        Get
            Return _ID
        End Get
        Set(ByVal value As Guid)
            _ID = value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property Part_ID() As Guid
        Get
            Return _Part_ID
        End Get
        Set(ByVal value As Guid)
            _Part_ID = value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property Org_ID() As Nullable(Of Guid)
        Get
            Return _Org_ID
        End Get
        Set(ByVal value As Nullable(Of Guid))
            _Org_ID = value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property FollowupCd() As String
        Get
            Return _FollowupCd
        End Get
        Set(ByVal value As String)
            _FollowupCd = value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property TypeCd() As String
        Get
            Return _TypeCd
        End Get
        Set(ByVal value As String)
            _TypeCd = value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property SI_ID() As Nullable(Of Guid)
        Get
            Return _SI_ID
        End Get
        Set(ByVal value As Nullable(Of Guid))
            _SI_ID = value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property InsertStfpID() As Guid
        Get
            Return _InsertStfpID
        End Get
        Set(ByVal value As Guid)
            _InsertStfpID = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property InsertDt() As DateTime
        Get
            Return _InsertDt
        End Get
        Set(ByVal value As DateTime)
            _InsertDt = value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property ModifyStfpID() As Guid
        Get
            Return _ModifyStfpID
        End Get
        Set(ByVal value As Guid)
            _ModifyStfpID = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property ModifyDt() As DateTime
        Get
            Return _ModifyDt
        End Get
        Set(ByVal value As DateTime)
            _ModifyDt = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property RecordedDt() As DateTimeOffset
        Get
            Return _RecordedDt
        End Get
        Set(ByVal value As DateTimeOffset)
            _RecordedDt = value
        End Set
    End Property
#End Region


End Class
