' Holds a serializable bundle of EBTCard records with a flag, a caller-supplied session Guid, a
' list of message strings and a version string, all exposed as plain get/set properties with no
' checks. Current cards and cards to be deleted travel in two separate lists, so a receiver can
' tell removals apart without the records carrying a marker. Only the properties marked DataMember
' belong to the data contract; the private fields are not serialized directly.
Imports TALMEBEX.Services.Base.BusinessObjects
#Region " EBTCardDataSetEntity "

<System.Runtime.Serialization.DataContract()> _
Public Class EBTCardDataSetEntity

#Region " Property Variables "
    Private _disconnected As Boolean
    Private _sessionID As Guid
    ''' <summary>
    ''' The three lists start empty when the object is built with New. When DataContractSerializer
    ''' rebuilds the object, field initializers do not run, so each list is whatever the message
    ''' carried and can be Nothing if that member was absent.
    ''' </summary>
    Private _ServiceMessages As ServiceList(Of String) = New ServiceList(Of String)
    Private _EBTCardList As ServiceList(Of EBTCard) = New ServiceList(Of EBTCard)
    ''' <summary>
    ''' Cards placed here are kept apart from EBTCardList; nothing in this class moves a card
    ''' between the two lists.
    ''' </summary>
    Private _EBTCardDeletedList As ServiceList(Of EBTCard) = New ServiceList(Of EBTCard)
    Private _version As String
#End Region

#Region " Properties "
    ''' <summary>
    ''' Determines whether the data set is for disconnected use.
    ''' </summary>
    ''' <returns>A boolean value</returns>
    <System.Runtime.Serialization.DataMember()> _
    Public Overridable Property Disconnected() As Boolean
        Get
            Return _disconnected
        End Get
        Set(ByVal Value As Boolean)
            _disconnected = Value
        End Set
    End Property

    ''' <summary>
    ''' Represents a user defined SessionID.
    ''' </summary>
    ''' <returns>A Guid type</returns>
    ''' <remarks>Represents a user defined SessionID. 
    ''' Has no relevance to the data management classes. 
    ''' Need to be handled by the UI components using the data classes.
    ''' </remarks>
    <System.Runtime.Serialization.DataMember()> _
    Public Overridable Property SessionID() As Guid
        Get
            Return _sessionID
        End Get
        Set(ByVal Value As Guid)
            _sessionID = Value
        End Set
    End Property

    <System.Runtime.Serialization.DataMember()> _
    Public Overridable Property ServiceMessages() As ServiceList(Of String)
        Get
            Return _ServiceMessages
        End Get
        Set(ByVal value As ServiceList(Of String))
            _ServiceMessages = value
        End Set
    End Property

    <System.Runtime.Serialization.DataMember()> _
    Public Overridable Property EBTCardList() As ServiceList(Of EBTCard)
        Get
            Return _EBTCardList
        End Get
        Set(ByVal value As ServiceList(Of EBTCard))
            _EBTCardList = value
        End Set
    End Property

    <System.Runtime.Serialization.DataMember()> _
    Public Overridable Property EBTCardDeletedList() As ServiceList(Of EBTCard)
        Get
            Return _EBTCardDeletedList
        End Get
        Set(ByVal value As ServiceList(Of EBTCard))
            _EBTCardDeletedList = value
        End Set
    End Property

    ''' <summary>
    ''' Version is the only property here not marked Overridable, so subclasses cannot replace its
    ''' accessors.
    ''' </summary>
    <System.Runtime.Serialization.DataMember()> _
    Public Property Version() As String
        Get
            Return _version
        End Get
        Set(ByVal Value As String)
            _version = Value
        End Set
    End Property
#End Region

End Class

#End Region
