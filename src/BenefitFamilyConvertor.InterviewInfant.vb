' Copies infant interview records and their child risk records between the business-object lists
' and the typed BenefitFamilyDataset tables, in both directions. LoadInterviewInfant reads parent
' rows into objects and calls LoadInfantInterviewRisk for each parent's child rows.
' LoadInterviewInfantList goes the other way: it adds or updates parent rows from new or changed
' objects, syncs each surviving parent's risk list through LoadInfantInterviewRiskList, and only
' then deletes the rows named in the deleted list. Null handling is asymmetric: a null code column
' reads as String.Empty, and an empty or missing string writes back as a database null.
Option Strict On
Imports TALMEBEX.Services.ClinicServices.Datasets
Imports TALMEBEX.Services.Base.BusinessObjects

Partial Public Class BenefitFamilyConvertor

#Region "LoadInterviewInfant"

    ''' <summary>
    ''' Builds one InterviewInfant per row and appends it to the given list, so rows are appended in
    ''' array order. An empty array adds nothing. Nullable columns are checked with the typed row's
    ''' IsXxxNull method before being read, because reading a null column through the typed property
    ''' is not allowed on a typed dataset row.
    ''' </summary>
    Private Sub LoadInterviewInfant(ByVal rows() As DataSets.BenefitFamilyDataset.InterviewInfantRow, _
                                ByVal InterviewInfantList As ServiceList(Of InterviewInfant))


        For Each row In rows
            Dim obj As New InterviewInfant
            obj.ID = row.ID
            obj.Part_ID = row.Part_ID
            ' Free-text and nullable value columns come back as Nothing when null. For example, a
            ' null BFTermWeekNr leaves the property Nothing, while a stored 12 becomes 12.
            If row.IsNutritionPracticesTextbox2Null Then
                obj.NutritionPracticesTextbox2 = Nothing
            Else
                obj.NutritionPracticesTextbox2 = row.NutritionPracticesTextbox2
            End If
            ' Code columns such as BFActionCd, BFTermRsnCd, BreastMilkOtherCd and FormulaAmountCd
            ' come back as String.Empty rather than Nothing when null. Callers therefore see ""
            ' for a missing code but Nothing for a missing textbox.
            If row.IsBFActionCdNull Then
                obj.BFActionCd = String.Empty
            Else
                obj.BFActionCd = row.BFActionCd
            End If
            If row.IsBFTermWeekNrNull Then
                obj.BFTermWeekNr = nothing
            Else
                obj.BFTermWeekNr = row.BFTermWeekNr
            End If
            If row.IsBFTermRsnCdNull Then
                obj.BFTermRsnCd = String.Empty
            Else
                obj.BFTermRsnCd = row.BFTermRsnCd
            End If
            If row.IsBFEverInNull Then
                obj.BFEverIn = nothing
            Else
                obj.BFEverIn = row.BFEverIn
            End If
            If row.IsNutritionPracticesTextbox1Null Then
                obj.NutritionPracticesTextbox1 = Nothing
            Else
                obj.NutritionPracticesTextbox1 = row.NutritionPracticesTextbox1
            End If
            If row.IsHealthMedicalTextbox1Null Then
                obj.HealthMedicalTextbox1 = Nothing
            Else
                obj.HealthMedicalTextbox1 = row.HealthMedicalTextbox1
            End If
            If row.IsMedicalConditionInNull Then
                obj.MedicalConditionIn = nothing
            Else
                obj.MedicalConditionIn = row.MedicalConditionIn
            End If
            If row.IsMomPrePregWeightLBSNull Then
                obj.MomPrePregWeightLBS = nothing
            Else
                obj.MomPrePregWeightLBS = row.MomPrePregWeightLBS
            End If
            If row.IsMomCurrentWeightLBSNull Then
                obj.MomCurrentWeightLBS = nothing
            Else
                obj.MomCurrentWeightLBS = row.MomCurrentWeightLBS
            End If
            If row.IsMomHeightInchesNull Then
                obj.MomHeightInches = nothing
            Else
                obj.MomHeightInches = row.MomHeightInches
            End If
            If row.IsDadWeightLBSNull Then
                obj.DadWeightLBS = nothing
            Else
                obj.DadWeightLBS = row.DadWeightLBS
            End If
            If row.IsDadHeightInchesNull Then
                obj.DadHeightInches = nothing
            Else
                obj.DadHeightInches = row.DadHeightInches
            End If
            If row.IsShotRecordDiscussInNull Then
                obj.ShotRecordDiscussIn = nothing
            Else
                obj.ShotRecordDiscussIn = row.ShotRecordDiscussIn
            End If
            If row.IsShotRecordViewInNull Then
                obj.ShotRecordViewIn = nothing
            Else
                obj.ShotRecordViewIn = row.ShotRecordViewIn
            End If
            If row.IsDtaPNrNull Then
                obj.DtaPNr = nothing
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
            If row.IsHouseholdSmokeInNull Then
                obj.HouseholdSmokeIn = nothing
            Else
                obj.HouseholdSmokeIn = row.HouseholdSmokeIn
            End If
            If row.IsMomOnWICInNull Then
                obj.MomOnWICIn = nothing
            Else
                obj.MomOnWICIn = row.MomOnWICIn
            End If
            If row.IsMomEligibleWICInNull Then
                obj.MomEligibleWICIn = nothing
            Else
                obj.MomEligibleWICIn = row.MomEligibleWICIn
            End If
            ' The audit columns and RecordedDt are read without a null check, so these columns are
            ' expected to always hold values; a null here would fail on read.
            obj.InsertStfpID = row.InsertStfpID
            obj.InsertDt = row.InsertDt
            obj.ModifyStfpID = row.ModifyStfpID
            obj.ModifyDt = row.ModifyDt
            obj.RecordedDt = row.RecordedDt
            If row.IsBreastMilkOtherCdNull Then
                obj.BreastMilkOtherCd = string.Empty
            Else
                obj.BreastMilkOtherCd = row.BreastMilkOtherCd
            End If
            If row.IsFormulaAmountCdNull Then
                obj.FormulaAmountCd = string.Empty
            Else
                obj.FormulaAmountCd = row.FormulaAmountCd
            End If
            If row.IsHealthCareProviderInNull Then
                obj.HealthCareProviderIn = nothing
            Else
                obj.HealthCareProviderIn = row.HealthCareProviderIn
            End If
            If row.IsHealthCareProviderNull Then
                obj.HealthCareProvider = Nothing
            Else
                obj.HealthCareProvider = row.HealthCareProvider
            End If
            If row.IsLifeStyleTextBox2Null Then
                obj.LifeStyleTextBox2 = Nothing
            Else
                obj.LifeStyleTextBox2 = row.LifeStyleTextBox2
            End If
            If row.IsNoHCPInNull Then
                obj.NoHCPIn = nothing
            Else
                obj.NoHCPIn = row.NoHCPIn
            End If
            If row.IsFromBFNull Then
                obj.FromBF = nothing
            Else
                obj.FromBF = row.FromBF
            End If
            If row.IsBreastMilkOtherInNull Then
                obj.BreastMilkOtherIn = nothing
            Else
                obj.BreastMilkOtherIn = row.BreastMilkOtherIn
            End If
            If row.IsVitaminsInNull Then
                obj.VitaminsIn = nothing
            Else
                obj.VitaminsIn = row.VitaminsIn
            End If
            If row.IsOtherIntroducedWeekNrNull Then
                obj.OtherIntroducedWeekNr = nothing
            Else
                obj.OtherIntroducedWeekNr = row.OtherIntroducedWeekNr
            End If
            If row.IsFormulaIntroducedWeekNrNull Then
                obj.FormulaIntroducedWeekNr = nothing
            Else
                obj.FormulaIntroducedWeekNr = row.FormulaIntroducedWeekNr
            End If
            If row.IsOtherIntroducedRegWeekNrNull Then
                obj.OtherIntroducedRegWeekNr = nothing
            Else
                obj.OtherIntroducedRegWeekNr = row.OtherIntroducedRegWeekNr
            End If
            If row.IsFormulaIntroducedRegWeekNrNull Then
                obj.FormulaIntroducedRegWeekNr = nothing
            Else
                obj.FormulaIntroducedRegWeekNr = row.FormulaIntroducedRegWeekNr
            End If
            If row.IsOtherFoodIntroducedWeekNrNull Then
                obj.OtherFoodIntroducedWeekNr = nothing
            Else
                obj.OtherFoodIntroducedWeekNr = row.OtherFoodIntroducedWeekNr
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
            ' Child risk rows are reached through the typed relation from this parent row and are
            ' loaded into the new object's own InfantInterviewRiskList before the parent is added
            ' to the output list.
            LoadInfantInterviewRisk(row.GetInfantInterviewRiskRows, _
                            obj.InfantInterviewRiskList)
            InterviewInfantList.Add(obj)
        Next

    End Sub


    ''' <summary>
    ''' Writes every field of obj onto an existing row, either a fresh row not yet in the table or
    ''' one already there. Any string that is Nothing or "" becomes a database null, so an empty
    ''' textbox saved here reads back later as Nothing, and an empty code reads back as
    ''' String.Empty.
    ''' </summary>
    Private Sub UpdatetableInterviewInfantRow(ByVal row As DataSets.BenefitFamilyDataset.InterviewInfantRow, ByVal obj As InterviewInfant)

        row.ID = obj.ID
        row.Part_ID = obj.Part_ID
        ' String.IsNullOrEmpty treats "" the same as Nothing, so a blank string can never be
        ' stored as an empty value in this column.
        If Not String.IsNullOrEmpty(obj.NutritionPracticesTextbox2) Then
            row.NutritionPracticesTextbox2 = obj.NutritionPracticesTextbox2
        Else
            row.SetNutritionPracticesTextbox2Null()
        End If
        If Not String.IsNullOrEmpty(obj.BFActionCd) Then
            row.BFActionCd = obj.BFActionCd
        Else
            row.SetBFActionCdNull()
        End If
        ' Nullable numeric values are converted with CType to the column's Int16 type, so the
        ' value must fit that range. For example, 12 is stored as 12, and Nothing sets the column
        ' to null.
        If Not obj.BFTermWeekNr Is Nothing Then
            row.BFTermWeekNr = CType(obj.BFTermWeekNr, Int16)
        Else
            row.SetBFTermWeekNrNull()
        End If
        If Not String.IsNullOrEmpty(obj.BFTermRsnCd) Then
            row.BFTermRsnCd = obj.BFTermRsnCd
        Else
            row.SetBFTermRsnCdNull()
        End If
        If Not obj.BFEverIn Is Nothing Then
            ' Flag fields follow the same pattern: a value of True or False is stored as is, and
            ' Nothing clears the column to null rather than defaulting it to False.
            row.BFEverIn = CType(obj.BFEverIn, Boolean)
        Else
            row.SetBFEverInNull()
        End If
        If Not String.IsNullOrEmpty(obj.NutritionPracticesTextbox1) Then
            row.NutritionPracticesTextbox1 = obj.NutritionPracticesTextbox1
        Else
            row.SetNutritionPracticesTextbox1Null()
        End If
        If Not String.IsNullOrEmpty(obj.HealthMedicalTextbox1) Then
            row.HealthMedicalTextbox1 = obj.HealthMedicalTextbox1
        Else
            row.SetHealthMedicalTextbox1Null()
        End If
        If Not obj.MedicalConditionIn Is Nothing Then
            row.MedicalConditionIn = CType(obj.MedicalConditionIn, Boolean)
        Else
            row.SetMedicalConditionInNull()
        End If
        If Not obj.MomPrePregWeightLBS Is Nothing Then
            row.MomPrePregWeightLBS = CType(obj.MomPrePregWeightLBS, Int16)
        Else
            row.SetMomPrePregWeightLBSNull()
        End If
        If Not obj.MomCurrentWeightLBS Is Nothing Then
            row.MomCurrentWeightLBS = CType(obj.MomCurrentWeightLBS, Int16)
        Else
            row.SetMomCurrentWeightLBSNull()
        End If
        If Not obj.MomHeightInches Is Nothing Then
            ' The height columns and DtaPNr use Byte, a narrower range than the Int16 weight
            ' columns, so these values must fit within 0 to 255.
            row.MomHeightInches = CType(obj.MomHeightInches, Byte)
        Else
            row.SetMomHeightInchesNull()
        End If
        If Not obj.DadWeightLBS Is Nothing Then
            row.DadWeightLBS = CType(obj.DadWeightLBS, Int16)
        Else
            row.SetDadWeightLBSNull()
        End If
        If Not obj.DadHeightInches Is Nothing Then
            row.DadHeightInches = CType(obj.DadHeightInches, Byte)
        Else
            row.SetDadHeightInchesNull()
        End If
        If Not obj.ShotRecordDiscussIn Is Nothing Then
            row.ShotRecordDiscussIn = CType(obj.ShotRecordDiscussIn, Boolean)
        Else
            row.SetShotRecordDiscussInNull()
        End If
        If Not obj.ShotRecordViewIn Is Nothing Then
            row.ShotRecordViewIn = CType(obj.ShotRecordViewIn, Boolean)
        Else
            row.SetShotRecordViewInNull()
        End If
        If Not obj.DtaPNr Is Nothing Then
            row.DtaPNr = CType(obj.DtaPNr, Byte)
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
        If Not obj.HouseholdSmokeIn Is Nothing Then
            row.HouseholdSmokeIn = CType(obj.HouseholdSmokeIn, Boolean)
        Else
            row.SetHouseholdSmokeInNull()
        End If
        If Not obj.MomOnWICIn Is Nothing Then
            row.MomOnWICIn = CType(obj.MomOnWICIn, Boolean)
        Else
            row.SetMomOnWICInNull()
        End If
        If Not obj.MomEligibleWICIn Is Nothing Then
            row.MomEligibleWICIn = CType(obj.MomEligibleWICIn, Boolean)
        Else
            row.SetMomEligibleWICInNull()
        End If
        ' InsertStfpID, ModifyStfpID and RecordedDt are copied unconditionally. Only the two
        ' timestamps below are computed.
        row.InsertStfpID = obj.InsertStfpID
        ' A new object gets the current UTC time as its insert time, and any InsertDt it carries
        ' is ignored. An existing object keeps its original InsertDt.
        If obj.isNew Then
            row.InsertDt = DateTime.UtcNow
        Else
            row.InsertDt = obj.InsertDt
        End If
        row.ModifyStfpID = obj.ModifyStfpID
        ' ModifyDt is refreshed when the object is new or changed. For example, new gives both
        ' dates as now; changed only keeps InsertDt and sets ModifyDt to now; neither keeps both
        ' stored dates.
        If obj.isChanged Or obj.isNew Then
            row.ModifyDt = DateTime.UtcNow
        Else
            row.ModifyDt = obj.ModifyDt
        End If
        row.RecordedDt = obj.RecordedDt
        If Not String.IsNullOrEmpty(obj.BreastMilkOtherCd) Then
            row.BreastMilkOtherCd = obj.BreastMilkOtherCd
        Else
            row.SetBreastMilkOtherCdNull()
        End If
        If Not String.IsNullOrEmpty(obj.FormulaAmountCd) Then
            row.FormulaAmountCd = obj.FormulaAmountCd
        Else
            row.SetFormulaAmountCdNull()
        End If
        If Not obj.HealthCareProviderIn Is Nothing Then
            row.HealthCareProviderIn = CType(obj.HealthCareProviderIn, Boolean)
        Else
            row.SetHealthCareProviderInNull()
        End If
        If Not String.IsNullOrEmpty(obj.HealthCareProvider) Then
            row.HealthCareProvider = obj.HealthCareProvider
        Else
            row.SetHealthCareProviderNull()
        End If
        If Not String.IsNullOrEmpty(obj.LifeStyleTextBox2) Then
            row.LifeStyleTextBox2 = obj.LifeStyleTextBox2
        Else
            row.SetLifeStyleTextBox2Null()
        End If
        If Not obj.NoHCPIn Is Nothing Then
            row.NoHCPIn = CType(obj.NoHCPIn, Boolean)
        Else
            row.SetNoHCPInNull()
        End If
        If Not obj.FromBF Is Nothing Then
            row.FromBF = CType(obj.FromBF, Boolean)
        Else
            row.SetFromBFNull()
        End If
        If Not obj.BreastMilkOtherIn Is Nothing Then
            row.BreastMilkOtherIn = CType(obj.BreastMilkOtherIn, Boolean)
        Else
            row.SetBreastMilkOtherInNull()
        End If
        If Not obj.VitaminsIn Is Nothing Then
            row.VitaminsIn = CType(obj.VitaminsIn, Boolean)
        Else
            row.SetVitaminsInNull()
        End If
        If Not obj.OtherIntroducedWeekNr Is Nothing Then
            row.OtherIntroducedWeekNr = CType(obj.OtherIntroducedWeekNr, Int16)
        Else
            row.SetOtherIntroducedWeekNrNull()
        End If
        If Not obj.FormulaIntroducedWeekNr Is Nothing Then
            row.FormulaIntroducedWeekNr = CType(obj.FormulaIntroducedWeekNr, Int16)
        Else
            row.SetFormulaIntroducedWeekNrNull()
        End If
        If Not obj.OtherIntroducedRegWeekNr Is Nothing Then
            row.OtherIntroducedRegWeekNr = CType(obj.OtherIntroducedRegWeekNr, Int16)
        Else
            row.SetOtherIntroducedRegWeekNrNull()
        End If
        If Not obj.FormulaIntroducedRegWeekNr Is Nothing Then
            row.FormulaIntroducedRegWeekNr = CType(obj.FormulaIntroducedRegWeekNr, Int16)
        Else
            row.SetFormulaIntroducedRegWeekNrNull()
        End If
        If Not obj.OtherFoodIntroducedWeekNr Is Nothing Then
            row.OtherFoodIntroducedWeekNr = CType(obj.OtherFoodIntroducedWeekNr, Int16)
        Else
            row.SetOtherFoodIntroducedWeekNrNull()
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
    End Sub

    ''' <summary>
    ''' Deletes the table rows matching each object in the deleted list, looked up by primary key.
    ''' Objects whose ID has no row in the table, for example ones never saved, are skipped
    ''' silently.
    ''' </summary>
    Private Sub DeletetableInterviewInfantRow(ByVal InterviewInfantList As ServiceList(Of InterviewInfant), _
                                          ByVal tableInterviewInfant As DataSets.BenefitFamilyDataset.InterviewInfantDataTable)

        For Each obj As InterviewInfant In InterviewInfantList
            Dim rowInterviewInfant As DataSets.BenefitFamilyDataset.InterviewInfantRow = _
                tableInterviewInfant.FindByID(obj.ID)
            If Not rowInterviewInfant Is Nothing Then
                ' Child risk rows are deleted first, while the parent row is still current, so the
                ' relation lookup from the parent still returns them and no child is left behind.
                DeletetableInfantInterviewRiskRow(rowInterviewInfant.GetInfantInterviewRiskRows)
                rowInterviewInfant.Delete()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Deletes every given parent row together with its child risk rows, without looking anything
    ''' up by ID. An empty array does nothing.
    ''' </summary>
    Private Sub DeletetableInterviewInfantRow(ByVal rows() As DataSets.BenefitFamilyDataset.InterviewInfantRow)
        For Each row In rows
            DeletetableInfantInterviewRiskRow(row.GetInfantInterviewRiskRows)
            row.Delete()
        Next
    End Sub

    ''' <summary>
    ''' Pushes the object list into the table in three steps: add or update each parent, sync its
    ''' children, and finally apply the deleted list. Deletions run after the whole loop, so an ID
    ''' that appears in both lists ends up deleted.
    ''' </summary>
    Private Sub LoadInterviewInfantList(ByVal InterviewInfantList As ServiceList(Of InterviewInfant), _
                             ByVal InterviewInfantDeletedList As ServiceList(Of InterviewInfant), _
                             ByVal tableInterviewInfant As DataSets.BenefitFamilyDataset.InterviewInfantDataTable)

        'First InterviewInfant
        For Each obj As InterviewInfant In InterviewInfantList
            ' Select Case True takes the first case that holds. An object that is both new and
            ' changed follows the new branch, and an object that is neither leaves its row
            ' untouched.
            Select Case True
                Case obj.isNew
                    Dim rowInterviewInfant As DataSets.BenefitFamilyDataset.InterviewInfantRow = _
                tableInterviewInfant.FindByID(obj.ID)
                    ' A new object whose ID already has a row is updated in place instead of added
                    ' again, which avoids a duplicate key. For example, a new object with ID 5 and
                    ' an existing row 5 is just overwritten.
                    If rowInterviewInfant Is Nothing Then
                        ' The row is filled before it is added, so its ID and other columns are
                        ' already set when the table checks its primary key on
                        ' AddInterviewInfantRow.
                        rowInterviewInfant = CType(tableInterviewInfant.NewRow, DataSets.BenefitFamilyDataset.InterviewInfantRow)
                        UpdatetableInterviewInfantRow(rowInterviewInfant, obj)
                        tableInterviewInfant.AddInterviewInfantRow(rowInterviewInfant)
                    Else
                        UpdatetableInterviewInfantRow(rowInterviewInfant, obj)
                    End If
                Case obj.isChanged
                    Dim rowInterviewInfant As DataSets.BenefitFamilyDataset.InterviewInfantRow = _
                tableInterviewInfant.FindByID(obj.ID)
                    ' A changed object with no matching row is skipped, not inserted. Only new
                    ' objects can create rows.
                    If Not rowInterviewInfant Is Nothing Then
                        UpdatetableInterviewInfantRow(rowInterviewInfant, obj)
                    End If
            End Select
            ' Children are synced only when the parent row now exists in the table. This covers
            ' rows just added, rows updated, and unchanged rows already present, but not changed
            ' objects whose row was missing.
            If Not tableInterviewInfant.FindByID(obj.ID) Is Nothing Then

                ' The child table is taken from the DataSet that owns the parent table, so the
                ' parent table must belong to a BenefitFamilyDataset; otherwise the CType cast
                ' fails.
                Dim InfantInterviewRiskDt As DataSets.BenefitFamilyDataset.InfantInterviewRiskDataTable = CType(tableInterviewInfant.DataSet, DataSets.BenefitFamilyDataset).InfantInterviewRisk
                LoadInfantInterviewRiskList(obj.InfantInterviewRiskList, _
                         obj.InfantInterviewRiskDeletedList, InfantInterviewRiskDt)

            End If

        Next
        'Next delete
        DeletetableInterviewInfantRow(InterviewInfantDeletedList, tableInterviewInfant)

    End Sub

#End Region

#Region "LoadInfantInterviewRisk"

    ''' <summary>
    ''' Builds one InfantInterviewRisk per child row and appends it to the parent's list. It mirrors
    ''' LoadInterviewInfant: a null RiskCd becomes String.Empty and a null RiskList becomes Nothing.
    ''' </summary>
    Private Sub LoadInfantInterviewRisk(ByVal rows() As DataSets.BenefitFamilyDataset.InfantInterviewRiskRow, _
                                ByVal InfantInterviewRiskList As ServiceList(Of InfantInterviewRisk))


        For Each row In rows
            Dim obj As New InfantInterviewRisk
            obj.ID = row.ID
            ' II_ID and PRC_ID are copied as stored. The link to the parent is kept as this plain
            ' column value, not through an object reference.
            obj.II_ID = row.II_ID
            obj.PRC_ID = row.PRC_ID
            If row.IsRiskCdNull Then
                obj.RiskCd = string.Empty
            Else
                obj.RiskCd = row.RiskCd
            End If
            If row.IsRiskListNull Then
                obj.RiskList = Nothing
            Else
                obj.RiskList = row.RiskList
            End If
            ' Audit columns are read without null checks, so they are expected to be populated for
            ' every child row.
            obj.InsertStfpID = row.InsertStfpID
            obj.InsertDt = row.InsertDt
            obj.ModifyStfpID = row.ModifyStfpID
            obj.ModifyDt = row.ModifyDt
            InfantInterviewRiskList.Add(obj)
        Next

    End Sub


    ''' <summary>
    ''' Writes a risk object onto a row, turning an empty or missing RiskCd or RiskList into a
    ''' database null. It applies the same timestamp rules as the parent: new sets both dates to
    ''' now, and changed refreshes only ModifyDt.
    ''' </summary>
    Private Sub UpdatetableInfantInterviewRiskRow(ByVal row As DataSets.BenefitFamilyDataset.InfantInterviewRiskRow, ByVal obj As InfantInterviewRisk)

        row.ID = obj.ID
        ' II_ID is taken from the object as is and is not assigned from the enclosing parent, so
        ' the child row's link depends on the value the object already carries.
        row.II_ID = obj.II_ID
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
    ''' Deletes the child rows matching the objects in the deleted list by primary key, skipping IDs
    ''' that have no row.
    ''' </summary>
    Private Sub DeletetableInfantInterviewRiskRow(ByVal InfantInterviewRiskList As ServiceList(Of InfantInterviewRisk), _
                                          ByVal tableInfantInterviewRisk As DataSets.BenefitFamilyDataset.InfantInterviewRiskDataTable)

        For Each obj As InfantInterviewRisk In InfantInterviewRiskList
            Dim rowInfantInterviewRisk As DataSets.BenefitFamilyDataset.InfantInterviewRiskRow = _
                tableInfantInterviewRisk.FindByID(obj.ID)
            If Not rowInfantInterviewRisk Is Nothing Then
                rowInfantInterviewRisk.Delete()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Deletes all of the given child rows. The parent-level delete methods call this with the rows
    ''' returned by the relation lookup.
    ''' </summary>
    Private Sub DeletetableInfantInterviewRiskRow(ByVal rows() As DataSets.BenefitFamilyDataset.InfantInterviewRiskRow)
        For Each row In rows
            row.Delete()
        Next
    End Sub

    ''' <summary>
    ''' Applies the same add-or-update-then-delete sequence as LoadInterviewInfantList to a single
    ''' parent's risk list. Child rows have no children of their own, so there is no nested sync
    ''' step.
    ''' </summary>
    Private Sub LoadInfantInterviewRiskList(ByVal InfantInterviewRiskList As ServiceList(Of InfantInterviewRisk), _
                             ByVal InfantInterviewRiskDeletedList As ServiceList(Of InfantInterviewRisk), _
                             ByVal tableInfantInterviewRisk As DataSets.BenefitFamilyDataset.InfantInterviewRiskDataTable)

        'First InfantInterviewRisk
        For Each obj As InfantInterviewRisk In InfantInterviewRiskList
            ' The first matching case wins, so a new object that is also changed is handled as
            ' new. An existing row with the same ID is overwritten rather than added twice.
            Select Case True
                Case obj.isNew
                    Dim rowInfantInterviewRisk As DataSets.BenefitFamilyDataset.InfantInterviewRiskRow = _
                tableInfantInterviewRisk.FindByID(obj.ID)
                    If rowInfantInterviewRisk Is Nothing Then
                        rowInfantInterviewRisk = CType(tableInfantInterviewRisk.NewRow, DataSets.BenefitFamilyDataset.InfantInterviewRiskRow)
                        UpdatetableInfantInterviewRiskRow(rowInfantInterviewRisk, obj)
                        tableInfantInterviewRisk.AddInfantInterviewRiskRow(rowInfantInterviewRisk)
                    Else
                        UpdatetableInfantInterviewRiskRow(rowInfantInterviewRisk, obj)
                    End If
                ' A changed object with no row in the table is ignored rather than inserted.
                Case obj.isChanged
                    Dim rowInfantInterviewRisk As DataSets.BenefitFamilyDataset.InfantInterviewRiskRow = _
                tableInfantInterviewRisk.FindByID(obj.ID)
                    If Not rowInfantInterviewRisk Is Nothing Then
                        UpdatetableInfantInterviewRiskRow(rowInfantInterviewRisk, obj)
                    End If
            End Select
            tableInfantInterviewRisk.FindByID(obj.ID)
        Next
        'Next delete
        DeletetableInfantInterviewRiskRow(InfantInterviewRiskDeletedList, tableInfantInterviewRisk)

    End Sub

#End Region

End Class
