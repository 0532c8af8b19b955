' Packages participant simple search results for data contract serialization: a result list, a
' second list of the same element type, a list of message strings, and the Disconnected and
' SessionID values. RetParticipantSimpleSearchConvertor creates one per load and appends one
' object per dataset row to RetParticipantSimpleSearchList. It touches none of the other members.
Imports TALMEBEX.Services.Base.BusinessObjects
Imports System.Runtime.Serialization
Imports System
Imports ClinicServicesBO = TALMEBEX.Services.ClinicServices.BusinessObjects

<DataContract()> _
Public Class RetParticipantSimpleSearchDatasetEntity
	
#Region "Private Declarations"

    ''' <summary>
    ''' These start as False and the Guid default; nothing in this class or the converter changes
    ''' them.
    ''' </summary>
    Private _disconnected As Boolean
    Private _sessionID As Guid

    ''' <summary>
    ''' The lists are created with the object, so a new entity has empty lists rather than Nothing.
    ''' DataContractSerializer skips field initializers, so after deserialization the lists come
    ''' only from the payload.
    ''' </summary>
    Private _ServiceMessages As New ServiceList(Of String)
    Private _RetParticipantSimpleSearchList As New ServiceList(Of ClinicServicesBO.RetParticipantSimpleSearch)

    Private _RetParticipantSimpleSearchDeletedList As New ServiceList(Of ClinicServicesBO.RetParticipantSimpleSearch)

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
    Public Overridable Property RetParticipantSimpleSearchList() As ServiceList(Of ClinicServicesBO.RetParticipantSimpleSearch)
        Get
            Return _RetParticipantSimpleSearchList
        End Get
        Set(ByVal Value As ServiceList(Of ClinicServicesBO.RetParticipantSimpleSearch))
            _RetParticipantSimpleSearchList = Value
        End Set
    End Property

    ''' <summary>
    ''' The converter never adds to this list. The setter stores the given list as is, Nothing
    ''' included, and replaces the one built at construction.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property RetParticipantSimpleSearchDeletedList() As ServiceList(Of ClinicServicesBO.RetParticipantSimpleSearch)
        Get
            Return _RetParticipantSimpleSearchDeletedList
        End Get
        Set(ByVal Value As ServiceList(Of ClinicServicesBO.RetParticipantSimpleSearch))
            _RetParticipantSimpleSearchDeletedList = Value
        End Set
    End Property

#End Region

End Class
