''' <summary>
''' Copies the rows of a filled BFPCAssignmentSearchDataset into a
''' BFPCAssignmentSearchDatasetEntity. LoadDatasetIntoCollection replaces the held entity with a new
''' one, passes the dataset's BFPCAssigmentSearch table to the private row loader, and returns the
''' entity. The loader creates one BFPCAssigmentSearch per row, maps each column, most of them
''' behind a null test, and appends the object to the entity's list. The held entity is shared state
''' that every load and every LoadCollectionIntoDataset call replaces, and Entity returns whichever
''' was set last. If one instance is used concurrently, one call's result can replace another's.
''' </summary>
Public Class BFPCAssignmentSearchConvertor

#Region "Class Member Declarations"
    ''' <summary>
    ''' This is the converter's only state: LoadBFPCAssigmentSearch writes its results into this
    ''' object instead of returning them.
    ''' </summary>
    Private _entity As BFPCAssignmentSearchDatasetEntity
#End Region

#Region "Properties"
    Public Overridable Property Entity() As BFPCAssignmentSearchDatasetEntity
        Get
            Return _entity
        End Get
        Set(ByVal value As BFPCAssignmentSearchDatasetEntity)
            _entity = value
        End Set
    End Property
#End Region


#Region "Methods to Convert Object/Dataset"

    ''' <summary>
    ''' Read the dataset into the entity collection. 
    ''' </summary>
    ''' <remarks></remarks>
    Public Overridable Function LoadDatasetIntoCollection(ByVal thisDataset As Datasets.BFPCAssignmentSearchDataset) As BFPCAssignmentSearchDatasetEntity

        '' create a new  BFPCAssignmentSearchDatasetEntity 
        _entity = New BFPCAssignmentSearchDatasetEntity

        ' A fresh entity has just been created, so rows from an earlier call never carry over.
        ' TotalCount, SessionID, Disconnected and the deleted list keep their defaults because
        ' nothing here sets them.
        Dim tableBFPCAssigmentSearch As Datasets.BFPCAssignmentSearchDataset.BFPCAssigmentSearchDataTable = thisDataset.BFPCAssigmentSearch
        ' This call must follow the reset of _entity, because the loader appends to
        ' _entity.BFPCAssigmentSearchList. An empty table leaves that list empty.
        LoadBFPCAssigmentSearch(tableBFPCAssigmentSearch)

        ' The returned object is also kept in Entity, so both references point at the same entity.
        Return _entity

    End Function

    ''' <summary>
    ''' Load the entity collection into the datasets. 
    ''' </summary>
    ''' <remarks></remarks>
    Public Overridable Sub LoadCollectionIntoDataset(ByVal thisDataset As Datasets.BFPCAssignmentSearchDataset, ByVal entity As BFPCAssignmentSearchDatasetEntity)

        ' This only swaps the held entity, so Entity then returns the object passed in.
        Me._entity = entity

    End Sub

    Private Sub LoadBFPCAssigmentSearch(ByVal tableBFPCAssigmentSearch As Datasets.BFPCAssignmentSearchDataset.BFPCAssigmentSearchDataTable)

        ' Rows are visited in table order, so the list keeps that order.
        For Each row As Datasets.BFPCAssignmentSearchDataset.BFPCAssigmentSearchRow In tableBFPCAssigmentSearch.Rows
            Dim entity As New BFPCAssigmentSearch
            ' A null Guid column becomes Guid.Empty, not Nothing. For example, a row with PartID
            ' null yields PartID.HasValue = True and PartID.Value = Guid.Empty.
            If row.IsPartIDNull() Then
                entity.PartID = Guid.Empty
            Else
                entity.PartID = row.PartID
            End If
            If row.IsBFPCIDNull() Then
                entity.BFPCID = Guid.Empty
            Else
                entity.BFPCID = row.BFPCID
            End If
            ' Nullable numbers, flags and dates map a null column to Nothing, which leaves
            ' HasValue False.
            If row.IsPostpartummonthsNull() Then
                entity.Postpartummonths = Nothing
            Else
                entity.Postpartummonths = row.Postpartummonths
            End If

            If row.IsFFclinicIdNull() Then
                entity.FFclinicId = Nothing
            Else
                entity.FFclinicId = row.FFclinicId
            End If

            If row.IsFirstnameNull() Then
                entity.Firstname = Nothing
            Else
                entity.Firstname = row.Firstname
            End If

            If row.IsLastnameNull() Then
                entity.Lastname = Nothing
            Else
                entity.Lastname = row.Lastname
            End If
            If row.IsMiddlenameNull() Then
                entity.Middlename = Nothing
            Else
                entity.Middlename = row.Middlename
            End If
            If row.IslastnamesuffixNull() Then
                entity.lastnamesuffix = Nothing
            Else
                entity.lastnamesuffix = row.lastnamesuffix
            End If
            If row.IsFFmemberIDNull() Then
                entity.FFmemberID = Nothing
            Else
                entity.FFmemberID = row.FFmemberID
            End If
            If row.IsstafffirstnameNull() Then
                entity.stafffirstname = Nothing
            Else
                entity.stafffirstname = row.stafffirstname
            End If
            If row.IsstafflastnameNull() Then
                entity.stafflastname = Nothing
            Else
                entity.stafflastname = row.stafflastname
            End If

            If row.IsBFinterestinNull() Then
                entity.BFinterestin = Nothing
            Else
                entity.BFinterestin = row.BFinterestin
            End If
            If row.IsBFPreviousinNull() Then
                entity.BFPreviousin = Nothing
            Else
                entity.BFPreviousin = row.BFPreviousin
            End If
            If row.IsBFPCInterestinNull() Then
                entity.BFPCInterestin = Nothing
            Else
                entity.BFPCInterestin = row.BFPCInterestin
            End If
            ' This column, Spokenlanguagecd and InvestigatorCd map null to String.Empty, while the
            ' other strings map it to Nothing.
            If row.IsParticipanttypecdNull() Then
                entity.Participanttypecd = String.Empty
            Else
                entity.Participanttypecd = row.Participanttypecd
            End If
            If row.IsEDDNull() Then
                entity.EDD = Nothing
            Else
                entity.EDD = row.EDD
            End If
            If row.IsBFPCNextcontactDtNull() Then
                entity.BFPCNextcontactDt = Nothing
            Else
                entity.BFPCNextcontactDt = row.BFPCNextcontactDt
            End If
            If row.IsBFPCExitDtNull() Then
                entity.BFPCExitDt = Nothing
            Else
                entity.BFPCExitDt = row.BFPCExitDt
            End If

            ' This is copied with no null test because the target property is a plain Integer.
            entity.FFFamilyID = row.FFFamilyID
            If row.IsBirthdtNull() Then
                entity.Birthdt = Nothing
            Else
                entity.Birthdt = row.Birthdt
            End If
            If row.IsSpokenlanguagecdNull() Then
                entity.Spokenlanguagecd = String.Empty
            Else
                entity.Spokenlanguagecd = row.Spokenlanguagecd
            End If
            If row.IsdonotcallinNull() Then
                entity.donotcallin = Nothing
            Else
                entity.donotcallin = row.donotcallin
            End If
            If row.IsFFLocalAgencyIDNull() Then
                entity.FFLocalAgencyID = Nothing
            Else
                entity.FFLocalAgencyID = row.FFLocalAgencyID
            End If
            If row.IsInvestigatorCdNull() Then
                entity.InvestigatorCd = String.Empty
            Else
                entity.InvestigatorCd = row.InvestigatorCd
            End If
            entity.BFam_ID = row.BFam_ID
            ' The object is added only after every property is set, so the list never holds a
            ' partly filled object.
            _entity.BFPCAssigmentSearchList.Add(entity)
        Next
    End Sub

#End Region

End Class
