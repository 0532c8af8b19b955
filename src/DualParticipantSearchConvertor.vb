' Converts the DualParticipantSearch table of a typed dataset into a
' DualParticipantSearchDatasetEntity whose list holds one DualParticipantSearch object per row.
' LoadDatasetIntoCollection creates a fresh entity in the shared _entity field, then hands the
' table to LoadDualParticipantSearch, which appends to that same entity's list. A call therefore
' replaces whatever Entity held before. LoadCollectionIntoDataset only stores the entity it is
' given.
Imports TALMEBEX.Services.ClinicServices.Datasets
Imports TALMEBEX.Services.Base.BusinessObjects

Public Class DualParticipantSearchConvertor

    ''' <summary>
    ''' Shared working state: both public methods overwrite it, and LoadDualParticipantSearch
    ''' appends into it, so one instance should not be used by two callers at once.
    ''' </summary>
    Private _entity As DualParticipantSearchDatasetEntity
    Public Overridable Property Entity() As DualParticipantSearchDatasetEntity
        Get
            Return _entity
        End Get
        Set(ByVal value As DualParticipantSearchDatasetEntity)
            _entity = value
        End Set
    End Property


    '--------------------------------------------------------------------------------------------------
    Public Overridable Function LoadDatasetIntoCollection(ByVal thisDataset As DualParticipantSearchDataset) As DualParticipantSearchDatasetEntity

        ' A new entity on every call means rows from an earlier load never carry over; an empty
        ' table yields an entity whose DualParticipantSearchList has no items.
        _entity = New DualParticipantSearchDatasetEntity

        ' fill business object properties from dataset entity
        '----------------------------------------------------
        Dim tableDualParticipantSearch As DualParticipantSearchDataset.DualParticipantSearchDataTable

        ' A Nothing dataset raises NullReferenceException here, before any entity content is
        ' built.
        tableDualParticipantSearch = thisDataset.DualParticipantSearch

        ' This must run after the new entity is assigned, because the loader adds straight into
        ' _entity.DualParticipantSearchList.
        LoadDualParticipantSearch(tableDualParticipantSearch)

        Return _entity

    End Function

    '--------------------------------------------------------------------------------------------------
    Public Overridable Sub LoadCollectionIntoDataset(ByVal thisDataset As DualParticipantSearchDataset, ByVal entity As DualParticipantSearchDatasetEntity)
        ' Only swaps the held entity, so the Entity property returns this argument afterwards.
        _entity = entity

    End Sub

#Region "  Internal TableLoad Subs "

    ''' <summary>
    ''' Rows are added in the table's row order, one object each; the deleted list of the entity is
    ''' left empty.
    ''' </summary>
    Private Sub LoadDualParticipantSearch(ByVal tableDualParticipantSearch As DualParticipantSearchDataset.DualParticipantSearchDataTable)
        For Each rowDualParticipantSearch As DualParticipantSearchDataset.DualParticipantSearchRow In tableDualParticipantSearch.Rows
            Dim thisDualParticipantSearch As New DualParticipantSearch
            ' Typed dataset accessors throw when read on a DBNull column, so each nullable column
            ' is tested before its value is read.
            If rowDualParticipantSearch.IsParticipantTypeCdNull Then
                thisDualParticipantSearch.ParticipantTypeCd = String.Empty
            Else
                thisDualParticipantSearch.ParticipantTypeCd = rowDualParticipantSearch.ParticipantTypeCd
            End If
            ' FamilyID and FamilyMemberID are read with no null test, so every row must hold a
            ' value in both columns or the typed accessor throws.
            thisDualParticipantSearch.FamilyID = rowDualParticipantSearch.FamilyID

            If rowDualParticipantSearch.IsFFFamilyIDNull Then
                thisDualParticipantSearch.FFFamilyID = Nothing
            Else
                thisDualParticipantSearch.FFFamilyID = rowDualParticipantSearch.FFFamilyID
            End If

            thisDualParticipantSearch.FamilyMemberID = rowDualParticipantSearch.FamilyMemberID

            If rowDualParticipantSearch.IsFFMemberIDNull Then
                thisDualParticipantSearch.FFMemberID = Nothing
            Else
                thisDualParticipantSearch.FFMemberID = rowDualParticipantSearch.FFMemberID
            End If

            If rowDualParticipantSearch.IsFirstNameNull Then
                thisDualParticipantSearch.FirstName = Nothing
            Else
                thisDualParticipantSearch.FirstName = rowDualParticipantSearch.FirstName
            End If

            If rowDualParticipantSearch.IsMiddleNameNull Then
                thisDualParticipantSearch.MiddleName = Nothing
            Else
                thisDualParticipantSearch.MiddleName = rowDualParticipantSearch.MiddleName
            End If

            If rowDualParticipantSearch.IsLastNameNull Then
                thisDualParticipantSearch.LastName = Nothing
            Else
                thisDualParticipantSearch.LastName = rowDualParticipantSearch.LastName
            End If

            If rowDualParticipantSearch.IsLastNameSuffixNull Then
                thisDualParticipantSearch.LastNameSuffix = Nothing
            Else
                thisDualParticipantSearch.LastNameSuffix = rowDualParticipantSearch.LastNameSuffix
            End If
            
            If rowDualParticipantSearch.IsEndorserNameNull Then
                thisDualParticipantSearch.EndorserName = Nothing
            Else
                thisDualParticipantSearch.EndorserName = rowDualParticipantSearch.EndorserName
            End If

            If rowDualParticipantSearch.IsBirthDtNull Then
                thisDualParticipantSearch.BirthDt = Nothing
            Else
                thisDualParticipantSearch.BirthDt = rowDualParticipantSearch.BirthDt
            End If

            ' Like ParticipantTypeCd, a null status code becomes String.Empty, while the name, ID
            ' and date columns become Nothing; a row with both ParticipantTypeCd and MiddleName
            ' null gives ParticipantTypeCd = "" but MiddleName = Nothing.
            If rowDualParticipantSearch.IsWICStatusCdNull Then
                thisDualParticipantSearch.WICStatusCd = String.Empty
            Else
                thisDualParticipantSearch.WICStatusCd = rowDualParticipantSearch.WICStatusCd
            End If

            _entity.DualParticipantSearchList.Add(thisDualParticipantSearch)
        Next
    End Sub

#End Region

End Class
