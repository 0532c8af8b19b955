' Copies clinic interview data between typed dataset rows and business objects, in both
' directions, for InterviewChild records and the ChildInterviewRisk records that hang under each
' one. On the read side, LoadInterviewChild turns each InterviewChildRow into an object and pulls
' that row's risk rows through the dataset relation into the object's ChildInterviewRiskList. On
' the write side, LoadInterviewChildList inserts new objects and updates changed ones, then does
' the same for each child's risk list, and only then deletes the objects in the deleted lists.
' Deleting a parent row always deletes its risk rows first. The Updatetable methods stamp insert
' and modify times with DateTime.UtcNow.
Imports TALMEBEX.Services.Base.BusinessObjects
Imports TALMEBEX.Services.ClinicServices.Datasets

Partial Public Class BenefitFamilyConvertor
    ''' <summary>
    ''' Builds one InterviewChild per row and appends it to the given list. The list is never
    ''' cleared, so calling this twice with the same rows leaves duplicates. Each nullable column is
    ''' tested with its IsXxxNull method before reading, because reading a null column through a
    ''' typed row property is not allowed.
    ''' </summary>
    Private Sub LoadInterviewChild(ByVal rows() As BenefitFamilyDataset.InterviewChildRow, ByVal InterviewChildList As ServiceList(Of  InterviewChild))


        For Each row As BenefitFamilyDataset.InterviewChildRow In rows


            Dim obj As New  InterviewChild
            obj.ID = row.ID
            obj.Part_ID = row.Part_ID
            ' Code columns become String.Empty rather than Nothing. On save, String.IsNullOrEmpty
            ' turns the empty string back into a database null, so a null code survives a load and
            ' save unchanged.
            If row.IsBFActionCdNull Then
            obj.BFActionCd = String.Empty
            Else
            obj.BFActionCd = row.BFActionCd
            End If

            If row.IsBFTermWeekNrNull Then
            ' A null number becomes Nothing, meaning no value. UpdatetableInterviewChildRow checks
            ' IsNot Nothing before reading .Value, so the column is written back as null.
            obj.BFTermWeekNr = Nothing
            Else
            obj.BFTermWeekNr = row.BFTermWeekNr
            End If

            If row.IsBFTermRsnCdNull Then
            obj.BFTermRsnCd = String.Empty
            Else
            obj.BFTermRsnCd = row.BFTermRsnCd
            End If

            If row.IsBFEverInNull Then
            obj.BFEverIn = Nothing
            Else
            obj.BFEverIn = row.BFEverIn
            End If

            ' Free-text columns load as Nothing. On save, both Nothing and an empty string are
            ' stored as null, so a blank text box never reaches the table as "".
            If row.IsNutritionPracticesTextbox1Null Then
            obj.NutritionPracticesTextbox1 = Nothing
            Else
            obj.NutritionPracticesTextbox1 = row.NutritionPracticesTextbox1
            End If

            If row.IsNutritionPracticesTextbox2Null Then
            obj.NutritionPracticesTextbox2 = Nothing
            Else
            obj.NutritionPracticesTextbox2 = row.NutritionPracticesTextbox2
            End If

            If row.IsHealthMedicalTextbox1Null Then
            obj.HealthMedicalTextbox1 = Nothing
            Else
            obj.HealthMedicalTextbox1 = row.HealthMedicalTextbox1
            End If

            If row.IsMedicalConditionInNull Then
            obj.MedicalConditionIn = Nothing
            Else
            obj.MedicalConditionIn = row.MedicalConditionIn
            End If

            If row.IsMomCurrentWeightLBSNull Then
            obj.MomCurrentWeightLBS = Nothing
            Else
            obj.MomCurrentWeightLBS = row.MomCurrentWeightLBS
            End If

            If row.IsMomHeightInchesNull Then
            obj.MomHeightInches = Nothing
            Else
            obj.MomHeightInches = row.MomHeightInches
            End If

            If row.IsDadWeightLBSNull Then
            obj.DadWeightLBS = Nothing
            Else
            obj.DadWeightLBS = row.DadWeightLBS
            End If

            If row.IsDadHeightInchesNull Then
            obj.DadHeightInches = Nothing
            Else
            obj.DadHeightInches = row.DadHeightInches
            End If

            If row.IsShotRecordDiscussInNull Then
            obj.ShotRecordDiscussIn = Nothing
            Else
            obj.ShotRecordDiscussIn = row.ShotRecordDiscussIn
            End If

            If row.IsShotRecordViewInNull Then
            obj.ShotRecordViewIn = Nothing
            Else
            obj.ShotRecordViewIn = row.ShotRecordViewIn
            End If

            If row.IsDtaPNrNull Then
            obj.DtaPNr = Nothing
            Else
            obj.DtaPNr = row.DtaPNr
            End If

            If row.IsOralHealthTextbox1Null Then
            obj.OralHealthTextbox1 = Nothing
            Else
            obj.OralHealthTextbox1 = row.OralHealthTextbox1
            End If

            If row.IsLifeStyleTextbox1Null Then
            obj.LifeStyleTextbox1 = Nothing
            Else
            obj.LifeStyleTextbox1 = row.LifeStyleTextbox1
            End If

            If row.IsTVHourNrNull Then
            obj.TVHourNr = Nothing
            Else
            obj.TVHourNr = row.TVHourNr
            End If

            If row.IsHouseholdSmokeInNull Then
            obj.HouseholdSmokeIn = Nothing
            Else
            obj.HouseholdSmokeIn = row.HouseholdSmokeIn
            End If

            If row.IsSocialEnvironmentTextbox1Null Then
            obj.SocialEnvironmentTextbox1 = Nothing
            Else
            obj.SocialEnvironmentTextbox1 = row.SocialEnvironmentTextbox1
            End If

            ' The audit columns and RecordedDt are copied without a null test, so every row is
            ' expected to hold values for them.
            obj.InsertStfpID = row.InsertStfpID
            obj.InsertDt = row.InsertDt
            obj.ModifyStfpID = row.ModifyStfpID
            obj.ModifyDt = row.ModifyDt
            obj.RecordedDt = row.RecordedDt
            If row.IsDentistInNull Then
            obj.DentistIn = Nothing
            Else
            obj.DentistIn = row.DentistIn
            End If

            If row.IsHealthCareProviderInNull Then
            obj.HealthCareProviderIn = Nothing
            Else
            obj.HealthCareProviderIn = row.HealthCareProviderIn
            End If

            If row.IsHealthCareProviderNull Then
            obj.HealthCareProvider = Nothing
            Else
            obj.HealthCareProvider = row.HealthCareProvider
            End If

            If row.IsOtherIntroducedWeekNrNull Then
            obj.OtherIntroducedWeekNr = Nothing
            Else
            obj.OtherIntroducedWeekNr = row.OtherIntroducedWeekNr
            End If

            If row.IsOtherIntroducedRegWeekNrNull Then
            obj.OtherIntroducedRegWeekNr = Nothing
            Else
            obj.OtherIntroducedRegWeekNr = row.OtherIntroducedRegWeekNr
            End If

            If row.IsFormulaIntroducedWeekNrNull Then
            obj.FormulaIntroducedWeekNr = Nothing
            Else
            obj.FormulaIntroducedWeekNr = row.FormulaIntroducedWeekNr
            End If

            If row.IsNoHCPInNull Then
            obj.NoHCPIn = Nothing
            Else
            obj.NoHCPIn = row.NoHCPIn
            End If

            If row.IsFromBFNull Then
            obj.FromBF = Nothing
            Else
            obj.FromBF = row.FromBF
            End If

            If row.IsBreastMilkOtherCdNull Then
            obj.BreastMilkOtherCd = String.Empty
            Else
            obj.BreastMilkOtherCd = row.BreastMilkOtherCd
            End If

            If row.IsBreastMilkOtherInNull Then
            obj.BreastMilkOtherIn = Nothing
            Else
            obj.BreastMilkOtherIn = row.BreastMilkOtherIn
            End If

            If row.IsVitaminsInNull Then
            obj.VitaminsIn = Nothing
            Else
            obj.VitaminsIn = row.VitaminsIn
            End If

            If row.IsOtherFoodIntroducedWeekNrNull Then
            obj.OtherFoodIntroducedWeekNr = Nothing
            Else
            obj.OtherFoodIntroducedWeekNr = row.OtherFoodIntroducedWeekNr
            End If

            If row.IsFormulaAmountCdNull Then
            obj.FormulaAmountCd = String.Empty
            Else
            obj.FormulaAmountCd = row.FormulaAmountCd
            End If

            If row.IsFormulaIntroducedRegWeekNrNull Then
            obj.FormulaIntroducedRegWeekNr = Nothing
            Else
            obj.FormulaIntroducedRegWeekNr = row.FormulaIntroducedRegWeekNr
            End If
            ' Fills the new object's risk list from this row's related ChildInterviewRisk rows
            ' before the object is added. LoadInterviewChildList later reads that list back when
            ' saving.
            LoadChildInterviewRisk(row.GetChildInterviewRiskRows(), obj.ChildInterviewRiskList)
            InterviewChildList.Add(obj)
        Next
    End Sub
    ''' <summary>
    ''' Writes every field of the object into an existing row object; it is the inverse of
    ''' LoadInterviewChild. It does not add the row to a table, so callers either pass a row already
    ''' in the table or add it afterwards. The ID and Part_ID keys are copied as they are.
    ''' </summary>
    Private Sub UpdatetableInterviewChildRow(ByVal row As BenefitFamilyDataset.InterviewChildRow, ByVal obj As  InterviewChild)

        row.ID = obj.ID
        row.Part_ID = obj.Part_ID
        ' String rule used throughout. "" and Nothing both call SetXxxNull, and any other text is
        ' stored as is. For example, a BFActionCd of "" leaves the column null, not empty.
        If Not String.IsNullOrEmpty(obj.BFActionCd) Then
        row.BFActionCd = obj.BFActionCd
        Else
        row.SetBFActionCdNull()
        End If

        If obj.BFTermWeekNr IsNot Nothing Then
        ' The .Value of a nullable field is read only after the IsNot Nothing check. A missing
        ' value becomes a column null rather than a default such as 0.
        row.BFTermWeekNr = obj.BFTermWeekNr.Value
        Else
        row.SetBFTermWeekNrNull()
        End If

        If Not String.IsNullOrEmpty(obj.BFTermRsnCd) Then
        row.BFTermRsnCd = obj.BFTermRsnCd
        Else
        row.SetBFTermRsnCdNull()
        End If

        If obj.BFEverIn IsNot Nothing Then
        row.BFEverIn = obj.BFEverIn.Value
        Else
        row.SetBFEverInNull()
        End If

        If Not String.IsNullOrEmpty(obj.NutritionPracticesTextbox1) Then
        row.NutritionPracticesTextbox1 = obj.NutritionPracticesTextbox1
        Else
        row.SetNutritionPracticesTextbox1Null()
        End If

        If Not String.IsNullOrEmpty(obj.NutritionPracticesTextbox2) Then
        row.NutritionPracticesTextbox2 = obj.NutritionPracticesTextbox2
        Else
        row.SetNutritionPracticesTextbox2Null()
        End If

        If Not String.IsNullOrEmpty(obj.HealthMedicalTextbox1) Then
        row.HealthMedicalTextbox1 = obj.HealthMedicalTextbox1
        Else
        row.SetHealthMedicalTextbox1Null()
        End If

        If obj.MedicalConditionIn IsNot Nothing Then
        row.MedicalConditionIn = obj.MedicalConditionIn.Value
        Else
        row.SetMedicalConditionInNull()
        End If

        If obj.MomCurrentWeightLBS IsNot Nothing Then
        row.MomCurrentWeightLBS = obj.MomCurrentWeightLBS.Value
        Else
        row.SetMomCurrentWeightLBSNull()
        End If

        If obj.MomHeightInches IsNot Nothing Then
        row.MomHeightInches = obj.MomHeightInches.Value
        Else
        row.SetMomHeightInchesNull()
        End If

        If obj.DadWeightLBS IsNot Nothing Then
        row.DadWeightLBS = obj.DadWeightLBS.Value
        Else
        row.SetDadWeightLBSNull()
        End If

        If obj.DadHeightInches IsNot Nothing Then
        row.DadHeightInches = obj.DadHeightInches.Value
        Else
        row.SetDadHeightInchesNull()
        End If

        If obj.ShotRecordDiscussIn IsNot Nothing Then
        row.ShotRecordDiscussIn = obj.ShotRecordDiscussIn.Value
        Else
        row.SetShotRecordDiscussInNull()
        End If

        If obj.ShotRecordViewIn IsNot Nothing Then
        row.ShotRecordViewIn = obj.ShotRecordViewIn.Value
        Else
        row.SetShotRecordViewInNull()
        End If

        If obj.DtaPNr IsNot Nothing Then
        row.DtaPNr = obj.DtaPNr.Value
        Else
        row.SetDtaPNrNull()
        End If

        If Not String.IsNullOrEmpty(obj.OralHealthTextbox1) Then
        row.OralHealthTextbox1 = obj.OralHealthTextbox1
        Else
        row.SetOralHealthTextbox1Null()
        End If

        If Not String.IsNullOrEmpty(obj.LifeStyleTextbox1) Then
        row.LifeStyleTextbox1 = obj.LifeStyleTextbox1
        Else
        row.SetLifeStyleTextbox1Null()
        End If

        If obj.TVHourNr IsNot Nothing Then
        row.TVHourNr = obj.TVHourNr.Value
        Else
        row.SetTVHourNrNull()
        End If

        If obj.HouseholdSmokeIn IsNot Nothing Then
        row.HouseholdSmokeIn = obj.HouseholdSmokeIn.Value
        Else
        row.SetHouseholdSmokeInNull()
        End If

        If Not String.IsNullOrEmpty(obj.SocialEnvironmentTextbox1) Then
        row.SocialEnvironmentTextbox1 = obj.SocialEnvironmentTextbox1
        Else
        row.SetSocialEnvironmentTextbox1Null()
        End If

        row.InsertStfpID = obj.InsertStfpID
        ' For a new object, InsertDt is set to the current UTC time and obj.InsertDt is ignored.
        ' Existing objects keep their stored value, so the original insert time is never
        ' overwritten.
        If obj.isNew Then
            row.InsertDt = DateTime.UtcNow
        Else
            row.InsertDt = obj.InsertDt
        End If

        row.ModifyStfpID = obj.ModifyStfpID
        ' ModifyDt is refreshed when the object is new or changed. Otherwise the loaded value is
        ' written back. For example, an unchanged object passed here keeps its old ModifyDt, while
        ' a new one gets the same "now" as its InsertDt, give or take the call time.
        If obj.isChanged Or obj.isNew Then
            row.ModifyDt = DateTime.UtcNow
        Else
            row.ModifyDt = obj.ModifyDt
        End If

        ' RecordedDt is copied straight from the object. Unlike the two audit stamps, it is never
        ' set from the clock.
        row.RecordedDt = obj.RecordedDt
        If obj.DentistIn IsNot Nothing Then
        row.DentistIn = obj.DentistIn.Value
        Else
        row.SetDentistInNull()
        End If

        If obj.HealthCareProviderIn IsNot Nothing Then
        row.HealthCareProviderIn = obj.HealthCareProviderIn.Value
        Else
        row.SetHealthCareProviderInNull()
        End If

        If Not String.IsNullOrEmpty(obj.HealthCareProvider) Then
        row.HealthCareProvider = obj.HealthCareProvider
        Else
        row.SetHealthCareProviderNull()
        End If

        If obj.OtherIntroducedWeekNr IsNot Nothing Then
        row.OtherIntroducedWeekNr = obj.OtherIntroducedWeekNr.Value
        Else
        row.SetOtherIntroducedWeekNrNull()
        End If

        If obj.OtherIntroducedRegWeekNr IsNot Nothing Then
        row.OtherIntroducedRegWeekNr = obj.OtherIntroducedRegWeekNr.Value
        Else
        row.SetOtherIntroducedRegWeekNrNull()
        End If

        If obj.FormulaIntroducedWeekNr IsNot Nothing Then
        row.FormulaIntroducedWeekNr = obj.FormulaIntroducedWeekNr.Value
        Else
        row.SetFormulaIntroducedWeekNrNull()
        End If

        If obj.NoHCPIn IsNot Nothing Then
        row.NoHCPIn = obj.NoHCPIn.Value
        Else
        row.SetNoHCPInNull()
        End If

        If obj.FromBF IsNot Nothing Then
        row.FromBF = obj.FromBF.Value
        Else
        row.SetFromBFNull()
        End If

        If Not String.IsNullOrEmpty(obj.BreastMilkOtherCd) Then
        row.BreastMilkOtherCd = obj.BreastMilkOtherCd
        Else
        row.SetBreastMilkOtherCdNull()
        End If

        If obj.BreastMilkOtherIn IsNot Nothing Then
        row.BreastMilkOtherIn = obj.BreastMilkOtherIn.Value
        Else
        row.SetBreastMilkOtherInNull()
        End If

        If obj.VitaminsIn IsNot Nothing Then
        row.VitaminsIn = obj.VitaminsIn.Value
        Else
        row.SetVitaminsInNull()
        End If

        If obj.OtherFoodIntroducedWeekNr IsNot Nothing Then
        row.OtherFoodIntroducedWeekNr = obj.OtherFoodIntroducedWeekNr.Value
        Else
        row.SetOtherFoodIntroducedWeekNrNull()
        End If

        If Not String.IsNullOrEmpty(obj.FormulaAmountCd) Then
        row.FormulaAmountCd = obj.FormulaAmountCd
        Else
        row.SetFormulaAmountCdNull()
        End If

        If obj.FormulaIntroducedRegWeekNr IsNot Nothing Then
        row.FormulaIntroducedRegWeekNr = obj.FormulaIntroducedRegWeekNr.Value
        Else
        row.SetFormulaIntroducedRegWeekNrNull()
        End If

    End Sub

    ''' <summary>
    ''' Removes the table rows for the objects in a deleted list. Each row is found by ID, and an
    ''' object with no matching row is skipped without error. For a DataRow, Delete removes a row
    ''' that was added but never accepted outright; any other row is only marked Deleted until
    ''' changes are accepted.
    ''' </summary>
    Private Sub DeletetableInterviewChildRow(ByVal InterviewChildList As ServiceList(Of  InterviewChild), ByVal tableInterviewChild As BenefitFamilyDataset.InterviewChildDataTable)

        For Each obj As  InterviewChild In InterviewChildList
            Dim row As BenefitFamilyDataset.InterviewChildRow = tableInterviewChild.FindByID(obj.ID)
            If row IsNot Nothing Then
                ' The risk rows are collected through the relation and deleted while the parent
                ' row is still live and its key can still be read. Only then is the parent itself
                ' deleted.
                DeletetableChildInterviewRiskRow(row.GetChildInterviewRiskRows())
                row.Delete()
            End If
        Next
    End Sub
    ''' <summary>
    ''' Deletes rows the caller already holds, with the same children-first order and no ID lookup.
    ''' </summary>
    Private Sub DeletetableInterviewChildRow(ByVal rows() As BenefitFamilyDataset.InterviewChildRow)

        For Each row As BenefitFamilyDataset.InterviewChildRow In rows
            DeletetableChildInterviewRiskRow(row.GetChildInterviewRiskRows())
            row.Delete()
        Next
    End Sub
    ''' <summary>
    ''' Pushes a list of InterviewChild objects into the table. Select Case True takes the first
    ''' true case, so an object that is both new and changed follows the new branch. An object that
    ''' is neither is not written at all. After the loop, every object in InterviewChildDeletedList
    ''' is removed.
    ''' </summary>
    Private Sub LoadInterviewChildList(ByVal InterviewChildList As ServiceList(Of  InterviewChild), ByVal InterviewChildDeletedList As ServiceList(Of  InterviewChild), ByVal tableInterviewChild As BenefitFamilyDataset.InterviewChildDataTable)

        For Each obj As  InterviewChild In InterviewChildList
            Select Case True
                Case obj.isNew
                    ' A new object may already have a row, for example when the same object list
                    ' is saved twice. In that case the row is updated in place instead of being
                    ' added a second time.
                    Dim row As BenefitFamilyDataset.InterviewChildRow = tableInterviewChild.FindByID(obj.ID)
                    If row Is Nothing Then
                        ' The row is filled before AddInterviewChildRow, so its ID and other
                        ' columns are set when the table checks its key and constraints on add.
                        row = tableInterviewChild.NewRow
                        UpdatetableInterviewChildRow(row, obj)
                        tableInterviewChild.AddInterviewChildRow(row)
                    Else
                        UpdatetableInterviewChildRow(row, obj)
                    End If
                Case obj.isChanged
                    ' A changed object with no row in the table is skipped silently; it is not
                    ' inserted.
                    Dim row As BenefitFamilyDataset.InterviewChildRow = tableInterviewChild.FindByID(obj.ID)
                    If row IsNot Nothing Then
                        UpdatetableInterviewChildRow(row, obj)
                    End If
            End Select

            ' The row is looked up again after the Select so that a row added just above is found.
            ' This step runs for every object, not only new or changed ones, so risks edited under
            ' an unchanged parent are still saved.
            Dim InterviewChildRow As BenefitFamilyDataset.InterviewChildRow = tableInterviewChild.FindByID(obj.ID)
            If Not InterviewChildRow Is Nothing Then
                ' The risk table is reached through the parent table's DataSet, cast to
                ' BenefitFamilyDataset, so both tables must belong to the same dataset instance.
                Dim tableChildInterviewRisk As BenefitFamilyDataset.ChildInterviewRiskDataTable = CType(tableInterviewChild.DataSet, BenefitFamilyDataset).ChildInterviewRisk
                LoadChildInterviewRiskList(obj.ChildInterviewRiskList, obj.ChildInterviewRiskDeletedList, tableChildInterviewRisk)
            End If
        Next
     ' Deletions run after all inserts and updates, including each child's risk list. A deleted
     ' parent therefore loses its risk rows through the cascade in DeletetableInterviewChildRow,
     ' even if its risk list also had pending changes.
     DeletetableInterviewChildRow(InterviewChildDeletedList, tableInterviewChild)

    End Sub
    ''' <summary>
    ''' Builds one ChildInterviewRisk per row and appends it; the list is not cleared first. A null
    ''' RiskCd becomes String.Empty and a null RiskList becomes Nothing. Both become column nulls
    ''' again on save.
    ''' </summary>
    Private Sub LoadChildInterviewRisk(ByVal rows() As BenefitFamilyDataset.ChildInterviewRiskRow, ByVal ChildInterviewRiskList As ServiceList(Of ChildInterviewRisk))
    

        For Each row As BenefitFamilyDataset.ChildInterviewRiskRow In rows


            Dim obj As New ChildInterviewRisk
            obj.ID = row.ID
            ' IC_ID and PRC_ID are copied without a null test, so each risk row must carry both
            ' values.
            obj.IC_ID = row.IC_ID
            obj.PRC_ID = row.PRC_ID
            If row.IsRiskCdNull Then
            obj.RiskCd = String.Empty
            Else
            obj.RiskCd = row.RiskCd
            End If

            If row.IsRiskListNull Then
            obj.RiskList = Nothing
            Else
            obj.RiskList = row.RiskList
            End If

            obj.InsertStfpID = row.InsertStfpID
            obj.InsertDt = row.InsertDt
            obj.ModifyStfpID = row.ModifyStfpID
            obj.ModifyDt = row.ModifyDt
            ChildInterviewRiskList.Add(obj)
        Next
    End Sub
    ''' <summary>
    ''' Writes a ChildInterviewRisk into a row and leaves adding the row to the caller. The link to
    ''' the parent comes only from obj.IC_ID. LoadInterviewChildList does not set it from the parent
    ''' row it found, so the object must already hold the right parent ID.
    ''' </summary>
    Private Sub UpdatetableChildInterviewRiskRow(ByVal row As BenefitFamilyDataset.ChildInterviewRiskRow, ByVal obj As ChildInterviewRisk)

        row.ID = obj.ID
        row.IC_ID = obj.IC_ID
        row.PRC_ID = obj.PRC_ID
        If Not String.IsNullOrEmpty(obj.RiskCd) Then
        row.RiskCd = obj.RiskCd
        Else
        row.SetRiskCdNull()
        End If

        ' RiskList is treated as text here. Nothing and "" both end up as a column null.
        If Not String.IsNullOrEmpty(obj.RiskList) Then
        row.RiskList = obj.RiskList
        Else
        row.SetRiskListNull()
        End If

        row.InsertStfpID = obj.InsertStfpID
        ' Same time-stamp rule as the parent row: a new object takes the current UTC time for
        ' InsertDt, and a new or changed object takes it for ModifyDt.
        If obj.isNew Then
            row.InsertDt = DateTime.UtcNow
        Else
            row.InsertDt = obj.InsertDt
        End If

        row.ModifyStfpID = obj.ModifyStfpID
        If obj.isChanged Or obj.isNew Then
            row.ModifyDt = DateTime.UtcNow
        Else
            row.ModifyDt = obj.ModifyDt
        End If

    End Sub

    ''' <summary>
    ''' Deletes the rows for risk objects the caller has marked as deleted, looking each one up by
    ''' ID. Objects whose ID is not in the table are ignored.
    ''' </summary>
    Private Sub DeletetableChildInterviewRiskRow(ByVal ChildInterviewRiskList As ServiceList(Of ChildInterviewRisk), ByVal tableChildInterviewRisk As BenefitFamilyDataset.ChildInterviewRiskDataTable)

        For Each obj As ChildInterviewRisk In ChildInterviewRiskList
            Dim row As BenefitFamilyDataset.ChildInterviewRiskRow = tableChildInterviewRisk.FindByID(obj.ID)
            If row IsNot Nothing Then
                row.Delete()
            End If
        Next
    End Sub
    ''' <summary>
    ''' Deletes rows already in hand. Both parent delete paths use this for the rows returned by
    ''' GetChildInterviewRiskRows.
    ''' </summary>
    Private Sub DeletetableChildInterviewRiskRow(ByVal rows() As BenefitFamilyDataset.ChildInterviewRiskRow)

        For Each row As BenefitFamilyDataset.ChildInterviewRiskRow In rows
            row.Delete()
        Next
    End Sub
    ''' <summary>
    ''' Pushes a risk list into the table with the same rules as LoadInterviewChildList. New objects
    ''' are inserted, or updated if their ID already has a row. Changed objects are updated only
    ''' when a row exists. Unchanged objects are left alone.
    ''' </summary>
    Private Sub LoadChildInterviewRiskList(ByVal ChildInterviewRiskList As ServiceList(Of ChildInterviewRisk), ByVal ChildInterviewRiskDeletedList As ServiceList(Of ChildInterviewRisk), ByVal tableChildInterviewRisk As BenefitFamilyDataset.ChildInterviewRiskDataTable)

        For Each obj As ChildInterviewRisk In ChildInterviewRiskList
            Select Case True
                Case obj.isNew
                    Dim row As BenefitFamilyDataset.ChildInterviewRiskRow = tableChildInterviewRisk.FindByID(obj.ID)
                    If row Is Nothing Then
                        ' The row is filled before AddChildInterviewRiskRow so that its key and
                        ' IC_ID are set when the table checks them on add.
                        row = tableChildInterviewRisk.NewRow
                        UpdatetableChildInterviewRiskRow(row, obj)
                        tableChildInterviewRisk.AddChildInterviewRiskRow(row)
                    Else
                        UpdatetableChildInterviewRiskRow(row, obj)
                    End If
                Case obj.isChanged
                    Dim row As BenefitFamilyDataset.ChildInterviewRiskRow = tableChildInterviewRisk.FindByID(obj.ID)
                    If row IsNot Nothing Then
                        UpdatetableChildInterviewRiskRow(row, obj)
                    End If
            End Select

            Dim ChildInterviewRiskRow As BenefitFamilyDataset.ChildInterviewRiskRow = tableChildInterviewRisk.FindByID(obj.ID)
            If Not ChildInterviewRiskRow Is Nothing Then
            End If
        Next
     ' Deleted risks are removed only after the whole list has been processed. An ID that appears
     ' in both lists is first written and then deleted.
     DeletetableChildInterviewRiskRow(ChildInterviewRiskDeletedList, tableChildInterviewRisk)

    End Sub
End Class
