' Holds one interview risk entry as a plain DataContract object linked through IP_ID and PRC_ID,
' with a risk code, a risk list string, and insert and modify stamps. It has the same members as
' PPBFInterviewRisk except that IP_ID takes the place of IPPBF_ID, and like that class it performs
' no validation or computation.
Option Explicit On
Option Strict On

Imports System.Runtime.Serialization
Imports TALMEBEX.Services.Base.BusinessObjects

''' <summary>
''' The class is not sealed and each property is Overridable, so a derived type can intercept any
''' get or set.
''' </summary>
<DataContract()> _
Public Class PregnantInterviewRisk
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

    Private _IP_ID As System.Guid
    <DataMember()> _
    Public Overridable Property IP_ID() As System.Guid
        Get
            Return _IP_ID
        End Get
        Set(ByVal value As System.Guid)
            _IP_ID = value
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

    ''' <summary>
    ''' RiskCd and RiskList are independent strings; neither is derived from or checked against the
    ''' other, and Nothing is kept as Nothing.
    ''' </summary>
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
    ''' InsertDt and ModifyDt are DateTime values with a Kind but no offset, and both read
    ''' DateTime.MinValue until they are assigned.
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
