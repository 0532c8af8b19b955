' Turns rows of the typed FamilySearchDataset's FamilySearchResult table into FamilySearchResult
' objects held by a FamilySearchDatasetEntity, and defines that entity as a data contract.
' LoadDatasetIntoCollection creates a new entity, stores it in m_entity and has
' LoadFamilySearchResult append one object per row, field by field; the opposite direction only
' records the entity passed in. Most columns are tested with their Is...Null method before being
' read, because a typed row property throws on a null value. A null then becomes either Nothing or
' String.Empty depending on the field.
Imports System.Runtime.Serialization
Imports TALMEBEX.Services.Base.BusinessObjects
Imports TALMEBEX.Services.ClinicServices.Datasets

Public Class FamilySearchConvertor
    ''' <summary>
    ''' Holds the entity for the length of a load; LoadFamilySearchResult adds to it directly, so
    ''' Entity returns whatever the last call set.
    ''' </summary>
    Private m_entity As FamilySearchDatasetEntity
    Public Overridable Property Entity() As FamilySearchDatasetEntity
        Get
            Return Me.m_entity
        End Get
        Set(ByVal Value As FamilySearchDatasetEntity)
            Me.m_entity = Value
        End Set
    End Property


    ''' <summary>
    '''  LoadDatasetIntoCollection()
    ''' 
    ''' Load the Dataset into the entity
    ''' </summary>
    ''' <param name="thisDataset">FamilySearchDataset</param>
    ''' <returns>FamilySearchDatasetEntity</returns>
    Public Overridable Function LoadDatasetIntoCollection(ByVal thisDataset As FamilySearchDataset) As FamilySearchDatasetEntity
        'Create the Entity
        Me.m_entity = New FamilySearchDatasetEntity

            'Load the Dataset
            Dim tableFamilySearchResult As FamilySearchDataset.FamilySearchResultDataTable = thisDataset.FamilySearchResult
            ' The entity was replaced just above, so results from an earlier call never carry
            ' over, and objects are added in the table's row order.
            LoadFamilySearchResult(tableFamilySearchResult)


        'Now that the entity has everything from the dataset, we can return it
        Return Me.m_entity
    End Function

    ''' <summary>
    '''  LoadCollectionIntoDataset()
    ''' </summary>
    ''' <param name="thisDataset">FamilySearchDataset</param>
    ''' <param name="entity">FamilySearchDatasetEntity</param>
    Public Overridable Sub LoadCollectionIntoDataset(ByVal thisDataset As FamilySearchDataset, ByVal entity As FamilySearchDatasetEntity)
        Me.m_entity = entity
    End Sub

    Private Sub LoadFamilySearchResult(ByVal tableFamilySearchResult As FamilySearchDataset.FamilySearchResultDataTable)
        'Grab the rows from the table
        Dim rows As System.Data.DataRowCollection = tableFamilySearchResult.Rows

        For Each row As FamilySearchDataset.FamilySearchResultRow In rows
            Dim obj As New FamilySearchResult
            ' BFam_ID, FMem_ID and FFMemberID are read without a null test, so every row must hold
            ' values in these columns.
            obj.BFam_ID = row.BFam_ID
            If row.IsBirthDtNull Then
                obj.BirthDt = Nothing
            Else
                obj.BirthDt = row.BirthDt
            End If
            obj.FMem_ID = row.FMem_ID
            obj.FFMemberID = row.FFMemberID
            ' Name parts stay Nothing when null, so a result can have a last name with no first or
            ' middle name.
            If row.IsFirstNameNull Then
                obj.FirstName = Nothing
            Else
                obj.FirstName = row.FirstName
            End If
            If row.IsLastNameNull Then
                obj.LastName = Nothing
            Else
                obj.LastName = row.LastName
            End If
            If row.IsLastNameSuffixNull Then
                obj.LastNameSuffix = Nothing
            Else
                obj.LastNameSuffix = row.LastNameSuffix
            End If
            If row.IsMiddlenameNull Then
                obj.Middlename = Nothing
            Else
                obj.Middlename = row.Middlename
            End If
            If row.IsPart_DN_WICStatusCdNull Then
                ' Code fields like this one get String.Empty rather than Nothing for a null
                ' column, so they are never null after loading, while names and most other fields
                ' are set to Nothing.
                obj.Part_DN_WICStatusCd = String.Empty
            Else
                obj.Part_DN_WICStatusCd = row.Part_DN_WICStatusCd
            End If
            If row.IsPart_TypeCdNull Then
                obj.Part_TypeCd = String.Empty
            Else
                obj.Part_TypeCd = row.Part_TypeCd
            End If
            ' OldMemberID, FI_NR, FMGS_year, FMCBD_CheckNr and EbtCardNo are copied by this
            ' convertor but not by FamilySearchNonSimpleConvertor, so results from that path leave
            ' them as FamilySearchResult starts them.
            If row.IsOldMemberIDNull Then
                obj.OldMemberID = Nothing
            Else
                obj.OldMemberID = row.OldMemberID
            End If
            If row.IsFI_NRNull Then
                obj.FI_NR = Nothing
            Else
                obj.FI_NR = row.FI_NR
            End If
            ' FFFamilyID, FFClinicID and FFLocalAgencyID each have their own null test, so a
            ' result may carry one of these ids without the others.
            If row.IsFFFamilyIDNull() Then
                obj.FFFamilyID = Nothing
            Else
                obj.FFFamilyID = row.FFFamilyID
            End If
            If row.IsFFClinicIDNull() Then
                obj.FFClinicID = Nothing
            Else
                obj.FFClinicID = row.FFClinicID
            End If
            If row.IsFFLocalAgencyIDNull Then
                obj.FFLocalAgencyID = Nothing
            Else
                obj.FFLocalAgencyID = row.FFLocalAgencyID
            End If
            ' A null area code becomes String.Empty but a null phone number becomes Nothing, so
            ' the two phone parts are handled differently on missing input.
            If row.IsHomePhoneAreaCdNull Then
                obj.HomePhoneAreaCd = String.Empty
            Else
                obj.HomePhoneAreaCd = row.HomePhoneAreaCd
            End If
            If row.IsHomePhoneNrNull Then
                obj.HomePhoneNr = Nothing
            Else
                obj.HomePhoneNr = row.HomePhoneNr
            End If
            If row.IsZipCodeNull Then
                obj.ZipCode = Nothing
            Else
                obj.ZipCode = row.ZipCode
            End If
            If row.IsFMGS_yearNull Then
                obj.FMGS_year = Nothing
            Else
                obj.FMGS_year = row.FMGS_year
            End If
            If row.IsFMCBD_CheckNrNull Then
                obj.FMCBD_CheckNr = Nothing
            Else
                obj.FMCBD_CheckNr = row.FMCBD_CheckNr
            End If
            If row.IsBFam_InvestigatorCdNull Then
                obj.BFam_InvestigatorCd = String.Empty
            Else
                obj.BFam_InvestigatorCd = row.BFam_InvestigatorCd
            End If
            ' EbtCardNo and the later EBTCardNr are separate columns copied into separate
            ' properties, and neither fills in for the other.
            If row.IsEbtCardNoNull Then
                obj.EbtCardNo = Nothing
            Else
                obj.EbtCardNo = row.EbtCardNo
            End If
            If row.IsDoNotCallInNull Then
                obj.DoNotCallIn = Nothing
            Else
                obj.DoNotCallIn = row.DoNotCallIn
            End If
            If row.IsDeceasedInNull Then
                obj.DeceasedIn = Nothing
            Else
                obj.DeceasedIn = row.DeceasedIn
            End If
            If row.IsOverageInNull Then
                obj.OverageIn = Nothing
            Else
                obj.OverageIn = row.OverageIn
            End If
            If row.IsResultCountNull Then
                obj.ResultCount = Nothing
            Else
                obj.ResultCount = row.ResultCount
            End If
            If row.IsSexCdNull Then
                obj.SexCd = String.Empty
            Else
                obj.SexCd = row.SexCd
            End If
            If row.IsApplicationTypeCdNull Then
                obj.ApplicationTypeCd = String.Empty
            Else
                obj.ApplicationTypeCd = row.ApplicationTypeCd
            End If
            If row.IsWICStatusCdNull Then
                obj.WICStatusCd = String.Empty
            Else
                obj.WICStatusCd = row.WICStatusCd
            End If
            ' Each date column below has its own test, so any one of them can be missing while the
            ' others are set.
            If row.IsRecordedDtNull Then
                obj.RecordedDt = Nothing
            Else
                obj.RecordedDt = row.RecordedDt
            End If
            If row.IsCertificationEndDtNull Then
                obj.CertificationEndDt = Nothing
            Else
                obj.CertificationEndDt = row.CertificationEndDt
            End If
            If row.IsFIIssuanceCdNull Then
                obj.FIIssuanceCd = String.Empty
            Else
                obj.FIIssuanceCd = row.FIIssuanceCd
            End If
            If row.IsFirstUseDtNull Then
                obj.FirstUseDt = Nothing
            Else
                obj.FirstUseDt = row.FirstUseDt
            End If
            If row.IsLastUseDtNull Then
                obj.LastUseDt = Nothing
            Else
                obj.LastUseDt = row.LastUseDt
            End If
            If row.IsEBTCardNrNull Then
                obj.EBTCardNr = Nothing
            Else
                obj.EBTCardNr = row.EBTCardNr
            End If
            If row.IsEndorserNameNull Then
                obj.EndorserName = Nothing
            Else
                obj.EndorserName = row.EndorserName
            End If
            ' EndorserName and EndorserFFMemberID are tested separately, so a name may be present
            ' without an id, or the reverse.
            If row.IsEndorserFFMemberIDNull Then
                obj.EndorserFFMemberID = Nothing
            Else
                obj.EndorserFFMemberID = row.EndorserFFMemberID
            End If
            ' Each row yields one new object, so n rows give n results; an empty table leaves the
            ' list empty but not Nothing.
            Me.m_entity.FamilySearchResultList.Add(obj)
        Next
    End Sub

End Class

''' <summary>
''' Dataset Entity
''' </summary>
<DataContract()> _
Public Class FamilySearchDatasetEntity
#Region " Member Variables "
    ''' <summary>
    ''' Carried with the entity only; no code in this file reads or sets it.
    ''' </summary>
    Private m_disconnected As Boolean
    Private m_sessionID As Guid
    ''' <summary>
    ''' Starts as an empty list, never Nothing, on an entity built with New.
    ''' </summary>
    Private m_ServiceMessages As New ServiceList(Of String)
    ''' <summary>
    ''' Filled by FamilySearchConvertor.LoadFamilySearchResult, one entry per result row.
    ''' </summary>
    Private m_FamilySearchResultList As New ServiceList(Of FamilySearchResult)
    Private m_FamilySearchResultDeletedList As New ServiceList(Of FamilySearchResult)
#End Region

#Region " Properties "
    <DataMember()> _
    Public Overridable Property Disconnected() As Boolean
        Get
            Return Me.m_disconnected
        End Get
        Set(ByVal Value As Boolean)
            Me.m_disconnected = Value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property SessionID() As Guid
        Get
            Return Me.m_sessionID
        End Get
        Set(ByVal Value As Guid)
            Me.m_sessionID = Value
        End Set
    End Property
    ''' <summary>
    ''' The setter accepts any list, including Nothing, which replaces the empty list created with
    ''' the entity.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property ServiceMessages() As ServiceList(Of String)
        Get
            Return Me.m_ServiceMessages
        End Get
        Set(ByVal Value As ServiceList(Of String))
            Me.m_ServiceMessages = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property FamilySearchResultList() As ServiceList(Of FamilySearchResult)
        Get
            Return Me.m_FamilySearchResultList
        End Get
        Set(ByVal Value As ServiceList(Of FamilySearchResult))
            Me.m_FamilySearchResultList = Value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property FamilySearchResultDeletedList() As ServiceList(Of FamilySearchResult)
        Get
            Return Me.m_FamilySearchResultDeletedList
        End Get
        Set(ByVal Value As ServiceList(Of FamilySearchResult))
            Me.m_FamilySearchResultDeletedList = Value
        End Set
    End Property
#End Region

End Class
