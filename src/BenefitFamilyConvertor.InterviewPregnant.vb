' Moves pregnancy interview records, their risk entries and participant scanned documents between
' rows of the typed BenefitFamilyDataset and ServiceList collections of service objects. Loading
' walks the parent rows and copies each column into a new object. It then fills that object's risk
' list from the row's child rows. Saving goes the other way: each interview is inserted or updated
' by ID, and its risk list is then synced into the PregnantInterviewRisk table of the same
' DataSet. Only after every live object is written are the objects in the deleted list removed,
' each taking its child risk rows with it. On load, null columns become Nothing, String.Empty or
' Guid.Empty; on save, empty strings and Nothing become null columns.
Imports TALMEBEX.Services.Base
Imports TALMEBEX.Services.Base.BusinessObjects

Partial Public Class BenefitFamilyConvertor

#Region " InterviewPregnant "

    ''' <summary>
    ''' Builds one InterviewPregnant per row, in row order, and appends it to the caller's list;
    ''' nothing is removed from the list first. Each nullable column is guarded by its IsXNull check
    ''' because reading a null column through a typed row accessor throws. Code columns, whose names
    ''' end in Cd, fall back to String.Empty, and the other nullable columns fall back to Nothing.
    ''' </summary>
    Private Sub LoadInterviewPregnant(ByVal rows As Datasets.BenefitFamilyDataset.InterviewPregnantRow(), ByVal InterviewPregnantList As ServiceList(Of InterviewPregnant))
        For Each row As Datasets.BenefitFamilyDataset.InterviewPregnantRow In rows
            Dim obj As New InterviewPregnant
            obj.ID = row.ID
            obj.Part_ID = row.Part_ID
            If Not row.IsHealthMedicalTextbox1Null Then obj.HealthMedicalTextbox1 = row.HealthMedicalTextbox1 Else obj.HealthMedicalTextbox1 = Nothing
            If Not row.IsFirstPregnancyInNull Then obj.FirstPregnancyIn = row.FirstPregnancyIn Else obj.FirstPregnancyIn = Nothing
            If Not row.IsPreviousPregnancyNrNull Then obj.PreviousPregnancyNr = row.PreviousPregnancyNr Else obj.PreviousPregnancyNr = Nothing
            If Not row.IsPreviousLiveBirthNrNull Then obj.PreviousLiveBirthNr = row.PreviousLiveBirthNr Else obj.PreviousLiveBirthNr = Nothing
            If Not row.IsPregnancy20WeekNrNull Then obj.Pregnancy20WeekNr = row.Pregnancy20WeekNr Else obj.Pregnancy20WeekNr = Nothing
            ' A null code comes back as String.Empty rather than Nothing.
            ' UpdatetableInterviewPregnantRow treats both alike and writes null, so the column
            ' round-trips as null.
            If Not row.IsPregnancyFeelingCdNull Then obj.PregnancyFeelingCd = row.PregnancyFeelingCd Else obj.PregnancyFeelingCd = String.Empty
            If Not row.IsFeelingNoAnswerCdNull Then obj.FeelingNoAnswerCd = row.FeelingNoAnswerCd Else obj.FeelingNoAnswerCd = String.Empty
            If Not row.IsPrenatalCareBeganInNull Then obj.PrenatalCareBeganIn = row.PrenatalCareBeganIn Else obj.PrenatalCareBeganIn = Nothing
            If Not row.IsCareAfter13WeekInNull Then obj.CareAfter13WeekIn = row.CareAfter13WeekIn Else obj.CareAfter13WeekIn = Nothing
            If Not row.IsMedicalConditionInNull Then obj.MedicalConditionIn = row.MedicalConditionIn Else obj.MedicalConditionIn = Nothing
            If Not row.IsHealthMedicalTextbox2Null Then obj.HealthMedicalTextbox2 = row.HealthMedicalTextbox2 Else obj.HealthMedicalTextbox2 = Nothing
            If Not row.IsNutritionPracticesTextbox1Null Then obj.NutritionPracticesTextbox1 = row.NutritionPracticesTextbox1 Else obj.NutritionPracticesTextbox1 = Nothing
            If Not row.IsVitaminBeforeCdNull Then obj.VitaminBeforeCd = row.VitaminBeforeCd Else obj.VitaminBeforeCd = String.Empty
            If Not row.IsVitaminNowCdNull Then obj.VitaminNowCd = row.VitaminNowCd Else obj.VitaminNowCd = String.Empty
            If Not row.IsHerbNowCdNull Then obj.HerbNowCd = row.HerbNowCd Else obj.HerbNowCd = String.Empty
            If Not row.IsNutritionPracticesTextbox2Null Then obj.NutritionPracticesTextbox2 = row.NutritionPracticesTextbox2 Else obj.NutritionPracticesTextbox2 = Nothing
            If Not row.IsCigarettesPerDayBeforeNrNull Then obj.CigarettesPerDayBeforeNr = row.CigarettesPerDayBeforeNr Else obj.CigarettesPerDayBeforeNr = Nothing
            If Not row.IsCigarettesPerDayNowNrNull Then obj.CigarettesPerDayNowNr = row.CigarettesPerDayNowNr Else obj.CigarettesPerDayNowNr = Nothing
            If Not row.IsHouseholdSmokeInNull Then obj.HouseholdSmokeIn = row.HouseholdSmokeIn Else obj.HouseholdSmokeIn = Nothing
            If Not row.IsDrinksPerWeekBeforeNrNull Then obj.DrinksPerWeekBeforeNr = row.DrinksPerWeekBeforeNr Else obj.DrinksPerWeekBeforeNr = Nothing
            If Not row.IsDrinkingNowInNull Then obj.DrinkingNowIn = row.DrinkingNowIn Else obj.DrinkingNowIn = Nothing
            If Not row.IsDrinksPerWeekNowNrNull Then obj.DrinksPerWeekNowNr = row.DrinksPerWeekNowNr Else obj.DrinksPerWeekNowNr = Nothing
            If Not row.IsLifeStyleTextbox1Null Then obj.LifeStyleTextbox1 = row.LifeStyleTextbox1 Else obj.LifeStyleTextbox1 = Nothing
            If Not row.IsBFPreparationTextbox1Null Then obj.BFPreparationTextbox1 = row.BFPreparationTextbox1 Else obj.BFPreparationTextbox1 = Nothing
            If Not row.IsBFInterestInNull Then obj.BFInterestIn = row.BFInterestIn Else obj.BFInterestIn = Nothing
            If Not row.IsBFPreviousInNull Then obj.BFPreviousIn = row.BFPreviousIn Else obj.BFPreviousIn = Nothing
            If Not row.IsBFMonthNrNull Then obj.BFMonthNr = row.BFMonthNr Else obj.BFMonthNr = Nothing
            If Not row.IsBFTermReasonCdNull Then obj.BFTermReasonCd = row.BFTermReasonCd Else obj.BFTermReasonCd = String.Empty
            If Not row.IsBFPreparationTextbox2Null Then obj.BFPreparationTextbox2 = row.BFPreparationTextbox2 Else obj.BFPreparationTextbox2 = Nothing
            If Not row.IsBFPCInterestInNull Then obj.BFPCInterestIn = row.BFPCInterestIn Else obj.BFPCInterestIn = Nothing
            If Not row.IsSocialEnvironmentTextbox1Null Then obj.SocialEnvironmentTextbox1 = row.SocialEnvironmentTextbox1 Else obj.SocialEnvironmentTextbox1 = Nothing
            ' The audit columns, like ID, Part_ID and RecordedDt, are read without a null check,
            ' so these columns must hold values on every row or the accessor throws.
            obj.InsertStfpID = row.InsertStfpID
            obj.InsertDt = row.InsertDt
            obj.ModifyStfpID = row.ModifyStfpID
            obj.ModifyDt = row.ModifyDt
            If Not row.IsLastPregnancyEndDtNull Then obj.LastPregnancyEndDt = row.LastPregnancyEndDt Else obj.LastPregnancyEndDt = Nothing
            If Not row.IsExclusiveBFInNull Then obj.ExclusiveBFIn = row.ExclusiveBFIn Else obj.ExclusiveBFIn = Nothing
            obj.RecordedDt = row.RecordedDt
            If Not row.IsHealthCareProviderInNull Then obj.HealthCareProviderIn = row.HealthCareProviderIn Else obj.HealthCareProviderIn = Nothing
            If Not row.IsHealthCareProviderNull Then obj.HealthCareProvider = row.HealthCareProvider Else obj.HealthCareProvider = Nothing
            If Not row.IsNoHCPInNull Then obj.NoHCPIn = row.NoHCPIn Else obj.NoHCPIn = Nothing
            If Not row.IsBFPreparationTextbox3Null Then obj.BFPreparationTextbox3 = row.BFPreparationTextbox3 Else obj.BFPreparationTextbox3 = Nothing
            If Not row.IsTobaccoUseInNull Then obj.TobaccoUseIn = row.TobaccoUseIn Else obj.TobaccoUseIn = Nothing
            ' Child risk rows are reached through the dataset relation from this row and loaded
            ' into the new object's own list, so the object already carries its risk entries when
            ' it is added to the caller's list.
            Me.LoadPregnantInterviewRisk(row.GetPregnantInterviewRiskRows, obj.PregnantInterviewRiskList)
            InterviewPregnantList.Add(obj)
        Next
    End Sub

    ''' <summary>
    ''' Copies every field of the object onto the row, overwriting what the row held. Both Nothing
    ''' and empty strings become database null: a HealthMedicalTextbox1 of "" calls
    ''' SetHealthMedicalTextbox1Null, so an empty text and a missing one are stored the same way.
    ''' Non-string fields are tested with IsNot Nothing, so a value of zero or False is still
    ''' written as a value.
    ''' </summary>
    Private Sub UpdatetableInterviewPregnantRow(ByVal row As Datasets.BenefitFamilyDataset.InterviewPregnantRow, ByVal obj As InterviewPregnant)
        row.ID = obj.ID
        row.Part_ID = obj.Part_ID
        If Not String.IsNullOrEmpty(obj.HealthMedicalTextbox1) Then row.HealthMedicalTextbox1 = obj.HealthMedicalTextbox1 Else row.SetHealthMedicalTextbox1Null()
        If obj.FirstPregnancyIn IsNot Nothing Then row.FirstPregnancyIn = obj.FirstPregnancyIn Else row.SetFirstPregnancyInNull()
        If obj.PreviousPregnancyNr IsNot Nothing Then row.PreviousPregnancyNr = obj.PreviousPregnancyNr Else row.SetPreviousPregnancyNrNull()
        If obj.PreviousLiveBirthNr IsNot Nothing Then row.PreviousLiveBirthNr = obj.PreviousLiveBirthNr Else row.SetPreviousLiveBirthNrNull()
        If obj.Pregnancy20WeekNr IsNot Nothing Then row.Pregnancy20WeekNr = obj.Pregnancy20WeekNr Else row.SetPregnancy20WeekNrNull()
        If Not String.IsNullOrEmpty(obj.PregnancyFeelingCd) Then row.PregnancyFeelingCd = obj.PregnancyFeelingCd Else row.SetPregnancyFeelingCdNull()
        If Not String.IsNullOrEmpty(obj.FeelingNoAnswerCd) Then row.FeelingNoAnswerCd = obj.FeelingNoAnswerCd Else row.SetFeelingNoAnswerCdNull()
        If obj.PrenatalCareBeganIn IsNot Nothing Then row.PrenatalCareBeganIn = obj.PrenatalCareBeganIn Else row.SetPrenatalCareBeganInNull()
        If obj.CareAfter13WeekIn IsNot Nothing Then row.CareAfter13WeekIn = obj.CareAfter13WeekIn Else row.SetCareAfter13WeekInNull()
        If obj.MedicalConditionIn IsNot Nothing Then row.MedicalConditionIn = obj.MedicalConditionIn Else row.SetMedicalConditionInNull()
        If Not String.IsNullOrEmpty(obj.HealthMedicalTextbox2) Then row.HealthMedicalTextbox2 = obj.HealthMedicalTextbox2 Else row.SetHealthMedicalTextbox2Null()
        If Not String.IsNullOrEmpty(obj.NutritionPracticesTextbox1) Then row.NutritionPracticesTextbox1 = obj.NutritionPracticesTextbox1 Else row.SetNutritionPracticesTextbox1Null()
        If Not String.IsNullOrEmpty(obj.VitaminBeforeCd) Then row.VitaminBeforeCd = obj.VitaminBeforeCd Else row.SetVitaminBeforeCdNull()
        If Not String.IsNullOrEmpty(obj.VitaminNowCd) Then row.VitaminNowCd = obj.VitaminNowCd Else row.SetVitaminNowCdNull()
        If Not String.IsNullOrEmpty(obj.HerbNowCd) Then row.HerbNowCd = obj.HerbNowCd Else row.SetHerbNowCdNull()
        If Not String.IsNullOrEmpty(obj.NutritionPracticesTextbox2) Then row.NutritionPracticesTextbox2 = obj.NutritionPracticesTextbox2 Else row.SetNutritionPracticesTextbox2Null()
        If obj.CigarettesPerDayBeforeNr IsNot Nothing Then row.CigarettesPerDayBeforeNr = obj.CigarettesPerDayBeforeNr Else row.SetCigarettesPerDayBeforeNrNull()
        If obj.CigarettesPerDayNowNr IsNot Nothing Then row.CigarettesPerDayNowNr = obj.CigarettesPerDayNowNr Else row.SetCigarettesPerDayNowNrNull()
        If obj.HouseholdSmokeIn IsNot Nothing Then row.HouseholdSmokeIn = obj.HouseholdSmokeIn Else row.SetHouseholdSmokeInNull()
        If obj.DrinksPerWeekBeforeNr IsNot Nothing Then row.DrinksPerWeekBeforeNr = obj.DrinksPerWeekBeforeNr Else row.SetDrinksPerWeekBeforeNrNull()
        If obj.DrinkingNowIn IsNot Nothing Then row.DrinkingNowIn = obj.DrinkingNowIn Else row.SetDrinkingNowInNull()
        If obj.DrinksPerWeekNowNr IsNot Nothing Then row.DrinksPerWeekNowNr = obj.DrinksPerWeekNowNr Else row.SetDrinksPerWeekNowNrNull()
        If Not String.IsNullOrEmpty(obj.LifeStyleTextbox1) Then row.LifeStyleTextbox1 = obj.LifeStyleTextbox1 Else row.SetLifeStyleTextbox1Null()
        If Not String.IsNullOrEmpty(obj.BFPreparationTextbox1) Then row.BFPreparationTextbox1 = obj.BFPreparationTextbox1 Else row.SetBFPreparationTextbox1Null()
        If obj.BFInterestIn IsNot Nothing Then row.BFInterestIn = obj.BFInterestIn Else row.SetBFInterestInNull()
        If obj.BFPreviousIn IsNot Nothing Then row.BFPreviousIn = obj.BFPreviousIn Else row.SetBFPreviousInNull()
        If obj.BFMonthNr IsNot Nothing Then row.BFMonthNr = obj.BFMonthNr Else row.SetBFMonthNrNull()
        If Not String.IsNullOrEmpty(obj.BFTermReasonCd) Then row.BFTermReasonCd = obj.BFTermReasonCd Else row.SetBFTermReasonCdNull()
        If Not String.IsNullOrEmpty(obj.BFPreparationTextbox2) Then row.BFPreparationTextbox2 = obj.BFPreparationTextbox2 Else row.SetBFPreparationTextbox2Null()
        If obj.BFPCInterestIn IsNot Nothing Then row.BFPCInterestIn = obj.BFPCInterestIn Else row.SetBFPCInterestInNull()
        If Not String.IsNullOrEmpty(obj.SocialEnvironmentTextbox1) Then row.SocialEnvironmentTextbox1 = obj.SocialEnvironmentTextbox1 Else row.SetSocialEnvironmentTextbox1Null()
        row.InsertStfpID = obj.InsertStfpID
        ' For a new object, InsertDt is stamped with the current UTC time and the object's own
        ' InsertDt is ignored; otherwise the loaded value is written back.
        If obj.isNew Then row.InsertDt = DateTime.UtcNow Else row.InsertDt = obj.InsertDt
        row.ModifyStfpID = obj.ModifyStfpID
        ' ModifyDt is restamped when the object is new or changed. For an object with both isNew
        ' and isChanged False, the loaded ModifyDt is written back unchanged.
        If obj.isChanged Or obj.isNew Then row.ModifyDt = DateTime.UtcNow Else row.ModifyDt = obj.ModifyDt
        If obj.LastPregnancyEndDt IsNot Nothing Then row.LastPregnancyEndDt = obj.LastPregnancyEndDt Else row.SetLastPregnancyEndDtNull()
        If obj.ExclusiveBFIn IsNot Nothing Then row.ExclusiveBFIn = obj.ExclusiveBFIn Else row.SetExclusiveBFInNull()
        row.RecordedDt = obj.RecordedDt
        If obj.HealthCareProviderIn IsNot Nothing Then row.HealthCareProviderIn = obj.HealthCareProviderIn Else row.SetHealthCareProviderInNull()
        If Not String.IsNullOrEmpty(obj.HealthCareProvider) Then row.HealthCareProvider = obj.HealthCareProvider Else row.SetHealthCareProviderNull()
        If obj.NoHCPIn IsNot Nothing Then row.NoHCPIn = obj.NoHCPIn Else row.SetNoHCPInNull()
        If Not String.IsNullOrEmpty(obj.BFPreparationTextbox3) Then row.BFPreparationTextbox3 = obj.BFPreparationTextbox3 Else row.SetBFPreparationTextbox3Null()
        If obj.TobaccoUseIn IsNot Nothing Then row.TobaccoUseIn = obj.TobaccoUseIn Else row.SetTobaccoUseInNull()
    End Sub

    ''' <summary>
    ''' Removes the rows that match the objects in a deleted list, looked up by ID. Objects whose ID
    ''' has no row are skipped, so an object that never reached the table needs no special handling.
    ''' </summary>
    Private Sub DeletetableInterviewPregnantRow(ByVal InterviewPregnantList As ServiceList(Of InterviewPregnant), ByVal tableInterviewPregnant As Datasets.BenefitFamilyDataset.InterviewPregnantDataTable)
        For Each obj As InterviewPregnant In InterviewPregnantList
            Dim row As Datasets.BenefitFamilyDataset.InterviewPregnantRow = tableInterviewPregnant.FindByID(obj.ID)
            If row IsNot Nothing Then
                ' Child risk rows are found and deleted first, while the parent row is still
                ' current and its relation can be followed to reach them.
                Me.DeletetablePregnantInterviewRiskRow(row.GetPregnantInterviewRiskRows)
                ' Delete on a row added since the last AcceptChanges drops it from the table. On
                ' any other row it only marks the row Deleted, so that a later update can remove
                ' it from the database.
                row.Delete()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Row-array overload: deletes the given rows directly, in the same child-first order, without
    ''' any ID lookup.
    ''' </summary>
    Private Sub DeletetableInterviewPregnantRow(ByVal rows As Datasets.BenefitFamilyDataset.InterviewPregnantRow())
        For Each row As Datasets.BenefitFamilyDataset.InterviewPregnantRow In rows
            Me.DeletetablePregnantInterviewRiskRow(row.GetPregnantInterviewRiskRows)
            row.Delete()
        Next
    End Sub

    ''' <summary>
    ''' Writes a parent list back into the table. For each object it inserts or updates the row and
    ''' then syncs the object's risk children. After the loop it deletes the rows for the deleted
    ''' list. Because deletions come last, an object whose ID appears in both lists ends up deleted.
    ''' </summary>
    Private Sub LoadInterviewPregnantList(ByVal InterviewPregnantList As ServiceList(Of InterviewPregnant), ByVal InterviewPregnantDeletedList As ServiceList(Of InterviewPregnant), ByVal tableInterviewPregnant As Datasets.BenefitFamilyDataset.InterviewPregnantDataTable)
        For Each obj As InterviewPregnant In InterviewPregnantList
            ' Select Case True runs the first case whose flag is True, so an object flagged both
            ' new and changed takes the isNew branch. An object with neither flag leaves its row
            ' untouched, but its children are still synced below.
            Select Case True
                Case obj.isNew
                    ' A new object whose ID already has a row is updated in place instead of
                    ' added, so saving the same new object twice does not add a second row with
                    ' the same key.
                    Dim row As Datasets.BenefitFamilyDataset.InterviewPregnantRow = tableInterviewPregnant.FindByID(obj.ID)
                    If row Is Nothing Then
                        ' The row is filled before AddInterviewPregnantRow, so it enters the table
                        ' with its ID and required columns already set.
                        row = tableInterviewPregnant.NewRow
                        Me.UpdatetableInterviewPregnantRow(row, obj)
                        tableInterviewPregnant.AddInterviewPregnantRow(row)
                    Else
                        Me.UpdatetableInterviewPregnantRow(row, obj)
                    End If
                ' A changed object whose ID has no row is skipped rather than inserted.
                Case obj.isChanged
                    Dim row As Datasets.BenefitFamilyDataset.InterviewPregnantRow = tableInterviewPregnant.FindByID(obj.ID)
                    If row IsNot Nothing Then
                        Me.UpdatetableInterviewPregnantRow(row, obj)
                    End If
            End Select

            ' The row is looked up again because the branch above may have just added it. Children
            ' are synced only when a parent row exists, so a changed object with no row keeps its
            ' risk edits out of the dataset.
            Dim ParentRow As Datasets.BenefitFamilyDataset.InterviewPregnantRow = tableInterviewPregnant.FindByID(obj.ID)
            If ParentRow IsNot Nothing Then
                ' The child table is reached through the parent table's DataSet, cast to
                ' BenefitFamilyDataset, so both tables must belong to the same dataset instance.
                ' Each child's IP_ID comes from the risk object itself, not from ParentRow.
                Me.LoadPregnantInterviewRiskList(obj.PregnantInterviewRiskList, obj.PregnantInterviewRiskDeletedList, CType(tableInterviewPregnant.DataSet, Datasets.BenefitFamilyDataset).PregnantInterviewRisk)
            End If
        Next
        ' Runs after the loop, so every insert and update is applied before any parent and its
        ' children are removed.
        Me.DeletetableInterviewPregnantRow(InterviewPregnantDeletedList, tableInterviewPregnant)
    End Sub

#End Region

#Region " PregnantInterviewRisk "

    ''' <summary>
    ''' Same pattern as LoadInterviewPregnant, applied to the child table: one PregnantInterviewRisk
    ''' per row, appended to the given list. RiskCd falls back to String.Empty and RiskList to
    ''' Nothing when the column is null.
    ''' </summary>
    Private Sub LoadPregnantInterviewRisk(ByVal rows As Datasets.BenefitFamilyDataset.PregnantInterviewRiskRow(), ByVal PregnantInterviewRiskList As ServiceList(Of PregnantInterviewRisk))
        For Each row As Datasets.BenefitFamilyDataset.PregnantInterviewRiskRow In rows
            Dim obj As New PregnantInterviewRisk
            obj.ID = row.ID
            obj.IP_ID = row.IP_ID
            obj.PRC_ID = row.PRC_ID
            If Not row.IsRiskCdNull Then obj.RiskCd = row.RiskCd Else obj.RiskCd = String.Empty
            If Not row.IsRiskListNull Then obj.RiskList = row.RiskList Else obj.RiskList = Nothing
            obj.InsertStfpID = row.InsertStfpID
            obj.InsertDt = row.InsertDt
            obj.ModifyStfpID = row.ModifyStfpID
            obj.ModifyDt = row.ModifyDt
            PregnantInterviewRiskList.Add(obj)
        Next
    End Sub

    ''' <summary>
    ''' Copies the object onto the row using the parent update's rules: RiskCd and RiskList are
    ''' stored as null when empty, and InsertDt and ModifyDt are stamped with UTC time.
    ''' </summary>
    Private Sub UpdatetablePregnantInterviewRiskRow(ByVal row As Datasets.BenefitFamilyDataset.PregnantInterviewRiskRow, ByVal obj As PregnantInterviewRisk)
        row.ID = obj.ID
        row.IP_ID = obj.IP_ID
        row.PRC_ID = obj.PRC_ID
        If Not String.IsNullOrEmpty(obj.RiskCd) Then row.RiskCd = obj.RiskCd Else row.SetRiskCdNull()
        If Not String.IsNullOrEmpty(obj.RiskList) Then row.RiskList = obj.RiskList Else row.SetRiskListNull()
        row.InsertStfpID = obj.InsertStfpID
        If obj.isNew Then row.InsertDt = DateTime.UtcNow Else row.InsertDt = obj.InsertDt
        row.ModifyStfpID = obj.ModifyStfpID
        If obj.isChanged Or obj.isNew Then row.ModifyDt = DateTime.UtcNow Else row.ModifyDt = obj.ModifyDt
    End Sub

    ''' <summary>
    ''' Deletes the child rows that match the deleted list by ID and skips IDs with no row. Unlike
    ''' the parent version, there are no further children to remove.
    ''' </summary>
    Private Sub DeletetablePregnantInterviewRiskRow(ByVal PregnantInterviewRiskList As ServiceList(Of PregnantInterviewRisk), ByVal tablePregnantInterviewRisk As Datasets.BenefitFamilyDataset.PregnantInterviewRiskDataTable)
        For Each obj As PregnantInterviewRisk In PregnantInterviewRiskList
            Dim row As Datasets.BenefitFamilyDataset.PregnantInterviewRiskRow = tablePregnantInterviewRisk.FindByID(obj.ID)
            If row IsNot Nothing Then
                row.Delete()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Deletes each given child row. Both parent delete overloads call it with the rows found
    ''' through the parent's relation.
    ''' </summary>
    Private Sub DeletetablePregnantInterviewRiskRow(ByVal rows As Datasets.BenefitFamilyDataset.PregnantInterviewRiskRow())
        For Each row As Datasets.BenefitFamilyDataset.PregnantInterviewRiskRow In rows
            row.Delete()
        Next
    End Sub

    ''' <summary>
    ''' Same insert-or-update-then-delete sequence as LoadInterviewPregnantList, applied to one
    ''' parent's risk list. This parent's deletions run at the end of its own call, before the next
    ''' parent is processed.
    ''' </summary>
    Private Sub LoadPregnantInterviewRiskList(ByVal PregnantInterviewRiskList As ServiceList(Of PregnantInterviewRisk), ByVal PregnantInterviewRiskDeletedList As ServiceList(Of PregnantInterviewRisk), ByVal tablePregnantInterviewRisk As Datasets.BenefitFamilyDataset.PregnantInterviewRiskDataTable)
        For Each obj As PregnantInterviewRisk In PregnantInterviewRiskList
            Select Case True
                Case obj.isNew
                    ' Find-or-create by ID, as in the parent loop: an existing row is updated;
                    ' otherwise a new row is filled and then added.
                    Dim row As Datasets.BenefitFamilyDataset.PregnantInterviewRiskRow = tablePregnantInterviewRisk.FindByID(obj.ID)
                    If row Is Nothing Then
                        row = tablePregnantInterviewRisk.NewRow
                        Me.UpdatetablePregnantInterviewRiskRow(row, obj)
                        tablePregnantInterviewRisk.AddPregnantInterviewRiskRow(row)
                    Else
                        Me.UpdatetablePregnantInterviewRiskRow(row, obj)
                    End If
                ' A changed risk object with no matching row is skipped, as in the parent loop.
                Case obj.isChanged
                    Dim row As Datasets.BenefitFamilyDataset.PregnantInterviewRiskRow = tablePregnantInterviewRisk.FindByID(obj.ID)
                    If row IsNot Nothing Then
                        Me.UpdatetablePregnantInterviewRiskRow(row, obj)
                    End If
            End Select
        Next
        Me.DeletetablePregnantInterviewRiskRow(PregnantInterviewRiskDeletedList, tablePregnantInterviewRisk)
    End Sub

#End Region

#Region " ParticipantScannedDocument "

    ''' <summary>
    ''' Builds one ParticipantScannedDocument per row and appends it to the given list. No child
    ''' rows are loaded for it.
    ''' </summary>
    Private Sub LoadParticipantScannedDocument(ByVal rows As Datasets.BenefitFamilyDataset.ParticipantScannedDocumentRow(), ByVal ParticipantScannedDocumentList As ServiceList(Of ParticipantScannedDocument))
        For Each row As Datasets.BenefitFamilyDataset.ParticipantScannedDocumentRow In rows
            Dim obj As New ParticipantScannedDocument
            obj.ID = row.ID
            ' A null BFam_ID becomes Guid.Empty rather than Nothing; Part_Id and Vend_ID below
            ' follow the same rule.
            If Not row.IsBFam_IDNull Then obj.BFam_ID = row.BFam_ID Else obj.BFam_ID = Guid.Empty
            ' Description and ScannedDtTm are read without null checks, so these columns must hold
            ' values or the typed accessor throws.
            obj.Description = row.Description
            obj.ScannedDtTm = row.ScannedDtTm
            obj.InsertStfpID = row.InsertStfpID
            obj.InsertDt = row.InsertDt
            obj.ModifyStfpID = row.ModifyStfpID
            obj.ModifyDt = row.ModifyDt
            ' FileExtension and DocumentImage fall back to Nothing when null, unlike the ID
            ' columns, which fall back to Guid.Empty.
            If Not row.IsFileExtensionNull Then obj.FileExtension = row.FileExtension Else obj.FileExtension = Nothing
            If Not row.IsPart_IdNull Then obj.Part_Id = row.Part_Id Else obj.Part_Id = Guid.Empty
            If Not row.IsVend_IDNull Then obj.Vend_ID = row.Vend_ID Else obj.Vend_ID = Guid.Empty
            If Not row.IsDocumentImageNull Then obj.DocumentImage = row.DocumentImage Else obj.DocumentImage = Nothing
            ParticipantScannedDocumentList.Add(obj)
        Next
    End Sub

#End Region

End Class
