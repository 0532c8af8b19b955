' Copies certifications and their terminations, blood work, and risk headers and their details
' between business objects and rows of a BenefitFamilyDataset, in both directions. The methods
' that take row arrays build new objects from rows. They map database nulls to Guid.Empty,
' String.Empty or Nothing. The Updatetable methods do the reverse: they turn those empty values
' back into nulls and stamp UTC insert and modify times. The list methods walk an object list, add
' or refresh rows by ID according to each object's isNew and isChanged flags, and pass child lists
' on for certifications and risk headers. They then remove the rows named by the matching deleted
' list.
Imports TALMEBEX.Services.Base.BusinessObjects
Imports TALMEBEX.Services.ClinicServices.Datasets

Partial Public Class BenefitFamilyConvertor

    ''' <summary>
    ''' Deletes each certification's termination rows and then the certification row itself. The
    ''' child lookup needs the parent's key values, which can no longer be read once the parent row
    ''' is deleted.
    ''' </summary>
    Private Sub DeletetableCertificationRow(ByVal rows() As BenefitFamilyDataset.CertificationRow)

        For Each myRow As BenefitFamilyDataset.CertificationRow In rows
            DeletetableCertificationTerminationRow(myRow.GetCertificationTerminationRows())
            ' A row that was added and never accepted is detached by Delete. Any other row stays
            ' in the table in the Deleted state until changes are accepted.
            myRow.Delete()
        Next

    End Sub
    ''' <summary>
    ''' Writes the certification objects into the table. A new object is inserted, or it overwrites
    ''' the row that already has its ID. A changed object overwrites an existing row and is ignored
    ''' when there is none. An object with neither flag is not written. Terminations are then saved
    ''' for every certification that has a row, and deletions run only after the whole list has been
    ''' processed.
    ''' </summary>
    Private Sub LoadCertificationList(ByVal CertificationList As ServiceList(Of Certification), ByVal CertificationDeletedList As ServiceList(Of Certification), ByVal tableCertification As Datasets.BenefitFamilyDataset.CertificationDataTable)


        For Each myObj As Certification In CertificationList

            ' Select Case True takes the first true case, so an object flagged both new and
            ' changed follows the isNew branch.
            Select Case True
                Case myObj.isNew

                    ' Looking the ID up first keeps a second save of the same new object from
                    ' adding a duplicate primary key, which AddCertificationRow would reject with
                    ' a constraint error.
                    Dim myRow As BenefitFamilyDataset.CertificationRow = tableCertification.FindByID(myObj.ID)
                    If myRow Is Nothing Then
                        myRow = tableCertification.NewRow
                        ' The row is filled before it is added, so it enters the table with its
                        ' key and required columns already set.
                        UpdatetableCertificationRow(myRow, myObj)
                        tableCertification.AddCertificationRow(myRow)
                    Else
                        UpdatetableCertificationRow(myRow, myObj)
                    End If
                ' A changed object whose row is missing is not re-added; only new objects create
                ' rows.
                Case myObj.isChanged

                    Dim myRow As BenefitFamilyDataset.CertificationRow = tableCertification.FindByID(myObj.ID)
                    If Not myRow Is Nothing Then
                        UpdatetableCertificationRow(myRow, myObj)
                    End If
            End Select
            ' The row is looked up again rather than reusing myRow because an unchanged object
            ' skips both branches yet may still have a row whose terminations need saving.
            Dim row As BenefitFamilyDataset.CertificationRow = tableCertification.FindByID(myObj.ID)
            If Not row Is Nothing Then
                ' The termination table is reached through the owning dataset, so
                ' tableCertification must belong to a BenefitFamilyDataset or the DirectCast
                ' throws.
                Dim tableCertificationTermination As BenefitFamilyDataset.CertificationTerminationDataTable = DirectCast(tableCertification.DataSet, BenefitFamilyDataset).CertificationTermination
                LoadCertificationTerminationList(myObj.CertificationTerminationList, myObj.CertificationTerminationDeletedList, tableCertificationTermination)
            End If

        Next
        ' Runs once, after every listed certification and its terminations have been written.
        DeletetableCertificationRow(CertificationDeletedList, tableCertification)

    End Sub

    ''' <summary>
    ''' Appends one new CertificationTermination per row, in array order, to the given list without
    ''' clearing it. Null reason codes become String.Empty and null staff IDs become Guid.Empty, the
    ''' same values UpdatetableCertificationTerminationRow turns back into nulls, so a load followed
    ''' by a save leaves those columns null. RecordedDt, EffectiveDt and the audit columns are read
    ''' without a null check and must hold values.
    ''' </summary>
    Private Sub LoadCertificationTermination(ByVal rows() As BenefitFamilyDataset.CertificationTerminationRow, _
                    ByVal CertificationTerminationList As ServiceList(Of CertificationTermination))

        For Each row As BenefitFamilyDataset.CertificationTerminationRow In rows
            Dim newObj As New CertificationTermination

            newObj.ID = row.ID
            newObj.Cert_ID = row.Cert_ID
            If row.IsCertTermReasonCdNull Then
                newObj.CertTermReasonCd = String.Empty
            Else
                newObj.CertTermReasonCd = row.CertTermReasonCd
            End If
            newObj.RecordedDt = row.RecordedDt
            newObj.EffectiveDt = row.EffectiveDt
            If row.IsStfp_IDNull Then
                newObj.Stfp_ID = Guid.Empty
            Else
                newObj.Stfp_ID = row.Stfp_ID
            End If
            If row.IsReinstateReasonCdNull Then
                newObj.ReinstateReasonCd = String.Empty
            Else
                newObj.ReinstateReasonCd = row.ReinstateReasonCd
            End If
            If row.IsReinstateDtNull Then
                ' A null reinstatement date leaves the nullable ReinstateDt without a value, which
                ' the update method writes back as null.
                newObj.ReinstateDt = Nothing
            Else
                newObj.ReinstateDt = row.ReinstateDt
            End If
            If row.IsReinstateStfpIDNull Then
                newObj.ReinstateStfpID = Guid.Empty
            Else
                newObj.ReinstateStfpID = row.ReinstateStfpID
            End If
            ' Audit columns are copied exactly as stored; fresh timestamps are applied only when
            ' saving.
            newObj.InsertStfpID = row.InsertStfpID
            newObj.InsertDt = row.InsertDt
            newObj.ModifyStfpID = row.ModifyStfpID
            newObj.ModifyDt = row.ModifyDt

            CertificationTerminationList.Add(newObj)
        Next
    End Sub

    ''' <summary>
    ''' Copies every field of the object onto the row and is used for both new and existing rows.
    ''' Blank strings and Guid.Empty are written as database nulls, just like missing values. For
    ''' example, a ReinstateReasonCd of "" clears the column rather than storing an empty string.
    ''' </summary>
    Private Sub UpdatetableCertificationTerminationRow(ByVal row As BenefitFamilyDataset.CertificationTerminationRow, _
                    ByVal obj As CertificationTermination)

        row.ID = obj.ID
        row.Cert_ID = obj.Cert_ID
        If Not String.IsNullOrEmpty(obj.CertTermReasonCd) Then
            row.CertTermReasonCd = obj.CertTermReasonCd
        Else
            row.SetCertTermReasonCdNull()
        End If
        row.RecordedDt = obj.RecordedDt
        row.EffectiveDt = obj.EffectiveDt
        ' Stfp_ID is nullable. Having no value and having a value of Guid.Empty both end as a null
        ' column, matching the Guid.Empty used when loading.
        If obj.Stfp_ID.HasValue Then
            If Not obj.Stfp_ID.Equals(Guid.Empty) Then
                row.Stfp_ID = obj.Stfp_ID.Value
            Else
                row.SetStfp_IDNull()
            End If
        Else
            row.SetStfp_IDNull()
        End If

        If Not String.IsNullOrEmpty(obj.ReinstateReasonCd) Then
            row.ReinstateReasonCd = obj.ReinstateReasonCd
        Else
            row.SetReinstateReasonCdNull()
        End If
        If obj.ReinstateDt.HasValue Then
            row.ReinstateDt = obj.ReinstateDt.Value
        Else
            row.SetReinstateDtNull()
        End If
        If obj.ReinstateStfpID.HasValue Then
            If Not obj.ReinstateStfpID.Equals(Guid.Empty) Then
                row.ReinstateStfpID = obj.ReinstateStfpID.Value
            Else
                row.SetReinstateStfpIDNull()
            End If
        Else
            row.SetReinstateStfpIDNull()
        End If
        row.InsertStfpID = obj.InsertStfpID
        ' A new object gets the current UTC time as InsertDt. Otherwise the object's value is
        ' kept, so an existing row's insert time is not overwritten.
        If obj.isNew Then
            row.InsertDt = DateTime.UtcNow
        Else
            row.InsertDt = obj.InsertDt
        End If
        row.ModifyStfpID = obj.ModifyStfpID
        ' ModifyDt is restamped for any new or changed object, while an unchanged object keeps its
        ' stored value. Or evaluates both flags, which only reads them.
        If obj.isChanged Or obj.isNew Then
            row.ModifyDt = DateTime.UtcNow
        Else
            row.ModifyDt = obj.ModifyDt
        End If

    End Sub

    ''' <summary>
    ''' Deletes the row for each object in the deleted list, matching by ID. An object whose row is
    ''' not found is skipped, so repeating a delete does nothing.
    ''' </summary>
    Private Sub DeletetableCertificationTerminationRow(ByVal CertificationTerminationList As Base.BusinessObjects.ServiceList(Of BusinessObjects.CertificationTermination), ByVal tableCertificationTermination As BenefitFamilyDataset.CertificationTerminationDataTable)
        For Each myObj As CertificationTermination In CertificationTerminationList
            Dim myRow As BenefitFamilyDataset.CertificationTerminationRow = tableCertificationTermination.FindByID(myObj.ID)
            If Not myRow Is Nothing Then
                myRow.Delete()
            End If
        Next

    End Sub

    ''' <summary>
    ''' Marks every row in the array deleted. The array is a snapshot, so changing row states does
    ''' not disturb the loop.
    ''' </summary>
    Private Sub DeletetableCertificationTerminationRow(ByVal rows() As BenefitFamilyDataset.CertificationTerminationRow)

        For Each myRow As BenefitFamilyDataset.CertificationTerminationRow In rows
            myRow.Delete()
        Next

    End Sub
    ''' <summary>
    ''' Runs the same add-or-refresh pass as LoadCertificationList for termination objects, then
    ''' removes the rows named by the deleted list. Terminations carry no child lists here, so
    ''' nothing more is saved per row.
    ''' </summary>
    Private Sub LoadCertificationTerminationList(ByVal CertificationTerminationList As ServiceList(Of CertificationTermination), ByVal CertificationTerminationDeletedList As ServiceList(Of CertificationTermination), ByVal tableCertificationTermination As Datasets.BenefitFamilyDataset.CertificationTerminationDataTable)


        For Each myObj As CertificationTermination In CertificationTerminationList

            Select Case True
                Case myObj.isNew

                    Dim myRow As BenefitFamilyDataset.CertificationTerminationRow = tableCertificationTermination.FindByID(myObj.ID)
                    If myRow Is Nothing Then
                        myRow = tableCertificationTermination.NewRow
                        UpdatetableCertificationTerminationRow(myRow, myObj)
                        tableCertificationTermination.AddCertificationTerminationRow(myRow)
                    Else
                        UpdatetableCertificationTerminationRow(myRow, myObj)
                    End If
                Case myObj.isChanged

                    Dim myRow As BenefitFamilyDataset.CertificationTerminationRow = tableCertificationTermination.FindByID(myObj.ID)
                    If Not myRow Is Nothing Then
                        UpdatetableCertificationTerminationRow(myRow, myObj)
                    End If
            End Select
            tableCertificationTermination.FindByID(myObj.ID)

        Next
        DeletetableCertificationTerminationRow(CertificationTerminationDeletedList, tableCertificationTermination)

    End Sub

    ''' <summary>
    ''' Builds one BloodWork per row and appends it to the list. Null readings, lead level and
    ''' collection date become Nothing, null code columns become String.Empty, and a null note
    ''' becomes Nothing.
    ''' </summary>
    Private Sub LoadBloodWork(ByVal rows() As BenefitFamilyDataset.BloodWorkRow, _
                    ByVal BloodWorkList As ServiceList(Of BloodWork))

        For Each row As BenefitFamilyDataset.BloodWorkRow In rows
            Dim newObj As New BloodWork

            newObj.ID = row.ID
            newObj.Part_ID = row.Part_ID
            If row.IsHemoglobinNull Then
                newObj.Hemoglobin = Nothing
            Else
                newObj.Hemoglobin = row.Hemoglobin
            End If
            If row.IsHematocritNull Then
                newObj.Hematocrit = Nothing
            Else
                newObj.Hematocrit = row.Hematocrit
            End If
            If row.IsNoTestPerformedCdNull Then
                newObj.NoTestPerformedCd = String.Empty
            Else
                newObj.NoTestPerformedCd = row.NoTestPerformedCd
            End If
            If row.IsLeadTestinLastYearCdNull Then
                newObj.LeadTestinLastYearCd = String.Empty
            Else
                newObj.LeadTestinLastYearCd = row.LeadTestinLastYearCd
            End If
            newObj.RecordedDt = row.RecordedDt
            If row.IsLeadLevelHighCdNull Then
                newObj.LeadLevelHighCd = String.Empty
            Else
                newObj.LeadLevelHighCd = row.LeadLevelHighCd
            End If
            If row.IsLeadLevelNull Then
                newObj.LeadLevel = Nothing
            Else
                newObj.LeadLevel = row.LeadLevel
            End If
            newObj.DeferredResultsIn = row.DeferredResultsIn
            newObj.BloodWorkTakenIn = row.BloodWorkTakenIn
            ' Unlike the code columns, a null note loads as Nothing. UpdatetableBloodWorkRow
            ' stores both Nothing and "" as null, so a note saved as "" comes back as Nothing.
            If row.IsNotesNull Then
                newObj.Notes = Nothing
            Else
                newObj.Notes = row.Notes
            End If
            If row.IsAltitudeCdNull Then
                newObj.AltitudeCd = String.Empty
            Else
                newObj.AltitudeCd = row.AltitudeCd
            End If
            If row.IsPacksPerDayCdNull Then
                newObj.PacksPerDayCd = String.Empty
            Else
                newObj.PacksPerDayCd = row.PacksPerDayCd
            End If
            newObj.InsertStfpID = row.InsertStfpID
            newObj.InsertDt = row.InsertDt
            newObj.ModifyStfpID = row.ModifyStfpID
            newObj.ModifyDt = row.ModifyDt
            If row.IsCollectionDtNull Then
                newObj.CollectionDt = Nothing
            Else
                newObj.CollectionDt = row.CollectionDt
            End If


            BloodWorkList.Add(newObj)
        Next
    End Sub
    ''' <summary>
    ''' Writes every BloodWork field to the row. Readings and CollectionDt are nullable and are set
    ''' to null when they have no value, and blank text columns, Notes included, are nulled. For
    ''' example, Hemoglobin with no value and an AltitudeCd of "" give null Hemoglobin and
    ''' AltitudeCd columns.
    ''' </summary>
    Private Sub UpdatetableBloodWorkRow(ByVal row As BenefitFamilyDataset.BloodWorkRow, _
                    ByVal obj As BloodWork)

        row.ID = obj.ID
        row.Part_ID = obj.Part_ID
        If obj.Hemoglobin.HasValue Then
            row.Hemoglobin = obj.Hemoglobin.Value
        Else
            row.SetHemoglobinNull()
        End If
        If obj.Hematocrit.HasValue Then
            row.Hematocrit = obj.Hematocrit.Value
        Else
            row.SetHematocritNull()
        End If
        If Not String.IsNullOrEmpty(obj.NoTestPerformedCd) Then
            row.NoTestPerformedCd = obj.NoTestPerformedCd
        Else
            row.SetNoTestPerformedCdNull()
        End If
        If Not String.IsNullOrEmpty(obj.LeadTestinLastYearCd) Then
            row.LeadTestinLastYearCd = obj.LeadTestinLastYearCd
        Else
            row.SetLeadTestinLastYearCdNull()
        End If
        row.RecordedDt = obj.RecordedDt
        If Not String.IsNullOrEmpty(obj.LeadLevelHighCd) Then
            row.LeadLevelHighCd = obj.LeadLevelHighCd
        Else
            row.SetLeadLevelHighCdNull()
        End If
        If obj.LeadLevel.HasValue Then
            row.LeadLevel = obj.LeadLevel.Value
        Else
            row.SetLeadLevelNull()
        End If
        row.DeferredResultsIn = obj.DeferredResultsIn
        row.BloodWorkTakenIn = obj.BloodWorkTakenIn
        If Not String.IsNullOrEmpty(obj.Notes) Then
            row.Notes = obj.Notes
        Else
            row.SetNotesNull()
        End If
        If Not String.IsNullOrEmpty(obj.AltitudeCd) Then
            row.AltitudeCd = obj.AltitudeCd
        Else
            row.SetAltitudeCdNull()
        End If
        If Not String.IsNullOrEmpty(obj.PacksPerDayCd) Then
            row.PacksPerDayCd = obj.PacksPerDayCd
        Else
            row.SetPacksPerDayCdNull()
        End If
        row.InsertStfpID = obj.InsertStfpID
        ' Uses the same timestamp rule as terminations: a new object gets a fresh UTC InsertDt and
        ' ModifyDt, while a changed one gets only a fresh ModifyDt.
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
        If obj.CollectionDt.HasValue Then
            row.CollectionDt = obj.CollectionDt.Value
        Else
            row.SetCollectionDtNull()
        End If

    End Sub

    ''' <summary>
    ''' Deletes rows by ID for the blood work objects in the deleted list and ignores IDs that have
    ''' no row.
    ''' </summary>
    Private Sub DeletetableBloodWorkRow(ByVal BloodWorkList As Base.BusinessObjects.ServiceList(Of BusinessObjects.BloodWork), ByVal tableBloodWork As BenefitFamilyDataset.BloodWorkDataTable)
        For Each myObj As BloodWork In BloodWorkList


            Dim myRow As BenefitFamilyDataset.BloodWorkRow = tableBloodWork.FindByID(myObj.ID)
            If Not myRow Is Nothing Then
                myRow.Delete()
            End If
        Next

    End Sub

    Private Sub DeletetableBloodWorkRow(ByVal rows() As BenefitFamilyDataset.BloodWorkRow)

        For Each myRow As BenefitFamilyDataset.BloodWorkRow In rows
            myRow.Delete()
        Next

    End Sub
    ''' <summary>
    ''' Runs the add-or-refresh pass for blood work objects and then removes the rows for the
    ''' deleted list. Blood work has no child list to follow.
    ''' </summary>
    Private Sub LoadBloodWorkList(ByVal BloodWorkList As ServiceList(Of BloodWork), ByVal BloodWorkDeletedList As ServiceList(Of BloodWork), ByVal tableBloodWork As Datasets.BenefitFamilyDataset.BloodWorkDataTable)


        For Each myObj As BloodWork In BloodWorkList

            Select Case True
                Case myObj.isNew

                    Dim myRow As BenefitFamilyDataset.BloodWorkRow = tableBloodWork.FindByID(myObj.ID)
                    If myRow Is Nothing Then
                        myRow = tableBloodWork.NewRow
                        UpdatetableBloodWorkRow(myRow, myObj)
                        tableBloodWork.AddBloodWorkRow(myRow)
                    Else
                        UpdatetableBloodWorkRow(myRow, myObj)
                    End If
                Case myObj.isChanged

                    Dim myRow As BenefitFamilyDataset.BloodWorkRow = tableBloodWork.FindByID(myObj.ID)
                    If Not myRow Is Nothing Then
                        UpdatetableBloodWorkRow(myRow, myObj)
                    End If
            End Select
            tableBloodWork.FindByID(myObj.ID)

        Next
        DeletetableBloodWorkRow(BloodWorkDeletedList, tableBloodWork)

    End Sub

    ''' <summary>
    ''' Builds one RiskHeader per row, mapping null staff IDs and a null Cert_ID to Guid.Empty and
    ''' null dates to Nothing. It fills the header's RiskDetList from its detail rows before adding
    ''' it, so each header arrives with its details already loaded.
    ''' </summary>
    Private Sub LoadRiskHeader(ByVal rows() As BenefitFamilyDataset.RiskHeaderRow, _
                    ByVal RiskHeaderList As ServiceList(Of RiskHeader))

        For Each row As BenefitFamilyDataset.RiskHeaderRow In rows
            Dim newObj As New RiskHeader

            newObj.ID = row.ID
            newObj.HighRiskIn = row.HighRiskIn
            newObj.Part_ID = row.Part_ID
            newObj.MoreAssessmentIn = row.MoreAssessmentIn
            newObj.HRResolvedIn = row.HRResolvedIn
            If row.IsHRResolvedStfpIDNull Then
                newObj.HRResolvedStfpID = Guid.Empty
            Else
                newObj.HRResolvedStfpID = row.HRResolvedStfpID
            End If
            If row.IsCert_IDNull Then
                newObj.Cert_ID = Guid.Empty
            Else
                newObj.Cert_ID = row.Cert_ID
            End If
            newObj.InsertStfpID = row.InsertStfpID
            newObj.InsertDt = row.InsertDt
            newObj.ModifyStfpID = row.ModifyStfpID
            newObj.ModifyDt = row.ModifyDt
            newObj.RecordedDt = row.RecordedDt
            If row.IsHRResolvedDtNull Then
                newObj.HRResolvedDt = Nothing
            Else
                newObj.HRResolvedDt = row.HRResolvedDt
            End If
            If row.IsUpdateDtNull Then
                newObj.UpdateDt = Nothing
            Else
                newObj.UpdateDt = row.UpdateDt
            End If
            If row.IsUpdateStfpIDNull Then
                newObj.UpdateStfpID = Guid.Empty
            Else
                newObj.UpdateStfpID = row.UpdateStfpID
            End If

            ' GetRiskDetRows follows the dataset relation from this header row, so only the detail
            ' rows related to it are loaded into this header's list.
            LoadRiskDet(row.GetRiskDetRows(), newObj.RiskDetList)


            RiskHeaderList.Add(newObj)
        Next
    End Sub
    ''' <summary>
    ''' Writes the header fields to the row. Cert_ID and the optional staff IDs become null when
    ''' they are absent or equal to Guid.Empty. HighRiskIn, MoreAssessmentIn, HRResolvedIn and
    ''' RecordedDt are written as given.
    ''' </summary>
    Private Sub UpdatetableRiskHeaderRow(ByVal row As BenefitFamilyDataset.RiskHeaderRow, _
                    ByVal obj As RiskHeader)

        row.ID = obj.ID
        row.HighRiskIn = obj.HighRiskIn
        row.Part_ID = obj.Part_ID
        row.MoreAssessmentIn = obj.MoreAssessmentIn
        row.HRResolvedIn = obj.HRResolvedIn
        If obj.HRResolvedStfpID.HasValue Then
            If Not obj.HRResolvedStfpID.Equals(Guid.Empty) Then
                row.HRResolvedStfpID = obj.HRResolvedStfpID.Value
            Else
                row.SetHRResolvedStfpIDNull()
            End If
        Else
            row.SetHRResolvedStfpIDNull()
        End If
        ' A header whose Cert_ID is Guid.Empty is saved with a null certification column and loads
        ' back as Guid.Empty.
        If obj.Cert_ID.HasValue Then
            If Not obj.Cert_ID.Equals(Guid.Empty) Then
                row.Cert_ID = obj.Cert_ID.Value
            Else
                row.SetCert_IDNull()
            End If
        Else
            row.SetCert_IDNull()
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
        row.RecordedDt = obj.RecordedDt
        If obj.HRResolvedDt.HasValue Then
            row.HRResolvedDt = obj.HRResolvedDt.Value
        Else
            row.SetHRResolvedDtNull()
        End If
        If obj.UpdateDt.HasValue Then
            row.UpdateDt = obj.UpdateDt.Value
        Else
            row.SetUpdateDtNull()
        End If
        If obj.UpdateStfpID.HasValue Then
            If Not obj.UpdateStfpID.Equals(Guid.Empty) Then
                row.UpdateStfpID = obj.UpdateStfpID.Value
            Else
                row.SetUpdateStfpIDNull()
            End If
        Else
            row.SetUpdateStfpIDNull()
        End If

    End Sub

    ''' <summary>
    ''' For each header in the deleted list that still has a row, deletes its detail rows first and
    ''' then the header row, so the details are removed together with their header.
    ''' </summary>
    Private Sub DeletetableRiskHeaderRow(ByVal RiskHeaderList As Base.BusinessObjects.ServiceList(Of BusinessObjects.RiskHeader), ByVal tableRiskHeader As BenefitFamilyDataset.RiskHeaderDataTable)
        For Each myObj As RiskHeader In RiskHeaderList


            Dim myRow As BenefitFamilyDataset.RiskHeaderRow = tableRiskHeader.FindByID(myObj.ID)
            If Not myRow Is Nothing Then
                DeletetableRiskDetRow(myRow.GetRiskDetRows())
                myRow.Delete()
            End If
        Next

    End Sub

    ''' <summary>
    ''' Deletes whole header rows with their details. The details go first because the child lookup
    ''' needs the header's key values, which are unreadable after Delete.
    ''' </summary>
    Private Sub DeletetableRiskHeaderRow(ByVal rows() As BenefitFamilyDataset.RiskHeaderRow)

        For Each myRow As BenefitFamilyDataset.RiskHeaderRow In rows
            DeletetableRiskDetRow(myRow.GetRiskDetRows())
            myRow.Delete()
        Next

    End Sub
    ''' <summary>
    ''' Runs the add-or-refresh pass for risk headers. Each header that has a row afterwards has its
    ''' detail list saved into the dataset's RiskDet table, and at the end the rows for headers in
    ''' the deleted list are removed.
    ''' </summary>
    Private Sub LoadRiskHeaderList(ByVal RiskHeaderList As ServiceList(Of RiskHeader), ByVal RiskHeaderDeletedList As ServiceList(Of RiskHeader), ByVal tableRiskHeader As Datasets.BenefitFamilyDataset.RiskHeaderDataTable)


        For Each myObj As RiskHeader In RiskHeaderList

            Select Case True
                Case myObj.isNew

                    Dim myRow As BenefitFamilyDataset.RiskHeaderRow = tableRiskHeader.FindByID(myObj.ID)
                    If myRow Is Nothing Then
                        myRow = tableRiskHeader.NewRow
                        UpdatetableRiskHeaderRow(myRow, myObj)
                        tableRiskHeader.AddRiskHeaderRow(myRow)
                    Else
                        UpdatetableRiskHeaderRow(myRow, myObj)
                    End If
                Case myObj.isChanged

                    Dim myRow As BenefitFamilyDataset.RiskHeaderRow = tableRiskHeader.FindByID(myObj.ID)
                    If Not myRow Is Nothing Then
                        UpdatetableRiskHeaderRow(myRow, myObj)
                    End If
            End Select
            Dim row As BenefitFamilyDataset.RiskHeaderRow = tableRiskHeader.FindByID(myObj.ID)
            If Not row Is Nothing Then
                ' The RiskDet table is reached through the header table's dataset, which must be a
                ' BenefitFamilyDataset for the cast to succeed.
                Dim tableRiskDet As BenefitFamilyDataset.RiskDetDataTable = DirectCast(tableRiskHeader.DataSet, BenefitFamilyDataset).RiskDet
                LoadRiskDetList(myObj.RiskDetList, myObj.RiskDetDeletedList, tableRiskDet)
            End If

        Next
        DeletetableRiskHeaderRow(RiskHeaderDeletedList, tableRiskHeader)

    End Sub

    ''' <summary>
    ''' Builds one RiskDet per row. Only ParticipantRiskPrtyNr and CopiedFromPreviousIn are
    ''' null-checked and become Nothing, so the other columns must hold values.
    ''' </summary>
    Private Sub LoadRiskDet(ByVal rows() As BenefitFamilyDataset.RiskDetRow, _
                    ByVal RiskDetList As ServiceList(Of RiskDet))

        For Each row As BenefitFamilyDataset.RiskDetRow In rows
            Dim newObj As New RiskDet

            newObj.ID = row.ID
            newObj.ParticipantRiskCd = row.ParticipantRiskCd
            If row.IsParticipantRiskPrtyNrNull Then
                newObj.ParticipantRiskPrtyNr = Nothing
            Else
                newObj.ParticipantRiskPrtyNr = row.ParticipantRiskPrtyNr
            End If
            newObj.ManuallyEnteredIn = row.ManuallyEnteredIn
            newObj.RskH_ID = row.RskH_ID
            newObj.InsertStfpID = row.InsertStfpID
            newObj.InsertDt = row.InsertDt
            newObj.ModifyStfpID = row.ModifyStfpID
            newObj.ModifyDt = row.ModifyDt
            If row.IsCopiedFromPreviousInNull Then
                newObj.CopiedFromPreviousIn = Nothing
            Else
                newObj.CopiedFromPreviousIn = row.CopiedFromPreviousIn
            End If


            RiskDetList.Add(newObj)
        Next
    End Sub
    ''' <summary>
    ''' Writes the detail fields to the row. A priority number or copied flag without a value is
    ''' stored as null, and RskH_ID is copied as given, so the row links to whatever header the
    ''' object names.
    ''' </summary>
    Private Sub UpdatetableRiskDetRow(ByVal row As BenefitFamilyDataset.RiskDetRow, _
                    ByVal obj As RiskDet)

        row.ID = obj.ID
        row.ParticipantRiskCd = obj.ParticipantRiskCd
        If obj.ParticipantRiskPrtyNr.HasValue Then
            row.ParticipantRiskPrtyNr = obj.ParticipantRiskPrtyNr.Value
        Else
            row.SetParticipantRiskPrtyNrNull()
        End If
        row.ManuallyEnteredIn = obj.ManuallyEnteredIn
        row.RskH_ID = obj.RskH_ID
        row.InsertStfpID = obj.InsertStfpID
        If obj.isNew Then
            row.InsertDt = DateTime.UtcNow
        Else
            row.InsertDt = obj.InsertDt
        End If
        row.ModifyStfpID = obj.ModifyStfpID
        ' A new detail gets both timestamps set to the current UTC time, while a changed one gets
        ' only ModifyDt.
        If obj.isChanged Or obj.isNew Then
            row.ModifyDt = DateTime.UtcNow
        Else
            row.ModifyDt = obj.ModifyDt
        End If
        If obj.CopiedFromPreviousIn.HasValue Then
            row.CopiedFromPreviousIn = obj.CopiedFromPreviousIn.Value
        Else
            row.SetCopiedFromPreviousInNull()
        End If

    End Sub

    ''' <summary>
    ''' Deletes detail rows by ID for the objects in the deleted list and skips IDs that have no
    ''' row.
    ''' </summary>
    Private Sub DeletetableRiskDetRow(ByVal RiskDetList As Base.BusinessObjects.ServiceList(Of BusinessObjects.RiskDet), ByVal tableRiskDet As BenefitFamilyDataset.RiskDetDataTable)
        For Each myObj As RiskDet In RiskDetList


            Dim myRow As BenefitFamilyDataset.RiskDetRow = tableRiskDet.FindByID(myObj.ID)
            If Not myRow Is Nothing Then
                myRow.Delete()
            End If
        Next

    End Sub

    ''' <summary>
    ''' Marks each given detail row deleted; both header delete methods call it before deleting the
    ''' header row itself.
    ''' </summary>
    Private Sub DeletetableRiskDetRow(ByVal rows() As BenefitFamilyDataset.RiskDetRow)

        For Each myRow As BenefitFamilyDataset.RiskDetRow In rows
            myRow.Delete()
        Next

    End Sub
End Class
