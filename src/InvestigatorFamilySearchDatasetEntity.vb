' Wraps a list of InvestigatorFamilySearch results, a session ID, a disconnected flag and service
' messages so that they serialize as one data-contract payload. InvestigatorFamilySearchConvertor
' creates one instance per load and fills only InvestigatorFamilySearchList.
Imports TALMEBEX.Services.Base.BusinessObjects


<System.Runtime.Serialization.DataContractAttribute()>  _
Public Class InvestigatorFamilySearchDatasetEntity
    
    'Parent data object
    Private _disconnected As Boolean
    'Dynamically load child data objects.
    '  Populated by DAL.
    '  Saved by BO.
    '  Released to garbage collection by UI.
    Private _sessionID As Guid
    '  Do not use ServiceMessage in coding.  Reserved for Microsoft Dataset serialization.
    Private _ServiceMessages As New ServiceList(Of String)()
    
    'Define local List<T>
    Private _InvestigatorFamilySearchList As New ServiceList(Of InvestigatorFamilySearch)()
    ''' <summary>
    ''' Starts empty, and InvestigatorFamilySearchConvertor does not fill it. Like the other
    ''' initialized lists, it is Nothing after data-contract deserialization unless the payload
    ''' carries it.
    ''' </summary>
    Private _InvestigatorFamilySearchDeletedList As New ServiceList(Of InvestigatorFamilySearch)()
    
    ''' <summary>
    ''' Defaults to False on a new instance; nothing in this class reads it.
    ''' </summary>
    <System.Runtime.Serialization.DataMemberAttribute()>  _
    Public Overridable Property Disconnected() As Boolean
        Get
            Return _disconnected
        End Get
        Set(value As Boolean)
            _disconnected = value
        End Set
    End Property
    
    ''' <summary>
    ''' An unset session reads Guid.Empty.
    ''' </summary>
    <System.Runtime.Serialization.DataMemberAttribute()>  _
    Public Overridable Property SessionID() As Guid
        Get
            Return _sessionID
        End Get
        Set(value As Guid)
            _sessionID = value
        End Set
    End Property
    
    <System.Runtime.Serialization.DataMemberAttribute()>  _
    Public Overridable Property ServiceMessages() As ServiceList(Of String)
        Get
            Return _ServiceMessages
        End Get
        Set(value As ServiceList(Of String))
            _ServiceMessages = value
        End Set
    End Property
    
    <System.Runtime.Serialization.DataMemberAttribute()>  _
    Public Overridable Property InvestigatorFamilySearchList() As ServiceList(Of InvestigatorFamilySearch)
        Get
            Return _InvestigatorFamilySearchList
        End Get
        Set(value As ServiceList(Of InvestigatorFamilySearch))
            _InvestigatorFamilySearchList = value
        End Set
    End Property
    
    <System.Runtime.Serialization.DataMemberAttribute()>  _
    Public Overridable Property InvestigatorFamilySearchDeletedList() As ServiceList(Of InvestigatorFamilySearch)
        Get
            Return _InvestigatorFamilySearchDeletedList
        End Get
        Set(value As ServiceList(Of InvestigatorFamilySearch))
            _InvestigatorFamilySearchDeletedList = value
        End Set
    End Property
    
End Class
