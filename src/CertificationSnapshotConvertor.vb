' Converts certification snapshot data between the typed CertificationSnapshotDataSet table and a
' CertificationSnapshotDataSetEntity holding CertificationSnapshot objects, in both directions.
' LoadDatasetIntoCollection builds a fresh entity by copying each row field by field, turning
' database nulls into Guid.Empty, String.Empty or Nothing. LoadCollectionIntoDataset goes the
' other way: it adds or updates rows for objects flagged new or changed, turning those same
' placeholders back into nulls, then deletes rows listed in the entity's deleted list. Both entry
' points store their entity in the shared _entity field, which the private helpers read and which
' the Entity property exposes.
#Region "Namespaces and Option Statements"
Option Explicit On
Option Strict On

Imports TALMEBEX.Services.ClinicServices.Datasets
#End Region

''' <summary>
''' Stateful converter whose only state is the current entity, so one instance should not be shared
''' by calls running at the same time: each entry point overwrites _entity before its helpers use
''' it.
''' </summary>
Public Class CertificationSnapshotConvertor
    ''' <summary>
    ''' Returns or replaces the entity held in _entity. After LoadDatasetIntoCollection it holds the
    ''' newly built entity. After LoadCollectionIntoDataset it holds the caller's entity.
    ''' </summary>
    Public Overridable Property Entity() As CertificationSnapshotDataSetEntity

        Get
            Return _entity
        End Get
        Set(ByVal value As CertificationSnapshotDataSetEntity)
            _entity = value
        End Set
    End Property


    ''' <summary>
    ''' Shared by both directions. LoadCertificationSnapshot appends to its
    ''' CertificationSnapshotList, and LoadCertificationSnapshotList reads that list and the deleted
    ''' list from it, so it must be set before either helper runs.
    ''' </summary>
    Dim _entity As CertificationSnapshotDataSetEntity

    ''' <summary>
    ''' Dataset to objects. Each call discards any earlier entity and returns a new one with one
    ''' CertificationSnapshot per row of the CertificationSnapshot table, in table order. An empty
    ''' table yields an entity with an empty list.
    ''' </summary>
    Public Overridable Function LoadDatasetIntoCollection(ByVal thisDataset As CertificationSnapshotDataSet) As CertificationSnapshotDataSetEntity
        ' A new entity is created here rather than appended to, so repeated calls never mix rows
        ' from different datasets.
        Me._entity = New CertificationSnapshotDataSetEntity()
        Dim tableCertificationSnapshot As CertificationSnapshotDataSet.CertificationSnapshotDataTable = thisDataset.CertificationSnapshot
        Me.LoadCertificationSnapshot(tableCertificationSnapshot)
        Return Me._entity
    End Function

    ''' <summary>
    ''' Objects to dataset. Merges into whatever rows the table already holds instead of clearing
    ''' it. Rows are matched by ID, so the table needs FindByID, which keys rows on ID, to find
    ''' earlier copies.
    ''' </summary>
    Public Overridable Sub LoadCollectionIntoDataset(ByVal thisDataset As CertificationSnapshotDataSet, ByVal entity As CertificationSnapshotDataSetEntity)
        ' The caller's entity is stored by reference, so the Entity property afterwards returns
        ' that same object.
        Me._entity = entity
        Dim tableCertificationSnapshot As CertificationSnapshotDataSet.CertificationSnapshotDataTable = thisDataset.CertificationSnapshot
        Me.LoadCertificationSnapshotList(tableCertificationSnapshot)
    End Sub

    ''' <summary>
    ''' Copies every row into a new CertificationSnapshot and appends it to
    ''' _entity.CertificationSnapshotList. Nullable columns are tested with the typed Is...Null
    ''' methods first, because reading a null typed column directly raises an exception in a typed
    ''' DataSet.
    ''' </summary>
    Private Sub LoadCertificationSnapshot(ByVal tableCertificationSnapshot As CertificationSnapshotDataSet.CertificationSnapshotDataTable)

        For Each rowCertificationSnapshot As CertificationSnapshotDataSet.CertificationSnapshotRow In tableCertificationSnapshot.Rows
            ' A fresh object per row, so objects in the list never share state with each other.
            Dim objCertificationSnapshot As New CertificationSnapshot

            ' ID is copied without a null check, so every row must carry an ID. It is also the key
            ' later used to find this row again when saving.
            objCertificationSnapshot.ID = rowCertificationSnapshot.ID

            ' Null Guid columns become Guid.Empty rather than no value. When saving,
            ' UpdatetableCertificationSnapshotRow treats Guid.Empty as null, so a null FMem_ID
            ' goes to Guid.Empty and then back to null.
            If rowCertificationSnapshot.IsFMem_IDNull() Then
                objCertificationSnapshot.FMem_ID = Guid.Empty
            Else
                objCertificationSnapshot.FMem_ID = rowCertificationSnapshot.FMem_ID
            End If
            ' Numeric and date columns become Nothing, which leaves the nullable property with no
            ' value. For example, a null HeightInches gives HasValue False, and saving then calls
            ' SetHeightInchesNull, so the null is kept.
            If rowCertificationSnapshot.IsHeightInchesNull() Then
                objCertificationSnapshot.HeightInches = Nothing
            Else
                objCertificationSnapshot.HeightInches = rowCertificationSnapshot.HeightInches
            End If
            If rowCertificationSnapshot.IsBirthHeightInchesNull() Then
                objCertificationSnapshot.BirthHeightInches = Nothing
            Else
                objCertificationSnapshot.BirthHeightInches = rowCertificationSnapshot.BirthHeightInches
            End If
            If rowCertificationSnapshot.IsBirthWeightLBSNull() Then
                objCertificationSnapshot.BirthWeightLBS = Nothing
            Else
                objCertificationSnapshot.BirthWeightLBS = rowCertificationSnapshot.BirthWeightLBS
            End If
            If rowCertificationSnapshot.IsGestationalAgeAdjustmentWeekNull() Then
                objCertificationSnapshot.GestationalAgeAdjustmentWeek = Nothing
            Else
                objCertificationSnapshot.GestationalAgeAdjustmentWeek = rowCertificationSnapshot.GestationalAgeAdjustmentWeek
            End If
            If rowCertificationSnapshot.IsWeightLBSNull() Then
                objCertificationSnapshot.WeightLBS = Nothing
            Else
                objCertificationSnapshot.WeightLBS = rowCertificationSnapshot.WeightLBS
            End If
            If rowCertificationSnapshot.IsAnthStfpIDNull() Then
                objCertificationSnapshot.AnthStfpID = Guid.Empty
            Else
                objCertificationSnapshot.AnthStfpID = rowCertificationSnapshot.AnthStfpID
            End If
            ' Code columns map null to String.Empty, not Nothing. The save side tests
            ' String.IsNullOrEmpty, so both null and empty strings are written back as null.
            If rowCertificationSnapshot.IsApplicationTypeCdNull() Then
                objCertificationSnapshot.ApplicationTypeCd = String.Empty
            Else
                objCertificationSnapshot.ApplicationTypeCd = rowCertificationSnapshot.ApplicationTypeCd
            End If
            If rowCertificationSnapshot.IsHematocritNull() Then
                objCertificationSnapshot.Hematocrit = Nothing
            Else
                objCertificationSnapshot.Hematocrit = rowCertificationSnapshot.Hematocrit
            End If
            If rowCertificationSnapshot.IsHemoglobinNull() Then
                objCertificationSnapshot.Hemoglobin = Nothing
            Else
                objCertificationSnapshot.Hemoglobin = rowCertificationSnapshot.Hemoglobin
            End If
            If rowCertificationSnapshot.IsNoTestPerformedCdNull() Then
                objCertificationSnapshot.NoTestPerformedCd = String.Empty
            Else
                objCertificationSnapshot.NoTestPerformedCd = rowCertificationSnapshot.NoTestPerformedCd
            End If
            If rowCertificationSnapshot.IsBWStfpIDNull() Then
                objCertificationSnapshot.BWStfpID = Guid.Empty
            Else
                objCertificationSnapshot.BWStfpID = rowCertificationSnapshot.BWStfpID
            End If
            ' BFEverIn and BFNowIn are read without a null check, so the row must hold a value in
            ' them or the typed getter throws.
            objCertificationSnapshot.BFEverIn = rowCertificationSnapshot.BFEverIn
            objCertificationSnapshot.BFNowIn = rowCertificationSnapshot.BFNowIn
            If rowCertificationSnapshot.IsBFActionCdNull() Then
                objCertificationSnapshot.BFActionCd = String.Empty
            Else
                objCertificationSnapshot.BFActionCd = rowCertificationSnapshot.BFActionCd
            End If
            If rowCertificationSnapshot.IsCertStfpIDNull() Then
                objCertificationSnapshot.CertStfpID = Guid.Empty
            Else
                objCertificationSnapshot.CertStfpID = rowCertificationSnapshot.CertStfpID
            End If
            If rowCertificationSnapshot.IsCertTypeCdNull() Then
                objCertificationSnapshot.CertTypeCd = String.Empty
            Else
                objCertificationSnapshot.CertTypeCd = rowCertificationSnapshot.CertTypeCd
            End If
            If rowCertificationSnapshot.IsCertificationCategoryCdNull() Then
                objCertificationSnapshot.CertificationCategoryCd = String.Empty
            Else
                objCertificationSnapshot.CertificationCategoryCd = rowCertificationSnapshot.CertificationCategoryCd
            End If
            ' Text columns such as City map null to Nothing instead of String.Empty. Either way
            ' the save side writes a null column, so a caller that clears a name to an empty
            ' string also ends up with a null.
            If rowCertificationSnapshot.IsCityNull() Then
                objCertificationSnapshot.City = Nothing
            Else
                objCertificationSnapshot.City = rowCertificationSnapshot.City
            End If
            If rowCertificationSnapshot.IsCountyNmNull() Then
                objCertificationSnapshot.CountyNm = Nothing
            Else
                objCertificationSnapshot.CountyNm = rowCertificationSnapshot.CountyNm
            End If
            If rowCertificationSnapshot.IsStateNull() Then
                objCertificationSnapshot.State = Nothing
            Else
                objCertificationSnapshot.State = rowCertificationSnapshot.State
            End If
            If rowCertificationSnapshot.IsStreetAddrLine1Null() Then
                objCertificationSnapshot.StreetAddrLine1 = Nothing
            Else
                objCertificationSnapshot.StreetAddrLine1 = rowCertificationSnapshot.StreetAddrLine1
            End If
            If rowCertificationSnapshot.IsZipCodeNull() Then
                objCertificationSnapshot.ZipCode = Nothing
            Else
                objCertificationSnapshot.ZipCode = rowCertificationSnapshot.ZipCode
            End If
            ' FFMemberID is nullable, with no Guid.Empty placeholder, unlike the columns ending in
            ' StfpID.
            If rowCertificationSnapshot.IsFFMemberIDNull() Then
                objCertificationSnapshot.FFMemberID = Nothing
            Else
                objCertificationSnapshot.FFMemberID = rowCertificationSnapshot.FFMemberID
            End If
            If rowCertificationSnapshot.IsFirstNameNull() Then
                objCertificationSnapshot.FirstName = Nothing
            Else
                objCertificationSnapshot.FirstName = rowCertificationSnapshot.FirstName
            End If
            If rowCertificationSnapshot.IsLastNameNull() Then
                objCertificationSnapshot.LastName = Nothing
            Else
                objCertificationSnapshot.LastName = rowCertificationSnapshot.LastName
            End If
            If rowCertificationSnapshot.IsPGFirstNameNull() Then
                objCertificationSnapshot.PGFirstName = Nothing
            Else
                objCertificationSnapshot.PGFirstName = rowCertificationSnapshot.PGFirstName
            End If
            If rowCertificationSnapshot.IsPGLastNameNull() Then
                objCertificationSnapshot.PGLastName = Nothing
            Else
                objCertificationSnapshot.PGLastName = rowCertificationSnapshot.PGLastName
            End If
            If rowCertificationSnapshot.IsIncomeFamilyDescNull() Then
                objCertificationSnapshot.IncomeFamilyDesc = Nothing
            Else
                objCertificationSnapshot.IncomeFamilyDesc = rowCertificationSnapshot.IncomeFamilyDesc
            End If
            If rowCertificationSnapshot.IsTotalYearlyIncomeAmtNull() Then
                objCertificationSnapshot.TotalYearlyIncomeAmt = Nothing
            Else
                objCertificationSnapshot.TotalYearlyIncomeAmt = rowCertificationSnapshot.TotalYearlyIncomeAmt
            End If
            If rowCertificationSnapshot.IsHouseholdSizeNrNull() Then
                objCertificationSnapshot.HouseholdSizeNr = Nothing
            Else
                objCertificationSnapshot.HouseholdSizeNr = rowCertificationSnapshot.HouseholdSizeNr
            End If
            If rowCertificationSnapshot.IsProofOfAddressCdNull() Then
                objCertificationSnapshot.ProofOfAddressCd = String.Empty
            Else
                objCertificationSnapshot.ProofOfAddressCd = rowCertificationSnapshot.ProofOfAddressCd
            End If
            If rowCertificationSnapshot.IsProofOfIncCdNull() Then
                objCertificationSnapshot.ProofOfIncCd = String.Empty
            Else
                objCertificationSnapshot.ProofOfIncCd = rowCertificationSnapshot.ProofOfIncCd
            End If
            If rowCertificationSnapshot.IsIncStfpIDNull() Then
                objCertificationSnapshot.IncStfpID = Guid.Empty
            Else
                objCertificationSnapshot.IncStfpID = rowCertificationSnapshot.IncStfpID
            End If
            If rowCertificationSnapshot.IsApplyInNull() Then
                objCertificationSnapshot.ApplyIn = Nothing
            Else
                objCertificationSnapshot.ApplyIn = rowCertificationSnapshot.ApplyIn
            End If
            ' RegisterIn is read without a null check, like the other flags copied directly in
            ' this method.
            objCertificationSnapshot.RegisterIn = rowCertificationSnapshot.RegisterIn
            If rowCertificationSnapshot.IsBirthDtNull() Then
                objCertificationSnapshot.BirthDt = Nothing
            Else
                objCertificationSnapshot.BirthDt = rowCertificationSnapshot.BirthDt
            End If
            If rowCertificationSnapshot.IsFIIssuanceCdNull() Then
                objCertificationSnapshot.FIIssuanceCd = String.Empty
            Else
                objCertificationSnapshot.FIIssuanceCd = rowCertificationSnapshot.FIIssuanceCd
            End If
            If rowCertificationSnapshot.IsHispanicInNull() Then
                objCertificationSnapshot.HispanicIn = Nothing
            Else
                objCertificationSnapshot.HispanicIn = rowCertificationSnapshot.HispanicIn
            End If
            If rowCertificationSnapshot.IsSexCdNull() Then
                objCertificationSnapshot.SexCd = String.Empty
            Else
                objCertificationSnapshot.SexCd = rowCertificationSnapshot.SexCd
            End If
            ' FoodStampIn and MedicalAssistanceIn are read directly, while MedicalAssistanceID
            ' just below is a nullable text column.
            objCertificationSnapshot.FoodStampIn = rowCertificationSnapshot.FoodStampIn
            objCertificationSnapshot.MedicalAssistanceIn = rowCertificationSnapshot.MedicalAssistanceIn
            If rowCertificationSnapshot.IsMedicalAssistanceIDNull() Then
                objCertificationSnapshot.MedicalAssistanceID = Nothing
            Else
                objCertificationSnapshot.MedicalAssistanceID = rowCertificationSnapshot.MedicalAssistanceID
            End If
            If rowCertificationSnapshot.IsEligStfpIDNull() Then
                objCertificationSnapshot.EligStfpID = Guid.Empty
            Else
                objCertificationSnapshot.EligStfpID = rowCertificationSnapshot.EligStfpID
            End If
            If rowCertificationSnapshot.IsParticipantTypeCdNull() Then
                objCertificationSnapshot.ParticipantTypeCd = String.Empty
            Else
                objCertificationSnapshot.ParticipantTypeCd = rowCertificationSnapshot.ParticipantTypeCd
            End If
            If rowCertificationSnapshot.IsPhysicallySeenCdNull() Then
                objCertificationSnapshot.PhysicallySeenCd = String.Empty
            Else
                objCertificationSnapshot.PhysicallySeenCd = rowCertificationSnapshot.PhysicallySeenCd
            End If
            If rowCertificationSnapshot.IsProofOfAdjunctEligCdNull() Then
                objCertificationSnapshot.ProofOfAdjunctEligCd = String.Empty
            Else
                objCertificationSnapshot.ProofOfAdjunctEligCd = rowCertificationSnapshot.ProofOfAdjunctEligCd
            End If
            If rowCertificationSnapshot.IsProofOfIdentityCdNull() Then
                objCertificationSnapshot.ProofOfIdentityCd = String.Empty
            Else
                objCertificationSnapshot.ProofOfIdentityCd = rowCertificationSnapshot.ProofOfIdentityCd
            End If
            If rowCertificationSnapshot.IsIDStfpIDNull() Then
                objCertificationSnapshot.IDStfpID = Guid.Empty
            Else
                objCertificationSnapshot.IDStfpID = rowCertificationSnapshot.IDStfpID
            End If
            ' TANFIn needs a value in every row, since it is read directly.
            objCertificationSnapshot.TANFIn = rowCertificationSnapshot.TANFIn
            If rowCertificationSnapshot.IsPrepregnancyWtLBNull() Then
                objCertificationSnapshot.PrepregnancyWtLB = Nothing
            Else
                objCertificationSnapshot.PrepregnancyWtLB = rowCertificationSnapshot.PrepregnancyWtLB
            End If
            If rowCertificationSnapshot.IsPregnancyWeightGainNull() Then
                objCertificationSnapshot.PregnancyWeightGain = Nothing
            Else
                objCertificationSnapshot.PregnancyWeightGain = rowCertificationSnapshot.PregnancyWeightGain
            End If
            If rowCertificationSnapshot.IsRisksNull() Then
                objCertificationSnapshot.Risks = Nothing
            Else
                objCertificationSnapshot.Risks = rowCertificationSnapshot.Risks
            End If
            ' HighRiskIn is read directly, while Priority and Races around it go through null
            ' checks.
            objCertificationSnapshot.HighRiskIn = rowCertificationSnapshot.HighRiskIn
            If rowCertificationSnapshot.IsPriorityNull() Then
                objCertificationSnapshot.Priority = Nothing
            Else
                objCertificationSnapshot.Priority = rowCertificationSnapshot.Priority
            End If
            If rowCertificationSnapshot.IsRacesNull() Then
                objCertificationSnapshot.Races = Nothing
            Else
                objCertificationSnapshot.Races = rowCertificationSnapshot.Races
            End If
            If rowCertificationSnapshot.IsModelRxNameNull() Then
                objCertificationSnapshot.ModelRxName = Nothing
            Else
                objCertificationSnapshot.ModelRxName = rowCertificationSnapshot.ModelRxName
            End If
            ' InsertStfpID and InsertDt are read directly and must be present. On save, InsertDt
            ' is kept for existing objects and replaced for new ones.
            objCertificationSnapshot.InsertStfpID = rowCertificationSnapshot.InsertStfpID
            objCertificationSnapshot.InsertDt = rowCertificationSnapshot.InsertDt
            ' The date columns from here to the end of the row all follow the same pattern: a null
            ' date gives a nullable with no value.
            If rowCertificationSnapshot.IsAnthCollectedDtNull() Then
                objCertificationSnapshot.AnthCollectedDt = Nothing
            Else
                objCertificationSnapshot.AnthCollectedDt = rowCertificationSnapshot.AnthCollectedDt
            End If
            If rowCertificationSnapshot.IsAnthRecordedDtNull() Then
                objCertificationSnapshot.AnthRecordedDt = Nothing
            Else
                objCertificationSnapshot.AnthRecordedDt = rowCertificationSnapshot.AnthRecordedDt
            End If
            If rowCertificationSnapshot.IsApplicationDtNull() Then
                objCertificationSnapshot.ApplicationDt = Nothing
            Else
                objCertificationSnapshot.ApplicationDt = rowCertificationSnapshot.ApplicationDt
            End If
            If rowCertificationSnapshot.IsVOCLastCertBegDtNull() Then
                objCertificationSnapshot.VOCLastCertBegDt = Nothing
            Else
                objCertificationSnapshot.VOCLastCertBegDt = rowCertificationSnapshot.VOCLastCertBegDt
            End If
            If rowCertificationSnapshot.IsVOCLastCertEndDtNull() Then
                objCertificationSnapshot.VOCLastCertEndDt = Nothing
            Else
                objCertificationSnapshot.VOCLastCertEndDt = rowCertificationSnapshot.VOCLastCertEndDt
            End If
            If rowCertificationSnapshot.IsCollectionDtNull() Then
                objCertificationSnapshot.CollectionDt = Nothing
            Else
                objCertificationSnapshot.CollectionDt = rowCertificationSnapshot.CollectionDt
            End If
            If rowCertificationSnapshot.IsBWRecordedDtNull() Then
                objCertificationSnapshot.BWRecordedDt = Nothing
            Else
                objCertificationSnapshot.BWRecordedDt = rowCertificationSnapshot.BWRecordedDt
            End If
            If rowCertificationSnapshot.IsBFRecordedDtNull() Then
                objCertificationSnapshot.BFRecordedDt = Nothing
            Else
                objCertificationSnapshot.BFRecordedDt = rowCertificationSnapshot.BFRecordedDt
            End If
            If rowCertificationSnapshot.IsCategoricalEligibilityEndDtNull() Then
                objCertificationSnapshot.CategoricalEligibilityEndDt = Nothing
            Else
                objCertificationSnapshot.CategoricalEligibilityEndDt = rowCertificationSnapshot.CategoricalEligibilityEndDt
            End If
            If rowCertificationSnapshot.IsCertificationEndDtNull() Then
                objCertificationSnapshot.CertificationEndDt = Nothing
            Else
                objCertificationSnapshot.CertificationEndDt = rowCertificationSnapshot.CertificationEndDt
            End If
            If rowCertificationSnapshot.IsCertificationStartDtNull() Then
                objCertificationSnapshot.CertificationStartDt = Nothing
            Else
                objCertificationSnapshot.CertificationStartDt = rowCertificationSnapshot.CertificationStartDt
            End If
            If rowCertificationSnapshot.IsFAddEffectiveDtNull() Then
                objCertificationSnapshot.FAddEffectiveDt = Nothing
            Else
                objCertificationSnapshot.FAddEffectiveDt = rowCertificationSnapshot.FAddEffectiveDt
            End If
            If rowCertificationSnapshot.IsResidencyRecordedDtNull() Then
                objCertificationSnapshot.ResidencyRecordedDt = Nothing
            Else
                objCertificationSnapshot.ResidencyRecordedDt = rowCertificationSnapshot.ResidencyRecordedDt
            End If
            If rowCertificationSnapshot.IsIncDetailRecordedDtNull() Then
                objCertificationSnapshot.IncDetailRecordedDt = Nothing
            Else
                objCertificationSnapshot.IncDetailRecordedDt = rowCertificationSnapshot.IncDetailRecordedDt
            End If
            If rowCertificationSnapshot.IsMVRecordedDtNull() Then
                objCertificationSnapshot.MVRecordedDt = Nothing
            Else
                objCertificationSnapshot.MVRecordedDt = rowCertificationSnapshot.MVRecordedDt
            End If
            If rowCertificationSnapshot.IsPTypRecordedDtNull() Then
                objCertificationSnapshot.PTypRecordedDt = Nothing
            Else
                objCertificationSnapshot.PTypRecordedDt = rowCertificationSnapshot.PTypRecordedDt
            End If
            If rowCertificationSnapshot.IsEligRecordedDtNull() Then
                objCertificationSnapshot.EligRecordedDt = Nothing
            Else
                objCertificationSnapshot.EligRecordedDt = rowCertificationSnapshot.EligRecordedDt
            End If
            If rowCertificationSnapshot.IsActualDeliveryDtNull() Then
                objCertificationSnapshot.ActualDeliveryDt = Nothing
            Else
                objCertificationSnapshot.ActualDeliveryDt = rowCertificationSnapshot.ActualDeliveryDt
            End If
            If rowCertificationSnapshot.IsPregEffectiveDtNull() Then
                objCertificationSnapshot.PregEffectiveDt = Nothing
            Else
                objCertificationSnapshot.PregEffectiveDt = rowCertificationSnapshot.PregEffectiveDt
            End If
            If rowCertificationSnapshot.IsExpectedDeliveryDtNull() Then
                objCertificationSnapshot.ExpectedDeliveryDt = Nothing
            Else
                objCertificationSnapshot.ExpectedDeliveryDt = rowCertificationSnapshot.ExpectedDeliveryDt
            End If
            If rowCertificationSnapshot.IsRiskRecordedDtNull() Then
                objCertificationSnapshot.RiskRecordedDt = Nothing
            Else
                objCertificationSnapshot.RiskRecordedDt = rowCertificationSnapshot.RiskRecordedDt
            End If
            If rowCertificationSnapshot.IsLastMenstrualPeriodNull() Then
                objCertificationSnapshot.LastMenstrualPeriod = Nothing
            Else
                objCertificationSnapshot.LastMenstrualPeriod = rowCertificationSnapshot.LastMenstrualPeriod
            End If
            ' The object is added to the list only after all its fields are set, so the list never
            ' holds a half-filled object.
            Me._entity.CertificationSnapshotList.Add(objCertificationSnapshot)

        Next

    End Sub

    ''' <summary>
    ''' Writes every field of obj into row. It works on a detached new row and on a row already in
    ''' the table, and it is the inverse of LoadCertificationSnapshot's null mapping. Each field is
    ''' either set or explicitly nulled, so no value from an earlier state of the row survives.
    ''' </summary>
    Private Sub UpdatetableCertificationSnapshotRow(ByVal row As CertificationSnapshotDataSet.CertificationSnapshotRow, ByVal obj As CertificationSnapshot)

        ' ID is written first, so a new row has its key before AddCertificationSnapshotRow puts it
        ' in the table. For an existing row found by FindByID it writes back the same value.
        row.ID = obj.ID

        ' Both no value and Guid.Empty become a database null. For example, an AnthStfpID loaded
        ' from a null column arrives as Guid.Empty and is written back as null instead of an
        ' all-zero Guid.
        If obj.FMem_ID.HasValue AndAlso Not obj.FMem_ID.Equals(Guid.Empty) Then
            row.FMem_ID = obj.FMem_ID.Value
        Else
            row.SetFMem_IDNull()
        End If
        ' Plain nullable values are written only when they have a value. There is no placeholder
        ' test here, so a stored 0 stays 0.
        If obj.HeightInches.HasValue Then
            row.HeightInches = obj.HeightInches.Value
        Else
            row.SetHeightInchesNull()
        End If
        If obj.BirthHeightInches.HasValue Then
            row.BirthHeightInches = obj.BirthHeightInches.Value
        Else
            row.SetBirthHeightInchesNull()
        End If
        If obj.BirthWeightLBS.HasValue Then
            row.BirthWeightLBS = obj.BirthWeightLBS.Value
        Else
            row.SetBirthWeightLBSNull()
        End If
        If obj.GestationalAgeAdjustmentWeek.HasValue Then
            row.GestationalAgeAdjustmentWeek = obj.GestationalAgeAdjustmentWeek.Value
        Else
            row.SetGestationalAgeAdjustmentWeekNull()
        End If
        If obj.WeightLBS.HasValue Then
            row.WeightLBS = obj.WeightLBS.Value
        Else
            row.SetWeightLBSNull()
        End If
        If obj.AnthStfpID.HasValue AndAlso Not obj.AnthStfpID.Equals(Guid.Empty) Then
            row.AnthStfpID = obj.AnthStfpID.Value
        Else
            row.SetAnthStfpIDNull()
        End If
        ' String.IsNullOrEmpty folds Nothing and String.Empty into a null column. This matches the
        ' String.Empty placeholder used when loading code columns.
        If Not String.IsNullOrEmpty(obj.ApplicationTypeCd) Then
            row.ApplicationTypeCd = obj.ApplicationTypeCd
        Else
            row.SetApplicationTypeCdNull()
        End If
        If obj.Hematocrit.HasValue Then
            row.Hematocrit = obj.Hematocrit.Value
        Else
            row.SetHematocritNull()
        End If
        If obj.Hemoglobin.HasValue Then
            row.Hemoglobin = obj.Hemoglobin.Value
        Else
            row.SetHemoglobinNull()
        End If
        If Not String.IsNullOrEmpty(obj.NoTestPerformedCd) Then
            row.NoTestPerformedCd = obj.NoTestPerformedCd
        Else
            row.SetNoTestPerformedCdNull()
        End If
        If obj.BWStfpID.HasValue AndAlso Not obj.BWStfpID.Equals(Guid.Empty) Then
            row.BWStfpID = obj.BWStfpID.Value
        Else
            row.SetBWStfpIDNull()
        End If
        ' Flags are copied unconditionally, matching the direct reads on load.
        row.BFEverIn = obj.BFEverIn
        row.BFNowIn = obj.BFNowIn
        If Not String.IsNullOrEmpty(obj.BFActionCd) Then
            row.BFActionCd = obj.BFActionCd
        Else
            row.SetBFActionCdNull()
        End If
        If obj.CertStfpID.HasValue AndAlso Not obj.CertStfpID.Equals(Guid.Empty) Then
            row.CertStfpID = obj.CertStfpID.Value
        Else
            row.SetCertStfpIDNull()
        End If
        If Not String.IsNullOrEmpty(obj.CertTypeCd) Then
            row.CertTypeCd = obj.CertTypeCd
        Else
            row.SetCertTypeCdNull()
        End If
        If Not String.IsNullOrEmpty(obj.CertificationCategoryCd) Then
            row.CertificationCategoryCd = obj.CertificationCategoryCd
        Else
            row.SetCertificationCategoryCdNull()
        End If
        If Not String.IsNullOrEmpty(obj.City) Then
            row.City = obj.City
        Else
            row.SetCityNull()
        End If
        If Not String.IsNullOrEmpty(obj.CountyNm) Then
            row.CountyNm = obj.CountyNm
        Else
            row.SetCountyNmNull()
        End If
        If Not String.IsNullOrEmpty(obj.State) Then
            row.State = obj.State
        Else
            row.SetStateNull()
        End If
        If Not String.IsNullOrEmpty(obj.StreetAddrLine1) Then
            row.StreetAddrLine1 = obj.StreetAddrLine1
        Else
            row.SetStreetAddrLine1Null()
        End If
        If Not String.IsNullOrEmpty(obj.ZipCode) Then
            row.ZipCode = obj.ZipCode
        Else
            row.SetZipCodeNull()
        End If
        ' Only HasValue is tested for FFMemberID, so if it held Guid.Empty, that value would be
        ' written as is, unlike the StfpID columns.
        If obj.FFMemberID.HasValue Then
            row.FFMemberID = obj.FFMemberID.Value
        Else
            row.SetFFMemberIDNull()
        End If
        If Not String.IsNullOrEmpty(obj.FirstName) Then
            row.FirstName = obj.FirstName
        Else
            row.SetFirstNameNull()
        End If
        If Not String.IsNullOrEmpty(obj.LastName) Then
            row.LastName = obj.LastName
        Else
            row.SetLastNameNull()
        End If
        If Not String.IsNullOrEmpty(obj.PGFirstName) Then
            row.PGFirstName = obj.PGFirstName
        Else
            row.SetPGFirstNameNull()
        End If
        If Not String.IsNullOrEmpty(obj.PGLastName) Then
            row.PGLastName = obj.PGLastName
        Else
            row.SetPGLastNameNull()
        End If
        If Not String.IsNullOrEmpty(obj.IncomeFamilyDesc) Then
            row.IncomeFamilyDesc = obj.IncomeFamilyDesc
        Else
            row.SetIncomeFamilyDescNull()
        End If
        If obj.TotalYearlyIncomeAmt.HasValue Then
            row.TotalYearlyIncomeAmt = obj.TotalYearlyIncomeAmt.Value
        Else
            row.SetTotalYearlyIncomeAmtNull()
        End If
        If obj.HouseholdSizeNr.HasValue Then
            row.HouseholdSizeNr = obj.HouseholdSizeNr.Value
        Else
            row.SetHouseholdSizeNrNull()
        End If
        If Not String.IsNullOrEmpty(obj.ProofOfAddressCd) Then
            row.ProofOfAddressCd = obj.ProofOfAddressCd
        Else
            row.SetProofOfAddressCdNull()
        End If
        If Not String.IsNullOrEmpty(obj.ProofOfIncCd) Then
            row.ProofOfIncCd = obj.ProofOfIncCd
        Else
            row.SetProofOfIncCdNull()
        End If
        If obj.IncStfpID.HasValue AndAlso Not obj.IncStfpID.Equals(Guid.Empty) Then
            row.IncStfpID = obj.IncStfpID.Value
        Else
            row.SetIncStfpIDNull()
        End If
        If obj.ApplyIn.HasValue Then
            row.ApplyIn = obj.ApplyIn.Value
        Else
            row.SetApplyInNull()
        End If
        row.RegisterIn = obj.RegisterIn
        If obj.BirthDt.HasValue Then
            row.BirthDt = obj.BirthDt.Value
        Else
            row.SetBirthDtNull()
        End If
        If Not String.IsNullOrEmpty(obj.FIIssuanceCd) Then
            row.FIIssuanceCd = obj.FIIssuanceCd
        Else
            row.SetFIIssuanceCdNull()
        End If
        If obj.HispanicIn.HasValue Then
            row.HispanicIn = obj.HispanicIn.Value
        Else
            row.SetHispanicInNull()
        End If
        If Not String.IsNullOrEmpty(obj.SexCd) Then
            row.SexCd = obj.SexCd
        Else
            row.SetSexCdNull()
        End If
        row.FoodStampIn = obj.FoodStampIn
        row.MedicalAssistanceIn = obj.MedicalAssistanceIn
        ' MedicalAssistanceID is text, so an empty value is stored as null.
        If Not String.IsNullOrEmpty(obj.MedicalAssistanceID) Then
            row.MedicalAssistanceID = obj.MedicalAssistanceID
        Else
            row.SetMedicalAssistanceIDNull()
        End If
        If obj.EligStfpID.HasValue AndAlso Not obj.EligStfpID.Equals(Guid.Empty) Then
            row.EligStfpID = obj.EligStfpID.Value
        Else
            row.SetEligStfpIDNull()
        End If
        If Not String.IsNullOrEmpty(obj.ParticipantTypeCd) Then
            row.ParticipantTypeCd = obj.ParticipantTypeCd
        Else
            row.SetParticipantTypeCdNull()
        End If
        If Not String.IsNullOrEmpty(obj.PhysicallySeenCd) Then
            row.PhysicallySeenCd = obj.PhysicallySeenCd
        Else
            row.SetPhysicallySeenCdNull()
        End If
        If Not String.IsNullOrEmpty(obj.ProofOfAdjunctEligCd) Then
            row.ProofOfAdjunctEligCd = obj.ProofOfAdjunctEligCd
        Else
            row.SetProofOfAdjunctEligCdNull()
        End If
        If Not String.IsNullOrEmpty(obj.ProofOfIdentityCd) Then
            row.ProofOfIdentityCd = obj.ProofOfIdentityCd
        Else
            row.SetProofOfIdentityCdNull()
        End If
        If obj.IDStfpID.HasValue AndAlso Not obj.IDStfpID.Equals(Guid.Empty) Then
            row.IDStfpID = obj.IDStfpID.Value
        Else
            row.SetIDStfpIDNull()
        End If
        row.TANFIn = obj.TANFIn
        If obj.PrepregnancyWtLB.HasValue Then
            row.PrepregnancyWtLB = obj.PrepregnancyWtLB.Value
        Else
            row.SetPrepregnancyWtLBNull()
        End If
        If obj.PregnancyWeightGain.HasValue Then
            row.PregnancyWeightGain = obj.PregnancyWeightGain.Value
        Else
            row.SetPregnancyWeightGainNull()
        End If
        If Not String.IsNullOrEmpty(obj.Risks) Then
            row.Risks = obj.Risks
        Else
            row.SetRisksNull()
        End If
        row.HighRiskIn = obj.HighRiskIn
        If obj.Priority.HasValue Then
            row.Priority = obj.Priority.Value
        Else
            row.SetPriorityNull()
        End If
        If Not String.IsNullOrEmpty(obj.Races) Then
            row.Races = obj.Races
        Else
            row.SetRacesNull()
        End If
        If Not String.IsNullOrEmpty(obj.ModelRxName) Then
            row.ModelRxName = obj.ModelRxName
        Else
            row.SetModelRxNameNull()
        End If
        ' InsertStfpID is always copied from the object, whether the object is new or not.
        row.InsertStfpID = obj.InsertStfpID
        ' New objects get the current UTC time as InsertDt, while others keep their loaded value.
        ' This also applies when a new object's ID already has a row, so that row's InsertDt is
        ' overwritten with the time of this save.
        If obj.isNew Then
            row.InsertDt = DateTime.UtcNow
        Else
            row.InsertDt = obj.InsertDt
        End If
        ' Date fields are written as given, with no time-zone change. Only InsertDt is stamped
        ' here.
        If obj.AnthCollectedDt.HasValue Then
            row.AnthCollectedDt = obj.AnthCollectedDt.Value
        Else
            row.SetAnthCollectedDtNull()
        End If
        If obj.AnthRecordedDt.HasValue Then
            row.AnthRecordedDt = obj.AnthRecordedDt.Value
        Else
            row.SetAnthRecordedDtNull()
        End If
        If obj.ApplicationDt.HasValue Then
            row.ApplicationDt = obj.ApplicationDt.Value
        Else
            row.SetApplicationDtNull()
        End If
        If obj.VOCLastCertBegDt.HasValue Then
            row.VOCLastCertBegDt = obj.VOCLastCertBegDt.Value
        Else
            row.SetVOCLastCertBegDtNull()
        End If
        If obj.VOCLastCertEndDt.HasValue Then
            row.VOCLastCertEndDt = obj.VOCLastCertEndDt.Value
        Else
            row.SetVOCLastCertEndDtNull()
        End If
        If obj.CollectionDt.HasValue Then
            row.CollectionDt = obj.CollectionDt.Value
        Else
            row.SetCollectionDtNull()
        End If
        If obj.BWRecordedDt.HasValue Then
            row.BWRecordedDt = obj.BWRecordedDt.Value
        Else
            row.SetBWRecordedDtNull()
        End If
        If obj.BFRecordedDt.HasValue Then
            row.BFRecordedDt = obj.BFRecordedDt.Value
        Else
            row.SetBFRecordedDtNull()
        End If
        If obj.CategoricalEligibilityEndDt.HasValue Then
            row.CategoricalEligibilityEndDt = obj.CategoricalEligibilityEndDt.Value
        Else
            row.SetCategoricalEligibilityEndDtNull()
        End If
        If obj.CertificationEndDt.HasValue Then
            row.CertificationEndDt = obj.CertificationEndDt.Value
        Else
            row.SetCertificationEndDtNull()
        End If
        If obj.CertificationStartDt.HasValue Then
            row.CertificationStartDt = obj.CertificationStartDt.Value
        Else
            row.SetCertificationStartDtNull()
        End If
        If obj.FAddEffectiveDt.HasValue Then
            row.FAddEffectiveDt = obj.FAddEffectiveDt.Value
        Else
            row.SetFAddEffectiveDtNull()
        End If
        If obj.ResidencyRecordedDt.HasValue Then
            row.ResidencyRecordedDt = obj.ResidencyRecordedDt.Value
        Else
            row.SetResidencyRecordedDtNull()
        End If
        If obj.IncDetailRecordedDt.HasValue Then
            row.IncDetailRecordedDt = obj.IncDetailRecordedDt.Value
        Else
            row.SetIncDetailRecordedDtNull()
        End If
        If obj.MVRecordedDt.HasValue Then
            row.MVRecordedDt = obj.MVRecordedDt.Value
        Else
            row.SetMVRecordedDtNull()
        End If
        If obj.PTypRecordedDt.HasValue Then
            row.PTypRecordedDt = obj.PTypRecordedDt.Value
        Else
            row.SetPTypRecordedDtNull()
        End If
        If obj.EligRecordedDt.HasValue Then
            row.EligRecordedDt = obj.EligRecordedDt.Value
        Else
            row.SetEligRecordedDtNull()
        End If
        If obj.ActualDeliveryDt.HasValue Then
            row.ActualDeliveryDt = obj.ActualDeliveryDt.Value
        Else
            row.SetActualDeliveryDtNull()
        End If
        If obj.PregEffectiveDt.HasValue Then
            row.PregEffectiveDt = obj.PregEffectiveDt.Value
        Else
            row.SetPregEffectiveDtNull()
        End If
        If obj.ExpectedDeliveryDt.HasValue Then
            row.ExpectedDeliveryDt = obj.ExpectedDeliveryDt.Value
        Else
            row.SetExpectedDeliveryDtNull()
        End If
        If obj.RiskRecordedDt.HasValue Then
            row.RiskRecordedDt = obj.RiskRecordedDt.Value
        Else
            row.SetRiskRecordedDtNull()
        End If
        ' The last field. After this every typed column of the row has been set or nulled from
        ' obj.
        If obj.LastMenstrualPeriod.HasValue Then
            row.LastMenstrualPeriod = obj.LastMenstrualPeriod.Value
        Else
            row.SetLastMenstrualPeriodNull()
        End If
    End Sub

    ''' <summary>
    ''' Deletes, for each object in the given list, the table row with the same ID. An object whose
    ''' ID has no row is skipped, so deleting twice or deleting something never saved does nothing.
    ''' </summary>
    Private Sub DeletetableCertificationSnapshotRow(ByVal CertificationSnapshotList As TALMEBEX.Services.Base.BusinessObjects.ServiceList(Of CertificationSnapshot), ByVal tableCertificationSnapshot As CertificationSnapshotDataSet.CertificationSnapshotDataTable)

        For Each objCertificationSnapshot As CertificationSnapshot In CertificationSnapshotList
            ' The lookup uses the primary key, so at most one row matches each object.
            Dim rowCertificationSnapshot = tableCertificationSnapshot.FindByID(objCertificationSnapshot.ID)
            If rowCertificationSnapshot IsNot Nothing Then
                ' DataRow.Delete removes a row added since the last AcceptChanges outright, while
                ' a row loaded earlier is only marked Deleted so an adapter update can remove it
                ' from the database.
                rowCertificationSnapshot.Delete()
            End If
        Next

    End Sub
    ''' <summary>
    ''' Overload taking the rows themselves, deleting each one with no lookup. An empty array does
    ''' nothing.
    ''' </summary>
    Private Sub DeletetableCertificationSnapshotRow(ByVal rows() As CertificationSnapshotDataSet.CertificationSnapshotRow)
        For Each row In rows
            row.Delete()
        Next
    End Sub


    ''' <summary>
    ''' Applies pending object changes to the table in a fixed order. Additions and updates come
    ''' first, then the deletions from CertificationSnapshotDeletedList. An ID that is in both lists
    ''' therefore ends up deleted.
    ''' </summary>
    Private Sub LoadCertificationSnapshotList(ByVal tableCertificationSnapshot As CertificationSnapshotDataSet.CertificationSnapshotDataTable)
        ' Objects flagged neither new nor changed are left alone, so their rows keep whatever
        ' values the table already has.
        For Each objCertificationSnapshot In _entity.CertificationSnapshotList
            ' Select Case True runs the first Case whose expression is True. An object flagged
            ' both new and changed takes only the isNew branch, which also copies its fields, so
            ' nothing is lost.
            Select Case True
                Case objCertificationSnapshot.isNew
                    ' Even a new object is looked up first. If a row with its ID already exists,
                    ' that row is updated instead of adding a second row with the same key.
                    Dim rowCertificationSnapshot = tableCertificationSnapshot.FindByID(objCertificationSnapshot.ID)
                    If rowCertificationSnapshot Is Nothing Then
                        ' NewRow gives a detached row of the table's typed row class. Its fields
                        ' are filled before it is added, so the table only ever sees a complete
                        ' row.
                        rowCertificationSnapshot = DirectCast(tableCertificationSnapshot.NewRow, CertificationSnapshotDataSet.CertificationSnapshotRow)
                        Me.UpdatetableCertificationSnapshotRow(rowCertificationSnapshot, objCertificationSnapshot)
                        ' The row joins the table only here, with the state Added.
                        tableCertificationSnapshot.AddCertificationSnapshotRow(rowCertificationSnapshot)
                    Else
                        ' Existing row for a new object: updated in place, which also resets its
                        ' InsertDt to the current UTC time.
                        Me.UpdatetableCertificationSnapshotRow(rowCertificationSnapshot, objCertificationSnapshot)
                    End If
                ' Changed objects only update rows that exist. If no row has that ID, the object
                ' is skipped and no row is created.
                Case objCertificationSnapshot.isChanged
                    Dim rowCertificationSnapshot = tableCertificationSnapshot.FindByID(objCertificationSnapshot.ID)
                    If rowCertificationSnapshot IsNot Nothing Then
                        Me.UpdatetableCertificationSnapshotRow(rowCertificationSnapshot, objCertificationSnapshot)
                    End If
            End Select

            tableCertificationSnapshot.FindByID(objCertificationSnapshot.ID)
        Next
        ' Runs after the loop, so a row that was just added or updated for an ID in the deleted
        ' list is deleted afterwards.
        Me.DeletetableCertificationSnapshotRow(Me._entity.CertificationSnapshotDeletedList, tableCertificationSnapshot)
    End Sub
End Class
