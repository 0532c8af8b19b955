' Pairs the Cln_ID and BFam_ID keys as a data contract, with an effective date, an optional end
' date and insert/modify audit values. Each of its nine properties is an Overridable pass-through
' marked DataMember, and nothing here checks the keys or the date range.
Imports System.Runtime.Serialization
Imports TALMEBEX.Services.Base.BusinessObjects

<DataContract()> _
Public Class FamilyClinic
    Inherits WICBusinessObject

#Region " Private Fields "

    Private _ID As Guid
    Private _Cln_ID As Guid
    Private _BFam_ID As Guid
    Private _InsertStfpID As Guid
    Private _InsertDt As DateTime
    Private _ModifyStfpID As Guid
    Private _ModifyDt As DateTime
    ''' <summary>
    ''' Unlike FamilyAddress, these dates are single values with no AsSaved or Date companions.
    ''' EndDt is Nullable and may be Nothing, while EffectiveDt always holds a value.
    ''' </summary>
    Private _EffectiveDt As DateTimeOffset
    Private _EndDt As Nullable(Of DateTimeOffset)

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
    ''' Stored as a bare Guid; no related object is loaded here.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property Cln_ID() As System.Guid
        Get
            Return _Cln_ID
        End Get
        Set(ByVal value As System.Guid)
            _Cln_ID = value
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
    Public Overridable Property EffectiveDt() As System.DateTimeOffset
        Get
            Return _EffectiveDt
        End Get
        Set(ByVal value As System.DateTimeOffset)
            _EffectiveDt = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property EndDt() As Nullable(Of System.DateTimeOffset)
        Get
            Return _EndDt
        End Get
        Set(ByVal value As Nullable(Of System.DateTimeOffset))
            _EndDt = value
        End Set
    End Property

#End Region

End Class
