' Carries one risk record as a plain data contract of nine Guid, String and DateTime values. Each
' value sits in a private backing field behind an Overridable property marked for
' DataContractSerializer. No member validates, converts or derives anything, so any rule about
' acceptable values lives in the code that fills or persists the object.
Option Explicit On
Option Strict On

Imports System.Runtime.Serialization
Imports TALMEBEX.Services.Base.BusinessObjects

''' <summary>
''' No Name or Namespace is given, so the contract name comes from the class name and its CLR
''' namespace; renaming or moving the class changes what clients see on the wire.
''' </summary>
<DataContract()> _
Public Class PPBFInterviewRisk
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
    ''' A non-nullable Guid cannot be Nothing, so an unset link reads as Guid.Empty and must be
    ''' tested for explicitly.
    ''' </summary>
    Private _IPPBF_ID As System.Guid
    <DataMember()> _
    Public Overridable Property IPPBF_ID() As System.Guid
        Get
            Return _IPPBF_ID
        End Get
        Set(ByVal value As System.Guid)
            _IPPBF_ID = value
        End Set
    End Property

    Private _PRC_ID As System.Guid
    <DataMember()> _
    Public Overridable Property PRC_ID() As System.Guid
        Get
            Return _PRC_ID
        End Get
        Set(ByVal value As System.Guid)
            _PRC_ID = value
        End Set
    End Property

    Private _RiskCd As String
    <DataMember()> _
    Public Overridable Property RiskCd() As String
        Get
            Return _RiskCd
        End Get
        Set(ByVal value As String)
            _RiskCd = value
        End Set
    End Property

    ''' <summary>
    ''' Kept as one String beside RiskCd; nothing here splits or joins it, so any format inside it
    ''' is fixed only by the code that builds and reads it.
    ''' </summary>
    Private _RiskList As String
    <DataMember()> _
    Public Overridable Property RiskList() As String
        Get
            Return _RiskList
        End Get
        Set(ByVal value As String)
            _RiskList = value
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
    ''' A plain DateTime carries a Kind but no UTC offset, and an unset value is DateTime.MinValue
    ''' rather than Nothing.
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

End Class
