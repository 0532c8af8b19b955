' Carries one record with ID and Part_ID keys, a sanction type code, a claim flag, an optional
' SI_ID, start and end times, and insert and modify fields. DataContractSerializer moves the
' values through Overridable DataMember properties. The properties store values without checks, so
' rules between fields, such as date order, are left to callers.
Imports TALMEBEX.Services.Base.BusinessObjects
Imports System.Runtime.Serialization

<DataContract()> _
Public Class ParticipantSanction
    Inherits WICBusinessObject

#Region "Property Declarations"
    Private _ID As Guid
    Private _Part_ID As Guid
    ''' <summary>
    ''' SanctionTypeCd starts as Nothing and accepts any string.
    ''' </summary>
    Private _SanctionTypeCd As String
    ''' <summary>
    ''' ClaimRequestedIn defaults to False and is not nullable, so "not requested" and "never set"
    ''' look the same.
    ''' </summary>
    Private _ClaimRequestedIn As Boolean
    ''' <summary>
    ''' SI_ID may be Nothing; GetValueOrDefault() yields Guid.Empty in that case.
    ''' </summary>
    Private _SI_ID As Nullable(Of Guid)
    Private _InsertStfpID As Guid
    Private _InsertDt As DateTime
    Private _ModifyStfpID As Guid
    Private _ModifyDt As DateTime
    ''' <summary>
    ''' StartDt and EndDt are both non-nullable DateTimeOffset and default to
    ''' DateTimeOffset.MinValue. If StartDt is set and EndDt is left unset, EndDt compares earlier
    ''' than StartDt. Comparisons use the UTC instant, so 23:00 -05:00 is later than 03:00 +00:00 on
    ''' the same calendar day.
    ''' </summary>
    Private _StartDt As DateTimeOffset
    Private _EndDt As DateTimeOffset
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
    Public Overridable Property SanctionTypeCd() As String
        Get
            Return _SanctionTypeCd
        End Get
        Set(ByVal value As String)
            _SanctionTypeCd = value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property ClaimRequestedIn() As Boolean
        Get
            Return _ClaimRequestedIn
        End Get
        Set(ByVal value As Boolean)
            _ClaimRequestedIn = value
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
    Public Overridable Property StartDt() As DateTimeOffset
        Get
            Return _StartDt
        End Get
        Set(ByVal value As DateTimeOffset)
            _StartDt = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property EndDt() As DateTimeOffset
        Get
            Return _EndDt
        End Get
        Set(ByVal value As DateTimeOffset)
            _EndDt = value
        End Set
    End Property

#End Region

End Class
