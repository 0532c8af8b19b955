' Holds one row of a family search. Each value is exposed as a serializable property over a
' private field: family and member identifiers, name parts, status and type codes, contact fields,
' card numbers, flags and dates. Rows are gathered in the result lists of
' FamilySearchNonSimpleDatasetEntity. No member validates or derives anything, and each setter
' stores its value as given, so empty strings, Nothing and out-of-range numbers pass through. Each
' DataMember takes its property's name, so renaming a property changes the serialized contract
' seen by clients.
#Region " Imported Namespaces "
Option Explicit On
Option Strict On

Imports System.Runtime.Serialization
Imports TALMEBEX.Services.Base.BusinessObjects

#End Region

''' -----------------------------------------------------------------------------------------
''' <summary>
''' The business entity used to contains Family Search Results.
''' </summary>
''' -----------------------------------------------------------------------------------------
<DataContract()>
Public Class FamilySearchResult
    Inherits WICBusinessObject

#Region "Constructors"

    ''' <summary>
    ''' Runs the WICBusinessObject constructor and adds no setup of its own. DataContractSerializer
    ''' does not call this constructor when it deserializes a row.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

#End Region

#Region "Column_Properties"

    ''' <summary>
    ''' This is a non-nullable Guid, so a row without a value reads as the Guid default rather than
    ''' Nothing. FMem_ID behaves the same way.
    ''' </summary>
    Private _BFam_ID As System.Guid
    <DataMember()>
    Public Overridable Property BFam_ID() As System.Guid
        Get
            Return _BFam_ID
        End Get
        Set(value As System.Guid)
            _BFam_ID = value
        End Set
    End Property

    ''' <summary>
    ''' A nullable DateTime with no offset, unlike the DateTimeOffset fields further down.
    ''' Converting a DateTime whose Kind is Unspecified to DateTimeOffset treats it as local time,
    ''' so comparing the two kinds can shift by the machine's offset.
    ''' </summary>
    Private _BirthDt As System.Nullable(Of System.DateTime)
    <DataMember()>
    Public Overridable Property BirthDt() As System.Nullable(Of System.DateTime)
        Get
            Return _BirthDt
        End Get
        Set(value As System.Nullable(Of System.DateTime))
            _BirthDt = value
        End Set
    End Property

    Private _FMem_ID As System.Guid
    <DataMember()>
    Public Overridable Property FMem_ID() As System.Guid
        Get
            Return _FMem_ID
        End Get
        Set(value As System.Guid)
            _FMem_ID = value
        End Set
    End Property

    ''' <summary>
    ''' A plain Integer, so an unset value reads as 0 and cannot be told apart from a real 0. The
    ''' other FF-prefixed IDs below are nullable and can make that distinction.
    ''' </summary>
    Private _FFMemberID As Integer
    <DataMember()>
    Public Overridable Property FFMemberID() As Integer
        Get
            Return _FFMemberID
        End Get
        Set(value As Integer)
            _FFMemberID = value
        End Set
    End Property

    Private _FirstName As String
    <DataMember()>
    Public Overridable Property FirstName() As String
        Get
            Return _FirstName
        End Get
        Set(value As String)
            _FirstName = value
        End Set
    End Property

    Private _LastName As String
    <DataMember()>
    Public Overridable Property LastName() As String
        Get
            Return _LastName
        End Get
        Set(value As String)
            _LastName = value
        End Set
    End Property

    ''' <summary>
    ''' Name parts are stored separately and never joined here. A caller building a display name
    ''' must handle Nothing in any of them, since String fields start as Nothing.
    ''' </summary>
    Private _LastNameSuffix As String
    <DataMember()>
    Public Overridable Property LastNameSuffix() As String
        Get
            Return _LastNameSuffix
        End Get
        Set(value As String)
            _LastNameSuffix = value
        End Set
    End Property

    Private _Middlename As String
    <DataMember()>
    Public Overridable Property Middlename() As String
        Get
            Return _Middlename
        End Get
        Set(value As String)
            _Middlename = value
        End Set
    End Property

    ''' <summary>
    ''' Independent of WICStatusCd further down. The class keeps both codes and never copies one
    ''' into the other.
    ''' </summary>
    Private _Part_DN_WICStatusCd As String
    <DataMember()>
    Public Overridable Property Part_DN_WICStatusCd() As String
        Get
            Return _Part_DN_WICStatusCd
        End Get
        Set(value As String)
            _Part_DN_WICStatusCd = value
        End Set
    End Property

    Private _Part_TypeCd As String
    <DataMember()>
    Public Overridable Property Part_TypeCd() As String
        Get
            Return _Part_TypeCd
        End Get
        Set(value As String)
            _Part_TypeCd = value
        End Set
    End Property

    ''' <summary>
    ''' Stored as a String while FFMemberID is an Integer, so the text here is kept exactly as
    ''' given, with no numeric conversion.
    ''' </summary>
    Private _OldMemberID As String
    <DataMember()>
    Public Overridable Property OldMemberID() As String
        Get
            Return _OldMemberID
        End Get
        Set(value As String)
            _OldMemberID = value
        End Set
    End Property

    Private _FI_NR As String
    <DataMember()>
    Public Overridable Property FI_NR() As String
        Get
            Return _FI_NR
        End Get
        Set(value As String)
            _FI_NR = value
        End Set
    End Property

    ''' <summary>
    ''' A nullable Integer: Nothing means no value was supplied, which is distinct from 0. The
    ''' clinic and local agency IDs below follow the same rule.
    ''' </summary>
    Private _FFFamilyID As System.Nullable(Of Integer)
    <DataMember()>
    Public Overridable Property FFFamilyID() As System.Nullable(Of Integer)
        Get
            Return _FFFamilyID
        End Get
        Set(value As System.Nullable(Of Integer))
            _FFFamilyID = value
        End Set
    End Property

    Private _FFClinicID As System.Nullable(Of Integer)
    <DataMember()>
    Public Overridable Property FFClinicID() As System.Nullable(Of Integer)
        Get
            Return _FFClinicID
        End Get
        Set(value As System.Nullable(Of Integer))
            _FFClinicID = value
        End Set
    End Property

    Private _FFLocalAgencyID As System.Nullable(Of Integer)
    <DataMember()>
    Public Overridable Property FFLocalAgencyID() As System.Nullable(Of Integer)
        Get
            Return _FFLocalAgencyID
        End Get
        Set(value As System.Nullable(Of Integer))
            _FFLocalAgencyID = value
        End Set
    End Property

    ''' <summary>
    ''' Area code and number are kept in two strings. Nothing here checks their length or digits, so
    ''' formatting is left to callers.
    ''' </summary>
    Private _HomePhoneAreaCd As String
    <DataMember()>
    Public Overridable Property HomePhoneAreaCd() As String
        Get
            Return _HomePhoneAreaCd
        End Get
        Set(value As String)
            _HomePhoneAreaCd = value
        End Set
    End Property

    Private _HomePhoneNr As String
    <DataMember()>
    Public Overridable Property HomePhoneNr() As String
        Get
            Return _HomePhoneNr
        End Get
        Set(value As String)
            _HomePhoneNr = value
        End Set
    End Property

    Private _ZipCode As String
    <DataMember()>
    Public Overridable Property ZipCode() As String
        Get
            Return _ZipCode
        End Get
        Set(value As String)
            _ZipCode = value
        End Set
    End Property

    ''' <summary>
    ''' A String rather than a number, so comparisons order values as text. When lengths are equal
    ''' this matches numeric order, but "999" sorts after "1000" because '9' is greater than '1'.
    ''' </summary>
    Private _FMGS_year As String
    <DataMember()>
    Public Overridable Property FMGS_year() As String
        Get
            Return _FMGS_year
        End Get
        Set(value As String)
            _FMGS_year = value
        End Set
    End Property

    Private _FMCBD_CheckNr As System.Nullable(Of Integer)
    <DataMember()>
    Public Overridable Property FMCBD_CheckNr() As System.Nullable(Of Integer)
        Get
            Return _FMCBD_CheckNr
        End Get
        Set(value As System.Nullable(Of Integer))
            _FMCBD_CheckNr = value
        End Set
    End Property

    Private _BFam_InvestigatorCd As String
    <DataMember()>
    Public Overridable Property BFam_InvestigatorCd() As String
        Get
            Return _BFam_InvestigatorCd
        End Get
        Set(value As String)
            _BFam_InvestigatorCd = value
        End Set
    End Property

    ''' <summary>
    ''' Held as a nullable Decimal, so only the numeric value survives: 0123 and 123 store the same
    ''' value, and leading zeros are not kept. EBTCardNr further down is a separate field, and
    ''' setting one leaves the other unchanged.
    ''' </summary>
    Private _EbtCardNo As System.Nullable(Of Decimal)
    <DataMember()>
    Public Overridable Property EbtCardNo() As System.Nullable(Of Decimal)
        Get
            Return _EbtCardNo
        End Get
        Set(value As System.Nullable(Of Decimal))
            _EbtCardNo = value
        End Set
    End Property

    ''' <summary>
    ''' A three-state flag in which Nothing, False and True are distinct. In a VB If test, Nothing
    ''' behaves as False, so check HasValue when an unknown value must be handled on its own.
    ''' DeceasedIn and OverageIn work the same way.
    ''' </summary>
    Private _DoNotCallIn As System.Nullable(Of Boolean)
    <DataMember()>
    Public Overridable Property DoNotCallIn() As System.Nullable(Of Boolean)
        Get
            Return _DoNotCallIn
        End Get
        Set(value As System.Nullable(Of Boolean))
            _DoNotCallIn = value
        End Set
    End Property

    Private _DeceasedIn As System.Nullable(Of Boolean)
    <DataMember()>
    Public Overridable Property DeceasedIn() As System.Nullable(Of Boolean)
        Get
            Return _DeceasedIn
        End Get
        Set(value As System.Nullable(Of Boolean))
            _DeceasedIn = value
        End Set
    End Property

    Private _OverageIn As System.Nullable(Of Boolean)
    <DataMember()>
    Public Overridable Property OverageIn() As System.Nullable(Of Boolean)
        Get
            Return _OverageIn
        End Get
        Set(value As System.Nullable(Of Boolean))
            _OverageIn = value
        End Set
    End Property

    ''' <summary>
    ''' Carried on each row. Nothing in this class ties it to the number of rows in any list.
    ''' </summary>
    Private _ResultCount As System.Nullable(Of Integer)
    <DataMember()>
    Public Overridable Property ResultCount() As System.Nullable(Of Integer)
        Get
            Return _ResultCount
        End Get
        Set(value As System.Nullable(Of Integer))
            _ResultCount = value
        End Set
    End Property

    Private _SexCd As String
    <DataMember()>
    Public Overridable Property SexCd() As String
        Get
            Return _SexCd
        End Get
        Set(value As String)
            _SexCd = value
        End Set
    End Property

    Private _ApplicationTypeCd As String
    <DataMember()>
    Public Overridable Property ApplicationTypeCd() As String
        Get
            Return _ApplicationTypeCd
        End Get
        Set(value As String)
            _ApplicationTypeCd = value
        End Set
    End Property

    Private _WICStatusCd As String
    <DataMember()>
    Public Overridable Property WICStatusCd() As String
        Get
            Return _WICStatusCd
        End Get
        Set(value As String)
            _WICStatusCd = value
        End Set
    End Property

    ''' <summary>
    ''' DateTimeOffset keeps the offset with the moment. Two values for the same instant in
    ''' different offsets compare equal while showing different local times.
    ''' </summary>
    Private _RecordedDt As System.Nullable(Of System.DateTimeOffset)
    <DataMember()>
    Public Overridable Property RecordedDt() As System.Nullable(Of System.DateTimeOffset)
        Get
            Return _RecordedDt
        End Get
        Set(value As System.Nullable(Of System.DateTimeOffset))
            _RecordedDt = value
        End Set
    End Property

    Private _CertificationEndDt As System.Nullable(Of System.DateTimeOffset)
    <DataMember()>
    Public Overridable Property CertificationEndDt() As System.Nullable(Of System.DateTimeOffset)
        Get
            Return _CertificationEndDt
        End Get
        Set(value As System.Nullable(Of System.DateTimeOffset))
            _CertificationEndDt = value
        End Set
    End Property

    ''' <summary>
    ''' Code values are plain strings with no check against a set of allowed codes.
    ''' </summary>
    Private _FIIssuanceCd As String
    <DataMember()>
    Public Overridable Property FIIssuanceCd() As String
        Get
            Return _FIIssuanceCd
        End Get
        Set(value As String)
            _FIIssuanceCd = value
        End Set
    End Property

    ''' <summary>
    ''' FirstUseDt and LastUseDt are set independently. No check keeps LastUseDt at or after
    ''' FirstUseDt.
    ''' </summary>
    Private _FirstUseDt As System.Nullable(Of System.DateTimeOffset)
    <DataMember()>
    Public Overridable Property FirstUseDt() As System.Nullable(Of System.DateTimeOffset)
        Get
            Return _FirstUseDt
        End Get
        Set(value As System.Nullable(Of System.DateTimeOffset))
            _FirstUseDt = value
        End Set
    End Property

    Private _LastUseDt As System.Nullable(Of System.DateTimeOffset)
    <DataMember()>
    Public Overridable Property LastUseDt() As System.Nullable(Of System.DateTimeOffset)
        Get
            Return _LastUseDt
        End Get
        Set(value As System.Nullable(Of System.DateTimeOffset))
            _LastUseDt = value
        End Set
    End Property

    ''' <summary>
    ''' Separate from EbtCardNo above and serialized under its own name. The two can hold different
    ''' values, or either one can be Nothing.
    ''' </summary>
    Private _EBTCardNr As System.Nullable(Of Decimal)
    <DataMember()>
    Public Overridable Property EBTCardNr() As System.Nullable(Of Decimal)
        Get
            Return _EBTCardNr
        End Get
        Set(value As System.Nullable(Of Decimal))
            _EBTCardNr = value
        End Set
    End Property

    Private _EndorserName As String
    <DataMember()>
    Public Overridable Property EndorserName() As String
        Get
            Return _EndorserName
        End Get
        Set(value As String)
            _EndorserName = value
        End Set
    End Property

    ''' <summary>
    ''' Nullable, so Nothing can mark a missing value here, unlike FFMemberID, which defaults to 0.
    ''' </summary>
    Private _EndorserFFMemberID As System.Nullable(Of Integer)
    <DataMember()>
    Public Overridable Property EndorserFFMemberID() As System.Nullable(Of Integer)
        Get
            Return _EndorserFFMemberID
        End Get
        Set(value As System.Nullable(Of Integer))
            _EndorserFFMemberID = value
        End Set
    End Property

#End Region

End Class
