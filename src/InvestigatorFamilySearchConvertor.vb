' Copies rows of an InvestigatorFamilySearch typed dataset table into InvestigatorFamilySearch
' objects held by a fresh InvestigatorFamilySearchDatasetEntity. LoadDatasetIntoCollection creates
' that entity in the shared _entity field and hands the table to LoadInvestigatorFamilySearch,
' which appends one object per row; it then returns the same entity. The private loader must
' therefore run only after _entity is set. Null columns are mapped field by field: some become
' Nothing, some String.Empty, and the two optional Guids become Guid.Empty.
Imports TALMEBEX.Services.Base.BusinessObjects
Imports TALMEBEX.Services.ClinicServices.Datasets

Public Class InvestigatorFamilySearchConvertor
    ''' <summary>
    ''' Shared between the public loaders and the row loader. Each LoadDatasetIntoCollection call
    ''' replaces it, so Entity afterwards points at the newest result, while entities returned
    ''' earlier stay with their callers.
    ''' </summary>
    Private _entity As InvestigatorFamilySearchDatasetEntity

    Public Sub New()
    End Sub

    Public Overridable Property Entity() As InvestigatorFamilySearchDatasetEntity
        Get
            Return _entity
        End Get
        Set(value As InvestigatorFamilySearchDatasetEntity)
            _entity = value
        End Set
    End Property

    Public Overridable Function LoadDatasetIntoCollection(thisDataset As InvestigatorFamilySearchDataset) As InvestigatorFamilySearchDatasetEntity
        ' A new entity per call keeps rows from an earlier dataset from piling into the same list.
        _entity = New InvestigatorFamilySearchDatasetEntity()

        'Load InvestigatorFamilySearch Table
        Dim tableInvestigatorFamilySearch As Datasets.InvestigatorFamilySearchDataset.InvestigatorFamilySearchDataTable = thisDataset.InvestigatorFamilySearch
        ' Runs after _entity is created because the row loader appends to
        ' _entity.InvestigatorFamilySearchList; a Nothing entity there would raise
        ' NullReferenceException.
        LoadInvestigatorFamilySearch(tableInvestigatorFamilySearch)

        Return _entity
    End Function

    Public Overridable Sub LoadCollectionIntoDataset(thisDataset As InvestigatorFamilySearchDataset, entity As InvestigatorFamilySearchDatasetEntity)
        _entity = entity
    End Sub

    Private Sub LoadInvestigatorFamilySearch(tableInvestigatorFamilySearch As Datasets.InvestigatorFamilySearchDataset.InvestigatorFamilySearchDataTable)

        ' Reads every row of the table in order, so an empty table leaves the entity with an empty
        ' list. A row in Deleted state throws on column access, so the table is expected to hold
        ' only readable rows.
        For Each rowInvestigatorFamilySearch As Datasets.InvestigatorFamilySearchDataset.InvestigatorFamilySearchRow In tableInvestigatorFamilySearch.Rows
            Dim data As InvestigatorFamilySearch = New InvestigatorFamilySearch()

            ' BFamID and FFFamilyId are read with no null check. On a typed row, DBNull in either
            ' column raises StrongTypingException and stops the whole load.
            data.BFamID = rowInvestigatorFamilySearch.BFamID
            ' A null FMemID becomes a Nullable holding Guid.Empty, not Nothing. For example, a row
            ' with DBNull in FMemID yields FMemID.HasValue = True and FMemID.Value = Guid.Empty.
            If (rowInvestigatorFamilySearch.IsFMemIDNull()) Then
                data.FMemID = New System.Nullable(Of Guid)(Guid.Empty)
            Else
                data.FMemID = New System.Nullable(Of Guid)(rowInvestigatorFamilySearch.FMemID)
            End If
            If (rowInvestigatorFamilySearch.IsPartIDNull()) Then
                data.PartID = New System.Nullable(Of Guid)(Guid.Empty)
            Else
                data.PartID = New System.Nullable(Of Guid)(rowInvestigatorFamilySearch.PartID)
            End If
            data.FFFamilyId = rowInvestigatorFamilySearch.FFFamilyId
            ' Numeric and Boolean columns map null to Nothing, which keeps an absent value
            ' distinct from 0 or False.
            If (rowInvestigatorFamilySearch.IsFFLocalAgencyIDNull()) Then
                data.FFLocalAgencyID = Nothing
            Else
                data.FFLocalAgencyID = New System.Nullable(Of Short)(rowInvestigatorFamilySearch.FFLocalAgencyID)
            End If
            If (rowInvestigatorFamilySearch.IsFFClinicIDNull()) Then
                data.FFClinicID = Nothing
            Else
                data.FFClinicID = New System.Nullable(Of Integer)(rowInvestigatorFamilySearch.FFClinicID)
            End If
            ' The area code, InvestigatorCd and WICStatusCd map null to String.Empty, while
            ' HomePhonenr, the name parts, Category and ZipCode map null to Nothing. A row with
            ' both phone columns null therefore gives an empty area code and a Nothing number.
            If (rowInvestigatorFamilySearch.IsHomePhoneAreaCdNull()) Then
                data.HomePhoneAreaCd = String.Empty
            Else
                data.HomePhoneAreaCd = rowInvestigatorFamilySearch.HomePhoneAreaCd
            End If
            If (rowInvestigatorFamilySearch.IsHomePhonenrNull()) Then
                data.HomePhonenr = Nothing
            Else
                data.HomePhonenr = rowInvestigatorFamilySearch.HomePhonenr
            End If
            If (rowInvestigatorFamilySearch.IsInvestigatorCdNull()) Then
                data.InvestigatorCd = String.Empty
            Else
                data.InvestigatorCd = rowInvestigatorFamilySearch.InvestigatorCd
            End If
            If (rowInvestigatorFamilySearch.IsDoNotCallInNull()) Then
                data.DoNotCallIn = Nothing
            Else
                data.DoNotCallIn = New System.Nullable(Of Boolean)(rowInvestigatorFamilySearch.DoNotCallIn)
            End If
            If (rowInvestigatorFamilySearch.IsFFmemberIDNull()) Then
                data.FFmemberID = Nothing
            Else
                data.FFmemberID = New System.Nullable(Of Integer)(rowInvestigatorFamilySearch.FFmemberID)
            End If
            If (rowInvestigatorFamilySearch.IsFirstNameNull()) Then
                data.FirstName = Nothing
            Else
                data.FirstName = rowInvestigatorFamilySearch.FirstName
            End If
            If (rowInvestigatorFamilySearch.IsMiddleNameNull()) Then
                data.MiddleName = Nothing
            Else
                data.MiddleName = rowInvestigatorFamilySearch.MiddleName
            End If
            If (rowInvestigatorFamilySearch.IsLastNameNull()) Then
                data.LastName = Nothing
            Else
                data.LastName = rowInvestigatorFamilySearch.LastName
            End If
            If (rowInvestigatorFamilySearch.IsLastNameSuffixNull()) Then
                data.LastNameSuffix = Nothing
            Else
                data.LastNameSuffix = rowInvestigatorFamilySearch.LastNameSuffix
            End If
            If (rowInvestigatorFamilySearch.IsBirthDtNull()) Then
                data.BirthDt = Nothing
            Else
                ' Wraps the row's Date in a Nullable; any time part is kept as stored.
                data.BirthDt = New System.Nullable(Of Date)(rowInvestigatorFamilySearch.BirthDt)
            End If
            If (rowInvestigatorFamilySearch.IsWICStatusCdNull()) Then
                data.WICStatusCd = String.Empty
            Else
                data.WICStatusCd = rowInvestigatorFamilySearch.WICStatusCd
            End If
            If (rowInvestigatorFamilySearch.IsCategoryNull()) Then
                data.Category = Nothing
            Else
                data.Category = rowInvestigatorFamilySearch.Category
            End If
            If (rowInvestigatorFamilySearch.IsZipCodeNull()) Then
                data.ZipCode = Nothing
            Else
                data.ZipCode = rowInvestigatorFamilySearch.ZipCode
            End If
            If (rowInvestigatorFamilySearch.IsDeceasedInNull()) Then
                data.DeceasedIn = Nothing
            Else
                data.DeceasedIn = New System.Nullable(Of Boolean)(rowInvestigatorFamilySearch.DeceasedIn)
            End If
            If (rowInvestigatorFamilySearch.IsOverageInNull()) Then
                data.OverageIn = Nothing
            Else
                data.OverageIn = New System.Nullable(Of Boolean)(rowInvestigatorFamilySearch.OverageIn)
            End If
            If (rowInvestigatorFamilySearch.IsResultCountNull()) Then
                data.ResultCount = Nothing
            Else
                data.ResultCount = New System.Nullable(Of Integer)(rowInvestigatorFamilySearch.ResultCount)
            End If

            ' Objects are appended in the table's row order, so the list order matches the dataset
            ' order.
            _entity.InvestigatorFamilySearchList.Add(data)
        Next
    End Sub

End Class
