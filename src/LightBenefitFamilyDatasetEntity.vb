' Defines a serializable data contract that bundles a session identifier, a disconnected flag,
' service messages and two lists of LightFamilyMember, one for current members and one for removed
' members. Every property is a plain field-backed accessor marked DataMember, so all five values
' cross the service boundary. Nothing in the class keeps the two lists consistent, so callers
' decide which list a member belongs in.
Imports System.Runtime.Serialization
Imports TALMEBEX.Services.Base.BusinessObjects
''' <summary>
''' Carries a family's light members and, separately, members removed, so both travel in one service
''' call.
''' </summary>
<DataContract()> _
Public Class LightBenefitFamilyDatasetEntity
    Private _disconnected As Boolean
    ''' <summary>
    ''' Stays Guid.Empty until a caller assigns it; the class never generates one.
    ''' </summary>
    Private _sessionID As Guid
    ''' <summary>
    ''' Lists start empty on New so callers can add directly. Deserialization skips initializers,
    ''' and the setters accept Nothing.
    ''' </summary>
    Private _ServiceMessages As New ServiceList(Of String)
    Private _LightFamilyMemberList As New ServiceList(Of LightFamilyMember)
    Private _LightFamilyMemberDeletedList As New ServiceList(Of LightFamilyMember)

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
    Public Overridable Property ServiceMessages() As ServiceList(Of String)
        Get
            Return _ServiceMessages
        End Get
        Set(ByVal value As ServiceList(Of String))
            ' Assigning replaces the list instance, so a reference taken earlier from the getter
            ' no longer tracks this property; the same holds for both member lists.
            _ServiceMessages = value
        End Set
    End Property


    <DataMember()> _
    Public Overridable Property LightFamilyMemberList() As ServiceList(Of LightFamilyMember)
        Get
            Return _LightFamilyMemberList
        End Get
        Set(ByVal value As ServiceList(Of LightFamilyMember))
            _LightFamilyMemberList = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property LightFamilyMemberDeletedList() As ServiceList(Of LightFamilyMember)
        Get
            Return _LightFamilyMemberDeletedList
        End Get
        Set(ByVal value As ServiceList(Of LightFamilyMember))
            _LightFamilyMemberDeletedList = value
        End Set
    End Property

End Class
