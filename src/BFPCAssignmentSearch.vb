' Holds nullable Guid, number, flag and date values plus text, as a serializable data contract.
' Each private field sits behind an Overridable DataMember property whose accessors only store and
' return the value. Most members mirror BFPCAssigmentSearch, but this class has a nullable BFamID
' in place of BFam_ID and no InvestigatorCd. Several shared names also differ in type: the dates
' are Date instead of DateTimeOffset, FFLocalAgencyID is Integer instead of Short, and FFFamilyID
' is nullable. Moving values between the two classes therefore means converting those members one
' by one rather than assigning them straight across.
Imports System.Runtime.Serialization

<DataContract()> _
Public Class BFPCAssignmentSearch
    Inherits TALMEBEX.Services.Base.BusinessObjects.WICBusinessObject
#Region "Entity Property Declarations"

    ''' <summary>
    ''' This member is nullable, so unlike BFam_ID in BFPCAssigmentSearch and BFPCAssignment, it can
    ''' carry no value at all.
    ''' </summary>
    Private _BFamID As Nullable(Of Guid)
    Private _PartID As Nullable(Of Guid)
    Private _BFPCID As Nullable(Of Guid)
    Private _Postpartummonths As Nullable(Of Integer)
    Private _FFclinicId As Nullable(Of Integer)
    ''' <summary>
    ''' This is a nullable Integer here but a nullable Short in BFPCAssigmentSearch and
    ''' BFPCCaseloadSearch. Copying from those classes widens, while copying to them narrows and
    ''' throws OverflowException outside the Short range.
    ''' </summary>
    Private _FFLocalAgencyID As Nullable(Of Integer)
    ''' <summary>
    ''' String fields default to Nothing, and no accessor turns Nothing into String.Empty, so
    ''' consumers must allow for both.
    ''' </summary>
    Private _Firstname As String
    Private _Lastname As String
    Private _Middlename As String
    Private _lastnamesuffix As String
    Private _FFmemberID As Nullable(Of Integer)
    Private _stafffirstname As String
    Private _stafflastname As String
    ''' <summary>
    ''' These flags are tri-state. Nothing reads as False in a VB If test, so check HasValue
    ''' wherever an unknown value must differ from False.
    ''' </summary>
    Private _BFinterestin As Nullable(Of Boolean)
    Private _BFPreviousin As Nullable(Of Boolean)
    Private _BFPCInterestin As Nullable(Of Boolean)
    Private _Participanttypecd As String
    ''' <summary>
    ''' The three dates are Date and hold no offset, while the same-named BFPCAssigmentSearch
    ''' members are DateTimeOffset. Taking .DateTime from those drops the offset, and converting a
    ''' Date into one applies the local offset unless its Kind is Utc.
    ''' </summary>
    Private _EDD As Nullable(Of Date)
    Private _BFPCNextcontactDt As Nullable(Of Date)
    Private _BFPCExitDt As Nullable(Of Date)

    ''' <summary>
    ''' This is nullable here, so an unset FFFamilyID is Nothing rather than the 0 that the Integer
    ''' version in BFPCAssigmentSearch defaults to.
    ''' </summary>
    Private _FFFamilyID As Nullable(Of Integer)
    Private _Birthdt As Nullable(Of Date)
    Private _Spokenlanguagecd As String
    Private _donotcallin As Nullable(Of Boolean)


#End Region

#Region "Public Properties"

    ''' <summary>
    ''' No DataMember sets Name or Order. Each property name is therefore the serialized member
    ''' name, and members are written in alphabetical order, not declaration order.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property BFamID() As Nullable(Of Guid)
        Get
            Return _BFamID
        End Get
        Set(ByVal value As Nullable(Of Guid))
            _BFamID = value
        End Set
    End Property

    ''' <summary>
    ''' PartID keeps whatever is assigned, including Guid.Empty or Nothing, and no accessor
    ''' distinguishes between the two.
    ''' </summary>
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
    ''' <summary>
    ''' FFclinicId, FFmemberID and Postpartummonths are Integer? in both search classes, so they
    ''' copy between the classes directly.
    ''' </summary>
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
       Public Overridable Property FFLocalAgencyID() As Nullable(Of Integer)
        Get
            Return _FFLocalAgencyID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            _FFLocalAgencyID = value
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
    Public Overridable Property EDD() As Nullable(Of Date)
        Get
            Return _EDD
        End Get
        Set(ByVal value As Nullable(Of Date))
            _EDD = value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property BFPCNextcontactDt() As Nullable(Of Date)
        Get
            Return _BFPCNextcontactDt
        End Get
        Set(ByVal value As Nullable(Of Date))
            _BFPCNextcontactDt = value
        End Set
    End Property
    <DataMember()> _
     Public Overridable Property BFPCExitDt() As Nullable(Of Date)
        Get
            Return _BFPCExitDt
        End Get
        Set(ByVal value As Nullable(Of Date))
            _BFPCExitDt = value
        End Set
    End Property
    ''' <summary>
    ''' Because this returns Nothing rather than 0, callers can tell an absent FFFamilyID from a
    ''' real value.
    ''' </summary>
    <DataMember()> _
      Public Overridable Property FFFamilyID() As Nullable(Of Integer)
        Get
            Return _FFFamilyID
        End Get
        Set(ByVal value As Nullable(Of Integer))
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


#End Region

End Class
