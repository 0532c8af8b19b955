' Carries one row of a family search result as a data-contract object; every field is exposed
' through an Overridable DataMember property that stores and returns values unchanged.
' InvestigatorFamilySearchConvertor builds these objects from typed dataset rows and appends them
' to InvestigatorFamilySearchDatasetEntity, which serializes the list. Keys and flags that the
' source may lack are Nullable. BFamID and FFFamilyId are plain value types and so always carry a
' value.
Imports System.Runtime.Serialization
Imports TALMEBEX.Services.Base.BusinessObjects

<System.Runtime.Serialization.DataContractAttribute()> _
Public Class InvestigatorFamilySearch

	Inherits WICBusinessObject

	'Local Variables
	Private _BFamID As System.Guid
	''' <summary>
	''' Nullable, yet the convertor stores Guid.Empty rather than Nothing when the source column is
	''' null. Objects built there therefore always have HasValue True, so a missing key shows up as
	''' Guid.Empty.
	''' </summary>
	Private _FMemID As System.Nullable(Of System.Guid)
	Private _PartID As System.Nullable(Of System.Guid)
	''' <summary>
	''' Plain Integer, so an unset instance reads 0; the convertor copies it without a null check.
	''' </summary>
	Private _FFFamilyId As Integer
	''' <summary>
	''' Short holds -32768 to 32767; Nothing marks a missing source value.
	''' </summary>
	Private _FFLocalAgencyID As System.Nullable(Of Short)
	Private _FFClinicID As System.Nullable(Of Integer)
	''' <summary>
	''' The convertor sets this to String.Empty for a null column, while HomePhonenr becomes
	''' Nothing. An absent area code therefore reads as an empty string, and an absent number reads
	''' as Nothing.
	''' </summary>
	Private _HomePhoneAreaCd As String
	Private _HomePhonenr As String
	''' <summary>
	''' Also mapped to String.Empty from a null column, like WICStatusCd.
	''' </summary>
	Private _InvestigatorCd As String
	Private _DoNotCallIn As System.Nullable(Of Boolean)
	Private _FFmemberID As System.Nullable(Of Integer)
	Private _FirstName As String
	Private _MiddleName As String
	Private _LastName As String
	Private _LastNameSuffix As String
	''' <summary>
	''' A DateTime without offset; Nothing when the source has no value.
	''' </summary>
	Private _BirthDt As System.Nullable(Of System.DateTime)
	Private _WICStatusCd As String
	Private _Category As String
	Private _ZipCode As String
	''' <summary>
	''' DeceasedIn and OverageIn are three-state, so Nothing differs from False.
	''' </summary>
	Private _DeceasedIn As System.Nullable(Of Boolean)
	Private _OverageIn As System.Nullable(Of Boolean)
	''' <summary>
	''' Filled per row from the source's ResultCount column; nothing in this class computes it.
	''' </summary>
	Private _ResultCount As System.Nullable(Of Integer)

	'BFamID
	<System.Runtime.Serialization.DataMemberAttribute()> _
	Public Overridable Property BFamID() As System.Guid
		Get
			Return _BFamID
		End Get
		Set(ByVal value As System.Guid)
			' Stores the key as given; Guid.Empty is accepted.
			_BFamID = value
		End Set
	End Property

	'FMemID
	<System.Runtime.Serialization.DataMemberAttribute()> _
	Public Overridable Property FMemID() As System.Nullable(Of System.Guid)
		Get
			Return _FMemID
		End Get
		Set(ByVal value As System.Nullable(Of System.Guid))
			_FMemID = value
		End Set
	End Property

	'PartID
	<System.Runtime.Serialization.DataMemberAttribute()> _
	Public Overridable Property PartID() As System.Nullable(Of System.Guid)
		Get
			Return _PartID
		End Get
		Set(ByVal value As System.Nullable(Of System.Guid))
			_PartID = value
		End Set
	End Property

	'FFFamilyId
	<System.Runtime.Serialization.DataMemberAttribute()> _
	Public Overridable Property FFFamilyId() As Integer
		Get
			Return _FFFamilyId
		End Get
		Set(ByVal value As Integer)
			_FFFamilyId = value
		End Set
	End Property

	'FFLocalAgencyID
	<System.Runtime.Serialization.DataMemberAttribute()> _
	Public Overridable Property FFLocalAgencyID() As System.Nullable(Of Short)
		Get
			Return _FFLocalAgencyID
		End Get
		Set(ByVal value As System.Nullable(Of Short))
			_FFLocalAgencyID = value
		End Set
	End Property

	'FFClinicID
	<System.Runtime.Serialization.DataMemberAttribute()> _
	Public Overridable Property FFClinicID() As System.Nullable(Of Integer)
		Get
			Return _FFClinicID
		End Get
		Set(ByVal value As System.Nullable(Of Integer))
			_FFClinicID = value
		End Set
	End Property

	'HomePhoneAreaCd
	<System.Runtime.Serialization.DataMemberAttribute()> _
	Public Overridable Property HomePhoneAreaCd() As String
		Get
			Return _HomePhoneAreaCd
		End Get
		Set(ByVal value As String)
			_HomePhoneAreaCd = value
		End Set
	End Property

	'HomePhonenr
	<System.Runtime.Serialization.DataMemberAttribute()> _
	Public Overridable Property HomePhonenr() As String
		Get
			Return _HomePhonenr
		End Get
		Set(ByVal value As String)
			_HomePhonenr = value
		End Set
	End Property

	'InvestigatorCd
	<System.Runtime.Serialization.DataMemberAttribute()> _
	Public Overridable Property InvestigatorCd() As String
		Get
			Return _InvestigatorCd
		End Get
		Set(ByVal value As String)
			_InvestigatorCd = value
		End Set
	End Property

	'DoNotCallIn
	<System.Runtime.Serialization.DataMemberAttribute()> _
	Public Overridable Property DoNotCallIn() As System.Nullable(Of Boolean)
		Get
			Return _DoNotCallIn
		End Get
		Set(ByVal value As System.Nullable(Of Boolean))
			_DoNotCallIn = value
		End Set
	End Property

	'FFmemberID
	<System.Runtime.Serialization.DataMemberAttribute()> _
	Public Overridable Property FFmemberID() As System.Nullable(Of Integer)
		Get
			Return _FFmemberID
		End Get
		Set(ByVal value As System.Nullable(Of Integer))
			_FFmemberID = value
		End Set
	End Property

	'FirstName
	<System.Runtime.Serialization.DataMemberAttribute()> _
	Public Overridable Property FirstName() As String
		Get
			Return _FirstName
		End Get
		Set(ByVal value As String)
			_FirstName = value
		End Set
	End Property

	'MiddleName
	<System.Runtime.Serialization.DataMemberAttribute()> _
	Public Overridable Property MiddleName() As String
		Get
			Return _MiddleName
		End Get
		Set(ByVal value As String)
			_MiddleName = value
		End Set
	End Property

	'LastName
	<System.Runtime.Serialization.DataMemberAttribute()> _
	Public Overridable Property LastName() As String
		Get
			Return _LastName
		End Get
		Set(ByVal value As String)
			_LastName = value
		End Set
	End Property

	'LastNameSuffix
	<System.Runtime.Serialization.DataMemberAttribute()> _
	Public Overridable Property LastNameSuffix() As String
		Get
			Return _LastNameSuffix
		End Get
		Set(ByVal value As String)
			_LastNameSuffix = value
		End Set
	End Property

	'BirthDt
	<System.Runtime.Serialization.DataMemberAttribute()> _
	Public Overridable Property BirthDt() As System.Nullable(Of System.DateTime)
		Get
			Return _BirthDt
		End Get
		Set(ByVal value As System.Nullable(Of System.DateTime))
			_BirthDt = value
		End Set
	End Property

	'WICStatusCd
	<System.Runtime.Serialization.DataMemberAttribute()> _
	Public Overridable Property WICStatusCd() As String
		Get
			Return _WICStatusCd
		End Get
		Set(ByVal value As String)
			_WICStatusCd = value
		End Set
	End Property

	'Category
	<System.Runtime.Serialization.DataMemberAttribute()> _
	Public Overridable Property Category() As String
		Get
			Return _Category
		End Get
		Set(ByVal value As String)
			_Category = value
		End Set
	End Property

	'ZipCode
	<System.Runtime.Serialization.DataMemberAttribute()> _
	Public Overridable Property ZipCode() As String
		Get
			Return _ZipCode
		End Get
		Set(ByVal value As String)
			_ZipCode = value
		End Set
	End Property

	'DeceasedIn
	<System.Runtime.Serialization.DataMemberAttribute()> _
	Public Overridable Property DeceasedIn() As System.Nullable(Of Boolean)
		Get
			Return _DeceasedIn
		End Get
		Set(ByVal value As System.Nullable(Of Boolean))
			_DeceasedIn = value
		End Set
	End Property

	'OverageIn
	<System.Runtime.Serialization.DataMemberAttribute()> _
	Public Overridable Property OverageIn() As System.Nullable(Of Boolean)
		Get
			Return _OverageIn
		End Get
		Set(ByVal value As System.Nullable(Of Boolean))
			_OverageIn = value
		End Set
	End Property

	'ResultCount
	<System.Runtime.Serialization.DataMemberAttribute()> _
	Public Overridable Property ResultCount() As System.Nullable(Of Integer)
		Get
			Return _ResultCount
		End Get
		Set(ByVal value As System.Nullable(Of Integer))
			_ResultCount = value
		End Set
	End Property

End Class
