' Turns a typed RetParticipantAdvSearchDataset into a RetParticipantAdvSearchDatasetEntity by
' copying each row of its RetParticipantAdvSearch table into a new RetParticipantAdvSearch object.
' LoadDatasetIntoCollection creates a fresh entity and stores it in _entity before calling
' LoadRetParticipantAdvSearch, which appends to that stored entity, so this order must hold. The
' Entity property returns whichever entity was stored last, either by a load or by
' LoadCollectionIntoDataset. Because _entity is shared instance state, two loads running at once
' on one converter would overwrite each other's target.
Imports TALMEBEX.Services.Base.BusinessObjects

Public Class RetParticipantAdvancedSearchConvertor

    ''' <summary>
    ''' This is both the target of the row copy and the value of Entity, and every load replaces it.
    ''' </summary>
    Private _entity As RetParticipantAdvSearchDatasetEntity

    Public Overridable Property Entity() As RetParticipantAdvSearchDatasetEntity
        Get
            Return _entity
        End Get
        Set(ByVal value As RetParticipantAdvSearchDatasetEntity)
            _entity = value
        End Set
    End Property

    ''' <summary>
    ''' Each call builds a new entity, so two calls give two separate lists rather than one that
    ''' grows. A table with no rows gives an entity whose result list is empty.
    ''' </summary>
    Public Overridable Function LoadDatasetIntoCollection(ByVal thisDataset As Datasets.RetParticipantAdvSearchDataset) As RetParticipantAdvSearchDatasetEntity
        ' Must be assigned before LoadRetParticipantAdvSearch runs, because that method adds to
        ' _entity and would throw if it were Nothing.
        _entity = New RetParticipantAdvSearchDatasetEntity
        Dim tableRetParticipantAdvSearch As Datasets.RetParticipantAdvSearchDataset.RetParticipantAdvSearchDataTable = thisDataset.RetParticipantAdvSearch
        LoadRetParticipantAdvSearch(tableRetParticipantAdvSearch)
        Return _entity

    End Function

    ''' <summary>
    ''' Replaces the stored entity with the one passed in, which Entity then returns; the entity's
    ''' lists are left as they are.
    ''' </summary>
    Public Overridable Sub LoadCollectionIntoDataset(ByVal thisDataset As Datasets.RetParticipantAdvSearchDataset, ByVal entity As RetParticipantAdvSearchDatasetEntity)
        _entity = entity
    End Sub

    Private Sub LoadRetParticipantAdvSearch(ByVal tableRetParticipantAdvSearch As Datasets.RetParticipantAdvSearchDataset.RetParticipantAdvSearchDataTable)


        Dim rowsRetParticipantAdvSearch As DataRowCollection = tableRetParticipantAdvSearch.Rows
        ' Rows are copied in table order, so the result list keeps the dataset's row order.
        For Each rowRetParticipantAdvSearch As Datasets.RetParticipantAdvSearchDataset.RetParticipantAdvSearchRow In rowsRetParticipantAdvSearch
            'copy each row in dataset to entities in the collection
            Dim tmpRetParticipantAdvSearch As New RetParticipantAdvSearch
            ' Each column is tested with its Is...Null method before it is read, because reading a
            ' null column through a typed row property throws StrongTypingException.
            If rowRetParticipantAdvSearch.IsParticipantTypeCdNull Then
                ' ParticipantTypeCd, WICStatusCd and HomePhoneAreaCd get String.Empty for null,
                ' and all other fields get Nothing. For example, a row with a null
                ' ParticipantTypeCd and an FFFamilyID of 42 gives ParticipantTypeCd as
                ' String.Empty and FFFamilyID with HasValue True and Value 42.
                tmpRetParticipantAdvSearch.ParticipantTypeCd = String.Empty
            Else
                tmpRetParticipantAdvSearch.ParticipantTypeCd = rowRetParticipantAdvSearch.ParticipantTypeCd
            End If
            If rowRetParticipantAdvSearch.IsZipCodeNull Then
                tmpRetParticipantAdvSearch.ZipCode = Nothing
            Else
                tmpRetParticipantAdvSearch.ZipCode = rowRetParticipantAdvSearch.ZipCode
            End If
            ' Assigning Nothing to a Nullable property leaves HasValue False rather than storing
            ' zero.
            If rowRetParticipantAdvSearch.IsFFFamilyIDNull Then
                tmpRetParticipantAdvSearch.FFFamilyID = Nothing
            Else
                tmpRetParticipantAdvSearch.FFFamilyID = rowRetParticipantAdvSearch.FFFamilyID
            End If
            If rowRetParticipantAdvSearch.IsFFClinicIDNull Then
                tmpRetParticipantAdvSearch.FFClinicID = Nothing
            Else
                tmpRetParticipantAdvSearch.FFClinicID = rowRetParticipantAdvSearch.FFClinicID
            End If
            If rowRetParticipantAdvSearch.IsFFAgencyIDNull Then
                tmpRetParticipantAdvSearch.FFAgencyID = Nothing
            Else
                tmpRetParticipantAdvSearch.FFAgencyID = rowRetParticipantAdvSearch.FFAgencyID
            End If
            If rowRetParticipantAdvSearch.IsFFMemberIDNull Then
                tmpRetParticipantAdvSearch.FFMemberID = Nothing
            Else
                tmpRetParticipantAdvSearch.FFMemberID = rowRetParticipantAdvSearch.FFMemberID
            End If
            If rowRetParticipantAdvSearch.IsFirstNameNull Then
                tmpRetParticipantAdvSearch.FirstName = Nothing
            Else
                tmpRetParticipantAdvSearch.FirstName = rowRetParticipantAdvSearch.FirstName
            End If
            If rowRetParticipantAdvSearch.IsMiddleNameNull Then
                tmpRetParticipantAdvSearch.MiddleName = Nothing
            Else
                tmpRetParticipantAdvSearch.MiddleName = rowRetParticipantAdvSearch.MiddleName
            End If
            If rowRetParticipantAdvSearch.IsLastNameNull Then
                tmpRetParticipantAdvSearch.LastName = Nothing
            Else
                tmpRetParticipantAdvSearch.LastName = rowRetParticipantAdvSearch.LastName
            End If
            If rowRetParticipantAdvSearch.IsLastNameSuffixNull Then
                tmpRetParticipantAdvSearch.LastNameSuffix = Nothing
            Else
                tmpRetParticipantAdvSearch.LastNameSuffix = rowRetParticipantAdvSearch.LastNameSuffix
            End If
            If rowRetParticipantAdvSearch.IsParentGuardian2InNull Then
                tmpRetParticipantAdvSearch.ParentGuardian2In = Nothing
            Else
                tmpRetParticipantAdvSearch.ParentGuardian2In = rowRetParticipantAdvSearch.ParentGuardian2In
            End If
            If rowRetParticipantAdvSearch.IsBirthDtNull Then
                tmpRetParticipantAdvSearch.BirthDt = Nothing
            Else
                tmpRetParticipantAdvSearch.BirthDt = rowRetParticipantAdvSearch.BirthDt
            End If
            If rowRetParticipantAdvSearch.IsWICStatusCdNull Then
                tmpRetParticipantAdvSearch.WICStatusCd = String.Empty
            Else
                tmpRetParticipantAdvSearch.WICStatusCd = rowRetParticipantAdvSearch.WICStatusCd
            End If
            If rowRetParticipantAdvSearch.IsHomePhoneNrNull Then
                tmpRetParticipantAdvSearch.HomePhoneNr = Nothing
            Else
                tmpRetParticipantAdvSearch.HomePhoneNr = rowRetParticipantAdvSearch.HomePhoneNr
            End If
            If rowRetParticipantAdvSearch.IsHomePhoneAreaCdNull Then
                tmpRetParticipantAdvSearch.HomePhoneAreaCd = String.Empty
            Else
                tmpRetParticipantAdvSearch.HomePhoneAreaCd = rowRetParticipantAdvSearch.HomePhoneAreaCd
            End If
            If rowRetParticipantAdvSearch.IsDoNotCallInNull Then
                tmpRetParticipantAdvSearch.DoNotCallIn = Nothing
            Else
                tmpRetParticipantAdvSearch.DoNotCallIn = rowRetParticipantAdvSearch.DoNotCallIn
            End If
            ' Only this converter copies ResultCount; it is read per row like the other columns.
            If rowRetParticipantAdvSearch.IsResultCountNull Then
                tmpRetParticipantAdvSearch.ResultCount = Nothing
            Else
                tmpRetParticipantAdvSearch.ResultCount = rowRetParticipantAdvSearch.ResultCount
            End If

            'Next RetParticipantAdvSearch fields 

            _entity.RetParticipantAdvSearchList.Add(tmpRetParticipantAdvSearch)
        Next 'rowRetParticipantAdvSearch 

    End Sub

End Class
