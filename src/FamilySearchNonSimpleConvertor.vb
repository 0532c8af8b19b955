' Copies the FamilySearchResult table of a FamilySearchNonSimpleDataset into a
' FamilySearchNonSimpleDatasetEntity, one FamilySearchResult per row, much as
' FamilySearchConvertor does for a differently shaped table. LoadDatasetIntoCollection replaces
' m_entity with a new entity and has LoadFamilySearchResult append to it;
' LoadCollectionIntoDataset only records the entity it is given. The null rules differ from the
' other convertor: here the member ids are tested and given fixed fallbacks, the family id is read
' without a test, and several fields copied there are not set here.
Imports System.Runtime.Serialization
Imports TALMEBEX.Services.Base.BusinessObjects
Imports TALMEBEX.Services.ClinicServices.Datasets

Public Class FamilySearchNonSimpleConvertor
    ''' <summary>
    ''' Read and filled by LoadFamilySearchResult through this field, so Entity shows whatever the
    ''' most recent call stored.
    ''' </summary>
    Private m_entity As FamilySearchNonSimpleDatasetEntity
    Public Overridable Property Entity() As FamilySearchNonSimpleDatasetEntity
        Get
            Return Me.m_entity
        End Get
        Set(value As FamilySearchNonSimpleDatasetEntity)
            Me.m_entity = value
        End Set
    End Property


    ''' <summary>
    '''  LoadDatasetIntoCollection()
    ''' 
    ''' Load the Dataset into the entity
    ''' </summary>
    ''' <param name="thisDataset">FamilySearchNonSimpleDataset</param>
    ''' <returns>FamilySearchNonSimpleDatasetEntity</returns>
    Public Overridable Function LoadDatasetIntoCollection(ByVal thisDataset As FamilySearchNonSimpleDataset) As FamilySearchNonSimpleDatasetEntity
        'Create the Entity
        Me.m_entity = New FamilySearchNonSimpleDatasetEntity

            'Load the Dataset
            Dim tableFamilySearchResult As FamilySearchNonSimpleDataset.FamilySearchResultDataTable = thisDataset.FamilySearchResult
            ' This runs right after the new entity is created, so the load starts from an empty
            ' list and n rows give exactly n results.
            LoadFamilySearchResult(tableFamilySearchResult)


        'Now that the entity has everything from the dataset, we can return it
        Return Me.m_entity
    End Function

    ''' <summary>
    '''  LoadCollectionIntoDataset()
    ''' </summary>
    ''' <param name="thisDataset">FamilySearchNonSimpleDataset</param>
    ''' <param name="entity">FamilySearchNonSimpleDatasetEntity</param>
    Public Overridable Sub LoadCollectionIntoDataset(ByVal thisDataset As FamilySearchNonSimpleDataset, ByVal entity As FamilySearchNonSimpleDatasetEntity)
        Me.m_entity = entity
    End Sub

    Private Sub LoadFamilySearchResult(ByVal tableFamilySearchResult As FamilySearchNonSimpleDataset.FamilySearchResultDataTable)
        'Grab the rows from the table
        Dim rows As System.Data.DataRowCollection = tableFamilySearchResult.Rows

        For Each row As FamilySearchNonSimpleDataset.FamilySearchResultRow In rows
            Dim obj As New FamilySearchResult
            ' BFam_ID is copied without a null test, so every row must hold a value in that
            ' column.
            obj.BFam_ID = row.BFam_ID
            ' A null member id is replaced by Guid.Empty and a null FFMemberID by 0 rather than
            ' Nothing, so both fields always hold a value after loading, and a null column cannot
            ' be told apart from a stored value equal to the fallback.
            If row.IsFMem_IDNull Then
                obj.FMem_ID = Guid.Empty
            Else
                obj.FMem_ID = row.FMem_ID
            End If
            If row.IsFFMemberIDNull Then
                obj.FFMemberID = 0
            Else
                obj.FFMemberID = row.FFMemberID
            End If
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
            ' The dataset column is spelled MiddleName while the result property is Middlename;
            ' both spellings are needed as they stand.
            If row.IsMiddleNameNull Then
                obj.Middlename = Nothing
            Else
                obj.Middlename = row.MiddleName
            End If
            ' Code fields fall back to String.Empty while names and other values fall back to
            ' Nothing, as in FamilySearchConvertor.
            If row.IsPart_DN_WICStatusCdNull Then
                obj.Part_DN_WICStatusCd = String.Empty
            Else
                obj.Part_DN_WICStatusCd = row.Part_DN_WICStatusCd
            End If
            If row.IsPart_TypeCdNull Then
                obj.Part_TypeCd = String.Empty
            Else
                obj.Part_TypeCd = row.Part_TypeCd
            End If
            ' FFFamilyID is wrapped in a Nullable without an IsFFFamilyIDNull test, so it always
            ' gets a value and every row must hold one; FamilySearchConvertor tests this column
            ' instead.
            obj.FFFamilyID = New System.Nullable(Of Int32)(row.FFFamilyID)
            If row.IsFFClinicIDNull Then
                obj.FFClinicID = Nothing
            Else
                obj.FFClinicID = row.FFClinicID
            End If
            If row.IsFFLocalAgencyIDNull Then
                obj.FFLocalAgencyID = Nothing
            Else
                obj.FFLocalAgencyID = row.FFLocalAgencyID
            End If
            ' As in the other convertor, a null area code becomes String.Empty while a null phone
            ' number becomes Nothing.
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
            ' OldMemberID, FI_NR, FMGS_year, FMCBD_CheckNr and EbtCardNo have no assignment in
            ' this loop, so each result keeps whatever FamilySearchResult starts with.
            If row.IsBFam_InvestigatorCdNull Then
                obj.BFam_InvestigatorCd = String.Empty
            Else
                obj.BFam_InvestigatorCd = row.BFam_InvestigatorCd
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
            If row.IsResultCountNull Then
                obj.ResultCount = Nothing
            Else
                obj.ResultCount = row.ResultCount
            End If
            If row.IsBirthDtNull Then
                obj.BirthDt = Nothing
            Else
                obj.BirthDt = row.BirthDt
            End If
            ' EndorserFFMemberID, like EndorserName above, has its own null test, so either can be
            ' present without the other.
            If row.IsEndorserFFMemberIDNull Then
                obj.EndorserFFMemberID = Nothing
            Else
                obj.EndorserFFMemberID = row.EndorserFFMemberID
            End If
            ' The object is appended only after every field is set, so the list only ever receives
            ' fully copied objects.
            Me.m_entity.FamilySearchResultList.Add(obj)
        Next
    End Sub

End Class
