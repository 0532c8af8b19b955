' Represents one family member as a data contract: identity and name fields, guardian and proxy
' flags, a family key, audit values, a birth date and three pairs of child lists. Each pair holds
' current Participant, FMAlias or ProxyEndorserApproval items in one ServiceList and removed ones
' in a matching Deleted list, so one serialized member carries both sets. All properties are
' Overridable pass-throughs marked DataMember. The lists are handed out and replaced by reference,
' so changes made through a getter alter this object's own list.
Imports System.Runtime.Serialization
Imports TALMEBEX.Services.Base.BusinessObjects

<DataContract()> _
Public Class FamilyMember
    Inherits WICBusinessObject

#Region " Private Fields "

    Private _ID As Guid
    ''' <summary>
    ''' An Integer kept apart from the Guid ID; both are stored independently and neither is
    ''' generated here.
    ''' </summary>
    Private _FFMemberID As Integer
    ''' <summary>
    ''' Name parts are kept separate, and this class does not combine, trim or validate them.
    ''' </summary>
    Private _FirstName As String
    Private _MiddleName As String
    Private _LastName As String
    Private _LastNameSuffix As String
    ''' <summary>
    ''' Three independent Boolean flags; nothing here stops ParentGuardianIn, ParentGuardian2In and
    ''' ProxyIn from being True at the same time.
    ''' </summary>
    Private _ParentGuardianIn As Boolean
    Private _ParentGuardian2In As Boolean
    Private _ProxyIn As Boolean
    Private _SpecialNeeds As String
    Private _BFam_ID As Guid
    ''' <summary>
    ''' Text, unlike the Integer FFMemberID and the Guid ID, so it can hold any format.
    ''' </summary>
    Private _OldMemberID As String
    Private _InsertStfpID As Guid
    Private _InsertDt As DateTime
    Private _ModifyStfpID As Guid
    Private _ModifyDt As DateTime
    ''' <summary>
    ''' Nullable, so a member can exist with no birth date; check HasValue before using it.
    ''' </summary>
    Private _BirthDt As Nullable(Of DateTimeOffset)
    Private _HideReasonCd As String
    Private _HIEID As String
    ''' <summary>
    ''' Each list is created empty by its initializer on normal construction. DataContractSerializer
    ''' skips initializers, so a deserialized member may have Nothing here if the list was absent
    ''' from the data.
    ''' </summary>
    Private _ParticipantList As New ServiceList(Of Participant)
    ''' <summary>
    ''' Deleted lists are separate objects: removing an item from ParticipantList does not add it
    ''' here, so the caller must do both.
    ''' </summary>
    Private _ParticipantDeletedList As New ServiceList(Of Participant)
    Private _FMAliasList As New ServiceList(Of FMAlias)
    Private _FMAliasDeletedList As New ServiceList(Of FMAlias)
    Private _ProxyEndorserApprovalList As New ServiceList(Of ProxyEndorserApproval)
    Private _ProxyEndorserApprovalDeletedList As New ServiceList(Of ProxyEndorserApproval)

#End Region

#Region " Public Properites "

    <DataMember()> _
    Public Overridable Property ID() As System.Guid
        Get
            Return _ID
        End Get
        Set(ByVal value As System.Guid)
            _ID = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property FFMemberID() As Integer
        Get
            Return _FFMemberID
        End Get
        Set(ByVal value As Integer)
            _FFMemberID = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property FirstName() As String
        Get
            Return _FirstName
        End Get
        Set(ByVal value As String)
            _FirstName = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property MiddleName() As String
        Get
            Return _MiddleName
        End Get
        Set(ByVal value As String)
            _MiddleName = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property LastName() As String
        Get
            Return _LastName
        End Get
        Set(ByVal value As String)
            _LastName = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property LastNameSuffix() As String
        Get
            Return _LastNameSuffix
        End Get
        Set(ByVal value As String)
            _LastNameSuffix = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property ParentGuardianIn() As Boolean
        Get
            Return _ParentGuardianIn
        End Get
        Set(ByVal value As Boolean)
            _ParentGuardianIn = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property ParentGuardian2In() As Boolean
        Get
            Return _ParentGuardian2In
        End Get
        Set(ByVal value As Boolean)
            _ParentGuardian2In = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property ProxyIn() As Boolean
        Get
            Return _ProxyIn
        End Get
        Set(ByVal value As Boolean)
            _ProxyIn = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property SpecialNeeds() As String
        Get
            Return _SpecialNeeds
        End Get
        Set(ByVal value As String)
            _SpecialNeeds = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property BFam_ID() As System.Guid
        Get
            Return _BFam_ID
        End Get
        Set(ByVal value As System.Guid)
            _BFam_ID = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property OldMemberID() As String
        Get
            Return _OldMemberID
        End Get
        Set(ByVal value As String)
            _OldMemberID = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property InsertStfpID() As System.Guid
        Get
            Return _InsertStfpID
        End Get
        Set(ByVal value As System.Guid)
            _InsertStfpID = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property InsertDt() As System.DateTime
        Get
            Return _InsertDt
        End Get
        Set(ByVal value As System.DateTime)
            _InsertDt = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property ModifyStfpID() As System.Guid
        Get
            Return _ModifyStfpID
        End Get
        Set(ByVal value As System.Guid)
            _ModifyStfpID = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property ModifyDt() As System.DateTime
        Get
            Return _ModifyDt
        End Get
        Set(ByVal value As System.DateTime)
            _ModifyDt = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property BirthDt() As Nullable(Of System.DateTimeOffset)
        Get
            Return _BirthDt
        End Get
        Set(ByVal value As Nullable(Of System.DateTimeOffset))
            _BirthDt = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property HideReasonCd() As String
        Get
            Return _HideReasonCd
        End Get
        Set(ByVal value As String)
            _HideReasonCd = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property HIEID() As String
        Get
            Return _HIEID
        End Get
        Set(ByVal value As String)
            _HIEID = value
        End Set
    End Property

    ''' <summary>
    ''' Returns the live list, not a copy, so Add or Remove through this getter changes the member
    ''' itself.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property ParticipantList() As ServiceList(Of Participant)
        Get
            Return _ParticipantList
        End Get
        Set(ByVal value As ServiceList(Of Participant))
            ' Replaces the list reference outright. The setter also accepts Nothing and stores it
            ' as is, so readers should not assume the list exists.
            _ParticipantList = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property ParticipantDeletedList() As ServiceList(Of Participant)
        Get
            Return _ParticipantDeletedList
        End Get
        Set(ByVal value As ServiceList(Of Participant))
            _ParticipantDeletedList = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property FMAliasList() As ServiceList(Of FMAlias)
        Get
            Return _FMAliasList
        End Get
        Set(ByVal value As ServiceList(Of FMAlias))
            _FMAliasList = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property FMAliasDeletedList() As ServiceList(Of FMAlias)
        Get
            Return _FMAliasDeletedList
        End Get
        Set(ByVal value As ServiceList(Of FMAlias))
            _FMAliasDeletedList = value
        End Set
    End Property

    ''' <summary>
    ''' Same List/DeletedList pattern as the participant and alias pairs; each side is maintained
    ''' separately by the caller.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property ProxyEndorserApprovalList() As ServiceList(Of ProxyEndorserApproval)
        Get
            Return _ProxyEndorserApprovalList
        End Get
        Set(ByVal value As ServiceList(Of ProxyEndorserApproval))
            _ProxyEndorserApprovalList = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property ProxyEndorserApprovalDeletedList() As ServiceList(Of ProxyEndorserApproval)
        Get
            Return _ProxyEndorserApprovalDeletedList
        End Get
        Set(ByVal value As ServiceList(Of ProxyEndorserApproval))
            _ProxyEndorserApprovalDeletedList = value
        End Set
    End Property

#End Region

End Class
