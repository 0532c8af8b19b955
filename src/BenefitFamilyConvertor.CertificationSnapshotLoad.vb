' Turns each row of a typed CertificationSnapshot data table into a CertificationSnapshot object
' and appends it to the list held by the shared _entity field, which must already point at an
' object before the call. Work goes one row at a time: a new object is built, then each column it
' reads is copied into the property of the same name, inside a With block on the row. Optional
' columns are guarded by the row's generated Is...Null test and given a fallback by kind. FMem_ID
' and the tested StfpID columns get an empty Guid, columns ending in Cd get String.Empty, and the
' rest get Nothing. Copying is one-to-one: nothing is computed, converted or checked across
' columns.
Imports TALMEBEX.Services.ClinicServices
Imports TALMEBEX.Services.ClinicServices.Datasets
Imports CategoricalEligibilitiesDataset = TALMEBEX.Services.ClinicServices.Datasets.CategoricalEligibilitiesDataset
Imports EmergencySnapshotDataset = TALMEBEX.Services.ClinicServices.Datasets.EmergencySnapshotDataset
Partial Public Class BenefitFamilyConvertor

#Region " Certification Snapshot "
    ''' <summary>
    ''' Builds one CertificationSnapshot per row and appends it to _entity.CertificationSnapshotList
    ''' in row order. The list is never cleared here, so loading the same table twice gives
    ''' duplicate entries, and an empty table adds nothing. _entity must be set before this runs.
    ''' </summary>
    Private Sub LoadCertificationSnapshot(ByVal tableCertificationSnapshot As BenefitFamilyDataset.CertificationSnapshotDataTable)
        ' Walks the Rows collection in its stored order, and the loop variable's declared type
        ' casts each DataRow to the typed CertificationSnapshotRow. A Nothing table throws
        ' NullReferenceException before any row is read. Rows in the Deleted state stay in Rows
        ' until changes are accepted, and reading a column from one throws
        ' DeletedRowInaccessibleException, so the table should hold only current rows when passed
        ' in.
        For Each rowCertificationSnapshot As BenefitFamilyDataset.CertificationSnapshotRow In tableCertificationSnapshot.Rows
            ' A fresh object per row means no two list entries are the same instance, so changing
            ' one loaded snapshot leaves the others as they were.
            Dim snapshot As New CertificationSnapshot
            ' Inside the With block, members that begin with a dot are read from
            ' rowCertificationSnapshot. The Is...Null tests name the same row explicitly.
            With rowCertificationSnapshot
                ' ID is read without an IsIDNull check, as are BFEverIn, BFNowIn, RegisterIn,
                ' FoodStampIn, MedicalAssistanceIn, TANFIn, HighRiskIn, InsertStfpID and InsertDt.
                ' A typed DataSet row throws StrongTypingException when such a column holds
                ' DBNull, so these columns must always carry a value for the loop to finish.
                snapshot.ID = .ID

                ' Each optional column follows the same shape. The Is...Null test must run first
                ' because the typed accessor in the Else branch would throw on DBNull, so reaching
                ' the Else means the column holds a value that can be copied straight across.
                If rowCertificationSnapshot.IsFMem_IDNull Then
                    ' New Guid yields the empty Guid, not Nothing, so each identifier copied this
                    ' way always holds a Guid after loading. A missing value and a stored empty
                    ' Guid look the same afterwards.
                    snapshot.FMem_ID = New Guid
                Else
                    snapshot.FMem_ID = .FMem_ID
                End If

                If rowCertificationSnapshot.IsAnthCollectedDtNull Then
                    ' Assigning Nothing gives the default of the property's type. That is null for
                    ' a Nullable or reference property, but MinValue for a plain Date or zero for
                    ' a plain number. What a missing value becomes therefore depends on how the
                    ' CertificationSnapshot property is declared. The same rule holds for every
                    ' Nothing branch below.
                    snapshot.AnthCollectedDt = Nothing
                Else
                    snapshot.AnthCollectedDt = .AnthCollectedDt
                End If

                ' As a worked case, if HeightInches is a plain numeric property, a row with no
                ' height and a row that stores 0 both load as 0, and a later reader cannot tell
                ' them apart. With a Nullable property, the first loads as null and the second as
                ' 0.
                If rowCertificationSnapshot.IsHeightInchesNull Then
                    snapshot.HeightInches = Nothing
                Else
                    snapshot.HeightInches = .HeightInches
                End If

                If rowCertificationSnapshot.IsBirthHeightInchesNull Then
                    snapshot.BirthHeightInches = Nothing
                Else
                    snapshot.BirthHeightInches = .BirthHeightInches
                End If

                If rowCertificationSnapshot.IsBirthWeightLBSNull Then
                    snapshot.BirthWeightLBS = Nothing
                Else
                    snapshot.BirthWeightLBS = .BirthWeightLBS
                End If

                ' AnthRecordedDt and AnthCollectedDt are separate columns, each with its own
                ' fallback, so one can be present while the other is missing.
                If rowCertificationSnapshot.IsAnthRecordedDtNull Then
                    snapshot.AnthRecordedDt = Nothing
                Else
                    snapshot.AnthRecordedDt = .AnthRecordedDt
                End If

                If rowCertificationSnapshot.IsWeightLBSNull Then
                    snapshot.WeightLBS = Nothing
                Else
                    snapshot.WeightLBS = .WeightLBS
                End If

                ' AnthStfpID uses the same fallback as FMem_ID, as do BWStfpID, CertStfpID,
                ' IncStfpID, EligStfpID and IDStfpID further down. Code that checks whether a
                ' staff member was recorded must therefore compare against Guid.Empty rather than
                ' Nothing.
                If rowCertificationSnapshot.IsAnthStfpIDNull Then
                    snapshot.AnthStfpID = New Guid
                Else
                    snapshot.AnthStfpID = .AnthStfpID
                End If

                If rowCertificationSnapshot.IsApplicationDtNull Then
                    snapshot.ApplicationDt = Nothing
                Else
                    snapshot.ApplicationDt = .ApplicationDt
                End If

                If rowCertificationSnapshot.IsApplicationTypeCdNull Then
                    ' Code fields (names ending in Cd) get String.Empty when missing. Free-text
                    ' fields such as City, FirstName and PGLastName get Nothing instead, so
                    ' callers reading both kinds need to handle empty text as well as Nothing.
                    snapshot.ApplicationTypeCd = String.Empty
                Else
                    snapshot.ApplicationTypeCd = .ApplicationTypeCd
                End If

                ' The begin and end dates of the last certification are read on their own, so a
                ' snapshot can carry one without the other, and nothing here checks that begin
                ' falls on or before end.
                If rowCertificationSnapshot.IsVOCLastCertBegDtNull Then
                    snapshot.VOCLastCertBegDt = Nothing
                Else
                    snapshot.VOCLastCertBegDt = .VOCLastCertBegDt
                End If

                If rowCertificationSnapshot.IsVOCLastCertEndDtNull Then
                    snapshot.VOCLastCertEndDt = Nothing
                Else
                    snapshot.VOCLastCertEndDt = .VOCLastCertEndDt
                End If

                If rowCertificationSnapshot.IsCollectionDtNull Then
                    snapshot.CollectionDt = Nothing
                Else
                    snapshot.CollectionDt = .CollectionDt
                End If

                ' Hematocrit, Hemoglobin and NoTestPerformedCd are each copied as stored. No rule
                ' here ties a missing test value to the presence of a code, so any mix of the
                ' three can load.
                If rowCertificationSnapshot.IsHematocritNull Then
                    snapshot.Hematocrit = Nothing
                Else
                    snapshot.Hematocrit = .Hematocrit
                End If

                If rowCertificationSnapshot.IsHemoglobinNull Then
                    snapshot.Hemoglobin = Nothing
                Else
                    snapshot.Hemoglobin = .Hemoglobin
                End If

                If rowCertificationSnapshot.IsNoTestPerformedCdNull Then
                    snapshot.NoTestPerformedCd = String.Empty
                Else
                    snapshot.NoTestPerformedCd = .NoTestPerformedCd
                End If

                ' BWStfpID and BWRecordedDt pair a staff id with a date but are tested separately,
                ' so a missing date can sit next to a real staff id, and the reverse.
                If rowCertificationSnapshot.IsBWStfpIDNull Then
                    snapshot.BWStfpID = New Guid
                Else
                    snapshot.BWStfpID = .BWStfpID
                End If

                If rowCertificationSnapshot.IsBWRecordedDtNull Then
                    snapshot.BWRecordedDt = Nothing
                Else
                    snapshot.BWRecordedDt = .BWRecordedDt
                End If

                ' Unlike the fields around them, these two flags are copied without a null test,
                ' so a DBNull here throws rather than becoming a default.
                snapshot.BFEverIn = .BFEverIn
                snapshot.BFNowIn = .BFNowIn
                ' BFActionCd gets its own null test even though the two flags just above it have
                ' none, so a row can load with both flags set and an empty action code.
                If rowCertificationSnapshot.IsBFActionCdNull Then
                    snapshot.BFActionCd = String.Empty
                Else
                    snapshot.BFActionCd = .BFActionCd
                End If

                If rowCertificationSnapshot.IsCategoricalEligibilityEndDtNull Then
                    snapshot.CategoricalEligibilityEndDt = Nothing
                Else
                    snapshot.CategoricalEligibilityEndDt = .CategoricalEligibilityEndDt
                End If

                ' CertificationEndDt is assigned before CertificationStartDt, following column
                ' order rather than time order. Neither date, nor CategoricalEligibilityEndDt
                ' above, is compared with the others.
                If rowCertificationSnapshot.IsCertificationEndDtNull Then
                    snapshot.CertificationEndDt = Nothing
                Else
                    snapshot.CertificationEndDt = .CertificationEndDt
                End If

                If rowCertificationSnapshot.IsCertStfpIDNull Then
                    snapshot.CertStfpID = New Guid
                Else
                    snapshot.CertStfpID = .CertStfpID
                End If

                If rowCertificationSnapshot.IsCertificationStartDtNull Then
                    snapshot.CertificationStartDt = Nothing
                Else
                    snapshot.CertificationStartDt = .CertificationStartDt
                End If

                If rowCertificationSnapshot.IsCertTypeCdNull Then
                    snapshot.CertTypeCd = String.Empty
                Else
                    snapshot.CertTypeCd = .CertTypeCd
                End If

                If rowCertificationSnapshot.IsCertificationCategoryCdNull Then
                    snapshot.CertificationCategoryCd = String.Empty
                Else
                    snapshot.CertificationCategoryCd = .CertificationCategoryCd
                End If

                ' The address parts from City to ZipCode are copied one column at a time, so a
                ' snapshot may hold a partial address, for example a ZipCode with no
                ' StreetAddrLine1.
                If rowCertificationSnapshot.IsCityNull Then
                    snapshot.City = Nothing
                Else
                    snapshot.City = .City
                End If

                If rowCertificationSnapshot.IsCountyNmNull Then
                    snapshot.CountyNm = Nothing
                Else
                    snapshot.CountyNm = .CountyNm
                End If

                If rowCertificationSnapshot.IsFAddEffectiveDtNull Then
                    snapshot.FAddEffectiveDt = Nothing
                Else
                    snapshot.FAddEffectiveDt = .FAddEffectiveDt
                End If

                If rowCertificationSnapshot.IsStateNull Then
                    snapshot.State = Nothing
                Else
                    snapshot.State = .State
                End If

                If rowCertificationSnapshot.IsStreetAddrLine1Null Then
                    snapshot.StreetAddrLine1 = Nothing
                Else
                    snapshot.StreetAddrLine1 = .StreetAddrLine1
                End If

                If rowCertificationSnapshot.IsZipCodeNull Then
                    snapshot.ZipCode = Nothing
                Else
                    snapshot.ZipCode = .ZipCode
                End If

                ' FFMemberID falls back to Nothing, not New Guid, so it does not follow the
                ' empty-Guid rule used for FMem_ID and the StfpID columns.
                If rowCertificationSnapshot.IsFFMemberIDNull Then
                    snapshot.FFMemberID = Nothing
                Else
                    snapshot.FFMemberID = .FFMemberID
                End If

                If rowCertificationSnapshot.IsFirstNameNull Then
                    snapshot.FirstName = Nothing
                Else
                    snapshot.FirstName = .FirstName
                End If

                If rowCertificationSnapshot.IsLastNameNull Then
                    snapshot.LastName = Nothing
                Else
                    snapshot.LastName = .LastName
                End If

                If rowCertificationSnapshot.IsPGFirstNameNull Then
                    snapshot.PGFirstName = Nothing
                Else
                    snapshot.PGFirstName = .PGFirstName
                End If

                If rowCertificationSnapshot.IsPGLastNameNull Then
                    snapshot.PGLastName = Nothing
                Else
                    snapshot.PGLastName = .PGLastName
                End If

                If rowCertificationSnapshot.IsIncomeFamilyDescNull Then
                    snapshot.IncomeFamilyDesc = Nothing
                Else
                    snapshot.IncomeFamilyDesc = .IncomeFamilyDesc
                End If

                ' Income amount and household size are copied as stored. Nothing here computes one
                ' from the other or checks one against the other.
                If rowCertificationSnapshot.IsTotalYearlyIncomeAmtNull Then
                    snapshot.TotalYearlyIncomeAmt = Nothing
                Else
                    snapshot.TotalYearlyIncomeAmt = .TotalYearlyIncomeAmt
                End If

                If rowCertificationSnapshot.IsHouseholdSizeNrNull Then
                    snapshot.HouseholdSizeNr = Nothing
                Else
                    snapshot.HouseholdSizeNr = .HouseholdSizeNr
                End If

                If rowCertificationSnapshot.IsProofOfAddressCdNull Then
                    snapshot.ProofOfAddressCd = String.Empty
                Else
                    snapshot.ProofOfAddressCd = .ProofOfAddressCd
                End If

                If rowCertificationSnapshot.IsIncDetailRecordedDtNull Then
                    snapshot.IncDetailRecordedDt = Nothing
                Else
                    snapshot.IncDetailRecordedDt = .IncDetailRecordedDt
                End If

                If rowCertificationSnapshot.IsProofOfIncCdNull Then
                    snapshot.ProofOfIncCd = String.Empty
                Else
                    snapshot.ProofOfIncCd = .ProofOfIncCd
                End If

                If rowCertificationSnapshot.IsIncStfpIDNull Then
                    snapshot.IncStfpID = New Guid
                Else
                    snapshot.IncStfpID = .IncStfpID
                End If

                ' If ApplyIn is a plain Boolean property, a missing value loads as False, the same
                ' as a stored False. The same holds for HispanicIn below.
                If rowCertificationSnapshot.IsApplyInNull Then
                    snapshot.ApplyIn = Nothing
                Else
                    snapshot.ApplyIn = .ApplyIn
                End If

                ' Copied without a null test, unlike ApplyIn just above it.
                snapshot.RegisterIn = .RegisterIn

                ' MVRecordedDt and FIIssuanceCd are independent. A recorded date does not imply an
                ' issuance code, which falls back to String.Empty when missing.
                If rowCertificationSnapshot.IsMVRecordedDtNull Then
                    snapshot.MVRecordedDt = Nothing
                Else
                    snapshot.MVRecordedDt = .MVRecordedDt
                End If

                If rowCertificationSnapshot.IsFIIssuanceCdNull Then
                    snapshot.FIIssuanceCd = String.Empty
                Else
                    snapshot.FIIssuanceCd = .FIIssuanceCd
                End If

                If rowCertificationSnapshot.IsHispanicInNull Then
                    snapshot.HispanicIn = Nothing
                Else
                    snapshot.HispanicIn = .HispanicIn
                End If

                If rowCertificationSnapshot.IsSexCdNull Then
                    snapshot.SexCd = String.Empty
                Else
                    snapshot.SexCd = .SexCd
                End If

                ' FoodStampIn and MedicalAssistanceIn are copied without a null test, while
                ' MedicalAssistanceID below falls back to Nothing.
                snapshot.FoodStampIn = .FoodStampIn
                snapshot.MedicalAssistanceIn = .MedicalAssistanceIn
                ' MedicalAssistanceID is optional even though MedicalAssistanceIn just above it
                ' has no null test, so a row can load with the flag set and no ID.
                If rowCertificationSnapshot.IsMedicalAssistanceIDNull Then
                    snapshot.MedicalAssistanceID = Nothing
                Else
                    snapshot.MedicalAssistanceID = .MedicalAssistanceID
                End If

                If rowCertificationSnapshot.IsEligStfpIDNull Then
                    snapshot.EligStfpID = New Guid
                Else
                    snapshot.EligStfpID = .EligStfpID
                End If

                ' ParticipantTypeCd and PTypRecordedDt are tested separately, so an empty code may
                ' load alongside a recorded date.
                If rowCertificationSnapshot.IsParticipantTypeCdNull Then
                    snapshot.ParticipantTypeCd = String.Empty
                Else
                    snapshot.ParticipantTypeCd = .ParticipantTypeCd
                End If

                If rowCertificationSnapshot.IsPTypRecordedDtNull Then
                    snapshot.PTypRecordedDt = Nothing
                Else
                    snapshot.PTypRecordedDt = .PTypRecordedDt
                End If

                If rowCertificationSnapshot.IsPhysicallySeenCdNull Then
                    snapshot.PhysicallySeenCd = String.Empty
                Else
                    snapshot.PhysicallySeenCd = .PhysicallySeenCd
                End If

                If rowCertificationSnapshot.IsProofOfAdjunctEligCdNull Then
                    snapshot.ProofOfAdjunctEligCd = String.Empty
                Else
                    snapshot.ProofOfAdjunctEligCd = .ProofOfAdjunctEligCd
                End If

                If rowCertificationSnapshot.IsProofOfIdentityCdNull Then
                    snapshot.ProofOfIdentityCd = String.Empty
                Else
                    snapshot.ProofOfIdentityCd = .ProofOfIdentityCd
                End If

                If rowCertificationSnapshot.IsIDStfpIDNull Then
                    snapshot.IDStfpID = New Guid
                Else
                    snapshot.IDStfpID = .IDStfpID
                End If

                If rowCertificationSnapshot.IsEligRecordedDtNull Then
                    snapshot.EligRecordedDt = Nothing
                Else
                    snapshot.EligRecordedDt = .EligRecordedDt
                End If

                ' TANFIn, like FoodStampIn and MedicalAssistanceIn, has no null test, so a DBNull
                ' here throws and the row never reaches the list.
                snapshot.TANFIn = .TANFIn

                ' ActualDeliveryDt, PregEffectiveDt and ExpectedDeliveryDt are read independently,
                ' so a snapshot may hold an expected date with no actual date, or the reverse.
                If rowCertificationSnapshot.IsActualDeliveryDtNull Then
                    snapshot.ActualDeliveryDt = Nothing
                Else
                    snapshot.ActualDeliveryDt = .ActualDeliveryDt
                End If

                If rowCertificationSnapshot.IsPregEffectiveDtNull Then
                    snapshot.PregEffectiveDt = Nothing
                Else
                    snapshot.PregEffectiveDt = .PregEffectiveDt
                End If

                If rowCertificationSnapshot.IsExpectedDeliveryDtNull Then
                    snapshot.ExpectedDeliveryDt = Nothing
                Else
                    snapshot.ExpectedDeliveryDt = .ExpectedDeliveryDt
                End If

                ' PrepregnancyWtLB and PregnancyWeightGain are both taken as stored. No gain is
                ' computed from the weights here, so each must already be in the row to load.
                If rowCertificationSnapshot.IsPrepregnancyWtLBNull Then
                    snapshot.PrepregnancyWtLB = Nothing
                Else
                    snapshot.PrepregnancyWtLB = .PrepregnancyWtLB
                End If

                If rowCertificationSnapshot.IsPregnancyWeightGainNull Then
                    snapshot.PregnancyWeightGain = Nothing
                Else
                    snapshot.PregnancyWeightGain = .PregnancyWeightGain
                End If

                If rowCertificationSnapshot.IsRiskRecordedDtNull Then
                    snapshot.RiskRecordedDt = Nothing
                Else
                    snapshot.RiskRecordedDt = .RiskRecordedDt
                End If

                ' Risks is copied as one value, as is Races below. Nothing here splits or parses
                ' their contents.
                If rowCertificationSnapshot.IsRisksNull Then
                    snapshot.Risks = Nothing
                Else
                    snapshot.Risks = .Risks
                End If

                ' HighRiskIn has no null test, while Priority right after it falls back to
                ' Nothing. A missing Priority therefore never stops the row, but a missing
                ' HighRiskIn does.
                snapshot.HighRiskIn = .HighRiskIn
                If rowCertificationSnapshot.IsPriorityNull Then
                    snapshot.Priority = Nothing
                Else
                    snapshot.Priority = .Priority
                End If

                If rowCertificationSnapshot.IsRacesNull Then
                    snapshot.Races = Nothing
                Else
                    snapshot.Races = .Races
                End If

                If rowCertificationSnapshot.IsModelRxNameNull Then
                    snapshot.ModelRxName = Nothing
                Else
                    snapshot.ModelRxName = .ModelRxName
                End If

                ' The insert staff id and date are copied as they are. A missing one throws
                ' instead of becoming an empty Guid or Nothing, as the other staff ids and dates
                ' do.
                snapshot.InsertStfpID = .InsertStfpID
                snapshot.InsertDt = .InsertDt

                ' The recorded dates from here to BFRecordedDt follow the Nothing fallback, unlike
                ' InsertDt just above, which must be present.
                If rowCertificationSnapshot.IsResidencyRecordedDtNull Then
                    snapshot.ResidencyRecordedDt = Nothing
                Else
                    snapshot.ResidencyRecordedDt = .ResidencyRecordedDt
                End If

                If rowCertificationSnapshot.IsBFRecordedDtNull Then
                    snapshot.BFRecordedDt = Nothing
                Else
                    snapshot.BFRecordedDt = .BFRecordedDt
                End If

                ' LastMenstrualPeriod, BirthDt and GestationalAgeAdjustmentWeek are copied as
                ' stored. No age or gestation value is derived from them here.
                If rowCertificationSnapshot.IsLastMenstrualPeriodNull Then
                    snapshot.LastMenstrualPeriod = Nothing
                Else
                    snapshot.LastMenstrualPeriod = .LastMenstrualPeriod
                End If

                If rowCertificationSnapshot.IsBirthDtNull Then
                    snapshot.BirthDt = Nothing
                Else
                    snapshot.BirthDt = .BirthDt
                End If

                ' GestationalAgeAdjustmentWeek is the last field copied. Any column added to the
                ' table must be copied before the Add below, or the object enters the list without
                ' it.
                If rowCertificationSnapshot.IsGestationalAgeAdjustmentWeekNull Then
                    snapshot.GestationalAgeAdjustmentWeek = Nothing
                Else
                    snapshot.GestationalAgeAdjustmentWeek = .GestationalAgeAdjustmentWeek
                End If

                ' The snapshot is added only after every field has been copied. If an accessor
                ' throws, that row is left out, but the rows before it are already in the list.
                _entity.CertificationSnapshotList.Add(snapshot)
            End With

        Next
    End Sub
#End Region
End Class
