' Converts between rows of the typed BenefitFamilyDataset and service-layer objects for MFI
' groupings, participant care plans, pregnancies and breastfeeding peer counselor (BFPC) contacts,
' in both directions. The Load methods read rows into ServiceLists, turning database nulls into
' Nothing (or Guid.Empty for the MFIGrouping guid columns). The Updatetable methods write an
' object back onto a row, turning Nothing and empty values into database nulls and stamping UTC
' insert and modify times. The LoadList methods sync a whole list into a table: they insert new
' objects, update changed ones, and then delete whatever is in the matching deleted list.
' Pregnancy and BFPCContact also carry child collections, which are loaded, saved and deleted
' together with their parent row.
Imports TALMEBEX
Imports System.Data
Imports TALMEBEX.Services.Helpers
Imports TALMEBEX.Services.Base.BusinessObjects

Partial Public Class BenefitFamilyConvertor

#Region "MFIGrouping"

    ''' <summary>
    ''' Builds one MFIGrouping per row and appends it to the caller's list without clearing it
    ''' first, so calling twice with the same rows adds each grouping twice; an empty array leaves
    ''' the list unchanged.
    ''' </summary>
    Private Sub LoadMFIGrouping(ByVal rows() As ClinicServices.Datasets.BenefitFamilyDataset.MFIGroupingRow, ByVal MFIGroupingList As ServiceList(Of MFIGrouping))

        For Each Row As ClinicServices.Datasets.BenefitFamilyDataset.MFIGroupingRow In rows

            Dim MFIGrouping As New MFIGrouping

            MFIGrouping.ID = Row.ID
            ' A null guid column is loaded as Guid.Empty rather than Nothing, and
            ' UpdatetableMFIGroupingRow writes Guid.Empty back as null, so a null FI_ID survives a
            ' load-and-save round trip as null.
            If Row.IsFI_IDNull Then
                MFIGrouping.FI_ID = Guid.Empty
            Else
                MFIGrouping.FI_ID = Row.FI_ID
            End If
            If Row.IsMRx_IDNull Then
                MFIGrouping.MRx_ID = Guid.Empty
            Else
                MFIGrouping.MRx_ID = Row.MRx_ID
            End If
            If Row.IsGroupIDNull Then
                MFIGrouping.GroupID = Guid.Empty
            Else
                MFIGrouping.GroupID = Row.GroupID
            End If
            ' SequenceNR is the only MFIGrouping column here whose null is loaded as Nothing
            ' instead of a sentinel value.
            If Row.IsSequenceNRNull Then
                MFIGrouping.SequenceNR = Nothing
            Else
                MFIGrouping.SequenceNR = Row.SequenceNR
            End If
            ' These two columns are read with no null check, unlike the optional columns above, so
            ' every loaded row must have them filled.
            MFIGrouping.InsertStfpID = Row.InsertStfpID
            MFIGrouping.InsertDt = Row.InsertDt

            MFIGroupingList.Add(MFIGrouping)
        Next

    End Sub
    ''' <summary>
    ''' Copies an MFIGrouping onto a row, either a detached new row or one already in the table. The
    ''' guid properties are nullable here, and both Nothing and Guid.Empty become a database null.
    ''' There is no modify stamp for this table; only InsertDt is derived.
    ''' </summary>
    Private Sub UpdatetableMFIGroupingRow(ByVal row As ClinicServices.Datasets.BenefitFamilyDataset.MFIGroupingRow, ByVal obj As MFIGrouping)

        row.ID = obj.ID
        ' Equals on the nullable guid compares the value it holds, so a grouping with FI_ID set to
        ' Guid.Empty gets a null column rather than a stored empty guid.
        If obj.FI_ID IsNot Nothing AndAlso Not obj.FI_ID.Equals(Guid.Empty) Then
            row.FI_ID = obj.FI_ID.Value
        Else
            row.SetFI_IDNull()
        End If
        If obj.MRx_ID IsNot Nothing AndAlso Not obj.MRx_ID.Equals(Guid.Empty) Then
            row.MRx_ID = obj.MRx_ID.Value
        Else
            row.SetMRx_IDNull()
        End If
        If obj.GroupID IsNot Nothing AndAlso Not obj.GroupID.Equals(Guid.Empty) Then
            row.GroupID = obj.GroupID.Value
        Else
            row.SetGroupIDNull()
        End If
        If obj.SequenceNR IsNot Nothing Then
            row.SequenceNR = obj.SequenceNR.Value
        Else
            row.SetSequenceNRNull()
        End If
        row.InsertStfpID = obj.InsertStfpID
        ' A new object gets the current UTC time and ignores whatever InsertDt it carries. An
        ' existing object keeps the insert time it was loaded with.
        If obj.isNew Then
            row.InsertDt = Date.UtcNow
        Else
            row.InsertDt = obj.InsertDt
        End If

    End Sub
    ''' <summary>
    ''' Looks up each grouping by ID and deletes its row; IDs with no row in the table are skipped
    ''' silently. DataRow.Delete drops a row that was only added in this dataset outright, and marks
    ''' a loaded row as Deleted so a later update removes it from the database.
    ''' </summary>
    Private Sub DeletetableMFIGroupingRow(ByVal MFIGroupingList As ServiceList(Of MFIGrouping), ByVal tableMFIGrouping As ClinicServices.Datasets.BenefitFamilyDataset.MFIGroupingDataTable)

        For Each MFIGrouping As MFIGrouping In MFIGroupingList

            Dim MFIGroupingRow As ClinicServices.Datasets.BenefitFamilyDataset.MFIGroupingRow = tableMFIGrouping.FindByID(MFIGrouping.ID)
            If MFIGroupingRow IsNot Nothing Then
                MFIGroupingRow.Delete()
            End If
        Next
    End Sub
    ''' <summary>
    ''' Deletes every row passed in directly, with no ID lookup.
    ''' </summary>
    Private Sub DeletetableMFIGroupingRow(ByVal rows() As ClinicServices.Datasets.BenefitFamilyDataset.MFIGroupingRow)

        For Each Row As ClinicServices.Datasets.BenefitFamilyDataset.MFIGroupingRow In rows
            Row.Delete()
        Next

    End Sub
    ''' <summary>
    ''' Syncs the list into the table. Select Case True takes the first true branch, so an object
    ''' flagged both new and changed is handled as new. Objects that are neither new nor changed are
    ''' left alone. The deleted list is processed only after all inserts and updates.
    ''' </summary>
    Private Sub LoadMFIGroupingList(ByVal MFIGroupingList As ServiceList(Of MFIGrouping), ByVal MFIGroupingDeletedList As ServiceList(Of MFIGrouping), ByVal tableMFIGrouping As ClinicServices.Datasets.BenefitFamilyDataset.MFIGroupingDataTable)

        For Each MFIGrouping As MFIGrouping In MFIGroupingList

            Select Case True
                Case MFIGrouping.isNew

                    ' A new object whose ID already has a row is updated in place instead of added
                    ' again. This avoids a duplicate-key failure when the same list is saved into
                    ' the dataset twice.
                    Dim MFIGroupingRow As ClinicServices.Datasets.BenefitFamilyDataset.MFIGroupingRow = tableMFIGrouping.FindByID(MFIGrouping.ID)

                    If MFIGroupingRow Is Nothing Then
                        ' The detached row is filled before it is added to the table, so the key
                        ' and required columns already hold values when the table checks its
                        ' constraints.
                        MFIGroupingRow = CType(tableMFIGrouping.NewRow, ClinicServices.Datasets.BenefitFamilyDataset.MFIGroupingRow)
                        UpdatetableMFIGroupingRow(MFIGroupingRow, MFIGrouping)

                        tableMFIGrouping.AddMFIGroupingRow(MFIGroupingRow)
                    Else
                        UpdatetableMFIGroupingRow(MFIGroupingRow, MFIGrouping)
                    End If

                ' A changed object with no matching row is not inserted, so its edits are dropped
                ' without an error.
                Case MFIGrouping.isChanged

                    Dim MFIGroupingRow As ClinicServices.Datasets.BenefitFamilyDataset.MFIGroupingRow = tableMFIGrouping.FindByID(MFIGrouping.ID)

                    If MFIGroupingRow IsNot Nothing Then
                        UpdatetableMFIGroupingRow(MFIGroupingRow, MFIGrouping)
                    End If
            End Select

        Next

        ' handle deleted MFIGrouping
        DeletetableMFIGroupingRow(MFIGroupingDeletedList, tableMFIGrouping)

    End Sub

#End Region

#Region "ParticipantCarePlan"

    ''' <summary>
    ''' Reads care-plan rows into new objects appended to the list. Every optional text column that
    ''' is null becomes Nothing. Part_ID, the insert and modify columns and RecordedDt are read
    ''' directly, so they must be non-null in the row.
    ''' </summary>
    Private Sub LoadParticipantCarePlan(ByVal rows() As ClinicServices.Datasets.BenefitFamilyDataset.ParticipantCarePlanRow, ByVal ParticipantCarePlanList As ServiceList(Of ParticipantCarePlan))

        For Each Row As ClinicServices.Datasets.BenefitFamilyDataset.ParticipantCarePlanRow In rows

            Dim ParticipantCarePlan As New ParticipantCarePlan

            ParticipantCarePlan.ID = Row.ID
            ParticipantCarePlan.Part_ID = Row.Part_ID
            ' Save writes both Nothing and "" as null, so a care plan saved with an empty text
            ' field comes back from this load as Nothing rather than "".
            If Row.IsSSystemSuppliedNull Then
                ParticipantCarePlan.SSystemSupplied = Nothing
            Else
                ParticipantCarePlan.SSystemSupplied = Row.SSystemSupplied
            End If
            If Row.IsSUserSuppliedNull Then
                ParticipantCarePlan.SUserSupplied = Nothing
            Else
                ParticipantCarePlan.SUserSupplied = Row.SUserSupplied
            End If
            If Row.IsOSystemSuppliedNull Then
                ParticipantCarePlan.OSystemSupplied = Nothing
            Else
                ParticipantCarePlan.OSystemSupplied = Row.OSystemSupplied
            End If
            If Row.IsOUserSuppliedNull Then
                ParticipantCarePlan.OUserSupplied = Nothing
            Else
                ParticipantCarePlan.OUserSupplied = Row.OUserSupplied
            End If
            If Row.IsASystemSuppliedNull Then
                ParticipantCarePlan.ASystemSupplied = Nothing
            Else
                ParticipantCarePlan.ASystemSupplied = Row.ASystemSupplied
            End If
            If Row.IsAUserSuppliedNull Then
                ParticipantCarePlan.AUserSupplied = Nothing
            Else
                ParticipantCarePlan.AUserSupplied = Row.AUserSupplied
            End If
            If Row.IsPUserSuppliedNull Then
                ParticipantCarePlan.PUserSupplied = Nothing
            Else
                ParticipantCarePlan.PUserSupplied = Row.PUserSupplied
            End If
            If Row.IsGoal1Null Then
                ParticipantCarePlan.Goal1 = Nothing
            Else
                ParticipantCarePlan.Goal1 = Row.Goal1
            End If
            If Row.IsGoal2Null Then
                ParticipantCarePlan.Goal2 = Nothing
            Else
                ParticipantCarePlan.Goal2 = Row.Goal2
            End If
            If Row.IsGoal3Null Then
                ParticipantCarePlan.Goal3 = Nothing
            Else
                ParticipantCarePlan.Goal3 = Row.Goal3
            End If
            ParticipantCarePlan.InsertStfpID = Row.InsertStfpID
            ParticipantCarePlan.InsertDt = Row.InsertDt
            ParticipantCarePlan.ModifyStfpID = Row.ModifyStfpID
            ParticipantCarePlan.ModifyDt = Row.ModifyDt
            If Row.IsCounselingPointNull Then
                ParticipantCarePlan.CounselingPoint = Nothing
            Else
                ParticipantCarePlan.CounselingPoint = Row.CounselingPoint
            End If
            If Row.IsPamphletNull Then
                ParticipantCarePlan.Pamphlet = Nothing
            Else
                ParticipantCarePlan.Pamphlet = Row.Pamphlet
            End If
            If Row.IsReferralNull Then
                ParticipantCarePlan.Referral = Nothing
            Else
                ParticipantCarePlan.Referral = Row.Referral
            End If
            ' RecordedDt sits among the optional columns but is copied without a null check, the
            ' same way as the audit columns.
            ParticipantCarePlan.RecordedDt = Row.RecordedDt
            If Row.IsCEUserSuppliedNull Then
                ParticipantCarePlan.CEUserSupplied = Nothing
            Else
                ParticipantCarePlan.CEUserSupplied = Row.CEUserSupplied
            End If

            ParticipantCarePlanList.Add(ParticipantCarePlan)
        Next

    End Sub
    ''' <summary>
    ''' Copies a care plan onto a row. Every text field goes through String.IsNullOrEmpty, so empty
    ''' text is stored as null. InsertDt is stamped for new objects and ModifyDt for new or changed
    ''' ones, while both staff IDs are always taken from the object.
    ''' </summary>
    Private Sub UpdatetableParticipantCarePlanRow(ByVal row As ClinicServices.Datasets.BenefitFamilyDataset.ParticipantCarePlanRow, ByVal obj As ParticipantCarePlan)

        row.ID = obj.ID
        row.Part_ID = obj.Part_ID
        If Not String.IsNullOrEmpty(obj.SSystemSupplied) Then
            row.SSystemSupplied = obj.SSystemSupplied
        Else
            row.SetSSystemSuppliedNull()
        End If
        If Not String.IsNullOrEmpty(obj.SUserSupplied) Then
            row.SUserSupplied = obj.SUserSupplied
        Else
            row.SetSUserSuppliedNull()
        End If
        If Not String.IsNullOrEmpty(obj.OSystemSupplied) Then
            row.OSystemSupplied = obj.OSystemSupplied
        Else
            row.SetOSystemSuppliedNull()
        End If
        If Not String.IsNullOrEmpty(obj.OUserSupplied) Then
            row.OUserSupplied = obj.OUserSupplied
        Else
            row.SetOUserSuppliedNull()
        End If
        If Not String.IsNullOrEmpty(obj.ASystemSupplied) Then
            row.ASystemSupplied = obj.ASystemSupplied
        Else
            row.SetASystemSuppliedNull()
        End If
        If Not String.IsNullOrEmpty(obj.AUserSupplied) Then
            row.AUserSupplied = obj.AUserSupplied
        Else
            row.SetAUserSuppliedNull()
        End If
        If Not String.IsNullOrEmpty(obj.PUserSupplied) Then
            row.PUserSupplied = obj.PUserSupplied
        Else
            row.SetPUserSuppliedNull()
        End If
        If Not String.IsNullOrEmpty(obj.Goal1) Then
            row.Goal1 = obj.Goal1
        Else
            row.SetGoal1Null()
        End If
        If Not String.IsNullOrEmpty(obj.Goal2) Then
            row.Goal2 = obj.Goal2
        Else
            row.SetGoal2Null()
        End If
        If Not String.IsNullOrEmpty(obj.Goal3) Then
            row.Goal3 = obj.Goal3
        Else
            row.SetGoal3Null()
        End If
        row.InsertStfpID = obj.InsertStfpID
        ' LoadParticipantCarePlanList calls this only for new or changed objects, so from that
        ' path ModifyDt is always replaced with the current UTC time. For example, an edited plan
        ' loaded with an older ModifyDt is saved with the time of the save.
        If obj.isNew Then
            row.InsertDt = Date.UtcNow
        Else
            row.InsertDt = obj.InsertDt
        End If
        row.ModifyStfpID = obj.ModifyStfpID
        ' Or evaluates both flags, which is harmless here because both are plain property reads.
        If obj.isChanged Or obj.isNew Then
            row.ModifyDt = Date.UtcNow
        Else
            row.ModifyDt = obj.ModifyDt
        End If
        If Not String.IsNullOrEmpty(obj.CounselingPoint) Then
            row.CounselingPoint = obj.CounselingPoint
        Else
            row.SetCounselingPointNull()
        End If
        If Not String.IsNullOrEmpty(obj.Pamphlet) Then
            row.Pamphlet = obj.Pamphlet
        Else
            row.SetPamphletNull()
        End If
        If Not String.IsNullOrEmpty(obj.Referral) Then
            row.Referral = obj.Referral
        Else
            row.SetReferralNull()
        End If
        row.RecordedDt = obj.RecordedDt
        If Not String.IsNullOrEmpty(obj.CEUserSupplied) Then
            row.CEUserSupplied = obj.CEUserSupplied
        Else
            row.SetCEUserSuppliedNull()
        End If

    End Sub
    ''' <summary>
    ''' Deletes the row for each care plan in the list whose ID is found in the table; care plans
    ''' have no child rows to delete first.
    ''' </summary>
    Private Sub DeletetableParticipantCarePlanRow(ByVal ParticipantCarePlanList As ServiceList(Of ParticipantCarePlan), ByVal tableParticipantCarePlan As ClinicServices.Datasets.BenefitFamilyDataset.ParticipantCarePlanDataTable)

        For Each ParticipantCarePlan As ParticipantCarePlan In ParticipantCarePlanList

            Dim ParticipantCarePlanRow As ClinicServices.Datasets.BenefitFamilyDataset.ParticipantCarePlanRow = tableParticipantCarePlan.FindByID(ParticipantCarePlan.ID)
            If ParticipantCarePlanRow IsNot Nothing Then
                ParticipantCarePlanRow.Delete()
            End If
        Next
    End Sub
    ''' <summary>
    ''' Deletes each given care-plan row without looking it up by ID.
    ''' </summary>
    Private Sub DeletetableParticipantCarePlanRow(ByVal rows() As ClinicServices.Datasets.BenefitFamilyDataset.ParticipantCarePlanRow)

        For Each Row As ClinicServices.Datasets.BenefitFamilyDataset.ParticipantCarePlanRow In rows
            Row.Delete()
        Next

    End Sub
    ''' <summary>
    ''' Syncs the care plans the same way as LoadMFIGroupingList: new objects are added or overwrite
    ''' an existing row with the same ID, changed objects update only a row that exists, and deleted
    ''' objects are removed after the loop.
    ''' </summary>
    Private Sub LoadParticipantCarePlanList(ByVal ParticipantCarePlanList As ServiceList(Of ParticipantCarePlan), ByVal ParticipantCarePlanDeletedList As ServiceList(Of ParticipantCarePlan), ByVal tableParticipantCarePlan As ClinicServices.Datasets.BenefitFamilyDataset.ParticipantCarePlanDataTable)

        For Each ParticipantCarePlan As ParticipantCarePlan In ParticipantCarePlanList

            Select Case True
                ' The isNew branch is checked first, so new objects reach the update step that
                ' stamps both InsertDt and ModifyDt.
                Case ParticipantCarePlan.isNew

                    Dim ParticipantCarePlanRow As ClinicServices.Datasets.BenefitFamilyDataset.ParticipantCarePlanRow = tableParticipantCarePlan.FindByID(ParticipantCarePlan.ID)

                    If ParticipantCarePlanRow Is Nothing Then
                        ParticipantCarePlanRow = CType(tableParticipantCarePlan.NewRow, ClinicServices.Datasets.BenefitFamilyDataset.ParticipantCarePlanRow)
                        UpdatetableParticipantCarePlanRow(ParticipantCarePlanRow, ParticipantCarePlan)

                        tableParticipantCarePlan.AddParticipantCarePlanRow(ParticipantCarePlanRow)
                    Else
                        UpdatetableParticipantCarePlanRow(ParticipantCarePlanRow, ParticipantCarePlan)
                    End If

                ' Only reached when isNew is false, so an existing row keeps its loaded InsertDt.
                Case ParticipantCarePlan.isChanged

                    Dim ParticipantCarePlanRow As ClinicServices.Datasets.BenefitFamilyDataset.ParticipantCarePlanRow = tableParticipantCarePlan.FindByID(ParticipantCarePlan.ID)

                    If ParticipantCarePlanRow IsNot Nothing Then
                        UpdatetableParticipantCarePlanRow(ParticipantCarePlanRow, ParticipantCarePlan)
                    End If
            End Select

        Next

        ' handle deleted ParticipantCarePlan
        DeletetableParticipantCarePlanRow(ParticipantCarePlanDeletedList, tableParticipantCarePlan)

    End Sub

#End Region

#Region "Pregnancy"

    ''' <summary>
    ''' Reads each pregnancy row into a new Pregnancy and fills its three child collections from
    ''' related rows before adding it to the list. Optional numbers and dates become Nothing when
    ''' null. MultifetalIn, EffectiveDt and the audit columns are read directly.
    ''' </summary>
    Private Sub LoadPregnancy(ByVal rows() As ClinicServices.Datasets.BenefitFamilyDataset.PregnancyRow, ByVal PregnancyList As ServiceList(Of Pregnancy))

        For Each Row As ClinicServices.Datasets.BenefitFamilyDataset.PregnancyRow In rows

            Dim Pregnancy As New Pregnancy

            Pregnancy.ID = Row.ID
            Pregnancy.Part_ID = Row.Part_ID
            If Row.IsPrepregnancyWtLBNull Then
                Pregnancy.PrepregnancyWtLB = Nothing
            Else
                Pregnancy.PrepregnancyWtLB = Row.PrepregnancyWtLB
            End If
            If Row.IsWeightGainNull Then
                Pregnancy.WeightGain = Nothing
            Else
                Pregnancy.WeightGain = Row.WeightGain
            End If
            Pregnancy.MultifetalIn = Row.MultifetalIn
            Pregnancy.InsertStfpID = Row.InsertStfpID
            Pregnancy.InsertDt = Row.InsertDt
            Pregnancy.ModifyStfpID = Row.ModifyStfpID
            Pregnancy.ModifyDt = Row.ModifyDt
            If Row.IsNoLiveBirthInNull Then
                Pregnancy.NoLiveBirthIn = Nothing
            Else
                Pregnancy.NoLiveBirthIn = Row.NoLiveBirthIn
            End If
            Pregnancy.EffectiveDt = Row.EffectiveDt
            If Row.IsLastMenstrualPeriodNull Then
                Pregnancy.LastMenstrualPeriod = Nothing
            Else
                Pregnancy.LastMenstrualPeriod = Row.LastMenstrualPeriod
            End If
            If Row.IsExpectedDeliveryDtNull Then
                Pregnancy.ExpectedDeliveryDt = Nothing
            Else
                Pregnancy.ExpectedDeliveryDt = Row.ExpectedDeliveryDt
            End If
            If Row.IsActualDeliveryDtNull Then
                Pregnancy.ActualDeliveryDt = Nothing
            Else
                Pregnancy.ActualDeliveryDt = Row.ActualDeliveryDt
            End If
            If Row.IsBFPCNextContactDtNull Then
                Pregnancy.BFPCNextContactDt = Nothing
            Else
                Pregnancy.BFPCNextContactDt = Row.BFPCNextContactDt
            End If
            If Row.IsBFPCExitDtNull Then
                Pregnancy.BFPCExitDt = Nothing
            Else
                Pregnancy.BFPCExitDt = Row.BFPCExitDt
            End If
            If Row.IsExpectedBabyNrNull Then
                Pregnancy.ExpectedBabyNr = Nothing
            Else
                Pregnancy.ExpectedBabyNr = Row.ExpectedBabyNr
            End If
            If Row.IsActualBabyNrNull Then
                Pregnancy.ActualBabyNr = Nothing
            Else
                Pregnancy.ActualBabyNr = Row.ActualBabyNr
            End If

            ' Each Get...Rows call follows the dataset relation from this pregnancy row, so each
            ' child list holds only rows linked to this pregnancy. Contacts load their own
            ' documentation children in turn.
            LoadBFPCContact(Row.GetBFPCContactRows, Pregnancy.BFPCContactList)

            LoadBreastPump(Row.GetBreastPumpRows, Pregnancy.BreastPumpList)

            LoadInfantBorn(Row.GetInfantBornRows, Pregnancy.InfantBornList)

            PregnancyList.Add(Pregnancy)
        Next

    End Sub
    ''' <summary>
    ''' Copies a pregnancy's own columns onto a row, writing Nothing as null. Unlike MFIGrouping
    ''' there is no Guid.Empty check, and the child lists are not touched; LoadPregnancyList syncs
    ''' them separately.
    ''' </summary>
    Private Sub UpdatetablePregnancyRow(ByVal row As ClinicServices.Datasets.BenefitFamilyDataset.PregnancyRow, ByVal obj As Pregnancy)

        row.ID = obj.ID
        row.Part_ID = obj.Part_ID
        If obj.PrepregnancyWtLB IsNot Nothing Then
            row.PrepregnancyWtLB = obj.PrepregnancyWtLB.Value
        Else
            row.SetPrepregnancyWtLBNull()
        End If
        If obj.WeightGain IsNot Nothing Then
            row.WeightGain = obj.WeightGain.Value
        Else
            row.SetWeightGainNull()
        End If
        row.MultifetalIn = obj.MultifetalIn
        row.InsertStfpID = obj.InsertStfpID
        ' Same stamping rule as the care plan: InsertDt is set for new objects and ModifyDt for
        ' new or changed ones, with UTC times.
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
        If obj.NoLiveBirthIn IsNot Nothing Then
            row.NoLiveBirthIn = obj.NoLiveBirthIn.Value
        Else
            row.SetNoLiveBirthInNull()
        End If
        row.EffectiveDt = obj.EffectiveDt
        If obj.LastMenstrualPeriod IsNot Nothing Then
            row.LastMenstrualPeriod = obj.LastMenstrualPeriod.Value
        Else
            row.SetLastMenstrualPeriodNull()
        End If
        If obj.ExpectedDeliveryDt IsNot Nothing Then
            row.ExpectedDeliveryDt = obj.ExpectedDeliveryDt.Value
        Else
            row.SetExpectedDeliveryDtNull()
        End If
        If obj.ActualDeliveryDt IsNot Nothing Then
            row.ActualDeliveryDt = obj.ActualDeliveryDt.Value
        Else
            row.SetActualDeliveryDtNull()
        End If
        If obj.BFPCNextContactDt IsNot Nothing Then
            row.BFPCNextContactDt = obj.BFPCNextContactDt.Value
        Else
            row.SetBFPCNextContactDtNull()
        End If
        If obj.BFPCExitDt IsNot Nothing Then
            row.BFPCExitDt = obj.BFPCExitDt.Value
        Else
            row.SetBFPCExitDtNull()
        End If
        If obj.ExpectedBabyNr IsNot Nothing Then
            row.ExpectedBabyNr = obj.ExpectedBabyNr.Value
        Else
            row.SetExpectedBabyNrNull()
        End If
        If obj.ActualBabyNr IsNot Nothing Then
            row.ActualBabyNr = obj.ActualBabyNr.Value
        Else
            row.SetActualBabyNrNull()
        End If

    End Sub
    ''' <summary>
    ''' For each pregnancy in the deleted list that has a row, deletes its infant, breast pump and
    ''' contact rows before the pregnancy row itself, so each child table gets its own deletions
    ''' instead of depending on how the relation's delete rule is set up. Contact deletion also
    ''' removes the contacts' documentation rows.
    ''' </summary>
    Private Sub DeletetablePregnancyRow(ByVal PregnancyList As ServiceList(Of Pregnancy), ByVal tablePregnancy As ClinicServices.Datasets.BenefitFamilyDataset.PregnancyDataTable)

        For Each Pregnancy As Pregnancy In PregnancyList

            Dim PregnancyRow As ClinicServices.Datasets.BenefitFamilyDataset.PregnancyRow = tablePregnancy.FindByID(Pregnancy.ID)
            If PregnancyRow IsNot Nothing Then

                DeletetableInfantBornRow(PregnancyRow.GetInfantBornRows)
                DeletetableBreastPumpRow(PregnancyRow.GetBreastPumpRows)
                DeletetableBFPCContactRow(PregnancyRow.GetBFPCContactRows)

                PregnancyRow.Delete()
            End If
        Next
    End Sub
    ''' <summary>
    ''' Same cascade as the list overload, applied to the rows given, with no lookup by ID.
    ''' </summary>
    Private Sub DeletetablePregnancyRow(ByVal rows() As ClinicServices.Datasets.BenefitFamilyDataset.PregnancyRow)

        For Each Row As ClinicServices.Datasets.BenefitFamilyDataset.PregnancyRow In rows

            DeletetableInfantBornRow(Row.GetInfantBornRows)
            DeletetableBreastPumpRow(Row.GetBreastPumpRows)
            DeletetableBFPCContactRow(Row.GetBFPCContactRows)

            Row.Delete()
        Next

    End Sub
    ''' <summary>
    ''' Syncs pregnancies, then the child collections of each pregnancy, and finally removes deleted
    ''' pregnancies along with their children. Children are synced only after their parent row has
    ''' been added to or found in the table, so new child rows always have a parent row present.
    ''' </summary>
    Private Sub LoadPregnancyList(ByVal PregnancyList As ServiceList(Of Pregnancy), ByVal PregnancyDeletedList As ServiceList(Of Pregnancy), ByVal tablePregnancy As ClinicServices.Datasets.BenefitFamilyDataset.PregnancyDataTable)

        For Each Pregnancy As Pregnancy In PregnancyList

            Select Case True
                Case Pregnancy.isNew

                    Dim PregnancyRow As ClinicServices.Datasets.BenefitFamilyDataset.PregnancyRow = tablePregnancy.FindByID(Pregnancy.ID)

                    If PregnancyRow Is Nothing Then
                        PregnancyRow = CType(tablePregnancy.NewRow, ClinicServices.Datasets.BenefitFamilyDataset.PregnancyRow)
                        UpdatetablePregnancyRow(PregnancyRow, Pregnancy)

                        tablePregnancy.AddPregnancyRow(PregnancyRow)
                    Else
                        UpdatetablePregnancyRow(PregnancyRow, Pregnancy)
                    End If

                ' A changed pregnancy with no existing row is skipped, and because the check below
                ' then finds no row, its child edits are skipped too.
                Case Pregnancy.isChanged

                    Dim PregnancyRow As ClinicServices.Datasets.BenefitFamilyDataset.PregnancyRow = tablePregnancy.FindByID(Pregnancy.ID)

                    If PregnancyRow IsNot Nothing Then
                        UpdatetablePregnancyRow(PregnancyRow, Pregnancy)
                    End If
            End Select

            ' This check runs for every pregnancy, including ones that are neither new nor
            ' changed. Edits made only to children are therefore still saved: for example, a
            ' breast pump added to an unchanged pregnancy whose row exists is inserted by
            ' LoadBreastPumpList.
            If tablePregnancy.FindByID(Pregnancy.ID) IsNot Nothing Then
                ' The child tables are taken from the DataSet that owns the pregnancy table, so
                ' the pregnancy table must belong to a BenefitFamilyDataset for these casts to
                ' produce the child tables.
                Dim tableBFPCContact As ClinicServices.Datasets.BenefitFamilyDataset.BFPCContactDataTable = CType(tablePregnancy.DataSet, ClinicServices.Datasets.BenefitFamilyDataset).BFPCContact
                LoadBFPCContactList(Pregnancy.BFPCContactList, Pregnancy.BFPCContactDeletedList, tableBFPCContact)

                Dim tableBreastPump As ClinicServices.Datasets.BenefitFamilyDataset.BreastPumpDataTable = CType(tablePregnancy.DataSet, ClinicServices.Datasets.BenefitFamilyDataset).BreastPump
                LoadBreastPumpList(Pregnancy.BreastPumpList, Pregnancy.BreastPumpDeletedList, tableBreastPump)

                Dim tableInfantBorn As ClinicServices.Datasets.BenefitFamilyDataset.InfantBornDataTable = CType(tablePregnancy.DataSet, ClinicServices.Datasets.BenefitFamilyDataset).InfantBorn
                LoadInfantBornList(Pregnancy.InfantBornList, Pregnancy.InfantBornDeletedList, tableInfantBorn)

            End If

        Next

        ' handle deleted Pregnancy
        DeletetablePregnancyRow(PregnancyDeletedList, tablePregnancy)

    End Sub

#End Region

#Region "BFPCContact"

    ''' <summary>
    ''' Reads each contact row into a new BFPCContact, with Notes as the only optional column, then
    ''' loads that contact's documentation rows through the relation before appending it to the
    ''' list.
    ''' </summary>
    Private Sub LoadBFPCContact(ByVal rows() As ClinicServices.Datasets.BenefitFamilyDataset.BFPCContactRow, ByVal BFPCContactList As ServiceList(Of BFPCContact))

        For Each Row As ClinicServices.Datasets.BenefitFamilyDataset.BFPCContactRow In rows

            Dim BFPCContact As New BFPCContact

            BFPCContact.ID = Row.ID
            BFPCContact.Preg_ID = Row.Preg_ID
            BFPCContact.ContactTypeCd = Row.ContactTypeCd
            BFPCContact.BFPC_ID = Row.BFPC_ID
            BFPCContact.InsertStfpID = Row.InsertStfpID
            BFPCContact.InsertDt = Row.InsertDt
            BFPCContact.ModifyStfpID = Row.ModifyStfpID
            BFPCContact.ModifyDt = Row.ModifyDt
            BFPCContact.RecordedDt = Row.RecordedDt
            BFPCContact.ContactDt = Row.ContactDt
            If Row.IsNotesNull Then
                BFPCContact.Notes = Nothing
            Else
                BFPCContact.Notes = Row.Notes
            End If

            LoadBFPCDocumentation(Row.GetBFPCDocumentationRows, BFPCContact.BFPCDocumentationList)

            BFPCContactList.Add(BFPCContact)
        Next

    End Sub
    ''' <summary>
    ''' Copies a contact onto a row, stamping InsertDt for new objects and ModifyDt for new or
    ''' changed ones. Empty or missing Notes are stored as null.
    ''' </summary>
    Private Sub UpdatetableBFPCContactRow(ByVal row As ClinicServices.Datasets.BenefitFamilyDataset.BFPCContactRow, ByVal obj As BFPCContact)

        row.ID = obj.ID
        row.Preg_ID = obj.Preg_ID
        row.ContactTypeCd = obj.ContactTypeCd
        row.BFPC_ID = obj.BFPC_ID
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
        row.RecordedDt = obj.RecordedDt
        row.ContactDt = obj.ContactDt
        If Not String.IsNullOrEmpty(obj.Notes) Then
            row.Notes = obj.Notes
        Else
            row.SetNotesNull()
        End If

    End Sub
    ''' <summary>
    ''' Deletes the contacts in the list that have a row, removing each contact's documentation rows
    ''' first so no documentation stays attached to a deleted contact.
    ''' </summary>
    Private Sub DeletetableBFPCContactRow(ByVal BFPCContactList As ServiceList(Of BFPCContact), ByVal tableBFPCContact As ClinicServices.Datasets.BenefitFamilyDataset.BFPCContactDataTable)

        For Each BFPCContact As BFPCContact In BFPCContactList

            Dim BFPCContactRow As ClinicServices.Datasets.BenefitFamilyDataset.BFPCContactRow = tableBFPCContact.FindByID(BFPCContact.ID)
            If BFPCContactRow IsNot Nothing Then

                DeletetableBFPCDocumentationRow(BFPCContactRow.GetBFPCDocumentationRows)

                BFPCContactRow.Delete()
            End If
        Next
    End Sub
    ''' <summary>
    ''' Used by pregnancy deletion to remove the given contact rows, and their documentation,
    ''' without looking them up by ID.
    ''' </summary>
    Private Sub DeletetableBFPCContactRow(ByVal rows() As ClinicServices.Datasets.BenefitFamilyDataset.BFPCContactRow)

        For Each Row As ClinicServices.Datasets.BenefitFamilyDataset.BFPCContactRow In rows

            DeletetableBFPCDocumentationRow(Row.GetBFPCDocumentationRows)

            Row.Delete()
        Next

    End Sub

#End Region

End Class
