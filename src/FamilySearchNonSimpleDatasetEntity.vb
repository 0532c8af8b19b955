' Carries a family search response as a serializable data contract: a session ID, a disconnected
' flag, a list of service message strings, and a list of FamilySearchResult rows with a companion
' list for deleted rows. Unlike the row type, it does not inherit WICBusinessObject and acts as a
' plain container. Normal construction creates each list through its field initializer.
' DataContractSerializer skips constructors and initializers, so any list missing from incoming
' data deserializes as Nothing.
#Region " Imported Namespaces "
Option Explicit On
Option Strict On

Imports System.Runtime.Serialization
Imports TALMEBEX.Services.Base.BusinessObjects

#End Region

''' -----------------------------------------------------------------------------------------
''' <summary>
''' The business entity used to contains Family Search Results.
''' </summary>
''' -----------------------------------------------------------------------------------------
<DataContract()>
Public Class FamilySearchNonSimpleDatasetEntity

#Region "Constructors"

    ''' <summary>
    ''' No base class is declared, so MyBase.New runs the Object constructor. In VB the field
    ''' initializers that create the lists run right after this call.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

#End Region

#Region "Properties"
    Private _disconnected As Boolean
    <DataMember()>
    Public Overridable Property Disconnected() As Boolean
        Get
            Return _disconnected
        End Get
        Set(value As Boolean)
            _disconnected = value
        End Set
    End Property

    Private _sessionID As System.Guid
    <DataMember()>
    Public Overridable Property SessionID() As System.Guid
        Get
            Return _sessionID
        End Get
        Set(value As System.Guid)
            _sessionID = value
        End Set
    End Property

    Private _ServiceMessages As New ServiceList(Of String)
    <DataMember()>
    Public Overridable Property ServiceMessages() As ServiceList(Of String)
        Get
            Return _ServiceMessages
        End Get
        Set(value As ServiceList(Of String))
            _ServiceMessages = value
        End Set
    End Property

    Private _FamilySearchResultList As New ServiceList(Of FamilySearchResult)
    <DataMember()>
    Public Overridable Property FamilySearchResultList() As ServiceList(Of FamilySearchResult)
        Get
            Return _FamilySearchResultList
        End Get
        Set(value As ServiceList(Of FamilySearchResult))
            _FamilySearchResultList = value
        End Set
    End Property

    ''' <summary>
    ''' Kept apart from FamilySearchResultList. Adding a row to one list does not touch the other,
    ''' so a caller must move a row between them itself.
    ''' </summary>
    Private _FamilySearchResultDeletedList As New ServiceList(Of FamilySearchResult)
    <DataMember()>
    Public Overridable Property FamilySearchResultDeletedList() As ServiceList(Of FamilySearchResult)
        Get
            Return _FamilySearchResultDeletedList
        End Get
        Set(value As ServiceList(Of FamilySearchResult))
            _FamilySearchResultDeletedList = value
        End Set
    End Property

#End Region

End Class
