' Copies benefit-family data between business objects and the typed BenefitFamilyDataset in both
' directions, for participants, their applications, participant statuses and certifications. The
' list loaders push objects into tables: each object's isNew and isChanged flags decide whether a
' row is added or updated by ID. Child collections are walked only once the parent row is present,
' and rows named in each deleted list are removed after the loop. The loaders that take row arrays
' go the other way, building new objects from rows and following the dataset relations to fill
' child lists. Row updaters map empty values to null columns and stamp UTC audit times, and
' deleters remove child rows before their parent.
Option Strict On
Imports MPSCWICBusinessObjects
Imports TALMEBEX.Services.Base.BusinessObjects


Partial Public Class BenefitFamilyConvertor

    ''' <summary>
    ''' Writes each participant in the list into the participant table, then cascades into all of
    ''' the participant's child collections, then removes rows for the participants in the deleted
    ''' list.
    ''' </summary>
    Private Sub LoadParticipantList(ByVal ParticipantList As ServiceList(Of Participant), ByVal ParticipantDeletedList As ServiceList(Of Participant),
                                    ByVal tableParticipant As Datasets.BenefitFamilyDataset.ParticipantDataTable)

        For Each obj As Participant In ParticipantList
            ' Select Case True runs only the first matching case, so an object flagged both new
            ' and changed takes the new branch. An object with neither flag leaves its row
            ' untouched but can still reach the child pass below.
            Select Case True
                Case obj.isNew
                    ' A new object whose ID is already in the table is updated in place rather
                    ' than added again, so running the load twice does not try to add a second row
                    ' with the same key.
                    Dim row As Datasets.BenefitFamilyDataset.ParticipantRow = tableParticipant.FindByID(obj.ID)
                    If row Is Nothing Then
                        ' The row is filled before it is added so that it enters the table with
                        ' its ID and required columns already set.
                        row = CType(tableParticipant.NewRow, Datasets.BenefitFamilyDataset.ParticipantRow)
                        UpdatetableParticipantRow(row, obj)
                        tableParticipant.AddParticipantRow(row)
                    Else
                        UpdatetableParticipantRow(row, obj)
                    End If

                ' A changed object with no matching row is skipped silently; it is neither
                ' inserted nor reported.
                Case obj.isChanged
                    Dim row As Datasets.BenefitFamilyDataset.ParticipantRow = tableParticipant.FindByID(obj.ID)
                    If row IsNot Nothing Then
                        UpdatetableParticipantRow(row, obj)
                    End If
            End Select

            'recurse down the object graph
            If tableParticipant.FindByID(obj.ID) IsNot Nothing Then

                ' Children are processed only when the participant row exists, so an unchanged
                ' participant that was never loaded into this table is skipped together with its
                ' whole subtree. Every child table is taken from the same dataset that owns the
                ' participant table, which keeps the relations between them intact.
                LoadApplicationList(obj.ApplicationList, obj.ApplicationDeletedList, (CType(tableParticipant.DataSet, Datasets.BenefitFamilyDataset)).Application)
                LoadBloodWorkList(obj.BloodWorkList, obj.BloodWorkDeletedList, (CType(tableParticipant.DataSet, Datasets.BenefitFamilyDataset)).BloodWork)
                LoadRiskHeaderList(obj.RiskHeaderList, obj.RiskHeaderDeletedList, (CType(tableParticipant.DataSet, Datasets.BenefitFamilyDataset)).RiskHeader)
                LoadParticipantViolationList(obj.ParticipantViolationList, obj.ParticipantViolationDeletedList, (CType(tableParticipant.DataSet, Datasets.BenefitFamilyDataset)).ParticipantViolation)
                LoadParticipantTypeList(obj.ParticipantTypeList, obj.ParticipantTypeDeletedList, (CType(tableParticipant.DataSet, Datasets.BenefitFamilyDataset)).ParticipantType)
                LoadCommentList(obj.CommentList, obj.CommentDeletedList, (CType(tableParticipant.DataSet, Datasets.BenefitFamilyDataset)).Comment)
                LoadParticipantRetrievalList(obj.ParticipantRetrievalList, obj.ParticipantRetrievalDeletedList, (CType(tableParticipant.DataSet, Datasets.BenefitFamilyDataset)).ParticipantRetrieval)
                LoadParticipantRaceList(obj.ParticipantRaceList, obj.ParticipantRaceDeletedList, (CType(tableParticipant.DataSet, Datasets.BenefitFamilyDataset)).ParticipantRace)
                LoadParticipantWaitlistList(obj.ParticipantWaitlistList, obj.ParticipantWaitlistDeletedList, (CType(tableParticipant.DataSet, Datasets.BenefitFamilyDataset)).ParticipantWaitlist)
                LoadParticipantIncFamilyList(obj.ParticipantIncFamilyList, obj.ParticipantIncFamilyDeletedList, (CType(tableParticipant.DataSet, Datasets.BenefitFamilyDataset)).ParticipantIncFamily)
                LoadFIList(obj.FIList, obj.FIDeletedList, (CType(tableParticipant.DataSet, Datasets.BenefitFamilyDataset)).FI)
                LoadParticipantCarePlanList(obj.ParticipantCarePlanList, obj.ParticipantCarePlanDeletedList, (CType(tableParticipant.DataSet, Datasets.BenefitFamilyDataset)).ParticipantCarePlan)
                LoadPregnancyList(obj.PregnancyList, obj.PregnancyDeletedList, (CType(tableParticipant.DataSet, Datasets.BenefitFamilyDataset)).Pregnancy)
                LoadCompletedNtrEdList(obj.CompletedNtrEdList, obj.CompletedNtrEdDeletedList, (CType(tableParticipant.DataSet, Datasets.BenefitFamilyDataset)).CompletedNtrEd)
                LoadFCPNutritionEducationList(obj.FCPNutritionEducationList, obj.FCPNutritionEducationDeletedList, (CType(tableParticipant.DataSet, Datasets.BenefitFamilyDataset)).FCPNutritionEducation)
                LoadParticipantBenefitRestrictionList(obj.ParticipantBenefitRestrictionList, obj.ParticipantBenefitRestrictionDeletedList, (CType(tableParticipant.DataSet, Datasets.BenefitFamilyDataset)).ParticipantBenefitRestriction)
                LoadParticipantHearingList(obj.ParticipantHearingList, obj.ParticipantHearingDeletedList, (CType(tableParticipant.DataSet, Datasets.BenefitFamilyDataset)).ParticipantHearing)
                LoadParticipantReferralList(obj.ParticipantReferralList, obj.ParticipantReferralDeletedList, (CType(tableParticipant.DataSet, Datasets.BenefitFamilyDataset)).ParticipantReferral)
                LoadParticipantRXList(obj.ParticipantRXList, obj.ParticipantRXDeletedList, (CType(tableParticipant.DataSet, Datasets.BenefitFamilyDataset)).ParticipantRX)
                LoadParticipantSanctionList(obj.ParticipantSanctionList, obj.ParticipantSanctionDeletedList, (CType(tableParticipant.DataSet, Datasets.BenefitFamilyDataset)).ParticipantSanction)
                LoadSerializedInventoryItemHistoryList(obj.SerializedInventoryItemHistoryList, obj.SerializedInventoryItemHistoryDeletedList, (CType(tableParticipant.DataSet, Datasets.BenefitFamilyDataset)).SerializedInventoryItemHistory)
                LoadAdjunctEligibilityList(obj.AdjunctEligibilityList, obj.AdjunctEligibilityDeletedList, (CType(tableParticipant.DataSet, Datasets.BenefitFamilyDataset)).AdjunctEligibility)
                LoadParticipantIdentityList(obj.ParticipantIdentityList, obj.ParticipantIdentityDeletedList, (CType(tableParticipant.DataSet, Datasets.BenefitFamilyDataset)).ParticipantIdentity)
                LoadReturnedFormulaList(obj.ReturnedFormulaList, obj.ReturnedFormulaDeletedList, (CType(tableParticipant.DataSet, Datasets.BenefitFamilyDataset)).ReturnedFormula)
                LoadParticipantEBTIssuanceList(obj.ParticipantEBTIssuanceList, obj.ParticipantEBTIssuanceDeletedList, (CType(tableParticipant.DataSet, Datasets.BenefitFamilyDataset)).ParticipantEBTIssuance)
                LoadParticipantSurveyList(obj.ParticipantSurveyList, obj.ParticipantSurveyDeletedList, (CType(tableParticipant.DataSet, Datasets.BenefitFamilyDataset)).ParticipantSurvey)
                LoadFMCheckBookList(obj.FMCheckBookList, obj.FMCheckBookDeletedList, (CType(tableParticipant.DataSet, Datasets.BenefitFamilyDataset)).FMCheckBook)
                LoadAnthroList(obj.AnthroList, obj.AnthroDeletedList, (CType(tableParticipant.DataSet, Datasets.BenefitFamilyDataset)).Anthro)
                LoadInterviewChildList(obj.InterviewChildList, obj.InterviewChildDeletedList, (CType(tableParticipant.DataSet, Datasets.BenefitFamilyDataset)).InterviewChild)
                LoadInterviewInfantList(obj.InterviewInfantList, obj.InterviewInfantDeletedList, (CType(tableParticipant.DataSet, Datasets.BenefitFamilyDataset)).InterviewInfant)
                LoadInterviewPPBFList(obj.InterviewPPBFList, obj.InterviewPPBFDeletedList, (CType(tableParticipant.DataSet, Datasets.BenefitFamilyDataset)).InterviewPPBF)
                LoadInterviewPregnantList(obj.InterviewPregnantList, obj.InterviewPregnantDeletedList, (CType(tableParticipant.DataSet, Datasets.BenefitFamilyDataset)).InterviewPregnant)
                LoadParticipantScannedDocumentList(obj.ParticipantScannedDocumentList, obj.ParticipantScannedDocumentDeletedList, (CType(tableParticipant.DataSet, Datasets.BenefitFamilyDataset)).ParticipantScannedDocument)

            End If

        Next

        ' Deletions run after the insert and update loop, so an object listed in both the list and
        ' the deleted list is updated first and then deleted.
        DeletetableParticipantRow(ParticipantDeletedList, tableParticipant)

    End Sub

    ''' <summary>
    ''' Builds a new Application for each row and appends it to the given list without clearing it,
    ''' so calling this twice on the same list duplicates entries. Child status and certification
    ''' rows are reached through the dataset relations on each row.
    ''' </summary>
    Private Sub LoadApplication(ByVal rows() As Datasets.BenefitFamilyDataset.ApplicationRow, ByVal ApplicationList As ServiceList(Of Application))

        For Each row As Datasets.BenefitFamilyDataset.ApplicationRow In rows
            'append to list
            Dim obj As New Application

            obj.ID = row.ID
            obj.Part_ID = row.Part_ID

            ' Nullable date columns are tested with the IsNull helpers first because reading a
            ' null column through a typed row property throws, and a null column becomes a Nothing
            ' date on the object.
            If row.IsVOCLastCertBegDtNull Then
                obj.VOCLastCertBegDt = Nothing
            Else
                obj.VOCLastCertBegDt = New Nullable(Of DateTimeOffset)(row.VOCLastCertBegDt)
            End If
            If row.IsVOCLastCertEndDtNull Then
                obj.VOCLastCertEndDt = Nothing
            Else
                obj.VOCLastCertEndDt = New Nullable(Of DateTimeOffset)(row.VOCLastCertEndDt)
            End If
            If row.IsVOCBenefitStartDtNull Then
                obj.VOCBenefitStartDt = Nothing
            Else
                obj.VOCBenefitStartDt = New Nullable(Of DateTimeOffset)(row.VOCBenefitStartDt)
            End If
            If row.IsVOCBenefitEndDtNull Then
                obj.VOCBenefitEndDt = Nothing
            Else
                obj.VOCBenefitEndDt = New Nullable(Of DateTimeOffset)(row.VOCBenefitEndDt)
            End If
            ' These columns are copied without a null check, so a null value in any of them makes
            ' the typed property throw during the load.
            obj.ApplicationTypeCd = row.ApplicationTypeCd
            obj.InsertStfpID = row.InsertStfpID
            obj.InsertDt = row.InsertDt
            obj.ModifyStfpID = row.ModifyStfpID
            obj.ApplicationDt = row.ApplicationDt
            obj.ModifyDt = row.ModifyDt
            If row.IsApplicationEndDtNull Then
                obj.ApplicationEndDt = Nothing
            Else
                obj.ApplicationEndDt = New Nullable(Of DateTimeOffset)(row.ApplicationEndDt)
            End If
            LoadParticipantStatus(row.GetParticipantStatusRows, obj.ParticipantStatusList)
            LoadCertification(row.GetCertificationRows, obj.CertificationList)
            ApplicationList.Add(obj)
        Next
    End Sub

    ''' <summary>
    ''' Copies an Application onto a row. Nullable dates without a value become null columns, and
    ''' the audit dates are chosen from the object's flags rather than copied blindly.
    ''' </summary>
    Private Sub UpdatetableApplicationRow(ByVal row As Datasets.BenefitFamilyDataset.ApplicationRow, ByVal obj As Application)

        row.ID = obj.ID
        row.Part_ID = obj.Part_ID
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
        If obj.VOCBenefitStartDt.HasValue Then
            row.VOCBenefitStartDt = obj.VOCBenefitStartDt.Value
        Else
            row.SetVOCBenefitStartDtNull()
        End If
        If obj.VOCBenefitEndDt.HasValue Then
            row.VOCBenefitEndDt = obj.VOCBenefitEndDt.Value
        Else
            row.SetVOCBenefitEndDtNull()
        End If
        row.ApplicationTypeCd = obj.ApplicationTypeCd
        row.InsertStfpID = obj.InsertStfpID
        ' A new object always gets the current UTC time as its insert date, whatever InsertDt it
        ' carries; for example, a new application built with an InsertDt a week old is stored with
        ' now.
        If obj.isNew Then
            row.InsertDt = System.DateTime.UtcNow
        Else
            row.InsertDt = obj.InsertDt
        End If
        row.ModifyStfpID = obj.ModifyStfpID
        row.ApplicationDt = obj.ApplicationDt
        ' Any new or changed object is stamped with the current UTC time as its modify date; only
        ' an unflagged object keeps its own ModifyDt.
        If obj.isChanged Or obj.isNew Then
            row.ModifyDt = System.DateTime.UtcNow
        Else
            row.ModifyDt = obj.ModifyDt
        End If
        If obj.ApplicationEndDt.HasValue Then
            row.ApplicationEndDt = obj.ApplicationEndDt.Value
        Else
            row.SetApplicationEndDtNull()
        End If

    End Sub

    ''' <summary>
    ''' Deletes the rows matching the objects in the deleted list. IDs with no row in the table are
    ''' ignored. The certification and status child rows are removed before the application row
    ''' itself.
    ''' </summary>
    Private Sub DeletetableApplicationRow(ByVal ApplicationList As ServiceList(Of Application), ByVal tableApplication As Datasets.BenefitFamilyDataset.ApplicationDataTable)
        For Each obj As Application In ApplicationList
            'get the row from the table by the primary key
            Dim row As Datasets.BenefitFamilyDataset.ApplicationRow = tableApplication.FindByID(obj.ID)

            If row IsNot Nothing Then
                DeletetableCertificationRow(row.GetCertificationRows)
                DeletetableParticipantStatusRow(row.GetParticipantStatusRows)
                ' DataRow.Delete marks a loaded row as deleted so that the change can be saved
                ' later; a row added since the last AcceptChanges is removed outright.
                row.Delete()
            End If
        Next

    End Sub

    ''' <summary>
    ''' Cascade form used when a parent is being deleted: it takes the related rows directly, so no
    ''' key lookup is done and every row passed in is deleted with its children.
    ''' </summary>
    Private Sub DeletetableApplicationRow(ByVal rows() As Datasets.BenefitFamilyDataset.ApplicationRow)
        For Each row As Datasets.BenefitFamilyDataset.ApplicationRow In rows
            DeletetableCertificationRow(row.GetCertificationRows)
            DeletetableParticipantStatusRow(row.GetParticipantStatusRows)
            row.Delete()
        Next

    End Sub

    ''' <summary>
    ''' Same add-or-update-then-delete pass as the participant loader, applied to applications, with
    ''' statuses and certifications as the child level.
    ''' </summary>
    Private Sub LoadApplicationList(ByVal ApplicationList As ServiceList(Of Application), ByVal ApplicationDeletedList As ServiceList(Of Application),
                                    ByVal tableApplication As Datasets.BenefitFamilyDataset.ApplicationDataTable)

        For Each obj As Application In ApplicationList
            Select Case True
                Case obj.isNew
                    Dim row As Datasets.BenefitFamilyDataset.ApplicationRow = tableApplication.FindByID(obj.ID)
                    If row Is Nothing Then
                        row = CType(tableApplication.NewRow, Datasets.BenefitFamilyDataset.ApplicationRow)
                        UpdatetableApplicationRow(row, obj)
                        tableApplication.AddApplicationRow(row)
                    Else
                        UpdatetableApplicationRow(row, obj)
                    End If

                Case obj.isChanged
                    Dim row As Datasets.BenefitFamilyDataset.ApplicationRow = tableApplication.FindByID(obj.ID)
                    If row IsNot Nothing Then
                        UpdatetableApplicationRow(row, obj)
                    End If
            End Select

            'recurse down the object graph
            If tableApplication.FindByID(obj.ID) IsNot Nothing Then

                ' Both child tables come from the application table's dataset, so they are the
                ' same tables that the relations used by the delete routines point to.
                LoadParticipantStatusList(obj.ParticipantStatusList, obj.ParticipantStatusDeletedList, (CType(tableApplication.DataSet, Datasets.BenefitFamilyDataset)).ParticipantStatus)
                LoadCertificationList(obj.CertificationList, obj.CertificationDeletedList, (CType(tableApplication.DataSet, Datasets.BenefitFamilyDataset)).Certification)

            End If

        Next

        ' Application deletions come after the loop, and each one also removes that application's
        ' certification and status rows.
        DeletetableApplicationRow(ApplicationDeletedList, tableApplication)

    End Sub

    ''' <summary>
    ''' Builds ParticipantStatus objects from rows and appends them to the list. A null
    ''' ChangeReasonCd column becomes an empty string.
    ''' </summary>
    Private Sub LoadParticipantStatus(ByVal rows() As Datasets.BenefitFamilyDataset.ParticipantStatusRow, ByVal ParticipantStatusList As ServiceList(Of ParticipantStatus))

        For Each row As Datasets.BenefitFamilyDataset.ParticipantStatusRow In rows
            'append to list
            Dim obj As New ParticipantStatus

            obj.ID = row.ID
            obj.App_ID = row.App_ID
            obj.WICStatusCd = row.WICStatusCd
            If row.IsChangeReasonCdNull Then
                obj.ChangeReasonCd = String.Empty
            Else
                obj.ChangeReasonCd = row.ChangeReasonCd
            End If
            obj.InsertStfpID = row.InsertStfpID
            obj.InsertDt = row.InsertDt
            obj.RecordedDt = row.RecordedDt
            ParticipantStatusList.Add(obj)
        Next
    End Sub

    ''' <summary>
    ''' ParticipantStatus has no modify date, so only InsertDt is stamped, and only when the object
    ''' is new.
    ''' </summary>
    Private Sub UpdatetableParticipantStatusRow(ByVal row As Datasets.BenefitFamilyDataset.ParticipantStatusRow, ByVal obj As ParticipantStatus)

        row.ID = obj.ID
        row.App_ID = obj.App_ID
        row.WICStatusCd = obj.WICStatusCd
        ' Both null and empty reason codes are written as a null column, so an empty string read
        ' back by LoadParticipantStatus becomes null again when stored; an empty code can never be
        ' saved as an empty string.
        If Not String.IsNullOrEmpty(obj.ChangeReasonCd) Then
            row.ChangeReasonCd = obj.ChangeReasonCd
        Else
            row.SetChangeReasonCdNull()
        End If
        row.InsertStfpID = obj.InsertStfpID
        If obj.isNew Then
            row.InsertDt = System.DateTime.UtcNow
        Else
            row.InsertDt = obj.InsertDt
        End If
        row.RecordedDt = obj.RecordedDt

    End Sub

    ''' <summary>
    ''' Removes the status rows whose IDs appear in the deleted list; IDs with no row are skipped.
    ''' Status rows have no child rows here.
    ''' </summary>
    Private Sub DeletetableParticipantStatusRow(ByVal ParticipantStatusList As ServiceList(Of ParticipantStatus), ByVal tableParticipantStatus As Datasets.BenefitFamilyDataset.ParticipantStatusDataTable)
        For Each obj As ParticipantStatus In ParticipantStatusList
            'get the row from the table by the primary key
            Dim row As Datasets.BenefitFamilyDataset.ParticipantStatusRow = tableParticipantStatus.FindByID(obj.ID)

            If row IsNot Nothing Then
                row.Delete()
            End If
        Next

    End Sub

    ''' <summary>
    ''' Cascade form called while an application is being deleted; it deletes every status row it is
    ''' given.
    ''' </summary>
    Private Sub DeletetableParticipantStatusRow(ByVal rows() As Datasets.BenefitFamilyDataset.ParticipantStatusRow)
        For Each row As Datasets.BenefitFamilyDataset.ParticipantStatusRow In rows
            row.Delete()
        Next

    End Sub

    ''' <summary>
    ''' Statuses have no child collections, so this pass only adds or updates rows and then applies
    ''' deletions.
    ''' </summary>
    Private Sub LoadParticipantStatusList(ByVal ParticipantStatusList As ServiceList(Of ParticipantStatus), ByVal ParticipantStatusDeletedList As ServiceList(Of ParticipantStatus),
                                    ByVal tableParticipantStatus As Datasets.BenefitFamilyDataset.ParticipantStatusDataTable)

        For Each obj As ParticipantStatus In ParticipantStatusList
            Select Case True
                Case obj.isNew
                    Dim row As Datasets.BenefitFamilyDataset.ParticipantStatusRow = tableParticipantStatus.FindByID(obj.ID)
                    If row Is Nothing Then
                        row = CType(tableParticipantStatus.NewRow, Datasets.BenefitFamilyDataset.ParticipantStatusRow)
                        UpdatetableParticipantStatusRow(row, obj)
                        tableParticipantStatus.AddParticipantStatusRow(row)
                    Else
                        UpdatetableParticipantStatusRow(row, obj)
                    End If

                Case obj.isChanged
                    Dim row As Datasets.BenefitFamilyDataset.ParticipantStatusRow = tableParticipantStatus.FindByID(obj.ID)
                    If row IsNot Nothing Then
                        UpdatetableParticipantStatusRow(row, obj)
                    End If
            End Select

            If tableParticipantStatus.FindByID(obj.ID) IsNot Nothing Then
            End If

        Next

        DeletetableParticipantStatusRow(ParticipantStatusDeletedList, tableParticipantStatus)

    End Sub

    ''' <summary>
    ''' Builds Certification objects from rows, loads each one's termination rows into its
    ''' termination list, and appends the objects to the given list.
    ''' </summary>
    Private Sub LoadCertification(ByVal rows() As Datasets.BenefitFamilyDataset.CertificationRow, ByVal CertificationList As ServiceList(Of Certification))

        For Each row As Datasets.BenefitFamilyDataset.CertificationRow In rows
            'append to list
            Dim obj As New Certification

            obj.ID = row.ID
            obj.StartDt = row.StartDt
            obj.CategoricalEligibilityEndDt = row.CategoricalEligibilityEndDt
            obj.ApplicationTypeCd = row.ApplicationTypeCd
            obj.App_ID = row.App_ID
            ' A null SI_ID column is loaded as a Nullable holding Guid.Empty rather than as an
            ' empty Nullable, so HasValue is true on every loaded certification.
            If row.IsSI_IDNull Then
                obj.SI_ID = New Nullable(Of Guid)(Guid.Empty)
            Else
                obj.SI_ID = New Nullable(Of Guid)(row.SI_ID)
            End If

            obj.InsertStfpID = row.InsertStfpID
            obj.InsertDt = row.InsertDt
            obj.ModifyStfpID = row.ModifyStfpID
            obj.ModifyDt = row.ModifyDt
            obj.CertificationEndDt = row.CertificationEndDt
            obj.OriginalCEDt = row.OriginalCEDt
            LoadCertificationTermination(row.GetCertificationTerminationRows, obj.CertificationTerminationList)
            CertificationList.Add(obj)
        Next
    End Sub

    ''' <summary>
    ''' Copies a Certification onto a row, stamping audit dates in the same way as applications: a
    ''' new object gets a fresh InsertDt, and a new or changed one gets a fresh ModifyDt.
    ''' </summary>
    Private Sub UpdatetableCertificationRow(ByVal row As Datasets.BenefitFamilyDataset.CertificationRow, ByVal obj As Certification)

        row.ID = obj.ID
        row.StartDt = obj.StartDt
        row.CategoricalEligibilityEndDt = obj.CategoricalEligibilityEndDt
        row.ApplicationTypeCd = obj.ApplicationTypeCd
        row.App_ID = obj.App_ID
        ' Both an empty Nullable and Guid.Empty are stored as a null SI_ID column. For example, a
        ' row with a null SI_ID loads as Guid.Empty and is written back as null, so the null
        ' column survives a round trip.
        If obj.SI_ID.HasValue Then
            If Not obj.SI_ID.Equals(Guid.Empty) Then
                row.SI_ID = obj.SI_ID.Value
            Else
                row.SetSI_IDNull()
            End If
        Else
            row.SetSI_IDNull()
        End If
        row.InsertStfpID = obj.InsertStfpID
        If obj.isNew Then
            row.InsertDt = System.DateTime.UtcNow
        Else
            row.InsertDt = obj.InsertDt
        End If
        row.ModifyStfpID = obj.ModifyStfpID
        If obj.isChanged Or obj.isNew Then
            row.ModifyDt = System.DateTime.UtcNow
        Else
            row.ModifyDt = obj.ModifyDt
        End If
        row.CertificationEndDt = obj.CertificationEndDt
        row.OriginalCEDt = obj.OriginalCEDt

    End Sub

    ''' <summary>
    ''' Removes the certification rows whose IDs appear in the deleted list, deleting each one's
    ''' termination rows first; IDs with no row are skipped.
    ''' </summary>
    Private Sub DeletetableCertificationRow(ByVal CertificationList As ServiceList(Of Certification), ByVal tableCertification As Datasets.BenefitFamilyDataset.CertificationDataTable)
        For Each obj As Certification In CertificationList
            'get the row from the table by the primary key
            Dim row As Datasets.BenefitFamilyDataset.CertificationRow = tableCertification.FindByID(obj.ID)

            If row IsNot Nothing Then
                DeletetableCertificationTerminationRow(row.GetCertificationTerminationRows)
                row.Delete()
            End If
        Next

    End Sub

End Class
