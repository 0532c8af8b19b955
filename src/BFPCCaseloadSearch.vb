' Holds one record's names, phone and address text, identifiers, tri-state flags and dates as a
' serializable data contract. Each value sits in a private field behind an Overridable DataMember
' property whose accessors only store and return it. Its identifier, flag and date members share
' both names and types with BFPCAssigmentSearch: DateTimeOffset dates, a Short FFLocalAgencyID, an
' Integer FFFamilyID and a Guid BFam_ID. Those values therefore copy between the two classes
' without conversion. It has no PartID or BFPCID member, and its address, phone, wicstatuscd,
' Firstname1 and Lastname1 members have no counterpart in the search classes.
Imports System.Runtime.Serialization

<DataContract()> _
Public Class BFPCCaseloadSearch
    Inherits TALMEBEX.Services.Base.BusinessObjects.WICBusinessObject
#Region "Entity Property Declarations"

    Private _lastnamesuffix As String
    Private _EDD As Nullable(Of DateTimeOffset)
    Private _BFPCExitDt As Nullable(Of DateTimeOffset)
    ''' <summary>
    ''' This is a plain Integer that defaults to 0 and cannot mark a missing value. It matches
    ''' FFFamilyID in BFPCAssigmentSearch rather than the nullable one in BFPCAssignmentSearch.
    ''' </summary>
    Private _FFFamilyID As Integer
    ''' <summary>
    ''' The area code and number are kept as separate strings with no format check, and no member
    ''' joins them.
    ''' </summary>
    Private _homephoneareacd As String
    Private _homephonenr As String
    ''' <summary>
    ''' The address parts, like the phone parts, are independent strings. Nothing here requires that
    ''' the street or PO box be set, and nothing checks the zip fields.
    ''' </summary>
    Private _streetaddrline1 As String
    Private _apartment As String
    Private _POBox As String
    Private _Zipcode As String
    Private _Zipplus4 As String
    ''' <summary>
    ''' Birthdt is a Date while the other three dates are DateTimeOffset, so only Birthdt carries no
    ''' offset.
    ''' </summary>
    Private _Birthdt As Nullable(Of Date)
    Private _donotcallin As Nullable(Of Boolean)
    Private _FFclinicId As Nullable(Of Integer)
    ''' <summary>
    ''' This is a nullable Short, as in BFPCAssigmentSearch. Assigning BFPCAssignmentSearch's
    ''' Integer? value narrows and throws OverflowException outside the Short range.
    ''' </summary>
    Private _FFLocalAgencyID As Nullable(Of Short)

    Private _Firstname As String
    Private _Lastname As String
    Private _Middlename As String

    Private _FFmemberID As Nullable(Of Integer)

    ''' <summary>
    ''' This is a second name pair, separate from _Firstname and _Lastname. The two pairs are
    ''' independent, and nothing here copies one into the other.
    ''' </summary>
    Private _Firstname1 As String
    Private _Lastname1 As String
    ''' <summary>
    ''' These flags are tri-state: a VB If treats Nothing as False, so callers that must separate
    ''' unknown from False have to test HasValue.
    ''' </summary>
    Private _BFinterestin As Nullable(Of Boolean)
    Private _BFPreviousin As Nullable(Of Boolean)
    Private _BFPCInterestin As Nullable(Of Boolean)
    Private _Participanttypecd As String
    Private _BFPCNextcontactDt As Nullable(Of DateTimeOffset)
    ''' <summary>
    ''' This is free text, with no allowed-value check in this class.
    ''' </summary>
    Private _wicstatuscd As String
    ''' <summary>
    ''' It is declared apart from _streetaddrline1, but declaration order has no effect on the
    ''' serialized layout.
    ''' </summary>
    Private _streetaddrline2 As String
    Private _Spokenlanguagecd As String
    Private _InvestigatorCd As String
    ''' <summary>
    ''' This is a non-nullable Guid that defaults to Guid.Empty, so it is serialized even when never
    ''' assigned.
    ''' </summary>
    Private _BFam_ID As Guid

#End Region

#Region "Public Properties"

    ''' <summary>
    ''' No DataMember sets Order, so DataContractSerializer writes these members alphabetically
    ''' after the base-class members, not in the order declared here.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property lastnamesuffix() As String
        Get
            Return _lastnamesuffix
        End Get
        Set(ByVal Value As String)
            _lastnamesuffix = Value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property EDD() As Nullable(Of DateTimeOffset)
        Get
            Return _EDD
        End Get
        Set(ByVal Value As Nullable(Of DateTimeOffset))
            _EDD = Value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property BFPCExitDt() As Nullable(Of DateTimeOffset)
        Get
            Return _BFPCExitDt
        End Get
        Set(ByVal Value As Nullable(Of DateTimeOffset))
            _BFPCExitDt = Value
        End Set
    End Property
    ''' <summary>
    ''' This returns 0 for a value that was never set, and callers cannot tell that apart from a
    ''' real 0.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property FFFamilyID() As Integer
        Get
            Return _FFFamilyID
        End Get
        Set(ByVal Value As Integer)
            _FFFamilyID = Value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property homephoneareacd() As String
        Get
            Return _homephoneareacd
        End Get
        Set(ByVal Value As String)
            _homephoneareacd = Value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property homephonenr() As String
        Get
            Return _homephonenr
        End Get
        Set(ByVal Value As String)
            _homephonenr = Value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property streetaddrline1() As String
        Get
            Return _streetaddrline1
        End Get
        Set(ByVal Value As String)
            _streetaddrline1 = Value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property apartment() As String
        Get
            Return _apartment
        End Get
        Set(ByVal Value As String)
            _apartment = Value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property POBox() As String
        Get
            Return _POBox
        End Get
        Set(ByVal Value As String)
            _POBox = Value
        End Set
    End Property
    ''' <summary>
    ''' Zipcode and Zipplus4 are separate strings, and no accessor joins, pads or validates them.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property Zipcode() As String
        Get
            Return _Zipcode
        End Get
        Set(ByVal Value As String)
            _Zipcode = Value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property Zipplus4() As String
        Get
            Return _Zipplus4
        End Get
        Set(ByVal Value As String)
            _Zipplus4 = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property Birthdt() As Nullable(Of Date)
        Get
            Return _Birthdt
        End Get
        Set(ByVal Value As Nullable(Of Date))
            _Birthdt = Value
        End Set
    End Property
    ''' <summary>
    ''' A derived class that overrides this property must keep Nothing distinct from False if
    ''' callers rely on the third state.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property donotcallin() As Nullable(Of Boolean)
        Get
            Return _donotcallin
        End Get
        Set(ByVal Value As Nullable(Of Boolean))
            _donotcallin = Value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property FFclinicId() As Nullable(Of Integer)
        Get
            Return _FFclinicId
        End Get
        Set(ByVal Value As Nullable(Of Integer))
            _FFclinicId = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property FFLocalAgencyID() As Nullable(Of Short)
        Get
            Return _FFLocalAgencyID
        End Get
        Set(ByVal Value As Nullable(Of Short))
            _FFLocalAgencyID = Value
        End Set
    End Property

    ''' <summary>
    ''' Firstname, Lastname and Middlename are kept exactly as given, with no trimming or case
    ''' change in the accessors.
    ''' </summary>
    <DataMember()> _
  Public Overridable Property Firstname() As String
        Get
            Return _Firstname
        End Get
        Set(ByVal Value As String)
            _Firstname = Value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property Lastname() As String
        Get
            Return _Lastname
        End Get
        Set(ByVal Value As String)
            _Lastname = Value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property Middlename() As String
        Get
            Return _Middlename
        End Get
        Set(ByVal Value As String)
            _Middlename = Value
        End Set
    End Property
    <DataMember()> _
   Public Overridable Property FFmemberID() As Nullable(Of Integer)
        Get
            Return _FFmemberID
        End Get
        Set(ByVal Value As Nullable(Of Integer))
            _FFmemberID = Value
        End Set
    End Property
    ''' <summary>
    ''' Firstname1 and Lastname1 serialize as their own elements beside Firstname and Lastname, so
    ''' clients see both pairs.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property Firstname1() As String
        Get
            Return _Firstname1
        End Get
        Set(ByVal Value As String)
            _Firstname1 = Value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property Lastname1() As String
        Get
            Return _Lastname1
        End Get
        Set(ByVal Value As String)
            _Lastname1 = Value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property BFinterestin() As Nullable(Of Boolean)
        Get
            Return _BFinterestin
        End Get
        Set(ByVal Value As Nullable(Of Boolean))
            _BFinterestin = Value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property BFPreviousin() As Nullable(Of Boolean)
        Get
            Return _BFPreviousin
        End Get
        Set(ByVal Value As Nullable(Of Boolean))
            _BFPreviousin = Value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property BFPCInterestin() As Nullable(Of Boolean)
        Get
            Return _BFPCInterestin
        End Get
        Set(ByVal Value As Nullable(Of Boolean))
            _BFPCInterestin = Value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property Participanttypecd() As String
        Get
            Return _Participanttypecd
        End Get
        Set(ByVal Value As String)
            _Participanttypecd = Value
        End Set
    End Property
    ''' <summary>
    ''' This is a DateTimeOffset, like EDD and BFPCExitDt, so the offset set by the caller survives
    ''' serialization.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property BFPCNextcontactDt() As Nullable(Of DateTimeOffset)
        Get
            Return _BFPCNextcontactDt
        End Get
        Set(ByVal Value As Nullable(Of DateTimeOffset))
            _BFPCNextcontactDt = Value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property wicstatuscd() As String
        Get
            Return _wicstatuscd
        End Get
        Set(ByVal Value As String)
            _wicstatuscd = Value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property streetaddrline2() As String
        Get
            Return _streetaddrline2
        End Get
        Set(ByVal Value As String)
            _streetaddrline2 = Value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property Spokenlanguagecd() As String
        Get
            Return _Spokenlanguagecd
        End Get
        Set(ByVal Value As String)
            _Spokenlanguagecd = Value
        End Set
    End Property
    ''' <summary>
    ''' InvestigatorCd has no default and stays Nothing until it is set.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property InvestigatorCd() As String
        Get
            Return _InvestigatorCd
        End Get
        Set(ByVal Value As String)
            _InvestigatorCd = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property BFam_ID() As Guid
        Get
            Return _BFam_ID
        End Get
        Set(ByVal Value As Guid)
            _BFam_ID = Value
        End Set
    End Property


#End Region

End Class
