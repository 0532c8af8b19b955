' Converts participant records between BenefitFamilyDataset rows and the matching ServiceList
' business objects, covering Rx product containers, sanctions, serialized inventory item history,
' adjunct eligibility, and participant identities with their participant programs. Each entity has
' a Load method that turns rows into new objects, an Update method that copies one object's fields
' onto one row, Delete overloads that take either a list or a row array, and a Load...List method
' that writes a list back into its table. The write-back inserts or refreshes rows first and
' applies the deleted list last. Nulls round-trip: null columns load as Guid.Empty, an empty
' string or Nothing, and those values are written back as null columns. For a new or changed
' object, InsertDt and ModifyDt are stamped with the current UTC time.
Imports TALMEBEX.Services.Base.BusinessObjects
Imports TALMEBEX.Services.ClinicServices.Datasets
Partial Public Class BenefitFamilyConvertor
    ''' <summary>
    ''' Calls Delete on every row in the array. In ADO.NET, a row added since the last AcceptChanges
    ''' is removed from the table at once, while a stored row stays in the Deleted state until the
    ''' change is saved or accepted. The loop walks the passed array, not the table's Rows
    ''' collection, so deleting does not change the sequence being iterated.
    ''' </summary>
    Private Sub DeletetableParticipantRxProdContainerRow(ByVal rows() As BenefitFamilyDataset.ParticipantRxProdContainerRow)
        For Each r As BenefitFamilyDataset.ParticipantRxProdContainerRow In rows
            r.Delete()
        Next
    End Sub
    ''' <summary>
    ''' Writes the object list back into the table, then processes the separate deleted list. An
    ''' object that is neither new nor changed leaves its row as it is.
    ''' </summary>
    Private Sub LoadParticipantRxProdContainerList(ByVal ParticipantRxProdContainerList As ServiceList(Of ParticipantRxProdContainer), _
                                                  ByVal ParticipantRxProdContainerDeletedList As ServiceList(Of ParticipantRxProdContainer), _
                                                  ByVal tableParticipantRxProdContainer As BenefitFamilyDataset.ParticipantRxProdContainerDataTable)

        For Each obj As ParticipantRxProdContainer In ParticipantRxProdContainerList
            ' Select Case True runs only the first case that is true, so an object flagged both
            ' new and changed takes the isNew branch.
            Select Case True
                Case obj.isNew
                    ' The table is searched by ID even for a new object, so that an object already
                    ' written once updates its row instead of adding a second row with the same
                    ' key.
                    Dim rowParticipantRxProdContainer As BenefitFamilyDataset.ParticipantRxProdContainerRow = tableParticipantRxProdContainer.FindByID(obj.ID)
                    If rowParticipantRxProdContainer Is Nothing Then
                        ' The row is filled before AddParticipantRxProdContainerRow, so it enters
                        ' the table with its ID and values already set.
                        rowParticipantRxProdContainer = tableParticipantRxProdContainer.NewRow
                        UpdatetableParticipantRxProdContainerRow(rowParticipantRxProdContainer, obj)
                        tableParticipantRxProdContainer.AddParticipantRxProdContainerRow(rowParticipantRxProdContainer)
                    Else
                        UpdatetableParticipantRxProdContainerRow(rowParticipantRxProdContainer, obj)
                    End If
                ' A changed object whose ID has no row in the table is skipped quietly; this case
                ' never inserts a row.
                Case obj.isChanged
                    Dim rowParticipantRxProdContainer As BenefitFamilyDataset.ParticipantRxProdContainerRow = tableParticipantRxProdContainer.FindByID(obj.ID)
                    If Not rowParticipantRxProdContainer Is Nothing Then
                        UpdatetableParticipantRxProdContainerRow(rowParticipantRxProdContainer, obj)
                    End If

            End Select
            Dim row1 As BenefitFamilyDataset.ParticipantRxProdContainerRow = tableParticipantRxProdContainer.FindByID(obj.ID)

        Next
        ' Deletions run after every insert and update in the loop, and they use the list and table
        ' overload.
        DeletetableParticipantRxProdContainerRow(ParticipantRxProdContainerDeletedList, tableParticipantRxProdContainer)
    End Sub

    ''' <summary>
    ''' Adds one new ParticipantSanction to the given list for each row, in array order. Items
    ''' already in the list are kept, so calling this twice on the same rows adds each sanction
    ''' twice.
    ''' </summary>
    Private Sub LoadParticipantSanction(ByVal rows() As BenefitFamilyDataset.ParticipantSanctionRow, _
         ByVal ParticipantSanctionList As ServiceList(Of ParticipantSanction))
        For Each row As BenefitFamilyDataset.ParticipantSanctionRow In rows
            Dim obj As New ParticipantSanction

            obj.ID = row.ID
            obj.Part_ID = row.Part_ID
            obj.SanctionTypeCd = row.SanctionTypeCd
            obj.ClaimRequestedIn = row.ClaimRequestedIn
            ' A null SI_ID column becomes Guid.Empty. UpdatetableParticipantSanctionRow turns
            ' Guid.Empty back into null, so the null survives a load and save.
            If row.IsSI_IDNull Then
                obj.SI_ID = Guid.Empty
            Else
                obj.SI_ID = row.SI_ID
            End If
            obj.InsertStfpID = row.InsertStfpID
            obj.InsertDt = row.InsertDt
            obj.ModifyStfpID = row.ModifyStfpID
            obj.ModifyDt = row.ModifyDt
            obj.StartDt = row.StartDt
            obj.EndDt = row.EndDt
            ParticipantSanctionList.Add(obj)
        Next
    End Sub

    ''' <summary>
    ''' Copies every field of the object onto the row, including ID. The audit staff IDs are copied
    ''' as given, so the caller must set them. The audit dates are chosen from the object's isNew
    ''' and isChanged flags.
    ''' </summary>
    Private Sub UpdatetableParticipantSanctionRow(ByVal row As BenefitFamilyDataset.ParticipantSanctionRow, ByVal obj As ParticipantSanction)
        row.ID = obj.ID
        row.Part_ID = obj.Part_ID
        row.SanctionTypeCd = obj.SanctionTypeCd
        row.ClaimRequestedIn = obj.ClaimRequestedIn
        ' Example: a row loaded with a null SI_ID gives an object with SI_ID = Guid.Empty. Here
        ' HasValue is true but the value equals Guid.Empty, so SetSI_IDNull runs and the column
        ' stays null. Only a real non-empty Guid is stored.
        If obj.SI_ID.HasValue AndAlso Not obj.SI_ID.Equals(Guid.Empty) Then
            row.SI_ID = obj.SI_ID
        Else
            row.SetSI_IDNull()
        End If
        row.InsertStfpID = obj.InsertStfpID
        ' A new object always gets the current UTC time as InsertDt, and whatever InsertDt it
        ' carried is ignored. Other objects keep their stored insert time.
        If obj.isNew Then
            row.InsertDt = Date.UtcNow
        Else
            row.InsertDt = obj.InsertDt
        End If
        row.ModifyStfpID = obj.ModifyStfpID
        ' Example: a new object gets ModifyDt = UtcNow, a changed object gets a fresh UtcNow, and
        ' an untouched object keeps its loaded ModifyDt. InsertDt and ModifyDt come from two
        ' separate UtcNow reads, so they can differ by a tiny amount.
        If obj.isChanged Or obj.isNew Then
            row.ModifyDt = Date.UtcNow
        Else
            row.ModifyDt = obj.ModifyDt
        End If
        row.StartDt = obj.StartDt
        row.EndDt = obj.EndDt
    End Sub
    ''' <summary>
    ''' Deletes the row of each listed object that is found by ID. An object with no row in the
    ''' table is skipped, so a deleted list holding objects that were never stored does not fail.
    ''' </summary>
    Private Sub DeletetableParticipantSanctionRow(ByVal ParticipantSanctionList As ServiceList(Of ParticipantSanction), _
                                        ByVal tableParticipantSanction As BenefitFamilyDataset.ParticipantSanctionDataTable)
        For Each obj As ParticipantSanction In ParticipantSanctionList
            Dim rowParticipantSanction As BenefitFamilyDataset.ParticipantSanctionRow = tableParticipantSanction.FindByID(obj.ID)
            If Not rowParticipantSanction Is Nothing Then
                rowParticipantSanction.Delete()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Deletes a given set of sanction rows directly, with no lookup by ID.
    ''' </summary>
    Private Sub DeletetableParticipantSanctionRow(ByVal rows() As BenefitFamilyDataset.ParticipantSanctionRow)
        For Each r As BenefitFamilyDataset.ParticipantSanctionRow In rows
            r.Delete()
        Next
    End Sub

    ''' <summary>
    ''' Sanction version of the same write-back: it inserts or refreshes rows for new objects,
    ''' refreshes existing rows for changed objects, and then deletes the rows of
    ''' ParticipantSanctionDeletedList.
    ''' </summary>
    Private Sub LoadParticipantSanctionList(ByVal ParticipantSanctionList As ServiceList(Of ParticipantSanction), _
                                         ByVal ParticipantSanctionDeletedList As ServiceList(Of ParticipantSanction), _
                                         ByVal tableParticipantSanction As BenefitFamilyDataset.ParticipantSanctionDataTable)

        For Each obj As ParticipantSanction In ParticipantSanctionList
            Select Case True
                Case obj.isNew
                    ' The lookup by ID makes a repeated save of the same new object update the row
                    ' it added before, instead of adding a duplicate key.
                    Dim rowParticipantSanction As BenefitFamilyDataset.ParticipantSanctionRow = tableParticipantSanction.FindByID(obj.ID)
                    If rowParticipantSanction Is Nothing Then
                        rowParticipantSanction = tableParticipantSanction.NewRow
                        UpdatetableParticipantSanctionRow(rowParticipantSanction, obj)
                        tableParticipantSanction.AddParticipantSanctionRow(rowParticipantSanction)
                    Else
                        UpdatetableParticipantSanctionRow(rowParticipantSanction, obj)
                    End If
                Case obj.isChanged
                    ' A changed sanction with no matching row is ignored, not inserted.
                    Dim rowParticipantSanction As BenefitFamilyDataset.ParticipantSanctionRow = tableParticipantSanction.FindByID(obj.ID)
                    If Not rowParticipantSanction Is Nothing Then
                        UpdatetableParticipantSanctionRow(rowParticipantSanction, obj)
                    End If

            End Select
            Dim row1 As BenefitFamilyDataset.ParticipantSanctionRow = tableParticipantSanction.FindByID(obj.ID)

        Next
        ' Deletion comes last, so a row in the deleted list is removed even if an earlier step in
        ' this call wrote to it.
        DeletetableParticipantSanctionRow(ParticipantSanctionDeletedList, tableParticipantSanction)
    End Sub


    ''' <summary>
    ''' Adds one SerializedInventoryItemHistory per row to the list. The nullable columns Part_ID,
    ''' Comment and DueDt are checked before they are read, and each maps to Guid.Empty or Nothing.
    ''' </summary>
    Private Sub LoadSerializedInventoryItemHistory(ByVal rows() As BenefitFamilyDataset.SerializedInventoryItemHistoryRow, _
          ByVal SerializedInventoryItemHistoryList As ServiceList(Of SerializedInventoryItemHistory))
        For Each row As BenefitFamilyDataset.SerializedInventoryItemHistoryRow In rows
            Dim obj As New SerializedInventoryItemHistory

            obj.ID = row.ID
            obj.RecordedDt = row.RecordedDt
            obj.SII_ID = row.SII_ID
            ' Part_ID uses the same Guid.Empty convention as SI_ID, which the update method turns
            ' back into a null column.
            If row.IsPart_IDNull Then
                obj.Part_ID = Guid.Empty
            Else
                obj.Part_ID = row.Part_ID
            End If
            ' A null Comment loads as Nothing. On save, both Nothing and an empty string become a
            ' null column, so a stored empty comment would come back as null after a round trip.
            If row.IsCommentNull Then
                obj.Comment = Nothing
            Else
                obj.Comment = row.Comment
            End If
            obj.TransactionTypeCd = row.TransactionTypeCd
            obj.InsertStfpID = row.InsertStfpID
            obj.InsertDt = row.InsertDt
            obj.ModifyStfpID = row.ModifyStfpID
            obj.ModifyDt = row.ModifyDt
            ' DueDt loads as Nothing when the column is null, so a missing due date reaches the
            ' object as no value and not as a default date.
            If row.IsDueDtNull Then
                obj.DueDt = Nothing
            Else
                obj.DueDt = row.DueDt
            End If
            SerializedInventoryItemHistoryList.Add(obj)
        Next
    End Sub

    ''' <summary>
    ''' Copies a history object onto its row. RecordedDt, SII_ID and TransactionTypeCd are copied as
    ''' they are, while the optional fields follow the same null rules as the load method.
    ''' </summary>
    Private Sub UpdatetableSerializedInventoryItemHistoryRow(ByVal row As BenefitFamilyDataset.SerializedInventoryItemHistoryRow, ByVal obj As SerializedInventoryItemHistory)
        row.ID = obj.ID
        row.RecordedDt = obj.RecordedDt
        row.SII_ID = obj.SII_ID
        ' Part_ID is stored only when it has a value other than Guid.Empty; otherwise the column
        ' is set to null.
        If obj.Part_ID.HasValue AndAlso Not obj.Part_ID.Equals(Guid.Empty) Then
            row.Part_ID = obj.Part_ID
        Else
            row.SetPart_IDNull()
        End If
        ' String.IsNullOrEmpty treats Nothing and "" alike, so either one clears the Comment
        ' column.
        If Not String.IsNullOrEmpty(obj.Comment) Then
            row.Comment = obj.Comment
        Else
            row.SetCommentNull()
        End If
        row.TransactionTypeCd = obj.TransactionTypeCd
        row.InsertStfpID = obj.InsertStfpID
        If obj.isNew Then
            row.InsertDt = Date.UtcNow
        Else
            row.InsertDt = obj.InsertDt
        End If
        row.ModifyStfpID = obj.ModifyStfpID
        If obj.isChanged Or obj.isNew Then
            row.ModifyDt = Date.UtcNow
        Else
            row.ModifyDt = obj.ModifyDt
        End If
        ' Example: DueDt = Nothing takes the SetDueDtNull branch, while any set date is written
        ' through .Value.
        If obj.DueDt.HasValue Then
            row.DueDt = obj.DueDt.Value
        Else
            row.SetDueDtNull()
        End If
    End Sub
    ''' <summary>
    ''' Deletes the row of each listed history object that is found by ID. IDs that are not in the
    ''' table are ignored.
    ''' </summary>
    Private Sub DeletetableSerializedInventoryItemHistoryRow(ByVal SerializedInventoryItemHistoryList As ServiceList(Of SerializedInventoryItemHistory), _
                                        ByVal tableSerializedInventoryItemHistory As BenefitFamilyDataset.SerializedInventoryItemHistoryDataTable)
        For Each obj As SerializedInventoryItemHistory In SerializedInventoryItemHistoryList
            Dim rowSerializedInventoryItemHistory As BenefitFamilyDataset.SerializedInventoryItemHistoryRow = tableSerializedInventoryItemHistory.FindByID(obj.ID)
            If Not rowSerializedInventoryItemHistory Is Nothing Then
                rowSerializedInventoryItemHistory.Delete()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Deletes the given history rows directly, with no lookup by ID.
    ''' </summary>
    Private Sub DeletetableSerializedInventoryItemHistoryRow(ByVal rows() As BenefitFamilyDataset.SerializedInventoryItemHistoryRow)
        For Each r As BenefitFamilyDataset.SerializedInventoryItemHistoryRow In rows
            r.Delete()
        Next
    End Sub

    ''' <summary>
    ''' History write-back: new objects are inserted or refresh their existing row, changed objects
    ''' refresh an existing row only, and the deleted list is applied after the loop.
    ''' </summary>
    Private Sub LoadSerializedInventoryItemHistoryList(ByVal SerializedInventoryItemHistoryList As ServiceList(Of SerializedInventoryItemHistory), _
                                         ByVal SerializedInventoryItemHistoryDeletedList As ServiceList(Of SerializedInventoryItemHistory), _
                                         ByVal tableSerializedInventoryItemHistory As BenefitFamilyDataset.SerializedInventoryItemHistoryDataTable)

        For Each obj As SerializedInventoryItemHistory In SerializedInventoryItemHistoryList
            Select Case True
                Case obj.isNew
                    Dim rowSerializedInventoryItemHistory As BenefitFamilyDataset.SerializedInventoryItemHistoryRow = tableSerializedInventoryItemHistory.FindByID(obj.ID)
                    If rowSerializedInventoryItemHistory Is Nothing Then
                        rowSerializedInventoryItemHistory = tableSerializedInventoryItemHistory.NewRow
                        UpdatetableSerializedInventoryItemHistoryRow(rowSerializedInventoryItemHistory, obj)
                        tableSerializedInventoryItemHistory.AddSerializedInventoryItemHistoryRow(rowSerializedInventoryItemHistory)
                    Else
                        UpdatetableSerializedInventoryItemHistoryRow(rowSerializedInventoryItemHistory, obj)
                    End If
                Case obj.isChanged
                    Dim rowSerializedInventoryItemHistory As BenefitFamilyDataset.SerializedInventoryItemHistoryRow = tableSerializedInventoryItemHistory.FindByID(obj.ID)
                    If Not rowSerializedInventoryItemHistory Is Nothing Then
                        UpdatetableSerializedInventoryItemHistoryRow(rowSerializedInventoryItemHistory, obj)
                    End If

            End Select
            Dim row1 As BenefitFamilyDataset.SerializedInventoryItemHistoryRow = tableSerializedInventoryItemHistory.FindByID(obj.ID)

        Next
        ' Deletions run after all inserts and updates in this call.
        DeletetableSerializedInventoryItemHistoryRow(SerializedInventoryItemHistoryDeletedList, tableSerializedInventoryItemHistory)
    End Sub


    ''' <summary>
    ''' Adds one AdjunctEligibility per row to the list. The three indicator flags are read
    ''' directly, and the optional columns are checked for null first.
    ''' </summary>
    Private Sub LoadAdjunctEligibility(ByVal rows() As BenefitFamilyDataset.AdjunctEligibilityRow, _
         ByVal AdjunctEligibilityList As ServiceList(Of AdjunctEligibility))
        For Each row As BenefitFamilyDataset.AdjunctEligibilityRow In rows
            Dim obj As New AdjunctEligibility

            obj.ID = row.ID
            obj.IncD_ID = row.IncD_ID
            obj.Part_ID = row.Part_ID
            obj.TANFIn = row.TANFIn
            obj.FoodStampIn = row.FoodStampIn
            obj.MedicalAssistanceIn = row.MedicalAssistanceIn
            ' A null MedicalAssistanceID loads as Nothing, but a null ProofOfAdjunctEligCd loads
            ' as String.Empty. Both are written back as null, because the update method tests them
            ' with String.IsNullOrEmpty.
            If row.IsMedicalAssistanceIDNull Then
                obj.MedicalAssistanceID = Nothing
            Else
                obj.MedicalAssistanceID = row.MedicalAssistanceID
            End If
            If row.IsProofOfAdjunctEligCdNull Then
                obj.ProofOfAdjunctEligCd = String.Empty
            Else
                obj.ProofOfAdjunctEligCd = row.ProofOfAdjunctEligCd
            End If
            ' A null StateProgramIn loads as no value. The update method tests HasValue to write
            ' it back as null.
            If row.IsStateProgramInNull Then
                obj.StateProgramIn = Nothing
            Else
                obj.StateProgramIn = row.StateProgramIn
            End If
            obj.InsertStfpID = row.InsertStfpID
            obj.InsertDt = row.InsertDt
            obj.ModifyStfpID = row.ModifyStfpID
            obj.ModifyDt = row.ModifyDt
            AdjunctEligibilityList.Add(obj)
        Next
    End Sub

    ''' <summary>
    ''' Copies an eligibility object onto its row. Empty strings and missing nullable values become
    ''' null columns, and the audit dates follow the isNew and isChanged flags.
    ''' </summary>
    Private Sub UpdatetableAdjunctEligibilityRow(ByVal row As BenefitFamilyDataset.AdjunctEligibilityRow, ByVal obj As AdjunctEligibility)
        row.ID = obj.ID
        row.IncD_ID = obj.IncD_ID
        row.Part_ID = obj.Part_ID
        row.TANFIn = obj.TANFIn
        row.FoodStampIn = obj.FoodStampIn
        row.MedicalAssistanceIn = obj.MedicalAssistanceIn
        ' Example: MedicalAssistanceID = "" or Nothing calls SetMedicalAssistanceIDNull; any
        ' non-empty text is stored unchanged.
        If Not String.IsNullOrEmpty(obj.MedicalAssistanceID) Then
            row.MedicalAssistanceID = obj.MedicalAssistanceID
        Else
            row.SetMedicalAssistanceIDNull()
        End If
        If Not String.IsNullOrEmpty(obj.ProofOfAdjunctEligCd) Then
            row.ProofOfAdjunctEligCd = obj.ProofOfAdjunctEligCd
        Else
            row.SetProofOfAdjunctEligCdNull()
        End If
        ' StateProgramIn is written through .Value only when it has one, so an unset flag stays
        ' null instead of becoming False.
        If obj.StateProgramIn.HasValue Then
            row.StateProgramIn = obj.StateProgramIn.Value
        Else
            row.SetStateProgramInNull()
        End If

        row.InsertStfpID = obj.InsertStfpID
        ' A new eligibility object is stamped with the current UTC time as InsertDt, replacing
        ' whatever InsertDt it carried.
        If obj.isNew Then
            row.InsertDt = Date.UtcNow
        Else
            row.InsertDt = obj.InsertDt
        End If
        row.ModifyStfpID = obj.ModifyStfpID
        If obj.isChanged Or obj.isNew Then
            row.ModifyDt = Date.UtcNow
        Else
            row.ModifyDt = obj.ModifyDt
        End If
    End Sub
    ''' <summary>
    ''' Deletes the row of each listed eligibility object that is found by ID. Objects with no row
    ''' are skipped.
    ''' </summary>
    Private Sub DeletetableAdjunctEligibilityRow(ByVal AdjunctEligibilityList As ServiceList(Of AdjunctEligibility), _
                                        ByVal tableAdjunctEligibility As BenefitFamilyDataset.AdjunctEligibilityDataTable)
        For Each obj As AdjunctEligibility In AdjunctEligibilityList
            Dim rowAdjunctEligibility As BenefitFamilyDataset.AdjunctEligibilityRow = tableAdjunctEligibility.FindByID(obj.ID)
            If Not rowAdjunctEligibility Is Nothing Then
                rowAdjunctEligibility.Delete()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Deletes the given eligibility rows directly.
    ''' </summary>
    Private Sub DeletetableAdjunctEligibilityRow(ByVal rows() As BenefitFamilyDataset.AdjunctEligibilityRow)
        For Each r As BenefitFamilyDataset.AdjunctEligibilityRow In rows
            r.Delete()
        Next
    End Sub

    ''' <summary>
    ''' Eligibility write-back in the same order as the other entities: it inserts or refreshes rows
    ''' for new objects, refreshes existing rows for changed objects, and then deletes the rows of
    ''' the deleted list.
    ''' </summary>
    Private Sub LoadAdjunctEligibilityList(ByVal AdjunctEligibilityList As ServiceList(Of AdjunctEligibility), _
                                         ByVal AdjunctEligibilityDeletedList As ServiceList(Of AdjunctEligibility), _
                                         ByVal tableAdjunctEligibility As BenefitFamilyDataset.AdjunctEligibilityDataTable)

        For Each obj As AdjunctEligibility In AdjunctEligibilityList
            Select Case True
                Case obj.isNew
                    Dim rowAdjunctEligibility As BenefitFamilyDataset.AdjunctEligibilityRow = tableAdjunctEligibility.FindByID(obj.ID)
                    If rowAdjunctEligibility Is Nothing Then
                        rowAdjunctEligibility = tableAdjunctEligibility.NewRow
                        UpdatetableAdjunctEligibilityRow(rowAdjunctEligibility, obj)
                        tableAdjunctEligibility.AddAdjunctEligibilityRow(rowAdjunctEligibility)
                    Else
                        UpdatetableAdjunctEligibilityRow(rowAdjunctEligibility, obj)
                    End If
                Case obj.isChanged
                    Dim rowAdjunctEligibility As BenefitFamilyDataset.AdjunctEligibilityRow = tableAdjunctEligibility.FindByID(obj.ID)
                    If Not rowAdjunctEligibility Is Nothing Then
                        UpdatetableAdjunctEligibilityRow(rowAdjunctEligibility, obj)
                    End If

            End Select
            Dim row1 As BenefitFamilyDataset.AdjunctEligibilityRow = tableAdjunctEligibility.FindByID(obj.ID)

        Next
        ' Rows for deleted eligibility objects are removed after the loop has finished writing.
        DeletetableAdjunctEligibilityRow(AdjunctEligibilityDeletedList, tableAdjunctEligibility)
    End Sub


    ''' <summary>
    ''' Adds one ParticipantIdentity per row to the list, and fills each identity's
    ''' ParticipantProgramList from that row's child ParticipantProgram rows before the identity is
    ''' added.
    ''' </summary>
    Private Sub LoadParticipantIdentity(ByVal rows() As BenefitFamilyDataset.ParticipantIdentityRow, _
           ByVal ParticipantIdentityList As ServiceList(Of ParticipantIdentity))
        For Each row As BenefitFamilyDataset.ParticipantIdentityRow In rows
            Dim obj As New ParticipantIdentity

            obj.ID = row.ID
            obj.Part_ID = row.Part_ID
            ' Each optional code column loads as String.Empty when it is null, so callers see an
            ' empty string rather than Nothing for these codes.
            If row.IsProofOfIdentityCdNull Then
                obj.ProofOfIdentityCd = String.Empty
            Else
                obj.ProofOfIdentityCd = row.ProofOfIdentityCd
            End If
            If row.IsAffiidavitReasonCdNull Then
                obj.AffiidavitReasonCd = String.Empty
            Else
                obj.AffiidavitReasonCd = row.AffiidavitReasonCd
            End If
            If row.IsPhysicallySeenCdNull Then
                obj.PhysicallySeenCd = String.Empty
            Else
                obj.PhysicallySeenCd = row.PhysicallySeenCd
            End If
            If row.IsMedicalReasonCdNull Then
                obj.MedicalReasonCd = String.Empty
            Else
                obj.MedicalReasonCd = row.MedicalReasonCd
            End If
            ' A null SI_ID becomes Guid.Empty, which UpdatetableParticipantIdentityRow turns back
            ' into null.
            If row.IsSI_IDNull Then
                obj.SI_ID = Guid.Empty
            Else
                obj.SI_ID = row.SI_ID
            End If
            obj.InsertStfpID = row.InsertStfpID
            obj.InsertDt = row.InsertDt
            obj.ModifyStfpID = row.ModifyStfpID
            obj.ModifyDt = row.ModifyDt
            ' ConfirmationDt is optional and loads as Nothing when the column is null, while
            ' RecordedDt is read directly.
            If row.IsConfirmationDtNull Then
                obj.ConfirmationDt = Nothing
            Else
                obj.ConfirmationDt = row.ConfirmationDt
            End If
            obj.RecordedDt = row.RecordedDt
            If row.IsUseHIECdNull Then
                obj.UseHIECd = String.Empty
            Else
                obj.UseHIECd = row.UseHIECd
            End If
            ' GetParticipantProgramRows returns the child rows of this identity row through the
            ' dataset relation, so only the programs linked to this identity are loaded into its
            ' list.
            LoadParticipantProgram(row.GetParticipantProgramRows, obj.ParticipantProgramList)

            ParticipantIdentityList.Add(obj)
        Next
    End Sub

    ''' <summary>
    ''' Copies an identity object onto its row. The participant programs are not touched here;
    ''' LoadParticipantIdentityList writes them separately.
    ''' </summary>
    Private Sub UpdatetableParticipantIdentityRow(ByVal row As BenefitFamilyDataset.ParticipantIdentityRow, ByVal obj As ParticipantIdentity)
        row.ID = obj.ID
        row.Part_ID = obj.Part_ID
        ' Each code column is written only when its string is non-empty; Nothing or "" sets the
        ' column to null.
        If Not String.IsNullOrEmpty(obj.ProofOfIdentityCd) Then
            row.ProofOfIdentityCd = obj.ProofOfIdentityCd
        Else
            row.SetProofOfIdentityCdNull()
        End If
        If Not String.IsNullOrEmpty(obj.AffiidavitReasonCd) Then
            row.AffiidavitReasonCd = obj.AffiidavitReasonCd
        Else
            row.SetAffiidavitReasonCdNull()
        End If
        If Not String.IsNullOrEmpty(obj.PhysicallySeenCd) Then
            row.PhysicallySeenCd = obj.PhysicallySeenCd
        Else
            row.SetPhysicallySeenCdNull()
        End If
        If Not String.IsNullOrEmpty(obj.MedicalReasonCd) Then
            row.MedicalReasonCd = obj.MedicalReasonCd
        Else
            row.SetMedicalReasonCdNull()
        End If
        ' SI_ID follows the same rule as for sanctions: only a non-empty Guid is stored, and
        ' Guid.Empty or no value becomes null.
        If obj.SI_ID.HasValue AndAlso Not obj.SI_ID.Equals(Guid.Empty) Then
            row.SI_ID = obj.SI_ID
        Else
            row.SetSI_IDNull()
        End If
        row.InsertStfpID = obj.InsertStfpID
        If obj.isNew Then
            row.InsertDt = Date.UtcNow
        Else
            row.InsertDt = obj.InsertDt
        End If
        row.ModifyStfpID = obj.ModifyStfpID
        If obj.isChanged Or obj.isNew Then
            row.ModifyDt = Date.UtcNow
        Else
            row.ModifyDt = obj.ModifyDt
        End If
        ' ConfirmationDt is written only when set; otherwise the column is set to null.
        If obj.ConfirmationDt.HasValue Then
            row.ConfirmationDt = obj.ConfirmationDt.Value
        Else
            row.SetConfirmationDtNull()
        End If
        ' RecordedDt is copied as it is, with no null handling, unlike ConfirmationDt.
        row.RecordedDt = obj.RecordedDt
        If Not String.IsNullOrEmpty(obj.UseHIECd) Then
            row.UseHIECd = obj.UseHIECd
        Else
            row.SetUseHIECdNull()
        End If
    End Sub
    ''' <summary>
    ''' Deletes the identity row for each listed object found by ID, together with its
    ''' ParticipantProgram child rows.
    ''' </summary>
    Private Sub DeletetableParticipantIdentityRow(ByVal ParticipantIdentityList As ServiceList(Of ParticipantIdentity), _
                                        ByVal tableParticipantIdentity As BenefitFamilyDataset.ParticipantIdentityDataTable)
        For Each obj As ParticipantIdentity In ParticipantIdentityList
            Dim rowParticipantIdentity As BenefitFamilyDataset.ParticipantIdentityRow = tableParticipantIdentity.FindByID(obj.ID)
            If Not rowParticipantIdentity Is Nothing Then
                ' The child program rows are fetched and deleted while the parent row is still
                ' live, so the relation lookup runs on a row that has not yet been deleted.
                DeletetableParticipantProgramRow(rowParticipantIdentity.GetParticipantProgramRows)
                rowParticipantIdentity.Delete()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Deletes the given identity rows directly, each one after its child program rows.
    ''' </summary>
    Private Sub DeletetableParticipantIdentityRow(ByVal rows() As BenefitFamilyDataset.ParticipantIdentityRow)
        For Each r As BenefitFamilyDataset.ParticipantIdentityRow In rows
            DeletetableParticipantProgramRow(r.GetParticipantProgramRows)
            r.Delete()
        Next
    End Sub

    ''' <summary>
    ''' Identity write-back: it writes each identity row, then writes that identity's program list
    ''' into the ParticipantProgram table, and finally deletes the identities in the deleted list
    ''' along with their programs.
    ''' </summary>
    Private Sub LoadParticipantIdentityList(ByVal ParticipantIdentityList As ServiceList(Of ParticipantIdentity), _
                                         ByVal ParticipantIdentityDeletedList As ServiceList(Of ParticipantIdentity), _
                                         ByVal tableParticipantIdentity As BenefitFamilyDataset.ParticipantIdentityDataTable)

        For Each obj As ParticipantIdentity In ParticipantIdentityList
            Select Case True
                Case obj.isNew
                    Dim rowParticipantIdentity As BenefitFamilyDataset.ParticipantIdentityRow = tableParticipantIdentity.FindByID(obj.ID)
                    If rowParticipantIdentity Is Nothing Then
                        rowParticipantIdentity = tableParticipantIdentity.NewRow
                        UpdatetableParticipantIdentityRow(rowParticipantIdentity, obj)
                        tableParticipantIdentity.AddParticipantIdentityRow(rowParticipantIdentity)
                    Else
                        UpdatetableParticipantIdentityRow(rowParticipantIdentity, obj)
                    End If
                Case obj.isChanged
                    Dim rowParticipantIdentity As BenefitFamilyDataset.ParticipantIdentityRow = tableParticipantIdentity.FindByID(obj.ID)
                    If Not rowParticipantIdentity Is Nothing Then
                        UpdatetableParticipantIdentityRow(rowParticipantIdentity, obj)
                    End If

            End Select
            ' The row is looked up again after the Select so that the programs are processed for
            ' any identity whose row exists, including one that is neither new nor changed,
            ' because its programs may have changed on their own.
            Dim row1 As BenefitFamilyDataset.ParticipantIdentityRow = tableParticipantIdentity.FindByID(obj.ID)
            If Not row1 Is Nothing Then
                ' The program table is reached through the identity table's DataSet. The identity
                ' table must belong to a BenefitFamilyDataset; otherwise DataSet is Nothing and
                ' the member access throws.
                Dim tableParticipantProgram As BenefitFamilyDataset.ParticipantProgramDataTable = CType(tableParticipantIdentity.DataSet, BenefitFamilyDataset).ParticipantProgram

                ' Programs are written only after their parent identity row is in the table. An
                ' identity whose row was not found skips its program list.
                LoadParticipantProgramList(obj.ParticipantProgramList, _
                              obj.ParticipantProgramDeletedList, _
                              tableParticipantProgram)
            End If
        Next
        ' Identity deletions run last, and each one also deletes that identity's program rows.
        DeletetableParticipantIdentityRow(ParticipantIdentityDeletedList, tableParticipantIdentity)
    End Sub

End Class
