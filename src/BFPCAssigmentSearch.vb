' Holds the values read from one row of the BFPCAssigmentSearch table as a serializable data
' contract. Each private field backs one Overridable DataMember property, and its accessors only
' store and return the value. BFPCAssignmentSearchConvertor builds one instance per dataset row,
' sets the properties from the row's columns, and appends the instance to
' BFPCAssignmentSearchDatasetEntity.BFPCAssigmentSearchList. No DataMember gives a Name, so each
' property name is also the serialized element name, and renaming a property changes the contract.
Imports System.Runtime.Serialization

''' <summary>
''' Only members marked DataMember are serialized, so a property added without the attribute is
''' silently left out of the payload.
''' </summary>
<DataContract()> _
Public Class BFPCAssigmentSearch
    Inherits TALMEBEX.Services.Base.BusinessObjects.WICBusinessObject
#Region "Entity Property Declarations"

    ''' <summary>
    ''' This field is nullable, but the converter stores Guid.Empty rather than Nothing when the
    ''' PartID column is null. Loaded objects therefore have HasValue True here, and only the empty
    ''' Guid shows that the column was null.
    ''' </summary>
    Private _PartID As Nullable(Of Guid)
    ''' <summary>
    ''' The same null rule applies as for _PartID: a null BFPCID column arrives as Guid.Empty, so a
    ''' HasValue test alone does not detect it.
    ''' </summary>
    Private _BFPCID As Nullable(Of Guid)
    ''' <summary>
    ''' The nullable number fields stay Nothing when their column is null, so HasValue False is
    ''' their only marker of a missing value.
    ''' </summary>
    Private _Postpartummonths As Nullable(Of Integer)
    Private _FFclinicId As Nullable(Of Integer)
    ''' <summary>
    ''' The converter sets string fields to Nothing for a null column, except _Participanttypecd,
    ''' _Spokenlanguagecd and _InvestigatorCd, which get String.Empty. VB's = operator treats
    ''' Nothing and "" as equal, but calling .Length or any other instance member on Nothing throws.
    ''' </summary>
    Private _Firstname As String
    Private _Lastname As String
    Private _Middlename As String
    Private _lastnamesuffix As String
    Private _FFmemberID As Nullable(Of Integer)
    Private _stafffirstname As String
    Private _stafflastname As String
    ''' <summary>
    ''' These flags are tri-state: True, False, or Nothing for a null column. An If test on a
    ''' Boolean? that is Nothing behaves as False in VB, so telling unknown from False needs a
    ''' HasValue check.
    ''' </summary>
    Private _BFinterestin As Nullable(Of Boolean)
    Private _BFPreviousin As Nullable(Of Boolean)
    Private _BFPCInterestin As Nullable(Of Boolean)
    Private _Participanttypecd As String
    ''' <summary>
    ''' These three dates are DateTimeOffset here but Date in BFPCAssignmentSearch. A Date converts
    ''' to DateTimeOffset with the local offset unless its Kind is Utc, and going back through
    ''' .DateTime drops the offset.
    ''' </summary>
    Private _EDD As Nullable(Of DateTimeOffset)
    Private _BFPCNextcontactDt As Nullable(Of DateTimeOffset)
    Private _BFPCExitDt As Nullable(Of DateTimeOffset)
    ''' <summary>
    ''' This is a plain Integer, so it defaults to 0 and cannot mark a missing value. The converter
    ''' copies it from the row with no null test, unlike most neighbouring fields.
    ''' </summary>
    Private _FFFamilyID As Integer
    Private _Birthdt As Nullable(Of Date)
    Private _Spokenlanguagecd As String
    Private _donotcallin As Nullable(Of Boolean)
    ''' <summary>
    ''' This is a nullable Short here but a nullable Integer in BFPCAssignmentSearch. Copying into
    ''' that class widens, while copying back is a narrowing conversion that throws
    ''' OverflowException outside the Short range.
    ''' </summary>
    Private _FFLocalAgencyID As Nullable(Of Short)
    Private _InvestigatorCd As String
    ''' <summary>
    ''' This is a non-nullable Guid that defaults to Guid.Empty. Like _FFFamilyID, the converter
    ''' copies it from the row without a null test.
    ''' </summary>
    Private _BFam_ID As Guid

#End Region

#Region "Public Properties"

    <DataMember()> _
    Public Overridable Property PartID() As Nullable(Of Guid)
        Get
            Return _PartID
        End Get
        Set(ByVal value As Nullable(Of Guid))
            _PartID = value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property BFPCID() As Nullable(Of Guid)
        Get
            Return _BFPCID
        End Get
        Set(ByVal value As Nullable(Of Guid))
            _BFPCID = value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property Postpartummonths() As Nullable(Of Integer)
        Get
            Return _Postpartummonths
        End Get
        Set(ByVal value As Nullable(Of Integer))
            _Postpartummonths = value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property FFclinicId() As Nullable(Of Integer)
        Get
            Return _FFclinicId
        End Get
        Set(ByVal value As Nullable(Of Integer))
            _FFclinicId = value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property Firstname() As String
        Get
            Return _Firstname
        End Get
        Set(ByVal value As String)
            _Firstname = value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property Lastname() As String
        Get
            Return _Lastname
        End Get
        Set(ByVal value As String)
            _Lastname = value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property Middlename() As String
        Get
            Return _Middlename
        End Get
        Set(ByVal value As String)
            _Middlename = value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property lastnamesuffix() As String
        Get
            Return _lastnamesuffix
        End Get
        Set(ByVal value As String)
            _lastnamesuffix = value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property FFmemberID() As Nullable(Of Integer)
        Get
            Return _FFmemberID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            _FFmemberID = value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property stafffirstname() As String
        Get
            Return _stafffirstname
        End Get
        Set(ByVal value As String)
            _stafffirstname = value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property stafflastname() As String
        Get
            Return _stafflastname
        End Get
        Set(ByVal value As String)
            _stafflastname = value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property BFinterestin() As Nullable(Of Boolean)
        Get
            Return _BFinterestin
        End Get
        Set(ByVal value As Nullable(Of Boolean))
            _BFinterestin = value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property BFPreviousin() As Nullable(Of Boolean)
        Get
            Return _BFPreviousin
        End Get
        Set(ByVal value As Nullable(Of Boolean))
            _BFPreviousin = value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property BFPCInterestin() As Nullable(Of Boolean)
        Get
            Return _BFPCInterestin
        End Get
        Set(ByVal value As Nullable(Of Boolean))
            _BFPCInterestin = value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property Participanttypecd() As String
        Get
            Return _Participanttypecd
        End Get
        Set(ByVal value As String)
            _Participanttypecd = value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property EDD() As Nullable(Of DateTimeOffset)
        Get
            Return _EDD
        End Get
        Set(ByVal value As Nullable(Of DateTimeOffset))
            _EDD = value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property BFPCNextcontactDt() As Nullable(Of DateTimeOffset)
        Get
            Return _BFPCNextcontactDt
        End Get
        Set(ByVal value As Nullable(Of DateTimeOffset))
            _BFPCNextcontactDt = value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property BFPCExitDt() As Nullable(Of DateTimeOffset)
        Get
            Return _BFPCExitDt
        End Get
        Set(ByVal value As Nullable(Of DateTimeOffset))
            _BFPCExitDt = value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property FFFamilyID() As Integer
        Get
            Return _FFFamilyID
        End Get
        Set(ByVal value As Integer)
            _FFFamilyID = value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property Birthdt() As Nullable(Of Date)
        Get
            Return _Birthdt
        End Get
        Set(ByVal value As Nullable(Of Date))
            _Birthdt = value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property Spokenlanguagecd() As String
        Get
            Return _Spokenlanguagecd
        End Get
        Set(ByVal value As String)
            _Spokenlanguagecd = value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property donotcallin() As Nullable(Of Boolean)
        Get
            Return _donotcallin
        End Get
        Set(ByVal value As Nullable(Of Boolean))
            _donotcallin = value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property FFLocalAgencyID() As Nullable(Of Short)
        Get
            Return _FFLocalAgencyID
        End Get
        Set(ByVal value As Nullable(Of Short))
            _FFLocalAgencyID = value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property InvestigatorCd() As String
        Get
            Return _InvestigatorCd
        End Get
        Set(ByVal value As String)
            _InvestigatorCd = value
        End Set
    End Property
    ''' <summary>
    ''' This is always serialized as a Guid element, even when never assigned, because a
    ''' non-nullable Guid always has a value.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property BFam_ID() As Guid
        Get
            Return _BFam_ID
        End Get
        Set(ByVal value As Guid)
            _BFam_ID = value
        End Set
    End Property


#End Region

End Class
