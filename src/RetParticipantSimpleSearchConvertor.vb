' Copies the rows of a typed RetParticipantSimpleSearchDataset into a new
' RetParticipantSimpleSearchDatasetEntity, creating one RetParticipantSimpleSearch object for each
' row of the RetParticipantSimpleSearch table. LoadDatasetIntoCollection first replaces _entity
' with a new entity and then calls LoadRetParticipantSimpleSearch, which appends to that field, so
' the two steps must run in this order. Entity returns whichever entity was stored last, either by
' a load or by LoadCollectionIntoDataset. Because _entity is shared instance state, concurrent
' loads on one converter would overwrite each other's target.
Imports TALMEBEX.Services.Base.BusinessObjects

Public Class RetParticipantSimpleSearchConvertor

    ''' <summary>
    ''' Each load sets this, and so does LoadCollectionIntoDataset; the row copy writes into
    ''' whatever it holds.
    ''' </summary>
    Private _entity As RetParticipantSimpleSearchDatasetEntity

    Public Overridable Property Entity() As RetParticipantSimpleSearchDatasetEntity
        Get
            Return _entity
        End Get
        Set(ByVal value As RetParticipantSimpleSearchDatasetEntity)
            _entity = value
        End Set
    End Property

    ''' <summary>
    ''' A new entity per call means rows from an earlier call are never mixed in. With zero rows,
    ''' the returned entity holds an empty result list.
    ''' </summary>
    Public Overridable Function LoadDatasetIntoCollection(ByVal thisDataset As Datasets.RetParticipantSimpleSearchDataset) As RetParticipantSimpleSearchDatasetEntity
        ' Assigned before the row copy, which adds to _entity and would throw if it were Nothing.
        _entity = New RetParticipantSimpleSearchDatasetEntity
        Dim tableRetParticipantSimpleSearch As Datasets.RetParticipantSimpleSearchDataset.RetParticipantSimpleSearchDataTable = thisDataset.RetParticipantSimpleSearch
        LoadRetParticipantSimpleSearch(tableRetParticipantSimpleSearch)
        Return _entity

    End Function

    ''' <summary>
    ''' Makes the passed entity the stored one without touching its lists.
    ''' </summary>
    Public Overridable Sub LoadCollectionIntoDataset(ByVal thisDataset As Datasets.RetParticipantSimpleSearchDataset, ByVal entity As RetParticipantSimpleSearchDatasetEntity)
        _entity = entity
    End Sub

    Private Sub LoadRetParticipantSimpleSearch(ByVal tableRetParticipantSimpleSearch As Datasets.RetParticipantSimpleSearchDataset.RetParticipantSimpleSearchDataTable)


        Dim rowsRetParticipantSimpleSearch As DataRowCollection = tableRetParticipantSimpleSearch.Rows
        ' Objects are appended in the table's row order.
        For Each rowRetParticipantSimpleSearch As Datasets.RetParticipantSimpleSearchDataset.RetParticipantSimpleSearchRow In rowsRetParticipantSimpleSearch
            'copy each row in dataset to entities in the collection
            Dim tmpRetParticipantSimpleSearch As New RetParticipantSimpleSearch
            ' Every column is tested with its Is...Null method before it is read, since the typed
            ' row property throws StrongTypingException for a null value.
            If rowRetParticipantSimpleSearch.IsParticipantTypeCdNull Then
                ' A null value maps to String.Empty for ParticipantTypeCd, WICStatusCd and
                ' HomePhoneAreaCd, and to Nothing everywhere else. For example, a row with a null
                ' WICStatusCd and a set BirthDt yields WICStatusCd as String.Empty and BirthDt
                ' with HasValue True.
                tmpRetParticipantSimpleSearch.ParticipantTypeCd = String.Empty
            Else
                tmpRetParticipantSimpleSearch.ParticipantTypeCd = rowRetParticipantSimpleSearch.ParticipantTypeCd
            End If
            If rowRetParticipantSimpleSearch.IsZipCodeNull Then
                tmpRetParticipantSimpleSearch.ZipCode = Nothing
            Else
                tmpRetParticipantSimpleSearch.ZipCode = rowRetParticipantSimpleSearch.ZipCode
            End If
            ' Nothing makes the Nullable property report HasValue False rather than hold zero.
            If rowRetParticipantSimpleSearch.IsFFFamilyIDNull Then
                tmpRetParticipantSimpleSearch.FFFamilyID = Nothing
            Else
                tmpRetParticipantSimpleSearch.FFFamilyID = rowRetParticipantSimpleSearch.FFFamilyID
            End If
            If rowRetParticipantSimpleSearch.IsFFClinicIDNull Then
                tmpRetParticipantSimpleSearch.FFClinicID = Nothing
            Else
                tmpRetParticipantSimpleSearch.FFClinicID = rowRetParticipantSimpleSearch.FFClinicID
            End If
            If rowRetParticipantSimpleSearch.IsFFMemberIDNull Then
                tmpRetParticipantSimpleSearch.FFMemberID = Nothing
            Else
                tmpRetParticipantSimpleSearch.FFMemberID = rowRetParticipantSimpleSearch.FFMemberID
            End If
            If rowRetParticipantSimpleSearch.IsFirstNameNull Then
                tmpRetParticipantSimpleSearch.FirstName = Nothing
            Else
                tmpRetParticipantSimpleSearch.FirstName = rowRetParticipantSimpleSearch.FirstName
            End If
            If rowRetParticipantSimpleSearch.IsMiddleNameNull Then
                tmpRetParticipantSimpleSearch.MiddleName = Nothing
            Else
                tmpRetParticipantSimpleSearch.MiddleName = rowRetParticipantSimpleSearch.MiddleName
            End If
            If rowRetParticipantSimpleSearch.IsLastNameNull Then
                tmpRetParticipantSimpleSearch.LastName = Nothing
            Else
                tmpRetParticipantSimpleSearch.LastName = rowRetParticipantSimpleSearch.LastName
            End If
            If rowRetParticipantSimpleSearch.IsLastNameSuffixNull Then
                tmpRetParticipantSimpleSearch.LastNameSuffix = Nothing
            Else
                tmpRetParticipantSimpleSearch.LastNameSuffix = rowRetParticipantSimpleSearch.LastNameSuffix
            End If
            If rowRetParticipantSimpleSearch.IsParentGuardian2InNull Then
                tmpRetParticipantSimpleSearch.ParentGuardian2In = Nothing
            Else
                tmpRetParticipantSimpleSearch.ParentGuardian2In = rowRetParticipantSimpleSearch.ParentGuardian2In
            End If
            If rowRetParticipantSimpleSearch.IsBirthDtNull Then
                tmpRetParticipantSimpleSearch.BirthDt = Nothing
            Else
                tmpRetParticipantSimpleSearch.BirthDt = rowRetParticipantSimpleSearch.BirthDt
            End If
            If rowRetParticipantSimpleSearch.IsWICStatusCdNull Then
                tmpRetParticipantSimpleSearch.WICStatusCd = String.Empty
            Else
                tmpRetParticipantSimpleSearch.WICStatusCd = rowRetParticipantSimpleSearch.WICStatusCd
            End If
            If rowRetParticipantSimpleSearch.IsHomePhoneNrNull Then
                tmpRetParticipantSimpleSearch.HomePhoneNr = Nothing
            Else
                tmpRetParticipantSimpleSearch.HomePhoneNr = rowRetParticipantSimpleSearch.HomePhoneNr
            End If
            If rowRetParticipantSimpleSearch.IsHomePhoneAreaCdNull Then
                tmpRetParticipantSimpleSearch.HomePhoneAreaCd = String.Empty
            Else
                tmpRetParticipantSimpleSearch.HomePhoneAreaCd = rowRetParticipantSimpleSearch.HomePhoneAreaCd
            End If
            If rowRetParticipantSimpleSearch.IsDoNotCallInNull Then
                tmpRetParticipantSimpleSearch.DoNotCallIn = Nothing
            Else
                tmpRetParticipantSimpleSearch.DoNotCallIn = rowRetParticipantSimpleSearch.DoNotCallIn
            End If
            ' FFAgencyID is copied last here, but each assignment is independent, so the order
            ' does not change the result. No ResultCount is copied in this converter.
            If rowRetParticipantSimpleSearch.IsFFAgencyIDNull Then
                tmpRetParticipantSimpleSearch.FFAgencyID = Nothing
            Else
                tmpRetParticipantSimpleSearch.FFAgencyID = rowRetParticipantSimpleSearch.FFAgencyID
            End If
            'Next RetParticipantSimpleSearch fields 

            _entity.RetParticipantSimpleSearchList.Add(tmpRetParticipantSimpleSearch)
        Next 'rowRetParticipantSimpleSearch 

    End Sub

End Class
