' Copies family data between business objects and the typed BenefitFamilyDataset tables, in both
' directions. LoadFamilyMemberList writes FamilyMember objects into their table, adding or
' updating rows by ID according to each object's new or changed flag. It then passes each stored
' member's participant, alias and proxy-endorser-approval lists down to their own tables, and
' finally removes the deleted members. LoadParticipant works the other way, building Participant
' objects and their child lists from rows, while UpdatetableParticipantRow maps a Participant back
' onto a row. The two DeletetableParticipantRow overloads remove participant rows, clearing every
' child collection first.
Imports TALMEBEX.Services.ClinicServices.Datasets
Imports TALMEBEX.Services.Base.BusinessObjects

Partial Public Class BenefitFamilyConvertor
#Region " FamilyMember "
    ''' <summary>
    ''' Upserts the members of FamilyMemberList into tableFamilyMember and cascades into their child
    ''' lists; FamilyMemberDeletedList is applied only after every member in the main list has been
    ''' handled.
    ''' </summary>
    Private Sub LoadFamilyMemberList(ByVal FamilyMemberList As ServiceList(Of FamilyMember), _
            ByVal FamilyMemberDeletedList As ServiceList(Of FamilyMember), _
            ByVal tableFamilyMember As BenefitFamilyDataset.FamilyMemberDataTable)
        For Each obj As FamilyMember In FamilyMemberList
            ' A new object whose ID already has a row is updated in place rather than added a
            ' second time, so loading the same list twice does not try to insert a duplicate ID
            ' into the table.
            If True = obj.isNew Then
                Dim row As BenefitFamilyDataset.FamilyMemberRow
                row = tableFamilyMember.FindByID(obj.ID)
                If row Is Nothing Then
                    ' NewRow gives a detached row whose fields are filled before
                    ' AddFamilyMemberRow, so the row enters the table fully populated.
                    row = CType(tableFamilyMember.NewRow, BenefitFamilyDataset.FamilyMemberRow)
                    UpdatetableFamilyMemberRow(row, obj)
                    tableFamilyMember.AddFamilyMemberRow(row)
                Else
                    UpdatetableFamilyMemberRow(row, obj)
                End If
            ElseIf True = obj.isChanged Then
                Dim row As BenefitFamilyDataset.FamilyMemberRow
                row = tableFamilyMember.FindByID(obj.ID)
                If Not row Is Nothing Then
                    UpdatetableFamilyMemberRow(row, obj)
                End If
            End If
            ' Child lists are cascaded only for members that now have a row, so a changed member
            ' without a row has its participants, aliases and approvals ignored too; an unchanged
            ' member whose row already exists still has its children processed.
            If tableFamilyMember.FindByID(obj.ID) IsNot Nothing Then
                ' The child tables are reached through the DataSet that owns tableFamilyMember, so
                ' the table must belong to a BenefitFamilyDataset for these casts to succeed.
                Dim tableParticipant As BenefitFamilyDataset.ParticipantDataTable = _
                        CType(tableFamilyMember.DataSet, BenefitFamilyDataset).Participant
                LoadParticipantList(obj.ParticipantList, obj.ParticipantDeletedList, tableParticipant)
                Dim tableFMAlias As BenefitFamilyDataset.FMAliasDataTable = _
                        CType(tableFamilyMember.DataSet, BenefitFamilyDataset).FMAlias
                LoadFMAliasList(obj.FMAliasList, obj.FMAliasDeletedList, tableFMAlias)
                Dim tableProxyEndorserApproval As BenefitFamilyDataset.ProxyEndorserApprovalDataTable = _
                        CType(tableFamilyMember.DataSet, BenefitFamilyDataset).ProxyEndorserApproval
                LoadProxyEndorserApprovalList(obj.ProxyEndorserApprovalList, obj.ProxyEndorserApprovalDeletedList, tableProxyEndorserApproval)
            End If
        Next
        ' Runs after the loop, so the deletions come after every add and update made in this call.
        DeletetableFamilyMemberRow(FamilyMemberDeletedList, tableFamilyMember)
    End Sub
#End Region
#Region " Participant "
    ''' <summary>
    ''' Builds one Participant per row, fills it from the row's columns and related child rows, and
    ''' appends it to ParticipantList. An empty rows array adds nothing.
    ''' </summary>
    Private Sub LoadParticipant(ByVal rows As BenefitFamilyDataset.ParticipantRow(), ByVal ParticipantList As ServiceList(Of Participant))
        For Each row As BenefitFamilyDataset.ParticipantRow In rows
            Dim obj As New Participant()
            obj.ID = row.ID
            obj.FMem_ID = row.FMem_ID
            ' Null code columns such as SexCd become String.Empty, while null text and flag
            ' columns like MomFullName or HispanicIn become Nothing.
            If row.IsSexCdNull Then
                obj.SexCd = String.Empty
            Else
                obj.SexCd = row.SexCd
            End If
            If row.IsHispanicInNull Then
                ' HispanicIn is nullable on the object, so Nothing leaves it without a value,
                ' matching the HasValue test in UpdatetableParticipantRow.
                obj.HispanicIn = Nothing
            Else
                obj.HispanicIn = row.HispanicIn
            End If
            ' FosterChildIn and FMEligibleIn are read with no null check, so these columns must
            ' hold a value in every row passed in.
            obj.FosterChildIn = row.FosterChildIn
            If row.IsFIIssuanceCdNull Then
                obj.FIIssuanceCd = String.Empty
            Else
                obj.FIIssuanceCd = row.FIIssuanceCd
            End If
            obj.FMEligibleIn = row.FMEligibleIn
            ' A null MomPart_ID is stored as Guid.Empty, and UpdatetableParticipantRow turns
            ' Guid.Empty back into a null column, so the round trip stays null rather than writing
            ' an all-zero ID.
            If row.IsMomPart_IDNull Then
                obj.MomPart_ID = Guid.Empty
            Else
                obj.MomPart_ID = row.MomPart_ID
            End If
            If row.IsMomFullNameNull Then
                obj.MomFullName = Nothing
            Else
                obj.MomFullName = row.MomFullName
            End If
            If row.IsMiscarriageInNull Then
                obj.MiscarriageIn = Nothing
            Else
                obj.MiscarriageIn = row.MiscarriageIn
            End If
            ' Audit columns are copied as stored. The times here are whatever
            ' UpdatetableParticipantRow last wrote, which it sets from DateTime.UtcNow.
            obj.InsertStfpID = row.InsertStfpID
            obj.InsertDt = row.InsertDt
            obj.ModifyStfpID = row.ModifyStfpID
            obj.ModifyDt = row.ModifyDt

            If row.IsChildCertificationInNull = True Then
                obj.ChildCertificationIn = Nothing
            Else
                obj.ChildCertificationIn = row.ChildCertificationIn
            End If 'ChildCertificationIn
            If row.IsFosterChildDtNull = True Then
                obj.FosterChildDt = Nothing
            Else
                obj.FosterChildDt = row.FosterChildDt
            End If 'FosterChildDt
            If row.IsFosterChildChangeDtNull = True Then
                obj.FosterChildChangeDt = Nothing
            Else
                obj.FosterChildChangeDt = row.FosterChildChangeDt
            End If 'FosterChildChangeDt
            If row.IsChildCertificationDtNull = True Then
                obj.ChildCertificationDt = Nothing
            Else
                obj.ChildCertificationDt = row.ChildCertificationDt
            End If 'ChildCertificationDt
            If row.IsExpectedBirthDtNull = True Then
                obj.ExpectedBirthDt = Nothing
            Else
                obj.ExpectedBirthDt = row.ExpectedBirthDt
            End If 'ExpectedBirthDt
            If row.IsOtherGenderNull = True Then
                obj.OtherGender = Nothing
            Else
                obj.OtherGender = row.OtherGender
            End If 'OtherGender
            If row.IsOrientationCdNull = True Then
                obj.OrientationCd = String.Empty
            Else
                obj.OrientationCd = row.OrientationCd
            End If 'OrientationCd
            If row.IsOtherOrientationNull = True Then
                obj.OtherOrientation = Nothing
            Else
                obj.OtherOrientation = row.OtherOrientation
            End If 'OtherOrientation
            If row.IsMENAInNull = True Then
                obj.MENAIn = Nothing
            Else
                obj.MENAIn = row.MENAIn
            End If 'MENAIn
            ' Each child relation's rows are converted into the matching list on the new
            ' participant, so the object is complete before it is added to ParticipantList.
            LoadApplication(row.GetApplicationRows(), obj.ApplicationList)
            LoadBloodWork(row.GetBloodWorkRows(), obj.BloodWorkList)
            LoadRiskHeader(row.GetRiskHeaderRows(), obj.RiskHeaderList)
            LoadParticipantViolation(row.GetParticipantViolationRows(), obj.ParticipantViolationList)
            LoadParticipantType(row.GetParticipantTypeRows(), obj.ParticipantTypeList)
            LoadComment(row.GetCommentRows(), obj.CommentList)
            LoadParticipantRetrieval(row.GetParticipantRetrievalRows(), obj.ParticipantRetrievalList)
            LoadParticipantRace(row.GetParticipantRaceRows(), obj.ParticipantRaceList)
            LoadParticipantWaitlist(row.GetParticipantWaitlistRows(), obj.ParticipantWaitlistList)
            LoadParticipantIncFamily(row.GetParticipantIncFamilyRows(), obj.ParticipantIncFamilyList)
            LoadFI(row.GetFIRows(), obj.FIList)
            LoadParticipantCarePlan(row.GetParticipantCarePlanRows(), obj.ParticipantCarePlanList)
            LoadPregnancy(row.GetPregnancyRows(), obj.PregnancyList)
            LoadCompletedNtrEd(row.GetCompletedNtrEdRows(), obj.CompletedNtrEdList)
            LoadFCPNutritionEducation(row.GetFCPNutritionEducationRows(), obj.FCPNutritionEducationList)
            LoadParticipantBenefitRestriction(row.GetParticipantBenefitRestrictionRows(), obj.ParticipantBenefitRestrictionList)
            LoadParticipantHearing(row.GetParticipantHearingRows(), obj.ParticipantHearingList)
            LoadParticipantReferral(row.GetParticipantReferralRows(), obj.ParticipantReferralList)
            LoadParticipantRX(row.GetParticipantRXRows(), obj.ParticipantRXList)
            LoadParticipantSanction(row.GetParticipantSanctionRows(), obj.ParticipantSanctionList)
            LoadSerializedInventoryItemHistory(row.GetSerializedInventoryItemHistoryRows(), obj.SerializedInventoryItemHistoryList)
            LoadAdjunctEligibility(row.GetAdjunctEligibilityRows(), obj.AdjunctEligibilityList)
            LoadParticipantIdentity(row.GetParticipantIdentityRows(), obj.ParticipantIdentityList)
            LoadReturnedFormula(row.GetReturnedFormulaRows(), obj.ReturnedFormulaList)
            LoadParticipantEBTIssuance(row.GetParticipantEBTIssuanceRows(), obj.ParticipantEBTIssuanceList)
            LoadParticipantSurvey(row.GetParticipantSurveyRows(), obj.ParticipantSurveyList)
            LoadFMCheckBook(row.GetFMCheckBookRows(), obj.FMCheckBookList)
            LoadAnthro(row.GetAnthroRows(), obj.AnthroList)
            LoadInterviewChild(row.GetInterviewChildRows(), obj.InterviewChildList)
            LoadInterviewInfant(row.GetInterviewInfantRows(), obj.InterviewInfantList)
            LoadInterviewPPBF(row.GetInterviewPPBFRows(), obj.InterviewPPBFList)
            LoadInterviewPregnant(row.GetInterviewPregnantRows(), obj.InterviewPregnantList)
            LoadParticipantScannedDocument(row.GetParticipantScannedDocumentRows(), obj.ParticipantScannedDocumentList)
            LoadBreastfeeding(row.GetBreastfeedingRows(), obj.BreastfeedingList)
            ' Added only after all child lists are loaded, so anyone enumerating ParticipantList
            ' sees fully built participants.
            ParticipantList.Add(obj)
        Next
    End Sub
    ''' <summary>
    ''' Copies a Participant onto a row, writing a database null for every optional field that is
    ''' empty or has no value, and stamping the insert and modify times from the object's flags.
    ''' </summary>
    Private Sub UpdatetableParticipantRow(ByVal row As BenefitFamilyDataset.ParticipantRow, ByVal obj As Participant)
        row.ID = obj.ID
        row.FMem_ID = obj.FMem_ID
        ' Both Nothing and an empty string become a null column. On reload SexCd comes back as
        ' String.Empty, but MomFullName, OtherGender and OtherOrientation come back as Nothing, so
        ' a value of "" does not survive the round trip for those three.
        If String.IsNullOrEmpty(obj.SexCd) = False Then
            row.SexCd = obj.SexCd
        Else
            row.SetSexCdNull()
        End If
        If obj.HispanicIn.HasValue = True Then
            row.HispanicIn = obj.HispanicIn.Value
        Else
            row.SetHispanicInNull()
        End If
        ' FosterChildIn and FMEligibleIn are written directly, with no null handling, mirroring
        ' how LoadParticipant reads them.
        row.FosterChildIn = obj.FosterChildIn
        If String.IsNullOrEmpty(obj.FIIssuanceCd) = False Then
            row.FIIssuanceCd = obj.FIIssuanceCd
        Else
            row.SetFIIssuanceCdNull()
        End If
        row.FMEligibleIn = obj.FMEligibleIn
        ' Guid.Empty counts as no mother: a MomPart_ID that holds a value equal to Guid.Empty
        ' still sets the column to null.
        If obj.MomPart_ID.HasValue AndAlso obj.MomPart_ID.Equals(Guid.Empty) = False Then
            row.MomPart_ID = obj.MomPart_ID.Value
        Else
            row.SetMomPart_IDNull()
        End If
        If String.IsNullOrEmpty(obj.MomFullName) = False Then
            row.MomFullName = obj.MomFullName
        Else
            row.SetMomFullNameNull()
        End If
        If obj.MiscarriageIn.HasValue = True Then
            row.MiscarriageIn = obj.MiscarriageIn.Value
        Else
            row.SetMiscarriageInNull()
        End If
        row.InsertStfpID = obj.InsertStfpID
        ' For a new object the stored InsertDt is replaced with the current UTC time, so any value
        ' set on obj.InsertDt is discarded.
        If obj.isNew Then
            row.InsertDt = DateTime.UtcNow
        Else
            row.InsertDt = obj.InsertDt
        End If
        row.ModifyStfpID = obj.ModifyStfpID
        ' New and changed objects get a fresh UTC ModifyDt. For a new object this is a separate
        ' UtcNow call from the one for InsertDt, so the two times can differ slightly. Unchanged
        ' objects keep their own ModifyDt.
        If obj.isChanged Or obj.isNew Then
            row.ModifyDt = DateTime.UtcNow
        Else
            row.ModifyDt = obj.ModifyDt
        End If

        ' The remaining optional fields follow the same rule: a nullable with no value, or an
        ' empty string, is stored as a null column.
        If obj.ChildCertificationIn.HasValue = True Then
            row.ChildCertificationIn = obj.ChildCertificationIn.Value
        Else
            row.SetChildCertificationInNull()
        End If 'ChildCertificationIn
        If obj.FosterChildDt.HasValue = True Then
            row.FosterChildDt = obj.FosterChildDt.Value
        Else
            row.SetFosterChildDtNull()
        End If 'FosterChildDt
        If obj.FosterChildChangeDt.HasValue = True Then
            row.FosterChildChangeDt = obj.FosterChildChangeDt.Value
        Else
            row.SetFosterChildChangeDtNull()
        End If 'FosterChildChangeDt
        If obj.ChildCertificationDt.HasValue = True Then
            row.ChildCertificationDt = obj.ChildCertificationDt.Value
        Else
            row.SetChildCertificationDtNull()
        End If 'ChildCertificationDt
        If obj.ExpectedBirthDt.HasValue = True Then
            row.ExpectedBirthDt = obj.ExpectedBirthDt.Value
        Else
            row.SetExpectedBirthDtNull()
        End If 'ExpectedBirthDt
        If String.IsNullOrEmpty(obj.OtherGender) = False Then
            row.OtherGender = obj.OtherGender
        Else
            row.SetOtherGenderNull()
        End If 'OtherGender
        If String.IsNullOrEmpty(obj.OrientationCd) = False Then
            row.OrientationCd = obj.OrientationCd
        Else
            row.SetOrientationCdNull()
        End If 'OrientationCd
        If String.IsNullOrEmpty(obj.OtherOrientation) = False Then
            row.OtherOrientation = obj.OtherOrientation
        Else
            row.SetOtherOrientationNull()
        End If 'OtherOrientation
        If obj.MENAIn.HasValue = True Then
            row.MENAIn = obj.MENAIn.Value
        Else
            row.SetMENAInNull()
        End If 'MENAIn
    End Sub
    ''' <summary>
    ''' Deletes the rows of the participants listed in ParticipantList, found by ID. Objects with no
    ''' row in tableParticipant are skipped without error.
    ''' </summary>
    Private Sub DeletetableParticipantRow(ByVal ParticipantList As ServiceList(Of Participant), ByVal tableParticipant As BenefitFamilyDataset.ParticipantDataTable)
        For Each obj As Participant In ParticipantList
            Dim row As BenefitFamilyDataset.ParticipantRow
            row = tableParticipant.FindByID(obj.ID)
            ' Evaluates as (row Is Nothing) = False, so the body runs only when a row was found.
            If row Is Nothing = False Then
                ' Child rows are deleted before the participant row itself. They run in the
                ' reverse of LoadParticipant's load order, so this list must be kept in step with
                ' LoadParticipant and the other overload whenever a child table is added.
                DeletetableBreastfeedingRow(row.GetBreastfeedingRows())
                DeletetableParticipantScannedDocumentRow(row.GetParticipantScannedDocumentRows())
                DeletetableInterviewPregnantRow(row.GetInterviewPregnantRows())
                DeletetableInterviewPPBFRow(row.GetInterviewPPBFRows())
                DeletetableInterviewInfantRow(row.GetInterviewInfantRows())
                DeletetableInterviewChildRow(row.GetInterviewChildRows())
                DeletetableAnthroRow(row.GetAnthroRows())
                DeletetableFMCheckBookRow(row.GetFMCheckBookRows())
                DeletetableParticipantSurveyRow(row.GetParticipantSurveyRows())
                DeletetableParticipantEBTIssuanceRow(row.GetParticipantEBTIssuanceRows())
                DeletetableReturnedFormulaRow(row.GetReturnedFormulaRows())
                DeletetableParticipantIdentityRow(row.GetParticipantIdentityRows())
                DeletetableAdjunctEligibilityRow(row.GetAdjunctEligibilityRows())
                DeletetableSerializedInventoryItemHistoryRow(row.GetSerializedInventoryItemHistoryRows())
                DeletetableParticipantSanctionRow(row.GetParticipantSanctionRows())
                DeletetableParticipantRXRow(row.GetParticipantRXRows())
                DeletetableParticipantReferralRow(row.GetParticipantReferralRows())
                DeletetableParticipantHearingRow(row.GetParticipantHearingRows())
                DeletetableParticipantBenefitRestrictionRow(row.GetParticipantBenefitRestrictionRows())
                DeletetableFCPNutritionEducationRow(row.GetFCPNutritionEducationRows())
                DeletetableCompletedNtrEdRow(row.GetCompletedNtrEdRows())
                DeletetablePregnancyRow(row.GetPregnancyRows())
                DeletetableParticipantCarePlanRow(row.GetParticipantCarePlanRows())
                DeletetableFIRow(row.GetFIRows())
                DeletetableParticipantIncFamilyRow(row.GetParticipantIncFamilyRows())
                DeletetableParticipantWaitlistRow(row.GetParticipantWaitlistRows())
                DeletetableParticipantRaceRow(row.GetParticipantRaceRows())
                DeletetableParticipantRetrievalRow(row.GetParticipantRetrievalRows())
                DeletetableCommentRow(row.GetCommentRows())
                DeletetableParticipantTypeRow(row.GetParticipantTypeRows())
                DeletetableParticipantViolationRow(row.GetParticipantViolationRows())
                DeletetableRiskHeaderRow(row.GetRiskHeaderRows())
                DeletetableBloodWorkRow(row.GetBloodWorkRows())
                DeletetableApplicationRow(row.GetApplicationRows())
                ' DataRow.Delete removes a row that was only added since the last AcceptChanges
                ' outright, and marks an existing row as Deleted so the change can still be sent
                ' to the database.
                row.Delete()
            End If
        Next
    End Sub
    ''' <summary>
    ''' Overload that takes participant rows directly, with no ID lookup. It clears the same child
    ''' collections in the same order before deleting each row, and does nothing for an empty array.
    ''' </summary>
    Private Sub DeletetableParticipantRow(ByVal rows As BenefitFamilyDataset.ParticipantRow())
        For Each row As BenefitFamilyDataset.ParticipantRow In rows
            DeletetableBreastfeedingRow(row.GetBreastfeedingRows())
            DeletetableParticipantScannedDocumentRow(row.GetParticipantScannedDocumentRows())
            DeletetableInterviewPregnantRow(row.GetInterviewPregnantRows())
            DeletetableInterviewPPBFRow(row.GetInterviewPPBFRows())
            DeletetableInterviewInfantRow(row.GetInterviewInfantRows())
            DeletetableInterviewChildRow(row.GetInterviewChildRows())
            DeletetableAnthroRow(row.GetAnthroRows())
            DeletetableFMCheckBookRow(row.GetFMCheckBookRows())
            DeletetableParticipantSurveyRow(row.GetParticipantSurveyRows())
            DeletetableParticipantEBTIssuanceRow(row.GetParticipantEBTIssuanceRows())
            DeletetableReturnedFormulaRow(row.GetReturnedFormulaRows())
            DeletetableParticipantIdentityRow(row.GetParticipantIdentityRows())
            DeletetableAdjunctEligibilityRow(row.GetAdjunctEligibilityRows())
            DeletetableSerializedInventoryItemHistoryRow(row.GetSerializedInventoryItemHistoryRows())
            DeletetableParticipantSanctionRow(row.GetParticipantSanctionRows())
            DeletetableParticipantRXRow(row.GetParticipantRXRows())
            DeletetableParticipantReferralRow(row.GetParticipantReferralRows())
            DeletetableParticipantHearingRow(row.GetParticipantHearingRows())
            DeletetableParticipantBenefitRestrictionRow(row.GetParticipantBenefitRestrictionRows())
            DeletetableFCPNutritionEducationRow(row.GetFCPNutritionEducationRows())
            DeletetableCompletedNtrEdRow(row.GetCompletedNtrEdRows())
            DeletetablePregnancyRow(row.GetPregnancyRows())
            DeletetableParticipantCarePlanRow(row.GetParticipantCarePlanRows())
            DeletetableFIRow(row.GetFIRows())
            DeletetableParticipantIncFamilyRow(row.GetParticipantIncFamilyRows())
            DeletetableParticipantWaitlistRow(row.GetParticipantWaitlistRows())
            DeletetableParticipantRaceRow(row.GetParticipantRaceRows())
            DeletetableParticipantRetrievalRow(row.GetParticipantRetrievalRows())
            DeletetableCommentRow(row.GetCommentRows())
            DeletetableParticipantTypeRow(row.GetParticipantTypeRows())
            DeletetableParticipantViolationRow(row.GetParticipantViolationRows())
            DeletetableRiskHeaderRow(row.GetRiskHeaderRows())
            DeletetableBloodWorkRow(row.GetBloodWorkRows())
            DeletetableApplicationRow(row.GetApplicationRows())
            ' Deleted last so that each child collection has already been fetched from this row
            ' and removed.
            row.Delete()
        Next
    End Sub
#End Region
End Class
