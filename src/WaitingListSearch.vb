' Converts the rows of a typed WaitingListSearch table into serializable WaitingListSearch objects
' collected in a WaitingListSearchDatasetEntity. WaitingListSearch is a flat property bag whose
' fields are all nullable or strings, so any column may be absent.
' WaitingListSearchDatasetConvertor walks the table row by row and checks each column for null
' before reading it. WaitingListSearchDatasetEntity carries the resulting list together with a
' deleted list, messages and session fields. LoadDatasetIntoCollection builds a new entity per
' call and also keeps it in Entity.
Imports System.Runtime.Serialization
Imports TALMEBEX.Services.ClinicServices.Datasets
Imports TALMEBEX.Services.Base.BusinessObjects

''' <summary>
''' Every field here is nullable or a string, so the convertor can map a null in any column without
''' throwing. ResultCount travels on each item rather than on the entity.
''' </summary>
<DataContract()>
Public Class WaitingListSearch
Inherits WICBusinessObject


#Region "Member Variables"
	''' <summary>
	''' BfamId and PartID are Guid? yet the convertor fills them with Guid.Empty rather than Nothing
	''' on null. HasValue is therefore true after a load even when the column was null, and the
	''' absent case has to be detected by comparing with Guid.Empty.
	''' </summary>
	Private _BfamId As Guid?
	Private _PartID As Guid?
	Private _FFFamilyID As Integer?
	Private _FFclinicId As Integer?
	Private _FFLocalAgencyID As Integer?
	Private _FFmemberID As Integer?
	Private _Firstname As String
	Private _Lastname As String
	Private _Middlename As String
	Private _Lastnamesuffix As String
	Private _Participanttypecd As String
	Private _Priority As Integer?
	Private _EffectiveDt As DateTimeOffset?
	Private _EndDate As DateTimeOffset?
	''' <summary>
	''' DeceasedIn and OverageIn have three states: True, False, or no value when the column was
	''' null.
	''' </summary>
	Private _DeceasedIn As Boolean?
	Private _OverageIn As Boolean?
	Private _ResultCount As Integer?
	Private _BFam_InvestigatorCd As String
	Private _VOC As String

#End Region
#Region "Public Properties"
	''' <summary>
	''' Each property only returns or replaces its field. DataMember places each one in the
	''' serialized contract, so a property without it would not reach the other side of the service.
	''' </summary>
	<DataMember()>
	Public Overridable Property BfamId() As Guid?
		Get
			Return _BfamId
		End Get
		Set(ByVal value As Guid?)
			_BfamId = value
		End Set
	End Property
	<DataMember()>
	Public Overridable Property PartID() As Guid?
		Get
			Return _PartID
		End Get
		Set(ByVal value As Guid?)
			_PartID = value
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
	Public Overridable Property FFclinicId() As Integer?
		Get
			Return _FFclinicId
		End Get
		Set(ByVal value As Integer?)
			_FFclinicId = value
		End Set
	End Property
	<DataMember()>
	Public Overridable Property FFLocalAgencyID() As Integer?
		Get
			Return _FFLocalAgencyID
		End Get
		Set(ByVal value As Integer?)
			_FFLocalAgencyID = value
		End Set
	End Property
	<DataMember()>
	Public Overridable Property FFmemberID() As Integer?
		Get
			Return _FFmemberID
		End Get
		Set(ByVal value As Integer?)
			_FFmemberID = value
		End Set
	End Property
	<DataMember()>
	Public Overridable Property Firstname() As String
		Get
			Return _Firstname
		End Get
		Set(ByVal value As String)
			_Firstname = value
		End Set
	End Property
	<DataMember()>
	Public Overridable Property Lastname() As String
		Get
			Return _Lastname
		End Get
		Set(ByVal value As String)
			_Lastname = value
		End Set
	End Property
	<DataMember()>
	Public Overridable Property Middlename() As String
		Get
			Return _Middlename
		End Get
		Set(ByVal value As String)
			_Middlename = value
		End Set
	End Property
	<DataMember()>
	Public Overridable Property Lastnamesuffix() As String
		Get
			Return _Lastnamesuffix
		End Get
		Set(ByVal value As String)
			_Lastnamesuffix = value
		End Set
	End Property
	<DataMember()>
	Public Overridable Property Participanttypecd() As String
		Get
			Return _Participanttypecd
		End Get
		Set(ByVal value As String)
			_Participanttypecd = value
		End Set
	End Property
	<DataMember()>
	Public Overridable Property Priority() As Integer?
		Get
			Return _Priority
		End Get
		Set(ByVal value As Integer?)
			_Priority = value
		End Set
	End Property
	<DataMember()>
	Public Overridable Property EffectiveDt() As DateTimeOffset?
		Get
			Return _EffectiveDt
		End Get
		Set(ByVal value As DateTimeOffset?)
			_EffectiveDt = value
		End Set
	End Property
	<DataMember()>
	Public Overridable Property EndDate() As DateTimeOffset?
		Get
			Return _EndDate
		End Get
		Set(ByVal value As DateTimeOffset?)
			_EndDate = value
		End Set
	End Property
	<DataMember()>
	Public Overridable Property DeceasedIn() As Boolean?
		Get
			Return _DeceasedIn
		End Get
		Set(ByVal value As Boolean?)
			_DeceasedIn = value
		End Set
	End Property
	<DataMember()>
	Public Overridable Property OverageIn() As Boolean?
		Get
			Return _OverageIn
		End Get
		Set(ByVal value As Boolean?)
			_OverageIn = value
		End Set
	End Property
	<DataMember()>
	Public Overridable Property ResultCount() As Integer?
		Get
			Return _ResultCount
		End Get
		Set(ByVal value As Integer?)
			_ResultCount = value
		End Set
	End Property
	<DataMember()>
	Public Overridable Property BFam_InvestigatorCd() As String
		Get
			Return _BFam_InvestigatorCd
		End Get
		Set(ByVal value As String)
			_BFam_InvestigatorCd = value
		End Set
	End Property
	<DataMember()>
	Public Overridable Property VOC() As String
		Get
			Return _VOC
		End Get
		Set(ByVal value As String)
			_VOC = value
		End Set
	End Property
#End Region
End Class
''' <summary>
''' _entity holds the entity being built, and LoadWaitingListSearch appends to it.
''' LoadDatasetIntoCollection must therefore assign it first, and one instance should not run two
''' loads at once.
''' </summary>
Public Class WaitingListSearchDatasetConvertor
    Private _entity As WaitingListSearchDatasetEntity

    ''' <summary>
    ''' Returns the entity from the last LoadDatasetIntoCollection or LoadCollectionIntoDataset
    ''' call. A value set here is discarded by the next load.
    ''' </summary>
    Public Overridable  Property Entity() As WaitingListSearchDatasetEntity
        Get
            Return _entity
        End Get
        Set(ByVal value As WaitingListSearchDatasetEntity)
            _entity = value
        End Set
    End Property

    ''' <summary>
    ''' Each call starts from a new entity, so results never accumulate across calls. A table with
    ''' two rows yields an entity with two items in table order, and an empty table yields an empty,
    ''' non-null list. Only the WaitingListSearch table is read.
    ''' </summary>
    Public Overridable Function LoadDatasetIntoCollection(ByVal thisDataset As WaitingListSearchDataset) As WaitingListSearchDatasetEntity
        _entity = New WaitingListSearchDatasetEntity()

        ' thisDataset is dereferenced here, so Nothing throws a NullReferenceException after
        ' _entity has already been replaced by the new empty entity.
        Dim tableWaitingListSearch As WaitingListSearchDataset.WaitingListSearchDataTable = thisDataset.WaitingListSearch
        LoadWaitingListSearch(tableWaitingListSearch)

        Return _entity
    End Function

    Public Overridable Sub LoadCollectionIntoDataset(ByVal thisDataset As WaitingListSearchDataset, ByVal entity As WaitingListSearchDatasetEntity)
        _entity = entity
    End Sub
#Region "Load Collection"
    ''' <summary>
    ''' Appends one WaitingListSearch per row. Rows marked Deleted remain in Rows and reading their
    ''' fields throws, so the table should hold none.
    ''' </summary>
    Private Sub LoadWaitingListSearch(ByVal tableWaitingListSearch As WaitingListSearchDataset.WaitingListSearchDataTable)
        Dim tableRows = tableWaitingListSearch.Rows
        For Each currentRow As WaitingListSearchDataset.WaitingListSearchRow In tableRows
            Dim newWaitingListSearch As New WaitingListSearch()
            ' Every column, keys included, is guarded by its IsXNull method, because a typed row
            ' throws StrongTypingException when a null column is read through its property. This
            ' loader therefore accepts a null in any column.
            If (currentRow.IsBfamIdNull()) Then
                newWaitingListSearch.BfamId = Guid.Empty
        Else
        newWaitingListSearch.BfamId = currentRow.BfamId
            End If
            If (currentRow.IsPartIDNull()) Then
                newWaitingListSearch.PartID = Guid.Empty
        Else
        newWaitingListSearch.PartID = currentRow.PartID
            End If
            If (currentRow.IsFFFamilyIDNull()) Then
                ' For the nullable numeric, date and Boolean properties, Nothing leaves them with
                ' no value, so a database null survives the copy.
                newWaitingListSearch.FFFamilyID = Nothing
            Else
                newWaitingListSearch.FFFamilyID = currentRow.FFFamilyID
            End If
            If (currentRow.IsFFclinicIdNull()) Then
                newWaitingListSearch.FFclinicId = Nothing
            Else
                newWaitingListSearch.FFclinicId = currentRow.FFclinicId
            End If
            If (currentRow.IsFFLocalAgencyIDNull()) Then
                newWaitingListSearch.FFLocalAgencyID = Nothing
            Else
                newWaitingListSearch.FFLocalAgencyID = currentRow.FFLocalAgencyID
            End If
            If (currentRow.IsFFmemberIDNull()) Then
                newWaitingListSearch.FFmemberID = Nothing
            Else
                newWaitingListSearch.FFmemberID = currentRow.FFmemberID
            End If
            If (currentRow.IsFirstnameNull()) Then
                newWaitingListSearch.Firstname = Nothing
            Else
                newWaitingListSearch.Firstname = currentRow.Firstname
            End If
            If (currentRow.IsLastnameNull()) Then
                newWaitingListSearch.Lastname = Nothing
            Else
                newWaitingListSearch.Lastname = currentRow.Lastname
            End If
            If (currentRow.IsMiddlenameNull()) Then
                newWaitingListSearch.Middlename = Nothing
            Else
                newWaitingListSearch.Middlename = currentRow.Middlename
            End If
            If (currentRow.IsLastnamesuffixNull()) Then
                newWaitingListSearch.Lastnamesuffix = Nothing
            Else
                newWaitingListSearch.Lastnamesuffix = currentRow.Lastnamesuffix
            End If
            ' Participanttypecd and BFam_InvestigatorCd map null to String.Empty, whereas the name
            ' fields and VOC map it to Nothing. A missing string can therefore show up as either
            ' empty or Nothing, depending on the property.
            If (currentRow.IsParticipanttypecdNull()) Then
                newWaitingListSearch.Participanttypecd = String.Empty
            Else
                newWaitingListSearch.Participanttypecd = currentRow.Participanttypecd
            End If
            If (currentRow.IsPriorityNull()) Then
                newWaitingListSearch.Priority = Nothing
            Else
                newWaitingListSearch.Priority = currentRow.Priority
            End If
            If (currentRow.IsEffectiveDtNull()) Then
                newWaitingListSearch.EffectiveDt = Nothing
            Else
                newWaitingListSearch.EffectiveDt = currentRow.EffectiveDt
            End If
            If (currentRow.IsEndDateNull()) Then
                newWaitingListSearch.EndDate = Nothing
            Else
                newWaitingListSearch.EndDate = currentRow.EndDate
            End If
            If (currentRow.IsDeceasedInNull()) Then
                newWaitingListSearch.DeceasedIn = Nothing
            Else
                newWaitingListSearch.DeceasedIn = currentRow.DeceasedIn
            End If
            If (currentRow.IsOverageInNull()) Then
                newWaitingListSearch.OverageIn = Nothing
            Else
                newWaitingListSearch.OverageIn = currentRow.OverageIn
            End If
            ' ResultCount is copied per row like any other column, and the loader does not compute
            ' it from the number of rows.
            If (currentRow.IsResultCountNull()) Then
                newWaitingListSearch.ResultCount = Nothing
            Else
                newWaitingListSearch.ResultCount = currentRow.ResultCount
            End If
            If (currentRow.IsBFam_InvestigatorCdNull()) Then
                newWaitingListSearch.BFam_InvestigatorCd = String.Empty
            Else
                newWaitingListSearch.BFam_InvestigatorCd = currentRow.BFam_InvestigatorCd
            End If
            If (currentRow.IsVOCNull()) Then
                newWaitingListSearch.VOC = Nothing
            Else
                newWaitingListSearch.VOC = currentRow.VOC
            End If
            ' The entity's list is non-null because the entity was just created, and items are
            ' appended in table row order.
            _entity.WaitingListSearchList.Add(newWaitingListSearch)
        Next
    End Sub
#End Region
End Class

''' <summary>
''' The list fields start non-null at construction. DataContractSerializer bypasses field
''' initializers when deserializing, so a list absent from the payload arrives as Nothing.
''' </summary>
<DataContract()>
Public Class WaitingListSearchDatasetEntity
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
    ''' The convertor never writes ServiceMessages, so a freshly loaded entity carries an empty
    ''' message list.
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
        Public Overridable Property WaitingListSearchList() As ServiceList(Of WaitingListSearch)
            Get
                Return _WaitingListSearchList
            End Get
            Set(ByVal value As ServiceList(Of WaitingListSearch))
                _WaitingListSearchList = value
            End Set
        End Property
        Private _WaitingListSearchList As New ServiceList(Of WaitingListSearch)()
                ''' <summary>
                ''' The deleted list is independent of WaitingListSearchList and stays empty after a
                ''' load, so only callers can fill it.
                ''' </summary>
                <DataMember()>
        Public Overridable Property WaitingListSearchDeletedList() As ServiceList(Of WaitingListSearch)
            Get
                Return _WaitingListSearchDeletedList
            End Get
            Set(ByVal value As ServiceList(Of WaitingListSearch))
                _WaitingListSearchDeletedList = value
            End Set
        End Property
        Private _WaitingListSearchDeletedList As New ServiceList(Of WaitingListSearch)()
    #End Region
End Class
