' Serializable payload that carries a session identifier, an optional exception, and two lists of
' ClinicRosterMember: the roster members and those marked for deletion. Every property is a plain
' field-backed accessor marked DataMember, and the class itself does nothing with either list.
Imports System.Runtime.Serialization
Imports TALMEBEX.Services.Base.BusinessObjects
''' <summary>
''' Roster payload. The deleted list drives row deletion in
''' MemberRosterConvertor.LoadCollectionIntoDataset, after adds and updates.
''' </summary>
<DataContract()> _
Public Class MemberRosterDatasetEntity
    ''' <summary>
    ''' EntityException travels as a data member. MemberRosterConvertor never sets it.
    ''' </summary>
    Private _entityException As Exception

    ''' <summary>
    ''' Guid.Empty until a caller assigns it.
    ''' </summary>
    Private _sessionID As Guid

    ''' <summary>
    ''' A new instance gets empty lists, but when the serializer builds the object initializers do
    ''' not run, so a list absent from the message stays Nothing.
    ''' </summary>
    Private _ClinicRosterMemberList As New ServiceList(Of ClinicRosterMember)
    Private _ClinicRosterMemberDeletedList As New ServiceList(Of ClinicRosterMember)

    <DataMember()> _
    Public Overridable Property EntityException() As Exception
        Get
            Return _entityException
        End Get
        Set(ByVal value As Exception)
            _entityException = value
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
    Public Overridable Property ClinicRosterMemberList() As ServiceList(Of ClinicRosterMember)
        Get
            Return _ClinicRosterMemberList
        End Get
        Set(ByVal value As ServiceList(Of ClinicRosterMember))
            _ClinicRosterMemberList = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property ClinicRosterMemberDeletedList() As ServiceList(Of ClinicRosterMember)
        Get
            Return _ClinicRosterMemberDeletedList
        End Get
        Set(ByVal value As ServiceList(Of ClinicRosterMember))
            _ClinicRosterMemberDeletedList = value
        End Set
    End Property

End Class
