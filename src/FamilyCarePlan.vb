' Holds one care plan entry as a data contract: a family key, free-text sections, three goal
' slots, plan, topic, pamphlet and referral text, a recorded time and insert/modify audit values.
' All eighteen properties are plain Overridable get/set pairs marked DataMember. The object is a
' passive carrier that stores and serializes exactly what it is given, with no validation or
' derived values.
Imports System.Runtime.Serialization
Imports TALMEBEX.Services.Base.BusinessObjects

<DataContract()> _
Public Class FamilyCarePlan
    Inherits WICBusinessObject

#Region " Private Fields "

    Private _ID As Guid
    Private _BFam_ID As Guid
    ''' <summary>
    ''' No length limit or validation is applied to these text sections here, and each may be
    ''' Nothing or empty.
    ''' </summary>
    Private _Subjective As String
    Private _Objective As String
    Private _Assessment As String
    Private _Topics As String
    Private _Pamphlets As String
    ''' <summary>
    ''' Goals are three fixed slots rather than a list, so a fourth goal has no place and unused
    ''' slots stay Nothing.
    ''' </summary>
    Private _Goal1 As String
    Private _Goal2 As String
    Private _Goal3 As String
    Private _PlanTx As String
    Private _InsertStfpID As Guid
    Private _InsertDt As DateTime
    Private _ModifyStfpID As Guid
    Private _ModifyDt As DateTime
    Private _Referrals As String
    ''' <summary>
    ''' A single non-nullable DateTimeOffset, without the AsSaved and Date companions that
    ''' FamilyReferral keeps for its RecordedDt.
    ''' </summary>
    Private _RecordedDt As DateTimeOffset
    Private _CEUserSupplied As String

#End Region

#Region " Public Properites "

    ''' <summary>
    ''' Overridable, so a derived type can intercept access; this implementation only returns and
    ''' stores the field.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property ID() As System.Guid
        Get
            Return _ID
        End Get
        Set(ByVal value As System.Guid)
            _ID = value
        End Set
    End Property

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
    Public Overridable Property Subjective() As String
        Get
            Return _Subjective
        End Get
        Set(ByVal value As String)
            _Subjective = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property Objective() As String
        Get
            Return _Objective
        End Get
        Set(ByVal value As String)
            _Objective = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property Assessment() As String
        Get
            Return _Assessment
        End Get
        Set(ByVal value As String)
            _Assessment = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property Topics() As String
        Get
            Return _Topics
        End Get
        Set(ByVal value As String)
            _Topics = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property Pamphlets() As String
        Get
            Return _Pamphlets
        End Get
        Set(ByVal value As String)
            _Pamphlets = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property Goal1() As String
        Get
            Return _Goal1
        End Get
        Set(ByVal value As String)
            _Goal1 = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property Goal2() As String
        Get
            Return _Goal2
        End Get
        Set(ByVal value As String)
            _Goal2 = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property Goal3() As String
        Get
            Return _Goal3
        End Get
        Set(ByVal value As String)
            _Goal3 = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property PlanTx() As String
        Get
            Return _PlanTx
        End Get
        Set(ByVal value As String)
            _PlanTx = value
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
    Public Overridable Property Referrals() As String
        Get
            Return _Referrals
        End Get
        Set(ByVal value As String)
            _Referrals = value
        End Set
    End Property

    ''' <summary>
    ''' Non-nullable, so a value is always serialized even if none was ever assigned.
    ''' </summary>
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
    Public Overridable Property CEUserSupplied() As String
        Get
            Return _CEUserSupplied
        End Get
        Set(ByVal value As String)
            _CEUserSupplied = value
        End Set
    End Property

#End Region

End Class
