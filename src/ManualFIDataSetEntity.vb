' Bundles two pairs of ServiceList collections, ProductContainer and FI items each with a matching
' deleted list, plus a session ID and a Disconnected flag, into one data contract serialized as a
' single unit.
Imports System.Runtime.Serialization
Imports TALMEBEX.Services.Base.BusinessObjects
<DataContract()> _
Public Class ManualFIDataSetEntity
    Private _disconnected As Boolean
    Private _sessionID As Guid
    ''' <summary>
    ''' Field initializers create the lists, but DataContractSerializer does not run them when
    ''' deserializing, so a list omitted from the message comes back as Nothing; the setters also
    ''' accept Nothing.
    ''' </summary>
    Private _ProductContainerList As New ServiceList(Of ProductContainer)
    ''' <summary>
    ''' Each deleted list keeps removed items apart from the live list; in MemberRosterConvertor the
    ''' same pairing sends deleted-list entries to DataRow.Delete after the live list is applied.
    ''' </summary>
    Private _ProductContainerDeletedList As New ServiceList(Of ProductContainer)
    Private _FIList As New ServiceList(Of FI)
    Private _FIDeletedList As New ServiceList(Of FI)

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
    Public Overridable Property ProductContainerList() As ServiceList(Of ProductContainer)
        Get
            Return _ProductContainerList
        End Get
        Set(ByVal value As ServiceList(Of ProductContainer))
            _ProductContainerList = value
        End Set
    End Property


    <DataMember()> _
    Public Overridable Property ProductContainerDeletedList() As ServiceList(Of ProductContainer)
        Get
            Return _ProductContainerDeletedList
        End Get
        Set(ByVal value As ServiceList(Of ProductContainer))
            _ProductContainerDeletedList = value
        End Set
    End Property


    <DataMember()> _
    Public Overridable Property FIList() As ServiceList(Of FI)
        Get
            Return _FIList
        End Get
        Set(ByVal value As ServiceList(Of FI))
            _FIList = value
        End Set
    End Property


    <DataMember()> _
    Public Overridable Property FIDeletedList() As ServiceList(Of FI)
        Get
            Return _FIDeletedList
        End Get
        Set(ByVal value As ServiceList(Of FI))
            _FIDeletedList = value
        End Set
    End Property

End Class
