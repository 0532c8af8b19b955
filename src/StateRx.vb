' Holds a record with an identifier, an inserting identifier and an insert timestamp, plus two
' child lists of SRxContents. Every property is marked as a data member, so a
' DataContractSerializer carries all of them across a service boundary. The class adds no logic
' beyond plain get and set.
Imports System.Runtime.Serialization
Imports TALMEBEX.Services.Base.BusinessObjects

<DataContract()> _
Public Class StateRx
    Inherits WICBusinessObject

#Region "Member Variables"

    Private _ID As Guid

    Private _InsertStfpID As Guid

    Private _InsertDt As [DateTime]

#End Region

#Region "Collection"
	''' <summary>
	''' Both child lists start empty rather than Nothing at construction. DataContractSerializer
	''' does not run field initializers when it builds an instance, so after deserialization a list
	''' missing from the payload is Nothing.
	''' </summary>
	Private _SRxContentsList As New ServiceList(Of SRxContents)()
	Private _SRxContentsDeletedList As New ServiceList(Of SRxContents)()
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
    Public Overridable Property InsertStfpID() As Guid
        Get
            Return _InsertStfpID
        End Get
        Set(ByVal value As Guid)
            _InsertStfpID = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property InsertDt() As [DateTime]
        Get
            Return _InsertDt
        End Get
        Set(ByVal value As [DateTime])
            _InsertDt = value
        End Set
    End Property

#Region "Collection Properties: Children"
	<DataMember()> _
	Public Overridable Property SRxContentsList() As ServiceList(Of SRxContents)
		Get
			Return _SRxContentsList
		End Get
		Set(ByVal value As ServiceList(Of SRxContents))
			_SRxContentsList = value
		End Set
	End Property
	<DataMember()> _
	Public Overridable Property SRxContentsDeletedList() As ServiceList(Of SRxContents)
		Get
			Return _SRxContentsDeletedList
		End Get
		Set(ByVal value As ServiceList(Of SRxContents))
			_SRxContentsDeletedList = value
		End Set
	End Property
#End Region
#End Region
End Class
