' Holds one participant search result as a set of private fields, each exposed through a get/set
' property that stores or returns the value unchanged, with no validation, trimming or conversion.
' Because the class has the DataContract attribute, only the properties marked DataMember are
' serialized, and each goes through its getter and setter. Instances share no state, and the
' properties can be set or read in any order.
Imports TALMEBEX.Services.Base.BusinessObjects
Imports System.Runtime.Serialization
Imports System

''' <summary>
''' One row of a simple participant search, filled by RetParticipantSimpleSearchConvertor. String
''' and Nullable fields let null database columns pass through.
''' </summary>
<DataContract()> _
Public Class RetParticipantSimpleSearch
    Inherits WICBusinessObject
	
#Region "Private Declarations"

    ''' <summary>
    ''' After conversion, ParticipantTypeCd, WICStatusCd and HomePhoneAreaCd hold String.Empty for a
    ''' null column. The remaining strings hold Nothing.
    ''' </summary>
    Private _ParticipantTypeCd As String    
    ''' <summary>
    ''' ZipCode is a String, so its text is kept exactly as set, with no numeric parsing or length
    ''' check.
    ''' </summary>
    Private _ZipCode As String    
    ''' <summary>
    ''' The FF ids are Nullable, so "no id" (HasValue False) is kept apart from an id of 0.
    ''' </summary>
    Private _FFFamilyID As Nullable(Of Integer)    
    Private _FFClinicID As Nullable(Of Integer)    
    Private _FFMemberID As Nullable(Of Integer)    
    ''' <summary>
    ''' The name parts are stored separately and nothing here joins, trims or limits their length.
    ''' </summary>
    Private _FirstName As String    
    Private _MiddleName As String    
    Private _LastName As String    
    Private _LastNameSuffix As String    
    ''' <summary>
    ''' ParentGuardian2In and DoNotCallIn have three states: True, False, or no value for a null
    ''' column.
    ''' </summary>
    Private _ParentGuardian2In As Nullable(Of Boolean)    
    ''' <summary>
    ''' BirthDt has no offset and no value when the column was null.
    ''' </summary>
    Private _BirthDt As Nullable(Of DateTime)    
    Private _WICStatusCd As String    
    ''' <summary>
    ''' The home phone number and its area code are two separate strings, and no code here joins
    ''' them or checks their format.
    ''' </summary>
    Private _HomePhoneNr As String    
    Private _HomePhoneAreaCd As String    
    Private _DoNotCallIn As Nullable(Of Boolean)    
    ''' <summary>
    ''' FFAgencyID is Int16 (range -32768 to 32767), while the other FF ids are Integer. This type
    ''' has no ResultCount, unlike RetParticipantAdvSearch.
    ''' </summary>
    Private _FFAgencyID As Nullable(Of Int16)    

#End Region

#Region "Public Properties"

    ''' <summary>
    ''' DataMember on the property makes the serializer read through this getter and write through
    ''' the setter. No Order is given, so this class's members are written after the base class's
    ''' members in alphabetical order.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property ParticipantTypeCd() As String
        Get
            Return _ParticipantTypeCd
        End Get
        Set(ByVal Value As String)
         ' The value is stored as given, so Nothing and String.Empty stay distinct and reach
         ' consumers unchanged.
         _ParticipantTypeCd = Value
            
        End Set
    End Property    
    <DataMember()> _
    Public Overridable Property ZipCode() As String
        Get
            Return _ZipCode
        End Get
        Set(ByVal Value As String)
         _ZipCode = Value
            
        End Set
    End Property    
    ''' <summary>
    ''' An FFFamilyID with no value is serialized as a nil element rather than as 0.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property FFFamilyID() As Nullable(Of Integer)
        Get
            Return _FFFamilyID
        End Get
        Set(ByVal Value As Nullable(Of Integer))
         _FFFamilyID = Value
            
        End Set
    End Property    
    <DataMember()> _
    Public Overridable Property FFClinicID() As Nullable(Of Integer)
        Get
            Return _FFClinicID
        End Get
        Set(ByVal Value As Nullable(Of Integer))
         _FFClinicID = Value
            
        End Set
    End Property    
    <DataMember()> _
    Public Overridable Property FFMemberID() As Nullable(Of Integer)
        Get
            Return _FFMemberID
        End Get
        Set(ByVal Value As Nullable(Of Integer))
         _FFMemberID = Value
            
        End Set
    End Property    
    ''' <summary>
    ''' Members are not marked IsRequired, so a message that lacks one leaves that property at its
    ''' default (Nothing) after deserialization.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property FirstName() As String
        Get
            Return _FirstName
        End Get
        Set(ByVal Value As String)
         _FirstName = Value
            
        End Set
    End Property    
    <DataMember()> _
    Public Overridable Property MiddleName() As String
        Get
            Return _MiddleName
        End Get
        Set(ByVal Value As String)
         _MiddleName = Value
            
        End Set
    End Property    
    <DataMember()> _
    Public Overridable Property LastName() As String
        Get
            Return _LastName
        End Get
        Set(ByVal Value As String)
         _LastName = Value
            
        End Set
    End Property    
    <DataMember()> _
    Public Overridable Property LastNameSuffix() As String
        Get
            Return _LastNameSuffix
        End Get
        Set(ByVal Value As String)
         _LastNameSuffix = Value
            
        End Set
    End Property    
    ''' <summary>
    ''' Reading .Value while ParentGuardian2In has no value throws InvalidOperationException, so
    ''' callers should test HasValue or use GetValueOrDefault.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property ParentGuardian2In() As Nullable(Of Boolean)
        Get
            Return _ParentGuardian2In
        End Get
        Set(ByVal Value As Nullable(Of Boolean))
         _ParentGuardian2In = Value
            
        End Set
    End Property    
    ''' <summary>
    ''' BirthDt follows the same rule: .Value throws when no date is set.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property BirthDt() As Nullable(Of DateTime)
        Get
            Return _BirthDt
        End Get
        Set(ByVal Value As Nullable(Of DateTime))
         _BirthDt = Value
            
        End Set
    End Property    
    <DataMember()> _
    Public Overridable Property WICStatusCd() As String
        Get
            Return _WICStatusCd
        End Get
        Set(ByVal Value As String)
         _WICStatusCd = Value
            
        End Set
    End Property    
    <DataMember()> _
    Public Overridable Property HomePhoneNr() As String
        Get
            Return _HomePhoneNr
        End Get
        Set(ByVal Value As String)
         _HomePhoneNr = Value
            
        End Set
    End Property    
    ''' <summary>
    ''' HomePhoneAreaCd can hold either String.Empty or Nothing, so treating them alike needs
    ''' String.IsNullOrEmpty.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property HomePhoneAreaCd() As String
        Get
            Return _HomePhoneAreaCd
        End Get
        Set(ByVal Value As String)
         _HomePhoneAreaCd = Value
            
        End Set
    End Property    
    <DataMember()> _
    Public Overridable Property DoNotCallIn() As Nullable(Of Boolean)
        Get
            Return _DoNotCallIn
        End Get
        Set(ByVal Value As Nullable(Of Boolean))
         _DoNotCallIn = Value
            
        End Set
    End Property    
    ''' <summary>
    ''' The setter takes Int16, so a caller holding an Integer id must narrow it. For example,
    ''' CShort(40000) throws OverflowException, while 32767 fits.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property FFAgencyID() As Nullable(Of Int16)
        Get
            Return _FFAgencyID
        End Get
        Set(ByVal Value As Nullable(Of Int16))
         ' The value is stored without a range check beyond what Int16 itself enforces.
         _FFAgencyID = Value
            
        End Set
    End Property    

#End Region

End Class
