' Turns the rows of a typed StatewideList table into serializable StatewideList objects gathered
' in a StatewideListDataSetEntity. StatewideList is a flat property bag with one property per
' column. StatewideListConvertor walks the table and copies each row, checking every nullable
' column before it reads it. StatewideListDataSetEntity is the container that goes over the wire,
' with a live list, a deleted list, a message list and session fields. A caller hands a dataset to
' LoadDatasetIntoCollection and gets back a new entity, which the convertor also keeps in Entity
' until the next call.
Imports System.Runtime.Serialization
Imports TALMEBEX.Services.ClinicServices.Datasets
Imports TALMEBEX.Services.Base.BusinessObjects

<DataContract()>
Public Class StatewideList
Inherits WICBusinessObject


#Region "Member Variables"
	''' <summary>
	''' ID and FFMemberID are plain value types, so an instance always holds a value for them, and
	''' the convertor copies them without a null check.
	''' </summary>
	Private _ID As Guid 
	Private _FFMemberID As Integer 
	Private _FFFamilyID As Integer? 
	Private _FFClinicID As Integer? 
	Private _FirstName As String 
	Private _MiddleName As String 
	Private _LastName As String 
	Private _LastNameSuffix As String 
	Private _ParticipantTypeCd As String 
	Private _WICStatusCd As String 
	Private _SexCd As String 
	Private _ApplicationTypeCd As String 
	Private _ZipCode As String 
	Private _HomePhoneAreaCd As String 
	Private _HomePhoneNr As String 
	Private _FIIssuanceCd As String 
	Private _PGFirstName As String 
	Private _PGMiddleName As String 
	Private _PGLastName As String 
	Private _PGLastNameSuffix As String 
	Private _PGFFMemberID As Integer? 
	Private _FFLocalAgencyID As Short? 
	Private _EBTCardNr As Decimal? 
	''' <summary>
	''' InsertDt is a plain DateTime while the other dates are nullable DateTimeOffset values, so it
	''' has no empty state and is copied straight from the row.
	''' </summary>
	Private _InsertDt As [DateTime]
	Private _RecordedDt As DateTimeOffset? 
	Private _FirstUseDt As DateTimeOffset? 
	Private _LastUseDt As DateTimeOffset? 
	Private _CertificationEndDt As DateTimeOffset? 
	Private _CategoricalEligibilityEndDt As DateTimeOffset? 
	Private _BirthDt As DateTimeOffset? 
        
#End Region
#Region "Public Properties"
	''' <summary>
	''' Every property simply returns or replaces its field. DataMember puts each one in the
	''' serialized contract, and Overridable lets a derived type replace an accessor.
	''' </summary>
	<DataMember()>
	Public Overridable Property ID() As Guid
		Get
			Return _ID
		End Get
		Set(ByVal value As Guid)
			_ID = value
		End Set
	End Property
	<DataMember()>
	Public Overridable Property FFMemberID() As Integer
		Get
			Return _FFMemberID
		End Get
		Set(ByVal value As Integer)
			_FFMemberID = value
		End Set
	End Property
	<DataMember()>
	Public Overridable Property FFFamilyID() As Integer?
		Get
			Return _FFFamilyID
		End Get
		Set(ByVal value As Integer?)
			_FFFamilyID = value
		End Set
	End Property
	<DataMember()>
	Public Overridable Property FFClinicID() As Integer?
		Get
			Return _FFClinicID
		End Get
		Set(ByVal value As Integer?)
			_FFClinicID = value
		End Set
	End Property
	<DataMember()>
	Public Overridable Property FirstName() As String
		Get
			Return _FirstName
		End Get
		Set(ByVal value As String)
			_FirstName = value
		End Set
	End Property
	<DataMember()>
	Public Overridable Property MiddleName() As String
		Get
			Return _MiddleName
		End Get
		Set(ByVal value As String)
			_MiddleName = value
		End Set
	End Property
	<DataMember()>
	Public Overridable Property LastName() As String
		Get
			Return _LastName
		End Get
		Set(ByVal value As String)
			_LastName = value
		End Set
	End Property
	<DataMember()>
	Public Overridable Property LastNameSuffix() As String
		Get
			Return _LastNameSuffix
		End Get
		Set(ByVal value As String)
			_LastNameSuffix = value
		End Set
	End Property
	<DataMember()>
	Public Overridable Property ParticipantTypeCd() As String
		Get
			Return _ParticipantTypeCd
		End Get
		Set(ByVal value As String)
			_ParticipantTypeCd = value
		End Set
	End Property
	<DataMember()>
	Public Overridable Property WICStatusCd() As String
		Get
			Return _WICStatusCd
		End Get
		Set(ByVal value As String)
			_WICStatusCd = value
		End Set
	End Property
	<DataMember()>
	Public Overridable Property SexCd() As String
		Get
			Return _SexCd
		End Get
		Set(ByVal value As String)
			_SexCd = value
		End Set
	End Property
	<DataMember()>
	Public Overridable Property ApplicationTypeCd() As String
		Get
			Return _ApplicationTypeCd
		End Get
		Set(ByVal value As String)
			_ApplicationTypeCd = value
		End Set
	End Property
	<DataMember()>
	Public Overridable Property ZipCode() As String
		Get
			Return _ZipCode
		End Get
		Set(ByVal value As String)
			_ZipCode = value
		End Set
	End Property
	<DataMember()>
	Public Overridable Property HomePhoneAreaCd() As String
		Get
			Return _HomePhoneAreaCd
		End Get
		Set(ByVal value As String)
			_HomePhoneAreaCd = value
		End Set
	End Property
	<DataMember()>
	Public Overridable Property HomePhoneNr() As String
		Get
			Return _HomePhoneNr
		End Get
		Set(ByVal value As String)
			_HomePhoneNr = value
		End Set
	End Property
	<DataMember()>
	Public Overridable Property FIIssuanceCd() As String
		Get
			Return _FIIssuanceCd
		End Get
		Set(ByVal value As String)
			_FIIssuanceCd = value
		End Set
	End Property
	<DataMember()>
	Public Overridable Property PGFirstName() As String
		Get
			Return _PGFirstName
		End Get
		Set(ByVal value As String)
			_PGFirstName = value
		End Set
	End Property
	<DataMember()>
	Public Overridable Property PGMiddleName() As String
		Get
			Return _PGMiddleName
		End Get
		Set(ByVal value As String)
			_PGMiddleName = value
		End Set
	End Property
	<DataMember()>
	Public Overridable Property PGLastName() As String
		Get
			Return _PGLastName
		End Get
		Set(ByVal value As String)
			_PGLastName = value
		End Set
	End Property
	<DataMember()>
	Public Overridable Property PGLastNameSuffix() As String
		Get
			Return _PGLastNameSuffix
		End Get
		Set(ByVal value As String)
			_PGLastNameSuffix = value
		End Set
	End Property
	<DataMember()>
	Public Overridable Property PGFFMemberID() As Integer?
		Get
			Return _PGFFMemberID
		End Get
		Set(ByVal value As Integer?)
			_PGFFMemberID = value
		End Set
	End Property
	<DataMember()>
	Public Overridable Property FFLocalAgencyID() As Short?
		Get
			Return _FFLocalAgencyID
		End Get
		Set(ByVal value As Short?)
			_FFLocalAgencyID = value
		End Set
	End Property
	<DataMember()>
	Public Overridable Property EBTCardNr() As Decimal?
		Get
			Return _EBTCardNr
		End Get
		Set(ByVal value As Decimal?)
			_EBTCardNr = value
		End Set
	End Property
	<DataMember()>
	Public Overridable Property InsertDt() As [DateTime]
		Get
			Return _InsertDt
		End Get
		Set(ByVal value As [DateTime])
			_InsertDt = value
		End Set
	End Property
	<DataMember()>
	Public Overridable Property RecordedDt() As DateTimeOffset?
		Get
			Return _RecordedDt
		End Get
		Set(ByVal value As DateTimeOffset?)
			_RecordedDt = value
		End Set
	End Property
	<DataMember()>
	Public Overridable Property FirstUseDt() As DateTimeOffset?
		Get
			Return _FirstUseDt
		End Get
		Set(ByVal value As DateTimeOffset?)
			_FirstUseDt = value
		End Set
	End Property
	<DataMember()>
	Public Overridable Property LastUseDt() As DateTimeOffset?
		Get
			Return _LastUseDt
		End Get
		Set(ByVal value As DateTimeOffset?)
			_LastUseDt = value
		End Set
	End Property
	<DataMember()>
	Public Overridable Property CertificationEndDt() As DateTimeOffset?
		Get
			Return _CertificationEndDt
		End Get
		Set(ByVal value As DateTimeOffset?)
			_CertificationEndDt = value
		End Set
	End Property
	<DataMember()>
	Public Overridable Property CategoricalEligibilityEndDt() As DateTimeOffset?
		Get
			Return _CategoricalEligibilityEndDt
		End Get
		Set(ByVal value As DateTimeOffset?)
			_CategoricalEligibilityEndDt = value
		End Set
	End Property
	<DataMember()>
	Public Overridable Property BirthDt() As DateTimeOffset?
		Get
			Return _BirthDt
		End Get
		Set(ByVal value As DateTimeOffset?)
			_BirthDt = value
		End Set
	End Property
#End Region
End Class
''' <summary>
''' _entity is the working target that LoadStatewideList appends to, so it must be assigned before
''' the loader runs, and one instance should not serve two loads at once.
''' </summary>
Public Class StatewideListConvertor
    Private _entity As StatewideListDataSetEntity

    ''' <summary>
    ''' Returns the entity from the most recent LoadDatasetIntoCollection or
    ''' LoadCollectionIntoDataset call. A value set here is discarded by the next load, which
    ''' creates its own entity.
    ''' </summary>
    Public Overridable  Property Entity() As StatewideListDataSetEntity
        Get
            Return _entity
        End Get
        Set(ByVal value As StatewideListDataSetEntity)
            _entity = value
        End Set
    End Property

    ''' <summary>
    ''' Creates a fresh entity on every call, so loading twice gives two independent results instead
    ''' of appending. Only the StatewideList table is read. For a table with three rows the returned
    ''' entity holds three items in row order, and an empty table gives an empty list, not Nothing.
    ''' </summary>
    Public Overridable Function LoadDatasetIntoCollection(ByVal thisDataset As StatewideListDataSet) As StatewideListDataSetEntity
        _entity = New StatewideListDataSetEntity()

        ' thisDataset is dereferenced here, so Nothing throws a NullReferenceException after
        ' _entity has already been replaced by the new empty entity.
        Dim tableStatewideList As StatewideListDataSet.StatewideListDataTable = thisDataset.StatewideList
		LoadStatewideList(tableStatewideList)

        Return _entity
    End Function

    Public Overridable Sub LoadCollectionIntoDataset(ByVal thisDataset As StatewideListDataSet, ByVal entity As StatewideListDataSetEntity)
        _entity = entity
    End Sub
#Region "Load Collection"
	''' <summary>
	''' Appends one StatewideList per row to _entity.StatewideListList in table row order. It relies
	''' on LoadDatasetIntoCollection having set _entity first.
	''' </summary>
	Private Sub LoadStatewideList(ByVal tableStatewideList As StatewideListDataSet.StatewideListDataTable)
		Dim tableRows = tableStatewideList.Rows	
		' The typed For Each casts each DataRow to StatewideListRow. Rows still contains rows
		' marked Deleted, and reading a field of such a row throws, so the table is expected to
		' hold none.
		For Each currentRow As StatewideListDataSet.StatewideListRow In tableRows
			Dim newStatewideList As New StatewideList()
			' ID, FFMemberID and InsertDt are read without an IsNull check. A typed row throws
			' StrongTypingException when a null column is read through its property, so those
			' columns must never be null.
			newStatewideList.ID = currentRow.ID
			newStatewideList.FFMemberID = currentRow.FFMemberID
			' Each nullable column is tested with its IsXNull method before the typed property is
			' touched, because reading a null column directly throws. For the nullable numeric and
			' date properties, Nothing leaves them with no value.
			If (currentRow.IsFFFamilyIDNull()) Then
				newStatewideList.FFFamilyID = Nothing
			Else 
				newStatewideList.FFFamilyID = currentRow.FFFamilyID
			End If
			If (currentRow.IsFFClinicIDNull()) Then
				newStatewideList.FFClinicID = Nothing
			Else 
				newStatewideList.FFClinicID = currentRow.FFClinicID
			End If
			If (currentRow.IsFirstNameNull()) Then
				newStatewideList.FirstName = Nothing
			Else 
				newStatewideList.FirstName = currentRow.FirstName
			End If
			If (currentRow.IsMiddleNameNull()) Then
				newStatewideList.MiddleName = Nothing
			Else 
				newStatewideList.MiddleName = currentRow.MiddleName
			End If
			If (currentRow.IsLastNameNull()) Then
				newStatewideList.LastName = Nothing
			Else 
				newStatewideList.LastName = currentRow.LastName
			End If
			If (currentRow.IsLastNameSuffixNull()) Then
				newStatewideList.LastNameSuffix = Nothing
			Else 
				newStatewideList.LastNameSuffix = currentRow.LastNameSuffix
			End If
			' ParticipantTypeCd, WICStatusCd, SexCd, ApplicationTypeCd, HomePhoneAreaCd and
			' FIIssuanceCd map a null to String.Empty. The name fields, ZipCode and HomePhoneNr
			' map a null to Nothing, so whether a missing value is empty or Nothing depends on the
			' field.
			If (currentRow.IsParticipantTypeCdNull()) Then
				newStatewideList.ParticipantTypeCd = String.Empty
			Else 
				newStatewideList.ParticipantTypeCd = currentRow.ParticipantTypeCd
			End If
			If (currentRow.IsWICStatusCdNull()) Then
				newStatewideList.WICStatusCd = String.Empty
			Else 
				newStatewideList.WICStatusCd = currentRow.WICStatusCd
			End If
			If (currentRow.IsSexCdNull()) Then
				newStatewideList.SexCd = String.Empty
			Else 
				newStatewideList.SexCd = currentRow.SexCd
			End If
			If (currentRow.IsApplicationTypeCdNull()) Then
				newStatewideList.ApplicationTypeCd = String.Empty
			Else 
				newStatewideList.ApplicationTypeCd = currentRow.ApplicationTypeCd
			End If
			If (currentRow.IsZipCodeNull()) Then
				newStatewideList.ZipCode = Nothing
			Else 
				newStatewideList.ZipCode = currentRow.ZipCode
			End If
			' A row with both phone columns null arrives as an empty area code with a Nothing
			' number, since HomePhoneNr below maps null to Nothing.
			If (currentRow.IsHomePhoneAreaCdNull()) Then
				newStatewideList.HomePhoneAreaCd = String.Empty
			Else 
				newStatewideList.HomePhoneAreaCd = currentRow.HomePhoneAreaCd
			End If
			If (currentRow.IsHomePhoneNrNull()) Then
				newStatewideList.HomePhoneNr = Nothing
			Else 
				newStatewideList.HomePhoneNr = currentRow.HomePhoneNr
			End If
			If (currentRow.IsFIIssuanceCdNull()) Then
				newStatewideList.FIIssuanceCd = String.Empty
			Else 
				newStatewideList.FIIssuanceCd = currentRow.FIIssuanceCd
			End If
			If (currentRow.IsPGFirstNameNull()) Then
				newStatewideList.PGFirstName = Nothing
			Else 
				newStatewideList.PGFirstName = currentRow.PGFirstName
			End If
			If (currentRow.IsPGMiddleNameNull()) Then
				newStatewideList.PGMiddleName = Nothing
			Else 
				newStatewideList.PGMiddleName = currentRow.PGMiddleName
			End If
			If (currentRow.IsPGLastNameNull()) Then
				newStatewideList.PGLastName = Nothing
			Else 
				newStatewideList.PGLastName = currentRow.PGLastName
			End If
			If (currentRow.IsPGLastNameSuffixNull()) Then
				newStatewideList.PGLastNameSuffix = Nothing
			Else 
				newStatewideList.PGLastNameSuffix = currentRow.PGLastNameSuffix
			End If
			If (currentRow.IsPGFFMemberIDNull()) Then
				newStatewideList.PGFFMemberID = Nothing
			Else 
				newStatewideList.PGFFMemberID = currentRow.PGFFMemberID
			End If
			If (currentRow.IsFFLocalAgencyIDNull()) Then
				newStatewideList.FFLocalAgencyID = Nothing
			Else 
				newStatewideList.FFLocalAgencyID = currentRow.FFLocalAgencyID
			End If
			If (currentRow.IsEBTCardNrNull()) Then
				newStatewideList.EBTCardNr = Nothing
			Else 
				newStatewideList.EBTCardNr = currentRow.EBTCardNr
			End If
			newStatewideList.InsertDt = currentRow.InsertDt
			If (currentRow.IsRecordedDtNull()) Then
				newStatewideList.RecordedDt = Nothing
			Else 
				newStatewideList.RecordedDt = currentRow.RecordedDt
			End If
			If (currentRow.IsFirstUseDtNull()) Then
				newStatewideList.FirstUseDt = Nothing
			Else 
				newStatewideList.FirstUseDt = currentRow.FirstUseDt
			End If
			If (currentRow.IsLastUseDtNull()) Then
				newStatewideList.LastUseDt = Nothing
			Else 
				newStatewideList.LastUseDt = currentRow.LastUseDt
			End If
			If (currentRow.IsCertificationEndDtNull()) Then
				newStatewideList.CertificationEndDt = Nothing
			Else 
				newStatewideList.CertificationEndDt = currentRow.CertificationEndDt
			End If
			If (currentRow.IsCategoricalEligibilityEndDtNull()) Then
				newStatewideList.CategoricalEligibilityEndDt = Nothing
			Else 
				newStatewideList.CategoricalEligibilityEndDt = currentRow.CategoricalEligibilityEndDt
			End If
			If (currentRow.IsBirthDtNull()) Then
				newStatewideList.BirthDt = Nothing
			Else 
				newStatewideList.BirthDt = currentRow.BirthDt
			End If
			' Adds to whatever list the entity holds at this moment. A freshly created entity
			' always starts with an empty, non-null list, so the first load cannot fail here.
			_entity.StatewideListList.Add(newStatewideList) 
		Next
    End Sub
#End Region
End Class

''' <summary>
''' The list properties are data members and start non-null on construction. DataContractSerializer
''' skips field initializers on deserialization, so a list missing from an incoming payload arrives
''' as Nothing.
''' </summary>
<DataContract()>
Public Class StatewideListDataSetEntity
    ''' <summary>
    ''' _disconnected and _sessionID are only stored and returned here. The loader never sets them,
    ''' so a loaded entity keeps their initial values.
    ''' </summary>
    Private _disconnected As Boolean
    Private _sessionID As Guid

    <DataMember()> _
	Public Overridable  Property Disconnected As Boolean
		Get
			Return _disconnected
		End Get
		Set(value As Boolean)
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

    ''' <summary>
    ''' The convertor never writes to ServiceMessages, so after LoadDatasetIntoCollection it is an
    ''' empty list.
    ''' </summary>
    <DataMember()> _
	Public Overridable Property ServiceMessages() As ServiceList(Of String)
		Get
			Return _ServiceMessages
		End Get
		Set(ByVal value As ServiceList(Of String))
			_ServiceMessages = value
		End Set
	End Property
	Private _ServiceMessages As New ServiceList(Of String)()

	#Region "Collection Properties"
		<DataMember()>
		Public Overridable Property StatewideListList() As ServiceList(Of StatewideList)
			Get
				Return _StatewideListList
			End Get
			Set(ByVal value As ServiceList(Of StatewideList))
				_StatewideListList = value
			End Set
		End Property
		Private _StatewideListList As New ServiceList(Of StatewideList)()
				''' <summary>
				''' The deleted list is a separate collection from StatewideListList, and the loader
				''' never fills it, so moving items between the two is left to callers.
				''' </summary>
				<DataMember()>
		Public Overridable Property StatewideListDeletedList() As ServiceList(Of StatewideList)
			Get
				Return _StatewideListDeletedList
			End Get
			Set(ByVal value As ServiceList(Of StatewideList))
				_StatewideListDeletedList = value
			End Set
		End Property
		Private _StatewideListDeletedList As New ServiceList(Of StatewideList)()
	#End Region
End Class
