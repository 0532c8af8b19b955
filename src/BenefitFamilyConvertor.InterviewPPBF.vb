' Converts interview records and their child risk records between a typed BenefitFamilyDataset and
' ServiceList business objects, in both directions. On reading, LoadInterviewPPBF turns rows into
' objects and, through the dataset relation, loads each interview's risk rows into that object's
' own list. On writing, LoadInterviewPPBFList inserts or updates interview rows by each object's
' isNew and isChanged flags, then syncs that interview's risks, then deletes the listed rows,
' risks before their interview. Column nulls become Nothing or String.Empty on reading; Nothing,
' empty text and valueless nullables become column nulls on writing.
Imports TALMEBEX.Services.ClinicServices.Datasets
Imports TALMEBEX.Services.Base.BusinessObjects
Imports TALMEBEX.Common.Base.BusinessObjects
Imports TALMEBEX.Services.ClinicServices

Partial Public Class BenefitFamilyConvertor

#Region "Table InterviewPPBF"
    ''' <summary>
    ''' Builds one InterviewPPBF per dataset row and appends it to the caller's list, so entries
    ''' already in the list are kept and an empty array adds nothing. Each nullable column is tested
    ''' with its Is...Null method before being read, because reading a typed column that holds
    ''' DBNull raises an exception; a null column becomes Nothing on the object. ID, Part_ID, the
    ''' audit fields and RecordedDt are read without a test, so those columns must hold values.
    ''' </summary>
    Private Sub LoadInterviewPPBF(ByVal rows() As BenefitFamilyDataset.InterviewPPBFRow, _
                  ByVal InterviewPPBFList As ServiceList(Of InterviewPPBF))

        For Each row As BenefitFamilyDataset.InterviewPPBFRow In rows
            Dim obj As New InterviewPPBF
            obj.ID = row.ID
            obj.Part_ID = row.Part_ID
            If row.IsBFSupportTextbox1Null Then
                obj.BFSupportTextbox1 = Nothing
            Else
                obj.BFSupportTextbox1 = row.BFSupportTextbox1
            End If
            If row.IsBFSupportTextbox2Null Then
                obj.BFSupportTextbox2 = Nothing
            Else
                obj.BFSupportTextbox2 = row.BFSupportTextbox2
            End If
            If row.IsBFSupportTextbox3Null Then
                obj.BFSupportTextbox3 = Nothing
            Else
                obj.BFSupportTextbox3 = row.BFSupportTextbox3
            End If
            If row.IsWorkInNull Then
                obj.WorkIn = Nothing
            Else
                obj.WorkIn = row.WorkIn
            End If
            If row.IsBFSupportTextbox4Null Then
                obj.BFSupportTextbox4 = Nothing
            Else
                obj.BFSupportTextbox4 = row.BFSupportTextbox4
            End If
            If row.IsHealthMedicalTextbox1Null Then
                obj.HealthMedicalTextbox1 = Nothing
            Else
                obj.HealthMedicalTextbox1 = row.HealthMedicalTextbox1
            End If
            If row.IsBFPCInterestInNull Then
                obj.BFPCInterestIn = Nothing
            Else
                obj.BFPCInterestIn = row.BFPCInterestIn
            End If
            If row.IsHealthMedicalTextbox2Null Then
                obj.HealthMedicalTextbox2 = Nothing
            Else
                obj.HealthMedicalTextbox2 = row.HealthMedicalTextbox2
            End If
            If row.IsMedicalConditionInNull Then
                obj.MedicalConditionIn = Nothing
            Else
                obj.MedicalConditionIn = row.MedicalConditionIn
            End If
            If row.IsFirstPregnancyInNull Then
                obj.FirstPregnancyIn = Nothing
            Else
                obj.FirstPregnancyIn = row.FirstPregnancyIn
            End If
            If row.IsPreviousPregnancyNrNull Then
                obj.PreviousPregnancyNr = Nothing
            Else
                obj.PreviousPregnancyNr = row.PreviousPregnancyNr
            End If
            If row.IsPreviousLiveBirthNrNull Then
                obj.PreviousLiveBirthNr = Nothing
            Else
                obj.PreviousLiveBirthNr = row.PreviousLiveBirthNr
            End If
            If row.IsPregnancy20WeekNrNull Then
                obj.Pregnancy20WeekNr = Nothing
            Else
                obj.Pregnancy20WeekNr = row.Pregnancy20WeekNr
            End If
            If row.IsComplicationsInNull Then
                obj.ComplicationsIn = Nothing
            Else
                obj.ComplicationsIn = row.ComplicationsIn
            End If
            If row.IsHealthMedicalTextbox3Null Then
                obj.HealthMedicalTextbox3 = Nothing
            Else
                obj.HealthMedicalTextbox3 = row.HealthMedicalTextbox3
            End If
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
            If row.IsNutritionPracticesTextbox3Null Then
                obj.NutritionPracticesTextbox3 = Nothing
            Else
                obj.NutritionPracticesTextbox3 = row.NutritionPracticesTextbox3
            End If
            If row.IsNutritionPracticesTextbox4Null Then
                obj.NutritionPracticesTextbox4 = Nothing
            Else
                obj.NutritionPracticesTextbox4 = row.NutritionPracticesTextbox4
            End If
            If row.IsCigarettesPerDayBeforeNrNull Then
                obj.CigarettesPerDayBeforeNr = Nothing
            Else
                obj.CigarettesPerDayBeforeNr = row.CigarettesPerDayBeforeNr
            End If
            If row.IsCigarettesPerDayDuringNrNull Then
                obj.CigarettesPerDayDuringNr = Nothing
            Else
                obj.CigarettesPerDayDuringNr = row.CigarettesPerDayDuringNr
            End If
            If row.IsCigarettesPerDayNowNrNull Then
                obj.CigarettesPerDayNowNr = Nothing
            Else
                obj.CigarettesPerDayNowNr = row.CigarettesPerDayNowNr
            End If
            If row.IsHouseholdSmokeInNull Then
                obj.HouseholdSmokeIn = Nothing
            Else
                obj.HouseholdSmokeIn = row.HouseholdSmokeIn
            End If
            If row.IsDrinksPerWeekBeforeNrNull Then
                obj.DrinksPerWeekBeforeNr = Nothing
            Else
                obj.DrinksPerWeekBeforeNr = row.DrinksPerWeekBeforeNr
            End If
            If row.IsDrinksPerWeekDuringNrNull Then
                obj.DrinksPerWeekDuringNr = Nothing
            Else
                obj.DrinksPerWeekDuringNr = row.DrinksPerWeekDuringNr
            End If
            If row.IsDrinkingNowInNull Then
                obj.DrinkingNowIn = Nothing
            Else
                obj.DrinkingNowIn = row.DrinkingNowIn
            End If
            If row.IsDrinksPerWeekNowNrNull Then
                obj.DrinksPerWeekNowNr = Nothing
            Else
                obj.DrinksPerWeekNowNr = row.DrinksPerWeekNowNr
            End If
            If row.IsLifeStyleTextbox1Null Then
                obj.LifeStyleTextbox1 = Nothing
            Else
                obj.LifeStyleTextbox1 = row.LifeStyleTextbox1
            End If
            If row.IsSocialEnvironmentTextbox1Null Then
                obj.SocialEnvironmentTextbox1 = Nothing
            Else
                obj.SocialEnvironmentTextbox1 = row.SocialEnvironmentTextbox1
            End If
            ' The audit columns are copied exactly as stored; fresh timestamps are applied only
            ' when writing back in UpdatetableInterviewPPBFRow.
            obj.InsertStfpID = row.InsertStfpID
            obj.InsertDt = row.InsertDt
            obj.ModifyStfpID = row.ModifyStfpID
            obj.ModifyDt = row.ModifyDt
            ' Unlike the other text columns, a null ParticipantTypeCd becomes String.Empty rather
            ' than Nothing. On writing, UpdatetableInterviewPPBFRow turns the empty string back
            ' into a column null, so either form round-trips to the same stored null.
            If row.IsParticipantTypeCdNull Then
                obj.ParticipantTypeCd = String.Empty
            Else
                obj.ParticipantTypeCd = row.ParticipantTypeCd
            End If
            obj.RecordedDt = row.RecordedDt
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
            If row.IsNoHCPInNull Then
                obj.NoHCPIn = Nothing
            Else
                obj.NoHCPIn = row.NoHCPIn
            End If
            If row.IsDrinksPerDayNowNrNull Then
                obj.DrinksPerDayNowNr = Nothing
            Else
                obj.DrinksPerDayNowNr = row.DrinksPerDayNowNr
            End If
            If row.IsBingeDrinkingInNull Then
                obj.BingeDrinkingIn = Nothing
            Else
                obj.BingeDrinkingIn = row.BingeDrinkingIn
            End If
            If row.IsTobaccoUseInNull Then
                obj.TobaccoUseIn = Nothing
            Else
                obj.TobaccoUseIn = row.TobaccoUseIn
            End If

            ' The risk rows are reached through the dataset relation from this interview row and
            ' loaded into the object's own risk list before the object joins the result list, so
            ' every returned interview already carries its children.
            LoadPPBFInterviewRisk(row.GetPPBFInterviewRiskRows(), obj.PPBFInterviewRiskList)
            InterviewPPBFList.Add(obj)
        Next
    End Sub
    ''' <summary>
    ''' Copies every field of the object onto a row, whether that row was just created or already
    ''' sits in the table. Text that is Nothing or empty is stored as a column null, so an empty
    ''' string written here reads back as Nothing, or as String.Empty for ParticipantTypeCd;
    ''' nullable numbers and flags without a value are stored as nulls too.
    ''' </summary>
    Private Sub UpdatetableInterviewPPBFRow(ByVal row As BenefitFamilyDataset.InterviewPPBFRow, _
                 ByVal obj As InterviewPPBF)
        ' The ID is written even onto a row that was found by this same ID; on a new row it sets
        ' the key that FindByID searches later.
        row.ID = obj.ID
        row.Part_ID = obj.Part_ID
        If Not String.IsNullOrEmpty(obj.BFSupportTextbox1) Then
            row.BFSupportTextbox1 = obj.BFSupportTextbox1
        Else
            row.SetBFSupportTextbox1Null()
        End If
        If Not String.IsNullOrEmpty(obj.BFSupportTextbox2) Then
            row.BFSupportTextbox2 = obj.BFSupportTextbox2
        Else
            row.SetBFSupportTextbox2Null()
        End If
        If Not String.IsNullOrEmpty(obj.BFSupportTextbox3) Then
            row.BFSupportTextbox3 = obj.BFSupportTextbox3
        Else
            row.SetBFSupportTextbox3Null()
        End If
        ' Nullable value fields are tested with HasValue rather than IsNullOrEmpty, so a value of
        ' zero is a real value and is stored, not turned into a null.
        If obj.WorkIn.HasValue Then
            row.WorkIn = obj.WorkIn.Value
        Else
            row.SetWorkInNull()
        End If
        If Not String.IsNullOrEmpty(obj.BFSupportTextbox4) Then
            row.BFSupportTextbox4 = obj.BFSupportTextbox4
        Else
            row.SetBFSupportTextbox4Null()
        End If
        If Not String.IsNullOrEmpty(obj.HealthMedicalTextbox1) Then
            row.HealthMedicalTextbox1 = obj.HealthMedicalTextbox1
        Else
            row.SetHealthMedicalTextbox1Null()
        End If
        If obj.BFPCInterestIn.HasValue Then
            row.BFPCInterestIn = obj.BFPCInterestIn.Value
        Else
            row.SetBFPCInterestInNull()
        End If
        If Not String.IsNullOrEmpty(obj.HealthMedicalTextbox2) Then
            row.HealthMedicalTextbox2 = obj.HealthMedicalTextbox2
        Else
            row.SetHealthMedicalTextbox2Null()
        End If
        If obj.MedicalConditionIn.HasValue Then
            row.MedicalConditionIn = obj.MedicalConditionIn.Value
        Else
            row.SetMedicalConditionInNull()
        End If
        If obj.FirstPregnancyIn.HasValue Then
            row.FirstPregnancyIn = obj.FirstPregnancyIn.Value
        Else
            row.SetFirstPregnancyInNull()
        End If
        If obj.PreviousPregnancyNr.HasValue Then
            row.PreviousPregnancyNr = obj.PreviousPregnancyNr.Value
        Else
            row.SetPreviousPregnancyNrNull()
        End If
        If obj.PreviousLiveBirthNr.HasValue Then
            row.PreviousLiveBirthNr = obj.PreviousLiveBirthNr.Value
        Else
            row.SetPreviousLiveBirthNrNull()
        End If
        If obj.Pregnancy20WeekNr.HasValue Then
            row.Pregnancy20WeekNr = obj.Pregnancy20WeekNr.Value
        Else
            row.SetPregnancy20WeekNrNull()
        End If
        If obj.ComplicationsIn.HasValue Then
            row.ComplicationsIn = obj.ComplicationsIn.Value
        Else
            row.SetComplicationsInNull()
        End If
        If Not String.IsNullOrEmpty(obj.HealthMedicalTextbox3) Then
            row.HealthMedicalTextbox3 = obj.HealthMedicalTextbox3
        Else
            row.SetHealthMedicalTextbox3Null()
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
        If Not String.IsNullOrEmpty(obj.NutritionPracticesTextbox3) Then
            row.NutritionPracticesTextbox3 = obj.NutritionPracticesTextbox3
        Else
            row.SetNutritionPracticesTextbox3Null()
        End If
        If Not String.IsNullOrEmpty(obj.NutritionPracticesTextbox4) Then
            row.NutritionPracticesTextbox4 = obj.NutritionPracticesTextbox4
        Else
            row.SetNutritionPracticesTextbox4Null()
        End If
        If obj.CigarettesPerDayBeforeNr.HasValue Then
            row.CigarettesPerDayBeforeNr = obj.CigarettesPerDayBeforeNr.Value
        Else
            row.SetCigarettesPerDayBeforeNrNull()
        End If
        If obj.CigarettesPerDayDuringNr.HasValue Then
            row.CigarettesPerDayDuringNr = obj.CigarettesPerDayDuringNr.Value
        Else
            row.SetCigarettesPerDayDuringNrNull()
        End If
        If obj.CigarettesPerDayNowNr.HasValue Then
            row.CigarettesPerDayNowNr = obj.CigarettesPerDayNowNr.Value
        Else
            row.SetCigarettesPerDayNowNrNull()
        End If
        If obj.HouseholdSmokeIn.HasValue Then
            row.HouseholdSmokeIn = obj.HouseholdSmokeIn.Value
        Else
            row.SetHouseholdSmokeInNull()
        End If
        If obj.DrinksPerWeekBeforeNr.HasValue Then
            row.DrinksPerWeekBeforeNr = obj.DrinksPerWeekBeforeNr.Value
        Else
            row.SetDrinksPerWeekBeforeNrNull()
        End If
        If obj.DrinksPerWeekDuringNr.HasValue Then
            row.DrinksPerWeekDuringNr = obj.DrinksPerWeekDuringNr.Value
        Else
            row.SetDrinksPerWeekDuringNrNull()
        End If
        If obj.DrinkingNowIn.HasValue Then
            row.DrinkingNowIn = obj.DrinkingNowIn.Value
        Else
            row.SetDrinkingNowInNull()
        End If
        If obj.DrinksPerWeekNowNr.HasValue Then
            row.DrinksPerWeekNowNr = obj.DrinksPerWeekNowNr.Value
        Else
            row.SetDrinksPerWeekNowNrNull()
        End If
        If Not String.IsNullOrEmpty(obj.LifeStyleTextbox1) Then
            row.LifeStyleTextbox1 = obj.LifeStyleTextbox1
        Else
            row.SetLifeStyleTextbox1Null()
        End If
        If Not String.IsNullOrEmpty(obj.SocialEnvironmentTextbox1) Then
            row.SocialEnvironmentTextbox1 = obj.SocialEnvironmentTextbox1
        Else
            row.SetSocialEnvironmentTextbox1Null()
        End If
        ' The inserting staff ID is always copied from the object, but the insert time is replaced
        ' with the current UTC time only for new objects; existing objects keep the time they were
        ' loaded with.
        row.InsertStfpID = obj.InsertStfpID
        If obj.isNew Then
            row.InsertDt = DateTime.UtcNow()
        Else
            row.InsertDt = obj.InsertDt
        End If
        row.ModifyStfpID = obj.ModifyStfpID
        ' The modify time is refreshed for new or changed objects. Example: a new object gets
        ' InsertDt and ModifyDt from two separate UtcNow calls, so the two may differ by a few
        ' ticks; an object that is neither new nor changed keeps both loaded values.
        If obj.isChanged Or obj.isNew Then
            row.ModifyDt = DateTime.UtcNow()
        Else
            row.ModifyDt = obj.ModifyDt
        End If
        If Not String.IsNullOrEmpty(obj.ParticipantTypeCd) Then
            row.ParticipantTypeCd = obj.ParticipantTypeCd
        Else
            row.SetParticipantTypeCdNull()
        End If
        ' RecordedDt has no null branch, so the row always receives the object's value.
        row.RecordedDt = obj.RecordedDt
        If obj.HealthCareProviderIn.HasValue Then
            row.HealthCareProviderIn = obj.HealthCareProviderIn.Value
        Else
            row.SetHealthCareProviderInNull()
        End If
        If Not String.IsNullOrEmpty(obj.HealthCareProvider) Then
            row.HealthCareProvider = obj.HealthCareProvider
        Else
            row.SetHealthCareProviderNull()
        End If
        If obj.NoHCPIn.HasValue Then
            row.NoHCPIn = obj.NoHCPIn.Value
        Else
            row.SetNoHCPInNull()
        End If
        If obj.DrinksPerDayNowNr.HasValue Then
            row.DrinksPerDayNowNr = obj.DrinksPerDayNowNr.Value
        Else
            row.SetDrinksPerDayNowNrNull()
        End If
        If obj.BingeDrinkingIn.HasValue Then
            row.BingeDrinkingIn = obj.BingeDrinkingIn.Value
        Else
            row.SetBingeDrinkingInNull()
        End If
        If obj.TobaccoUseIn.HasValue Then
            row.TobaccoUseIn = obj.TobaccoUseIn.Value
        Else
            row.SetTobaccoUseInNull()
        End If
    End Sub

    ''' <summary>
    ''' Marks for deletion the row matching each listed object, found by ID; objects whose row is
    ''' not in the table are skipped without error. Each interview's risk rows are gathered through
    ''' the relation and deleted before the interview row itself, so the children are collected
    ''' while the parent row is still unchanged.
    ''' </summary>
    Private Sub DeletetableInterviewPPBFRow(ByVal InterviewPPBFList As ServiceList(Of InterviewPPBF), ByVal tableInterviewPPBF As BenefitFamilyDataset.InterviewPPBFDataTable)

        For Each obj As InterviewPPBF In InterviewPPBFList
            Dim row As BenefitFamilyDataset.InterviewPPBFRow = tableInterviewPPBF.FindByID(obj.ID)
            If row IsNot Nothing Then
                Me.DeletetablePPBFInterviewRiskRow(row.GetPPBFInterviewRiskRows)
                ' Delete marks a row that came from the store as Deleted, to be removed when
                ' changes are saved, while a row added since the last AcceptChanges is removed
                ' from the table at once.
                row.Delete()
            End If
        Next

    End Sub
    ''' <summary>
    ''' Overload for rows already in hand: no lookup by ID is done, and each row is deleted after
    ''' its risk children in the same child-first order.
    ''' </summary>
    Private Sub DeletetableInterviewPPBFRow(ByVal rows() As BenefitFamilyDataset.InterviewPPBFRow)
        For Each row As BenefitFamilyDataset.InterviewPPBFRow In rows
            Me.DeletetablePPBFInterviewRiskRow(row.GetPPBFInterviewRiskRows)
            row.Delete()
        Next

    End Sub

    ''' <summary>
    ''' Writes the object list back into the table. Select Case True runs only the first case that
    ''' is true, so an object that is both new and changed is handled as new. A new object updates
    ''' the row with its ID if one exists, otherwise a row is created; a changed object only updates
    ''' an existing row; an object with neither flag leaves its row untouched. Deletions run last,
    ''' after every insert and update.
    ''' </summary>
    Private Sub LoadInterviewPPBFList(ByVal InterviewPPBFList As ServiceList(Of InterviewPPBF), _
                ByVal InterviewPPBFDeletedList As ServiceList(Of InterviewPPBF), _
               ByVal tableInterviewPPBF As BenefitFamilyDataset.InterviewPPBFDataTable)

        For Each obj As InterviewPPBF In InterviewPPBFList
            Select Case True
                Case obj.isNew
                    Dim row As BenefitFamilyDataset.InterviewPPBFRow = tableInterviewPPBF.FindByID(obj.ID)
                    If row Is Nothing Then
                        ' The new row is filled before AddInterviewPPBFRow, so it enters the table
                        ' with its ID already set for the FindByID lookups that follow.
                        row = tableInterviewPPBF.NewInterviewPPBFRow
                        Me.UpdatetableInterviewPPBFRow(row, obj)

                        tableInterviewPPBF.AddInterviewPPBFRow(row)
                    Else
                        ' A new object whose ID is already in the table is written into that row
                        ' instead of adding a second row with the same key.
                        Me.UpdatetableInterviewPPBFRow(row, obj)
                    End If
                Case obj.isChanged
                    ' A changed object with no matching row is skipped, and since the lookup below
                    ' also finds nothing, its risk children are skipped as well.
                    Dim row As BenefitFamilyDataset.InterviewPPBFRow = tableInterviewPPBF.FindByID(obj.ID)
                    If row IsNot Nothing Then
                        Me.UpdatetableInterviewPPBFRow(row, obj)
                    End If
            End Select
            ' The row is looked up again after the parent step, so children are synced for every
            ' interview present in the table, unchanged ones included. Example: an interview with
            ' isNew and isChanged both false is not written, yet a new risk in its list is still
            ' inserted.
            Dim row1 As BenefitFamilyDataset.InterviewPPBFRow = tableInterviewPPBF.FindByID(obj.ID)
            If row1 IsNot Nothing Then

                ' The risk table is taken from the same dataset that owns the interview table, so
                ' parent and child writes land in one dataset.
                Dim tablePPBFInterviewRisk As BenefitFamilyDataset.PPBFInterviewRiskDataTable = CType(tableInterviewPPBF.DataSet, BenefitFamilyDataset).PPBFInterviewRisk
                LoadPPBFInterviewRiskList(obj.PPBFInterviewRiskList, obj.PPBFInterviewRiskDeletedList, tablePPBFInterviewRisk)

            End If
        Next
        ' Deleted interviews are handled after the loop; an ID present in both lists is first
        ' written and then marked deleted.
        Me.DeletetableInterviewPPBFRow(InterviewPPBFDeletedList, tableInterviewPPBF)

    End Sub
#End Region

#Region "Table PPBFInterviewRisk"
    ''' <summary>
    ''' Builds one PPBFInterviewRisk per row and appends it to the given list. A null RiskCd becomes
    ''' String.Empty while a null RiskList becomes Nothing; ID, IPPBF_ID, PRC_ID and the audit
    ''' columns are read without a null test, so they must hold values.
    ''' </summary>
    Private Sub LoadPPBFInterviewRisk(ByVal rows() As BenefitFamilyDataset.PPBFInterviewRiskRow, _
                  ByVal PPBFInterviewRiskList As ServiceList(Of PPBFInterviewRisk))

        For Each row As BenefitFamilyDataset.PPBFInterviewRiskRow In rows
            Dim obj As New PPBFInterviewRisk
            obj.ID = row.ID
            obj.IPPBF_ID = row.IPPBF_ID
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
            PPBFInterviewRiskList.Add(obj)
        Next
    End Sub
    ''' <summary>
    ''' Mirrors UpdatetableInterviewPPBFRow for risk rows: empty or Nothing text is stored as a
    ''' column null, and the same isNew and isChanged rules set the insert and modify times.
    ''' </summary>
    Private Sub UpdatetablePPBFInterviewRiskRow(ByVal row As BenefitFamilyDataset.PPBFInterviewRiskRow, _
                 ByVal obj As PPBFInterviewRisk)
        ' IPPBF_ID and PRC_ID are taken from the object as they are; nothing here sets them from
        ' the interview row being synced, so the object must already hold the right values.
        row.ID = obj.ID
        row.IPPBF_ID = obj.IPPBF_ID
        row.PRC_ID = obj.PRC_ID
        If Not String.IsNullOrEmpty(obj.RiskCd) Then
            row.RiskCd = obj.RiskCd
        Else
            row.SetRiskCdNull()
        End If
        If Not String.IsNullOrEmpty(obj.RiskList) Then
            row.RiskList = obj.RiskList
        Else
            row.SetRiskListNull()
        End If
        row.InsertStfpID = obj.InsertStfpID
        ' Example: a new risk gets InsertDt and ModifyDt from the current UTC time, while a
        ' changed one keeps its loaded InsertDt and gets a fresh ModifyDt.
        If obj.isNew Then
            row.InsertDt = DateTime.UtcNow()
        Else
            row.InsertDt = obj.InsertDt
        End If
        row.ModifyStfpID = obj.ModifyStfpID
        If obj.isChanged Or obj.isNew Then
            row.ModifyDt = DateTime.UtcNow()
        Else
            row.ModifyDt = obj.ModifyDt
        End If
    End Sub

    ''' <summary>
    ''' Marks for deletion each listed risk whose ID is found in the table; risk rows have no
    ''' children here, so each row is deleted directly.
    ''' </summary>
    Private Sub DeletetablePPBFInterviewRiskRow(ByVal PPBFInterviewRiskList As ServiceList(Of PPBFInterviewRisk), ByVal tablePPBFInterviewRisk As BenefitFamilyDataset.PPBFInterviewRiskDataTable)

        For Each obj As PPBFInterviewRisk In PPBFInterviewRiskList
            Dim row As BenefitFamilyDataset.PPBFInterviewRiskRow = tablePPBFInterviewRisk.FindByID(obj.ID)
            If row IsNot Nothing Then
                row.Delete()
            End If
        Next

    End Sub
    ''' <summary>
    ''' Deletes rows already fetched, such as the rows an interview hands out through its relation
    ''' when that interview is being deleted.
    ''' </summary>
    Private Sub DeletetablePPBFInterviewRiskRow(ByVal rows() As BenefitFamilyDataset.PPBFInterviewRiskRow)
        For Each row As BenefitFamilyDataset.PPBFInterviewRiskRow In rows
            row.Delete()
        Next

    End Sub

    ''' <summary>
    ''' Same pattern as LoadInterviewPPBFList one level down: a new object updates or creates a row,
    ''' a changed object only updates an existing row, an unchanged one is left alone, and the
    ''' listed deletions run after the loop.
    ''' </summary>
    Private Sub LoadPPBFInterviewRiskList(ByVal PPBFInterviewRiskList As ServiceList(Of PPBFInterviewRisk), _
                ByVal PPBFInterviewRiskDeletedList As ServiceList(Of PPBFInterviewRisk), _
               ByVal tablePPBFInterviewRisk As BenefitFamilyDataset.PPBFInterviewRiskDataTable)

        For Each obj As PPBFInterviewRisk In PPBFInterviewRiskList
            Select Case True
                Case obj.isNew
                    Dim row As BenefitFamilyDataset.PPBFInterviewRiskRow = tablePPBFInterviewRisk.FindByID(obj.ID)
                    If row Is Nothing Then
                        ' The row is filled before being added, so it enters the table with its ID
                        ' already set.
                        row = tablePPBFInterviewRisk.NewPPBFInterviewRiskRow
                        Me.UpdatetablePPBFInterviewRiskRow(row, obj)

                        tablePPBFInterviewRisk.AddPPBFInterviewRiskRow(row)
                    Else
                        Me.UpdatetablePPBFInterviewRiskRow(row, obj)
                    End If
                Case obj.isChanged
                    Dim row As BenefitFamilyDataset.PPBFInterviewRiskRow = tablePPBFInterviewRisk.FindByID(obj.ID)
                    If row IsNot Nothing Then
                        Me.UpdatetablePPBFInterviewRiskRow(row, obj)
                    End If
            End Select
            tablePPBFInterviewRisk.FindByID(obj.ID)
        Next
        ' Deletions come last, so a risk present in both lists ends up marked deleted.
        Me.DeletetablePPBFInterviewRiskRow(PPBFInterviewRiskDeletedList, tablePPBFInterviewRisk)

    End Sub
#End Region


End Class
