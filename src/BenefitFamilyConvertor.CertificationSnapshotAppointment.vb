' Moves benefit-family data between business objects and rows of the typed BenefitFamilyDataset,
' in both directions. Certification snapshots flow from the entity's lists into the dataset. A new
' object adds a row or refreshes the one it already has, and a changed object refreshes its
' existing row. Each snapshot in the deleted list removes its row. Food items and appointments
' flow the other way: each table row becomes a new object appended to the entity's lists, and
' appointment participants are loaded from each appointment's child rows. The row writers and
' readers share one null convention, with Guid.Empty, empty strings and Nothing on the object side
' corresponding to column nulls, and insert and modify stamps taken from UTC now for new or
' changed objects.
Imports MPSCWICBusinessObjects
Imports TALMEBEX.Services.ClinicServices.Datasets.BenefitFamilyDataset
Imports TALMEBEX.Services.Base.DataAccess
Imports TALMEBEX.Services.Base.BusinessObjects
Partial Public Class BenefitFamilyConvertor

#Region "Mother Benefit Family"

#Region "CertificationSnapshot Table"
    ''' <summary>
    ''' Copies every property of a certification snapshot onto the given row, overwriting what the
    ''' row held, so the same method fills a freshly created row and refreshes an existing one.
    ''' Nullable values without a value become column nulls through the typed Set...Null methods.
    ''' Guid keys are also written as null when they equal Guid.Empty, and strings are written as
    ''' null when Nothing or empty, so an empty string never reaches the table.
    ''' </summary>
    Private Sub UpdatetableCertificationSnapshotRow(ByVal row As CertificationSnapshotRow, ByVal obj As CertificationSnapshot)
        'Parent table fields
        row.ID = obj.ID
        ' Guid.Empty is handled exactly like a missing value here, which is what lets readers in
        ' this class use Guid.Empty for a null Guid column and still have it written back as null.
        If obj.FMem_ID.HasValue AndAlso Not obj.FMem_ID.Equals(Guid.Empty) Then
            row.FMem_ID = obj.FMem_ID.Value
        Else
            row.SetFMem_IDNull()
        End If
        ' Dates and measurements only check HasValue, so a real zero is kept: a WeightLBS of 0 is
        ' stored as 0, and only a value-less WeightLBS becomes null.
        If obj.AnthCollectedDt.HasValue Then
            row.AnthCollectedDt = obj.AnthCollectedDt.Value
        Else
            row.SetAnthCollectedDtNull()
        End If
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
        If obj.AnthRecordedDt.HasValue Then
            row.AnthRecordedDt = obj.AnthRecordedDt.Value
        Else
            row.SetAnthRecordedDtNull()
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
        If obj.ApplicationDt.HasValue Then
            row.ApplicationDt = obj.ApplicationDt.Value
        Else
            row.SetApplicationDtNull()
        End If
        ' Both "" and Nothing for ApplicationTypeCd end in SetApplicationTypeCdNull, so once saved
        ' the two cannot be told apart when the row is read back.
        If Not String.IsNullOrEmpty(obj.ApplicationTypeCd) Then
            row.ApplicationTypeCd = obj.ApplicationTypeCd
        Else
            row.SetApplicationTypeCdNull()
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
        If obj.BWRecordedDt.HasValue Then
            row.BWRecordedDt = obj.BWRecordedDt.Value
        Else
            row.SetBWRecordedDtNull()
        End If
        ' BFEverIn and BFNowIn are copied with no null branch, so the row always gets a value for
        ' them; RegisterIn, FoodStampIn, MedicalAssistanceIn, TANFIn and HighRiskIn below are
        ' handled the same way.
        row.BFEverIn = obj.BFEverIn
        row.BFNowIn = obj.BFNowIn
        If Not String.IsNullOrEmpty(obj.BFActionCd) Then
            row.BFActionCd = obj.BFActionCd
        Else
            row.SetBFActionCdNull()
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
        If obj.CertStfpID.HasValue AndAlso Not obj.CertStfpID.Equals(Guid.Empty) Then
            row.CertStfpID = obj.CertStfpID.Value
        Else
            row.SetCertStfpIDNull()
        End If
        If obj.CertificationStartDt.HasValue Then
            row.CertificationStartDt = obj.CertificationStartDt.Value
        Else
            row.SetCertificationStartDtNull()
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
        If obj.FAddEffectiveDt.HasValue Then
            row.FAddEffectiveDt = obj.FAddEffectiveDt.Value
        Else
            row.SetFAddEffectiveDtNull()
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
        ' FFMemberID is only tested with HasValue, with no Guid.Empty comparison like the staff
        ' and member keys above, so any value it carries is written as is.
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
        If obj.IncDetailRecordedDt.HasValue Then
            row.IncDetailRecordedDt = obj.IncDetailRecordedDt.Value
        Else
            row.SetIncDetailRecordedDtNull()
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
        ' ApplyIn and HispanicIn are nullable and can be stored as null, unlike the indicators
        ' that are copied directly.
        If obj.ApplyIn.HasValue Then
            row.ApplyIn = obj.ApplyIn.Value
        Else
            row.SetApplyInNull()
        End If
        row.RegisterIn = obj.RegisterIn
        If obj.MVRecordedDt.HasValue Then
            row.MVRecordedDt = obj.MVRecordedDt.Value
        Else
            row.SetMVRecordedDtNull()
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
        If obj.PTypRecordedDt.HasValue Then
            row.PTypRecordedDt = obj.PTypRecordedDt.Value
        Else
            row.SetPTypRecordedDtNull()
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
        If obj.EligRecordedDt.HasValue Then
            row.EligRecordedDt = obj.EligRecordedDt.Value
        Else
            row.SetEligRecordedDtNull()
        End If
        row.TANFIn = obj.TANFIn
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
        If obj.RiskRecordedDt.HasValue Then
            row.RiskRecordedDt = obj.RiskRecordedDt.Value
        Else
            row.SetRiskRecordedDtNull()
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
        ' InsertStfpID is copied directly with no null branch, so the object must carry it before
        ' the row is written.
        row.InsertStfpID = obj.InsertStfpID
        ' A new snapshot gets the current UTC time as InsertDt, while an existing one keeps its
        ' own InsertDt, so refreshing a row never moves its insert stamp.
        If obj.isNew Then
            row.InsertDt = Date.UtcNow
        Else
            row.InsertDt = obj.InsertDt
        End If
        If obj.ResidencyRecordedDt.HasValue Then
            row.ResidencyRecordedDt = obj.ResidencyRecordedDt.Value
        Else
            row.SetResidencyRecordedDtNull()
        End If
        If obj.BFRecordedDt.HasValue Then
            row.BFRecordedDt = obj.BFRecordedDt.Value
        Else
            row.SetBFRecordedDtNull()
        End If
        If obj.LastMenstrualPeriod.HasValue Then
            row.LastMenstrualPeriod = obj.LastMenstrualPeriod.Value
        Else
            row.SetLastMenstrualPeriodNull()
        End If
        If obj.BirthDt.HasValue Then
            row.BirthDt = obj.BirthDt.Value
        Else
            row.SetBirthDtNull()
        End If
        If obj.GestationalAgeAdjustmentWeek.HasValue Then
            row.GestationalAgeAdjustmentWeek = obj.GestationalAgeAdjustmentWeek.Value
        Else
            row.SetGestationalAgeAdjustmentWeekNull()
        End If
    End Sub


    ''' <summary>
    ''' Removes the row of each listed snapshot by matching its ID against the table's key. A
    ''' snapshot whose row is not in the table is skipped, so the list may hold objects the table
    ''' never loaded.
    ''' </summary>
    Private Sub DeletetableCertificationSnapshotRow(ByVal CertificationSnapshotList As ServiceList(Of CertificationSnapshot), ByVal tableCertificationSnapshot As CertificationSnapshotDataTable)
        For Each obj As CertificationSnapshot In CertificationSnapshotList
            Dim row As CertificationSnapshotRow = tableCertificationSnapshot.FindByID(obj.ID)
            If row IsNot Nothing Then
                ' DataRow.Delete marks a loaded row as deleted so the removal can be saved later,
                ' while a row added since the last AcceptChanges is taken out of the table at
                ' once.
                row.Delete()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Deletes the given rows directly without any lookup by ID. The rows must already belong to a
    ''' table.
    ''' </summary>
    Private Sub DeletetableCertificationSnapshotRow(ByVal rows As CertificationSnapshotRow())
        For Each row As CertificationSnapshotRow In rows
            row.Delete()
        Next
    End Sub

    ''' <summary>
    ''' Pushes the entity's certification snapshots into the table and then applies its deleted
    ''' list. Snapshots flagged neither new nor changed leave their rows untouched. Because deletes
    ''' run after adds and updates, a snapshot whose ID is in both lists ends with its row deleted.
    ''' </summary>
    Private Sub LoadCertificationSnapshotList(ByVal tableCertificationSnapshot As CertificationSnapshotDataTable)
        For Each obj As CertificationSnapshot In _entity.CertificationSnapshotList
            ' Select Case True runs only the first case that is true, so an object flagged both
            ' new and changed takes the new branch alone.
            Select Case True
                Case obj.isNew
                    ' If a row with this ID is already present, it is refreshed in place instead
                    ' of added. A second row with the same primary key would break the table's key
                    ' constraint.
                    Dim row As CertificationSnapshotRow = tableCertificationSnapshot.FindByID(obj.ID)
                    If row Is Nothing Then
                        ' NewRow returns a detached row with the table's schema. It is filled
                        ' before AddCertificationSnapshotRow, because adding it checks its values,
                        ' the primary key included, against the table's constraints.
                        row = CType(tableCertificationSnapshot.NewRow, CertificationSnapshotRow)
                        UpdatetableCertificationSnapshotRow(row, obj)
                        tableCertificationSnapshot.AddCertificationSnapshotRow(row)
                    Else
                        UpdatetableCertificationSnapshotRow(row, obj)
                    End If
                ' A changed snapshot never creates a row: if its ID is not found, the change is
                ' dropped without an error.
                Case obj.isChanged
                    Dim row As CertificationSnapshotRow = tableCertificationSnapshot.FindByID(obj.ID)
                    'There is a rare case that a child centre update the record that is deleted by Mother Centre.
                    If row IsNot Nothing Then
                        UpdatetableCertificationSnapshotRow(row, obj)
                    End If
            End Select
            tableCertificationSnapshot.FindByID(obj.ID)
        Next
        ' Process deleted list
        DeletetableCertificationSnapshotRow(_entity.CertificationSnapshotDeletedList, tableCertificationSnapshot)
    End Sub

#End Region


#Region "FIFoodItem Table"

    ''' <summary>
    ''' Builds one FIFoodItem per table row and appends it to _entity.FIFoodItemList without
    ''' clearing the list, so items already there stay and each call adds another full set. Only
    ''' SRX_ID and ContainerSizeCd are null-checked. The other columns are read through their typed
    ''' properties, which throw when the column holds DBNull, so those columns must be filled.
    ''' </summary>
    Private Sub LoadFIFoodItem(ByVal tableFIFoodItem As FIFoodItemDataTable)
        For Each row As FIFoodItemRow In tableFIFoodItem.Rows
            Dim FIFoodItemObj As New FIFoodItem
            'Parent table fields
            If row.IsSRX_IDNull Then
                ' A null SRX_ID becomes Guid.Empty, the same value the row writers in this class
                ' turn back into a null Guid column.
                FIFoodItemObj.SRX_ID = Guid.Empty
            Else
                FIFoodItemObj.SRX_ID = row.SRX_ID
            End If
            FIFoodItemObj.FoodCategoryID = row.FoodCategoryID
            FIFoodItemObj.CategoryNr = row.CategoryNr
            FIFoodItemObj.CategoryName = row.CategoryName
            FIFoodItemObj.SubcategoryNr = row.SubcategoryNr
            FIFoodItemObj.SubCategoryName = row.SubCategoryName
            FIFoodItemObj.UOMCd = row.UOMCd
            FIFoodItemObj.ContainerID = row.ContainerID
            FIFoodItemObj.FIDc = row.FIDc
            FIFoodItemObj.DirectShipCandidateIn = row.DirectShipCandidateIn
            ' A null ContainerSizeCd becomes String.Empty rather than Nothing, so consumers of the
            ' item see an empty code instead of a null reference.
            If row.IsContainerSizeCdNull Then
                FIFoodItemObj.ContainerSizeCd = String.Empty
            Else
                FIFoodItemObj.ContainerSizeCd = row.ContainerSizeCd
            End If
            FIFoodItemObj.Status = row.Status
            FIFoodItemObj.SFI_ID = row.SFI_ID
            FIFoodItemObj.FISeqNr = row.FISeqNr
            FIFoodItemObj.ItemQt = row.ItemQt
            _entity.FIFoodItemList.Add(FIFoodItemObj)
        Next
    End Sub

#End Region


#Region "Appointment Table"

    ''' <summary>
    ''' Creates one Appointment per row, including its participants, and appends it to
    ''' _entity.AppointmentList without clearing the list first. Null columns are read as Guid.Empty
    ''' for Guid keys, String.Empty for code columns, and Nothing for free text, counts and dates.
    ''' UpdatetableAppointmentRow turns each of these back into null, so a load followed by a write
    ''' keeps nulls as nulls.
    ''' </summary>
    Private Sub LoadAppointment(ByVal tableAppointment As AppointmentDataTable)

        For Each row As AppointmentRow In tableAppointment.Rows
            Dim AppointmentObj As New Appointment
            'Parent table fields
            AppointmentObj.ID = row.ID
            If row.IsBFam_IDNull Then
                AppointmentObj.BFam_ID = Guid.Empty
            Else
                AppointmentObj.BFam_ID = row.BFam_ID
            End If
            If row.IsResource_IDNull Then
                ' Resource_ID is a string on the object, so a null column leaves it Nothing, and
                ' the row writer's IsNullOrEmpty test stores Nothing as null again.
                AppointmentObj.Resource_ID = Nothing
            Else
                AppointmentObj.Resource_ID = row.Resource_ID
            End If
            ' Cln_ID, AppointmentTypeCd, the three indicators, the insert and modify fields,
            ' StartTime and EndTime are read without a null check, so those columns must hold
            ' values or the typed property throws.
            AppointmentObj.Cln_ID = row.Cln_ID
            AppointmentObj.AppointmentTypeCd = row.AppointmentTypeCd
            If row.IsWICAppointmentTypeCdNull Then
                AppointmentObj.WICAppointmentTypeCd = String.Empty
            Else
                AppointmentObj.WICAppointmentTypeCd = row.WICAppointmentTypeCd
            End If
            If row.IsSubjectNull Then
                AppointmentObj.Subject = Nothing
            Else
                AppointmentObj.Subject = row.Subject
            End If
            AppointmentObj.OverBookAllowIn = row.OverBookAllowIn
            AppointmentObj.WalkInIn = row.WalkInIn
            AppointmentObj.ExceedProcStandardIn = row.ExceedProcStandardIn
            If row.IsProcStandardReasonCdNull Then
                AppointmentObj.ProcStandardReasonCd = String.Empty
            Else
                AppointmentObj.ProcStandardReasonCd = row.ProcStandardReasonCd
            End If
            If row.IsNoteNull Then
                AppointmentObj.Note = Nothing
            Else
                AppointmentObj.Note = row.Note
            End If
            ' MaxStudentNr and UpdatedMaxStudentNr are nullable on the object; Nothing leaves them
            ' without a value, which the writer maps back to a null column.
            If row.IsMaxStudentNrNull Then
                AppointmentObj.MaxStudentNr = Nothing
            Else
                AppointmentObj.MaxStudentNr = row.MaxStudentNr
            End If
            If row.IsUpdatedMaxStudentNrNull Then
                AppointmentObj.UpdatedMaxStudentNr = Nothing
            Else
                AppointmentObj.UpdatedMaxStudentNr = row.UpdatedMaxStudentNr
            End If
            If row.IsOverBookReasonNull Then
                AppointmentObj.OverBookReason = Nothing
            Else
                AppointmentObj.OverBookReason = row.OverBookReason
            End If
            If row.IsAppointmentStatusCdNull Then
                AppointmentObj.AppointmentStatusCd = String.Empty
            Else
                AppointmentObj.AppointmentStatusCd = row.AppointmentStatusCd
            End If
            If row.IsRescheduledReasonNull Then
                AppointmentObj.RescheduledReason = Nothing
            Else
                AppointmentObj.RescheduledReason = row.RescheduledReason
            End If
            If row.IsStfp_IDNull Then
                AppointmentObj.Stfp_ID = Guid.Empty
            Else
                AppointmentObj.Stfp_ID = row.Stfp_ID
            End If
            If row.IsOrg_IDNull Then
                AppointmentObj.Org_ID = Guid.Empty
            Else
                AppointmentObj.Org_ID = row.Org_ID
            End If
            If row.IsNEClass_IDNull Then
                AppointmentObj.NEClass_ID = Guid.Empty
            Else
                AppointmentObj.NEClass_ID = row.NEClass_ID
            End If
            If row.IsAutoDialResultNull Then
                AppointmentObj.AutoDialResult = Nothing
            Else
                AppointmentObj.AutoDialResult = row.AutoDialResult
            End If
            If row.IsAutoDialPhoneNrNull Then
                AppointmentObj.AutoDialPhoneNr = Nothing
            Else
                AppointmentObj.AutoDialPhoneNr = row.AutoDialPhoneNr
            End If
            If row.IsAutoDialResponseNull Then
                AppointmentObj.AutoDialResponse = Nothing
            Else
                AppointmentObj.AutoDialResponse = row.AutoDialResponse
            End If
            ' The insert and modify stamps are copied as stored. UpdatetableAppointmentRow later
            ' keeps or replaces them according to the object's new and changed flags.
            AppointmentObj.InsertStfpID = row.InsertStfpID
            AppointmentObj.InsertDt = row.InsertDt
            AppointmentObj.ModifyStfpID = row.ModifyStfpID
            AppointmentObj.StartTime = row.StartTime
            AppointmentObj.EndTime = row.EndTime
            If row.IsAutoDialFileDtNull Then
                AppointmentObj.AutoDialFileDt = Nothing
            Else
                AppointmentObj.AutoDialFileDt = row.AutoDialFileDt
            End If
            AppointmentObj.ModifyDt = row.ModifyDt
            ' GetAppointmentParticipantRows follows the dataset relation to this appointment's
            ' child rows. LoadAppointmentParticipant fills the new appointment's participant list
            ' from them before the appointment joins the entity's list.
            LoadAppointmentParticipant(row.GetAppointmentParticipantRows, AppointmentObj.AppointmentParticipantList)
            _entity.AppointmentList.Add(AppointmentObj)
        Next
    End Sub

    ''' <summary>
    ''' Writes an Appointment onto a row with the same null rules as the snapshot writer: a Guid key
    ''' is null when missing or Guid.Empty, a string is null when Nothing or empty, and a nullable
    ''' number or date is null without a value. Participants are not written here.
    ''' </summary>
    Private Sub UpdatetableAppointmentRow(ByVal row As AppointmentRow, ByVal obj As Appointment)
        'Parent table fields
        row.ID = obj.ID
        If obj.BFam_ID.HasValue AndAlso Not obj.BFam_ID.Equals(Guid.Empty) Then
            row.BFam_ID = obj.BFam_ID.Value
        Else
            row.SetBFam_IDNull()
        End If
        If Not String.IsNullOrEmpty(obj.Resource_ID) Then
            row.Resource_ID = obj.Resource_ID
        Else
            row.SetResource_IDNull()
        End If
        ' Cln_ID and AppointmentTypeCd are copied as they are, with no null branch, so the object
        ' must supply them.
        row.Cln_ID = obj.Cln_ID
        row.AppointmentTypeCd = obj.AppointmentTypeCd
        If Not String.IsNullOrEmpty(obj.WICAppointmentTypeCd) Then
            row.WICAppointmentTypeCd = obj.WICAppointmentTypeCd
        Else
            row.SetWICAppointmentTypeCdNull()
        End If
        If Not String.IsNullOrEmpty(obj.Subject) Then
            row.Subject = obj.Subject
        Else
            row.SetSubjectNull()
        End If
        row.OverBookAllowIn = obj.OverBookAllowIn
        row.WalkInIn = obj.WalkInIn
        row.ExceedProcStandardIn = obj.ExceedProcStandardIn
        If Not String.IsNullOrEmpty(obj.ProcStandardReasonCd) Then
            row.ProcStandardReasonCd = obj.ProcStandardReasonCd
        Else
            row.SetProcStandardReasonCdNull()
        End If
        If Not String.IsNullOrEmpty(obj.Note) Then
            row.Note = obj.Note
        Else
            row.SetNoteNull()
        End If
        If obj.MaxStudentNr.HasValue Then
            row.MaxStudentNr = obj.MaxStudentNr.Value
        Else
            row.SetMaxStudentNrNull()
        End If
        If obj.UpdatedMaxStudentNr.HasValue Then
            row.UpdatedMaxStudentNr = obj.UpdatedMaxStudentNr.Value
        Else
            row.SetUpdatedMaxStudentNrNull()
        End If
        If Not String.IsNullOrEmpty(obj.OverBookReason) Then
            row.OverBookReason = obj.OverBookReason
        Else
            row.SetOverBookReasonNull()
        End If
        If Not String.IsNullOrEmpty(obj.AppointmentStatusCd) Then
            row.AppointmentStatusCd = obj.AppointmentStatusCd
        Else
            row.SetAppointmentStatusCdNull()
        End If
        If Not String.IsNullOrEmpty(obj.RescheduledReason) Then
            row.RescheduledReason = obj.RescheduledReason
        Else
            row.SetRescheduledReasonNull()
        End If
        If obj.Stfp_ID.HasValue AndAlso Not obj.Stfp_ID.Equals(Guid.Empty) Then
            row.Stfp_ID = obj.Stfp_ID.Value
        Else
            row.SetStfp_IDNull()
        End If
        If obj.Org_ID.HasValue AndAlso Not obj.Org_ID.Equals(Guid.Empty) Then
            row.Org_ID = obj.Org_ID.Value
        Else
            row.SetOrg_IDNull()
        End If
        If obj.NEClass_ID.HasValue AndAlso Not obj.NEClass_ID.Equals(Guid.Empty) Then
            row.NEClass_ID = obj.NEClass_ID.Value
        Else
            row.SetNEClass_IDNull()
        End If
        If Not String.IsNullOrEmpty(obj.AutoDialResult) Then
            row.AutoDialResult = obj.AutoDialResult
        Else
            row.SetAutoDialResultNull()
        End If
        If Not String.IsNullOrEmpty(obj.AutoDialPhoneNr) Then
            row.AutoDialPhoneNr = obj.AutoDialPhoneNr
        Else
            row.SetAutoDialPhoneNrNull()
        End If
        If Not String.IsNullOrEmpty(obj.AutoDialResponse) Then
            row.AutoDialResponse = obj.AutoDialResponse
        Else
            row.SetAutoDialResponseNull()
        End If
        row.InsertStfpID = obj.InsertStfpID
        ' A new appointment gets the current UTC time as InsertDt, while an existing one keeps the
        ' value read from its row.
        If obj.isNew Then
            row.InsertDt = Date.UtcNow
        Else
            row.InsertDt = obj.InsertDt
        End If
        ' ModifyStfpID is copied unconditionally, even for appointments whose ModifyDt is kept
        ' below.
        row.ModifyStfpID = obj.ModifyStfpID
        row.StartTime = obj.StartTime
        row.EndTime = obj.EndTime
        If obj.AutoDialFileDt.HasValue Then
            row.AutoDialFileDt = obj.AutoDialFileDt.Value
        Else
            row.SetAutoDialFileDtNull()
        End If
        ' ModifyDt is refreshed to UTC now for new or changed appointments and kept for the
        ' others. For example, an unchanged appointment read by LoadAppointment and written back
        ' keeps the ModifyDt it was loaded with.
        If obj.isChanged Or obj.isNew Then
            row.ModifyDt = Date.UtcNow
        Else
            row.ModifyDt = obj.ModifyDt
        End If
    End Sub


    ''' <summary>
    ''' Deletes each listed appointment's row along with its participant rows. IDs not found in the
    ''' table are skipped.
    ''' </summary>
    Private Sub DeletetableAppointmentRow(ByVal AppointmentList As ServiceList(Of Appointment), ByVal tableAppointment As AppointmentDataTable)
        For Each obj As Appointment In AppointmentList
            Dim row As AppointmentRow = tableAppointment.FindByID(obj.ID)
            If row IsNot Nothing Then
                ' The participant rows are fetched and deleted while the parent row is still
                ' intact and before row.Delete, so each child row is marked deleted together with
                ' its appointment.
                DeletetableAppointmentParticipantRow(row.GetAppointmentParticipantRows)
                row.Delete()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Does the same parent-and-children delete for rows the caller already holds, with no lookup
    ''' by ID; each row's participants are removed before the row itself.
    ''' </summary>
    Private Sub DeletetableAppointmentRow(ByVal rows As AppointmentRow())
        For Each row As AppointmentRow In rows
            DeletetableAppointmentParticipantRow(row.GetAppointmentParticipantRows)
            row.Delete()
        Next
    End Sub

#End Region

#End Region


End Class
