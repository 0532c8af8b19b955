' Holds one risk entry as a serializable DataContract object, tied to two parent records by the
' II_ID and PRC_ID Guids and stamped with insert and modify audit fields. Each property only
' stores and returns its field, so any rule linking RiskCd to RiskList must be kept by callers.
Imports TALMEBEX.Services.Base.BusinessObjects
Imports System.Runtime.Serialization

<DataContract()>
Public Class InfantInterviewRisk
    Inherits WICBusinessObject

    Private _ID As System.Guid
    ''' <summary>
    ''' Both parent keys default to Guid.Empty until assigned.
    ''' </summary>
    Private _II_ID As System.Guid
    Private _PRC_ID As System.Guid
    ''' <summary>
    ''' RiskCd and RiskList are plain strings; nothing here parses RiskList or checks that it
    ''' contains RiskCd, and both are Nothing until set.
    ''' </summary>
    Private _RiskCd As String
    Private _RiskList As String
	Private _InsertStfpID As System.Guid
	Private _InsertDt As System.DateTime
	''' <summary>
	''' The modify stamps are separate from the insert stamps and are not updated when another
	''' property changes; a caller saving an edit must set them itself.
	''' </summary>
	Private _ModifyStfpID As System.Guid
	Private _ModifyDt As System.DateTime


    <DataMember()>
    Public Overridable Property ID() As System.Guid
        Get
            Return _ID
        End Get
        Set(ByVal Value As System.Guid)
            _ID = Value
        End Set
    End Property

    <DataMember()>
    Public Overridable Property II_ID() As System.Guid
        Get
            Return _II_ID
        End Get
        Set(ByVal Value As System.Guid)
            _II_ID = Value
        End Set
    End Property

    <DataMember()>
    Public Overridable Property PRC_ID() As System.Guid
        Get
            Return _PRC_ID
        End Get
        Set(ByVal Value As System.Guid)
            _PRC_ID = Value
        End Set
    End Property

    <DataMember()>
    Public Overridable Property RiskCd() As String
        Get
            Return _RiskCd
        End Get
        Set(ByVal Value As String)
            _RiskCd = Value
        End Set
    End Property

    <DataMember()>
    Public Overridable Property RiskList() As String
        Get
            Return _RiskList
        End Get
        Set(ByVal Value As String)
            _RiskList = Value
        End Set
    End Property

	<DataMember()>
	Public Overridable Property InsertStfpID() As System.Guid
		Get
			Return _InsertStfpID
		End Get
		Set(ByVal Value As System.Guid)
			_InsertStfpID = Value
		End Set
	End Property

	<DataMember()>
	Public Overridable Property InsertDt() As System.DateTime
		Get
			Return _InsertDt
		End Get
		Set(ByVal Value As System.DateTime)
			_InsertDt = Value
		End Set
	End Property

	<DataMember()>
	Public Overridable Property ModifyStfpID() As System.Guid
		Get
			Return _ModifyStfpID
		End Get
		Set(ByVal Value As System.Guid)
			_ModifyStfpID = Value
		End Set
	End Property

	<DataMember()>
	Public Overridable Property ModifyDt() As System.DateTime
		Get
			Return _ModifyDt
		End Get
		Set(ByVal Value As System.DateTime)
			_ModifyDt = Value
		End Set
	End Property

End Class
