' Bundles a list of BFPCAssigmentSearch objects with a total count, a disconnected flag, a session
' Guid and a list of message strings as one serializable result. BFPCAssignmentSearchConvertor
' fills only BFPCAssigmentSearchList, and the other members keep their defaults unless other code
' sets them.
Imports System.Runtime.Serialization

''' <summary>
''' PAC to BFPC Assignment Search Datasets
''' </summary>
<DataContract()> _
Public Class BFPCAssignmentSearchDatasetEntity
#Region " Class Member Declarations "

    Private _totalCount As Integer
    Private _disconnected As Boolean
    Private _sessionID As Guid
    ''' <summary>
    ''' The lists are created with the object, so a newly constructed entity never starts with
    ''' Nothing lists. DataContractSerializer skips field initializers when deserializing, however,
    ''' so a payload that lacks a list member leaves that list as Nothing.
    ''' </summary>
    Private _ServiceMessages As New TALMEBEX.Services.Base.BusinessObjects.ServiceList(Of String)


    Private _BFPCAssigmentSearchList As New TALMEBEX.Services.Base.BusinessObjects.ServiceList(Of BFPCAssigmentSearch)
    ''' <summary>
    ''' The converter does not fill this list, so it stays empty unless other code adds to it.
    ''' </summary>
    Private _BFPCAssigmentSearchDeletedList As New TALMEBEX.Services.Base.BusinessObjects.ServiceList(Of BFPCAssigmentSearch)

#End Region

    ''' <summary>
    ''' Unlike the other properties, this one is not Overridable. It is independent of
    ''' BFPCAssigmentSearchList.Count, and nothing here keeps the two in step.
    ''' </summary>
    <DataMember()> _
    Public Property TotalCount() As Integer
        Get
            Return _totalCount
        End Get
        Set(ByVal value As Integer)
            _totalCount = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property Disconnected() As Boolean
        Get
            Return _disconnected
        End Get
        Set(ByVal value As Boolean)
            _disconnected = value
        End Set
    End Property


    <DataMember()> _
    Public Overridable Property SessionID() As Guid
        Get
            Return _sessionID
        End Get
        Set(ByVal value As Guid)
            _sessionID = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property ServiceMessages() As TALMEBEX.Services.Base.BusinessObjects.ServiceList(Of String)
        Get
            Return _ServiceMessages
        End Get
        Set(ByVal Value As TALMEBEX.Services.Base.BusinessObjects.ServiceList(Of String))
            _ServiceMessages = Value
        End Set
    End Property


    <DataMember()> _
    Public Overridable Property BFPCAssigmentSearchList() As TALMEBEX.Services.Base.BusinessObjects.ServiceList(Of BFPCAssigmentSearch)
        Get
            Return _BFPCAssigmentSearchList
        End Get
        Set(ByVal Value As TALMEBEX.Services.Base.BusinessObjects.ServiceList(Of BFPCAssigmentSearch))
            _BFPCAssigmentSearchList = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property BFPCAssigmentSearchDeletedList() As TALMEBEX.Services.Base.BusinessObjects.ServiceList(Of BFPCAssigmentSearch)
        Get
            Return _BFPCAssigmentSearchDeletedList
        End Get
        Set(ByVal Value As TALMEBEX.Services.Base.BusinessObjects.ServiceList(Of BFPCAssigmentSearch))
            _BFPCAssigmentSearchDeletedList = Value
        End Set
    End Property


End Class
