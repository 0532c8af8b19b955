' Wraps the results of a participant advanced search for serialization: a list of result objects,
' a second list of the same element type, a list of message strings, and the Disconnected and
' SessionID values. RetParticipantAdvancedSearchConvertor creates one of these per load and
' appends one object per dataset row to RetParticipantAdvSearchList. It leaves every other member
' as constructed.
Imports TALMEBEX.Services.Base.BusinessObjects
Imports System.Runtime.Serialization
Imports System
Imports ClinicServicesBO = TALMEBEX.Services.ClinicServices.BusinessObjects

<DataContract()> _
Public Class RetParticipantAdvSearchDatasetEntity
	
#Region "Private Declarations"

    ''' <summary>
    ''' Neither this class nor the converter sets these two, so they keep False and the Guid default
    ''' until a caller assigns them.
    ''' </summary>
    Private _disconnected As Boolean
    Private _sessionID As Guid

    ''' <summary>
    ''' The lists are created with the object, so a new entity never starts with Nothing.
    ''' DataContractSerializer does not run field initializers, so a deserialized entity gets its
    ''' lists only from the payload.
    ''' </summary>
    Private _ServiceMessages As New ServiceList(Of String)
    Private _RetParticipantAdvSearchList As New ServiceList(Of ClinicServicesBO.RetParticipantAdvSearch)

    Private _RetParticipantAdvSearchDeletedList As New ServiceList(Of ClinicServicesBO.RetParticipantAdvSearch)

#End Region

#Region "Public Properties"

    <DataMember()> _
    Public Overridable Property Disconnected() As Boolean
        Get
            Return _disconnected
        End Get
        Set(ByVal Value As Boolean)
            _disconnected = value

        End Set
    End Property

    <DataMember()> _
 Public Overridable Property SessionID() As Guid
        Get
            Return _sessionID
        End Get
        Set(ByVal Value As Guid)
            _sessionID = value

        End Set
    End Property

    <DataMember()> _
    Public Overridable Property ServiceMessages() As ServiceList(Of String)
        Get
            Return _ServiceMessages
        End Get
        Set(ByVal Value As ServiceList(Of String))
            _ServiceMessages = Value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property RetParticipantAdvSearchList() As ServiceList(Of ClinicServicesBO.RetParticipantAdvSearch)
        Get
            Return _RetParticipantAdvSearchList
        End Get
        Set(ByVal Value As ServiceList(Of ClinicServicesBO.RetParticipantAdvSearch))
            _RetParticipantAdvSearchList = Value
        End Set
    End Property

    ''' <summary>
    ''' After LoadDatasetIntoCollection this list is still empty, because the converter adds only to
    ''' RetParticipantAdvSearchList.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property RetParticipantAdvSearchDeletedList() As ServiceList(Of ClinicServicesBO.RetParticipantAdvSearch)
        Get
            Return _RetParticipantAdvSearchDeletedList
        End Get
        Set(ByVal Value As ServiceList(Of ClinicServicesBO.RetParticipantAdvSearch))
            ' Stores whatever it is given, Nothing included, and replaces the list created at
            ' construction.
            _RetParticipantAdvSearchDeletedList = Value
        End Set
    End Property

#End Region

End Class
