' Holds one referral record as a data contract: a BFam_ID key, optional Org_ID and SI_ID keys,
' follow-up and type codes, a recorded date stored three ways and insert/modify audit values. Each
' of its thirteen properties is an Overridable pass-through marked DataMember. The object stores
' and serializes exactly what it is given, and no field is derived from another.
Imports System.Runtime.Serialization
Imports TALMEBEX.Services.Base.BusinessObjects

<DataContract()> _
Public Class FamilyReferral
    Inherits WICBusinessObject

#Region " Private Fields "

    Private _ID As Guid
    Private _BFam_ID As Guid
    ''' <summary>
    ''' Org_ID and SI_ID are Nullable, so a referral may have neither, one or both; nothing here
    ''' requires at least one.
    ''' </summary>
    Private _Org_ID As Nullable(Of Guid)
    ''' <summary>
    ''' Codes are free strings with no lookup or validation in this class.
    ''' </summary>
    Private _FollowupCd As String
    Private _TypeCd As String
    Private _SI_ID As Nullable(Of Guid)
    Private _InsertStfpID As Guid
    Private _InsertDt As DateTime
    Private _ModifyStfpID As Guid
    Private _ModifyDt As DateTime
    ''' <summary>
    ''' RecordedDt, RecordedDtAsSaved and RecordedDtDate are three separate stores. Setting
    ''' RecordedDt leaves the other two as they were, so callers that need them to match must assign
    ''' all three.
    ''' </summary>
    Private _RecordedDt As DateTimeOffset
    Private _RecordedDtAsSaved As DateTimeOffset
    Private _RecordedDtDate As DateTime

#End Region

#Region " Public Properites "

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
    ''' Non-nullable, unlike Org_ID, so every referral carries a value here.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property BFam_ID() As System.Guid
        Get
            Return _BFam_ID
        End Get
        Set(ByVal value As System.Guid)
            _BFam_ID = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property Org_ID() As Nullable(Of System.Guid)
        Get
            Return _Org_ID
        End Get
        Set(ByVal value As Nullable(Of System.Guid))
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
    Public Overridable Property SI_ID() As Nullable(Of System.Guid)
        Get
            Return _SI_ID
        End Get
        Set(ByVal value As Nullable(Of System.Guid))
            _SI_ID = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property InsertStfpID() As System.Guid
        Get
            Return _InsertStfpID
        End Get
        Set(ByVal value As System.Guid)
            _InsertStfpID = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property InsertDt() As System.DateTime
        Get
            Return _InsertDt
        End Get
        Set(ByVal value As System.DateTime)
            _InsertDt = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property ModifyStfpID() As System.Guid
        Get
            Return _ModifyStfpID
        End Get
        Set(ByVal value As System.Guid)
            _ModifyStfpID = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property ModifyDt() As System.DateTime
        Get
            Return _ModifyDt
        End Get
        Set(ByVal value As System.DateTime)
            _ModifyDt = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property RecordedDt() As System.DateTimeOffset
        Get
            Return _RecordedDt
        End Get
        Set(ByVal value As System.DateTimeOffset)
            _RecordedDt = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property RecordedDtAsSaved() As System.DateTimeOffset
        Get
            Return _RecordedDtAsSaved
        End Get
        Set(ByVal value As System.DateTimeOffset)
            _RecordedDtAsSaved = value
        End Set
    End Property

    ''' <summary>
    ''' A DateTime without offset, stored on its own and not computed from RecordedDt.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property RecordedDtDate() As System.DateTime
        Get
            Return _RecordedDtDate
        End Get
        Set(ByVal value As System.DateTime)
            _RecordedDtDate = value
        End Set
    End Property

#End Region

End Class
