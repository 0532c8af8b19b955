' Holds what crosses the service boundary for a family roster: the current ClinicRosterFamily
' objects, those marked for deletion, a session id and any exception raised while building it.
' FamilyRosterConvertor fills the first list from a dataset and reads both lists back when writing
' one.
Imports System.Runtime.Serialization
Imports TALMEBEX.Services.Base.BusinessObjects
Imports TALMEBEX.Services.ClinicServices.Datasets

''' <summary>
''' Dataset Entity
''' </summary>
<DataContract()> _
Public Class FamilyRosterDatasetEntity
#Region " Member Variables "
    Private m_entityException As Exception
    Private m_sessionID As Guid
    ''' <summary>
    ''' Both lists start empty for an object built with New. DataContractSerializer does not run
    ''' field initializers on deserialization, and the setters accept Nothing, so a received
    ''' entity's lists hold whatever was sent.
    ''' </summary>
    Private m_ClinicRosterFamilyList As New ServiceList(Of ClinicRosterFamily)
    Private m_ClinicRosterFamilyDeletedList As New ServiceList(Of ClinicRosterFamily)
#End Region

#Region " Properties "


    ''' <summary>
    ''' Holds any exception that may be thrown in the process of creating
    ''' the DatasetEntitiy at the server
    ''' </summary>
    <DataMember()> _
    Public Overridable Property EntityException() As Exception
        Get
            Return Me.m_entityException
        End Get
        Set(ByVal Value As Exception)
            Me.m_entityException = Value
        End Set
    End Property


    <DataMember()> _
    Public Overridable Property SessionID() As Guid
        Get
            Return Me.m_sessionID
        End Get
        Set(ByVal Value As Guid)
            Me.m_sessionID = Value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property ClinicRosterFamilyList() As ServiceList(Of ClinicRosterFamily)
        Get
            Return Me.m_ClinicRosterFamilyList
        End Get
        Set(ByVal Value As ServiceList(Of ClinicRosterFamily))
            Me.m_ClinicRosterFamilyList = Value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property ClinicRosterFamilyDeletedList() As ServiceList(Of ClinicRosterFamily)
        Get
            Return Me.m_ClinicRosterFamilyDeletedList
        End Get
        Set(ByVal Value As ServiceList(Of ClinicRosterFamily))
            Me.m_ClinicRosterFamilyDeletedList = Value
        End Set
    End Property
#End Region

End Class
