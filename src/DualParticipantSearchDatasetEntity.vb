' Data contract that carries the results of a dual participant search between service layers.
' Besides the Disconnected flag and SessionID, it holds three ServiceList collections: messages,
' the search results, and a separate list for removed results. The constructor creates all three
' lists, so code that builds the object directly can add to them at once.
Imports System.Runtime.Serialization
Imports TALMEBEX.Services.Base.BusinessObjects

<DataContract()> Public Class DualParticipantSearchDatasetEntity

    ' Control and status properties of the DTO entity
    '-----------------------------------------------
    Private _disconnected As Boolean
    Private _sessionID As Guid

    '-----------------------------------------------
    ' ServiceList member management list
    Private _ServiceMessages As ServiceList(Of String)

    'collection lists
    Private _DualParticipantSearchList As ServiceList(Of DualParticipantSearch)
    Private _DualParticipantSearchDeletedList As ServiceList(Of DualParticipantSearch)


    ''' <summary>
    ''' DataContractSerializer does not run this constructor when it deserializes, so after
    ''' transport the lists hold only what the serialized data supplied.
    ''' </summary>
    Public Sub New()
        ' member list constructors for the collection
        '---------------------------------------------
        _ServiceMessages = New ServiceList(Of String)

        'collection lists
        _DualParticipantSearchList = New ServiceList(Of DualParticipantSearch)
        _DualParticipantSearchDeletedList = New ServiceList(Of DualParticipantSearch)

    End Sub 'New

#Region " DTO entity properties "

    <DataMember()> Public Overridable Property Disconnected() As Boolean
        Get
            Return _disconnected
        End Get
        Set(ByVal value As Boolean)
            _disconnected = value
        End Set
    End Property

    <DataMember()> Public Overridable Property SessionID() As Guid
        Get
            Return _sessionID
        End Get
        Set(ByVal value As Guid)
            _sessionID = value
        End Set
    End Property



    '--------------------------------------------------------------------------------------------------
    ' List Member property declarations for data transport
    ' -------------------------------------------------------------------------------------------------

    <DataMember()> Public Overridable Property ServiceMessages() As ServiceList(Of String)
        Get
            Return _ServiceMessages
        End Get
        Set(ByVal value As ServiceList(Of String))
            _ServiceMessages = value
        End Set
    End Property

    'collection lists
    <DataMember()> Public Overridable Property DualParticipantSearchList() As ServiceList(Of DualParticipantSearch)
        Get
            ' The getter returns the live list, so items added through it, as the convertor does,
            ' change this entity directly.
            Return _DualParticipantSearchList
        End Get
        Set(ByVal value As ServiceList(Of DualParticipantSearch))
            ' Assigning replaces the list reference; code still holding the old list no longer
            ' affects this entity.
            _DualParticipantSearchList = value
        End Set
    End Property

    <DataMember()> Public Overridable Property DualParticipantSearchDeletedList() As ServiceList(Of DualParticipantSearch)
        Get
            Return _DualParticipantSearchDeletedList
        End Get
        Set(ByVal value As ServiceList(Of DualParticipantSearch))
            ' Kept apart from DualParticipantSearchList, so an item can be carried in either list
            ' independently.
            _DualParticipantSearchDeletedList = value
        End Set
    End Property

#End Region

End Class
