' Represents one counselor contact as a data contract. Its scalar properties are plain get/set
' pairs, and its documentation topics sit below it in two lists. BFPCDocumentationList holds the
' topics to keep and BFPCDocumentationDeletedList the ones to remove, the same paired-list shape
' the convertor uses when it adds, updates and then deletes rows. Both lists start as empty
' ServiceList instances when the object is constructed.
Imports System.Runtime.Serialization
Imports TALMEBEX.Services.Base.BusinessObjects

''' <summary>One breastfeeding peer counselor contact during a pregnancy, with the documentation topics it covered.</summary>
<DataContract()> _
Public Class BFPCContact
    Inherits WICBusinessObject

    Private _ID As System.Guid
    <DataMember()> _
    Public Overridable Property ID() As System.Guid
        Get
            Return _ID
        End Get
        Set(ByVal value As System.Guid)
            _ID = value
        End Set
    End Property

    ''' <summary>
    ''' Links the contact to its parent by Guid; a contact built without it points at Guid.Empty.
    ''' </summary>
    Private _Preg_ID As System.Guid
    <DataMember()> _
    Public Overridable Property Preg_ID() As System.Guid
        Get
            Return _Preg_ID
        End Get
        Set(ByVal value As System.Guid)
            _Preg_ID = value
        End Set
    End Property

    ''' <summary>
    ''' A code string; nothing here limits it to a known set of values.
    ''' </summary>
    Private _ContactTypeCd As String
    <DataMember()> _
    Public Overridable Property ContactTypeCd() As String
        Get
            Return _ContactTypeCd
        End Get
        Set(ByVal value As String)
            _ContactTypeCd = value
        End Set
    End Property

    Private _BFPC_ID As System.Guid
    <DataMember()> _
    Public Overridable Property BFPC_ID() As System.Guid
        Get
            Return _BFPC_ID
        End Get
        Set(ByVal value As System.Guid)
            _BFPC_ID = value
        End Set
    End Property

    Private _InsertStfpID As System.Guid
    <DataMember()> _
    Public Overridable Property InsertStfpID() As System.Guid
        Get
            Return _InsertStfpID
        End Get
        Set(ByVal value As System.Guid)
            _InsertStfpID = value
        End Set
    End Property

    Private _InsertDt As System.DateTime
    <DataMember()> _
    Public Overridable Property InsertDt() As System.DateTime
        Get
            Return _InsertDt
        End Get
        Set(ByVal value As System.DateTime)
            _InsertDt = value
        End Set
    End Property

    Private _ModifyStfpID As System.Guid
    <DataMember()> _
    Public Overridable Property ModifyStfpID() As System.Guid
        Get
            Return _ModifyStfpID
        End Get
        Set(ByVal value As System.Guid)
            _ModifyStfpID = value
        End Set
    End Property

    Private _ModifyDt As System.DateTime
    <DataMember()> _
    Public Overridable Property ModifyDt() As System.DateTime
        Get
            Return _ModifyDt
        End Get
        Set(ByVal value As System.DateTime)
            _ModifyDt = value
        End Set
    End Property

    ''' <summary>
    ''' RecordedDt is a DateTimeOffset while ContactDt and the audit stamps are DateTime, so only
    ''' RecordedDt keeps its offset.
    ''' </summary>
    Private _RecordedDt As System.DateTimeOffset
    <DataMember()> _
    Public Overridable Property RecordedDt() As System.DateTimeOffset
        Get
            Return _RecordedDt
        End Get
        Set(ByVal value As System.DateTimeOffset)
            _RecordedDt = value
        End Set
    End Property

    Private _ContactDt As System.DateTime
    <DataMember()> _
    Public Overridable Property ContactDt() As System.DateTime
        Get
            Return _ContactDt
        End Get
        Set(ByVal value As System.DateTime)
            _ContactDt = value
        End Set
    End Property

    ''' <summary>
    ''' Free text that may be Nothing; no length is checked here.
    ''' </summary>
    Private _Notes As String
    <DataMember()> _
    Public Overridable Property Notes() As String
        Get
            Return _Notes
        End Get
        Set(ByVal value As String)
            _Notes = value
        End Set
    End Property

    ''' <summary>
    ''' Initialized when the object is constructed. DataContractSerializer does not run field
    ''' initializers when it deserializes, so after a round trip the list is whatever the XML held,
    ''' and the setter also accepts Nothing.
    ''' </summary>
    Private _BFPCDocumentationList As New ServiceList(Of BFPCDocumentation)
    <DataMember()> _
    Public Overridable Property BFPCDocumentationList() As ServiceList(Of BFPCDocumentation)
        Get
            Return _BFPCDocumentationList
        End Get
        Set(ByVal value As ServiceList(Of BFPCDocumentation))
            _BFPCDocumentationList = value
        End Set
    End Property

    ''' <summary>
    ''' Kept apart from the main list. In the convertor's paired-list pass for its EBT lists,
    ''' deletions run after all adds and updates, so an item in both lists ends up deleted.
    ''' </summary>
    Private _BFPCDocumentationDeletedList As New ServiceList(Of BFPCDocumentation)
    <DataMember()> _
    Public Overridable Property BFPCDocumentationDeletedList() As ServiceList(Of BFPCDocumentation)
        Get
            Return _BFPCDocumentationDeletedList
        End Get
        Set(ByVal value As ServiceList(Of BFPCDocumentation))
            _BFPCDocumentationDeletedList = value
        End Set
    End Property

End Class
