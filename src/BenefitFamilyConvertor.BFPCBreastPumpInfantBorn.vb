' Copies benefit-family records between typed BenefitFamilyDataset rows and ServiceList
' collections of business objects, in both directions. Each Load<Type>(rows, list) method builds a
' fresh object per row, fills nested child lists from related rows, and appends it. Each
' Load<Type>List(list, deletedList, table) writes objects back by primary key: it inserts or
' overwrites rows for new objects, updates existing rows for changed ones, then marks rows from
' the deleted list as deleted. Parents are written before their children, which are reached
' through the table's owning DataSet, and parent rows are deleted only after their child rows. Row
' writers map empty values to DBNull and stamp audit times in UTC.
Imports TALMEBEX.Services.ClinicServices.Datasets
Imports TALMEBEX.Services.Base.BusinessObjects

Partial Public Class BenefitFamilyConvertor
#Region " Private Methods "

    ''' <summary>
    ''' Writes contacts into the table, then descends into each contact's documentation list, so a
    ''' contact's row is present before its documentation rows are written. The table must belong to
    ''' a BenefitFamilyDataset.
    ''' </summary>
    Private Sub LoadBFPCContactList(ByVal BFPCContactList As ServiceList(Of BFPCContact), ByVal BFPCContactDeletedList As ServiceList(Of BFPCContact), ByVal tableBFPCContact As BenefitFamilyDataset.BFPCContactDataTable)

        Dim rowBFPCContact As BenefitFamilyDataset.BFPCContactRow
        Dim tableBFPCDocumentation As BenefitFamilyDataset.BFPCDocumentationDataTable
        For Each obj As BFPCContact In BFPCContactList

            ' A new object whose ID already has a row gets that row overwritten instead of a
            ' second row added, which would break the primary key on ID.
            If obj.isNew = True Then

                rowBFPCContact = tableBFPCContact.FindByID(obj.ID)
                If rowBFPCContact Is Nothing Then
                    rowBFPCContact = tableBFPCContact.NewRow
                    UpdatetableBFPCContactRow(rowBFPCContact, obj)
                    tableBFPCContact.AddBFPCContactRow(rowBFPCContact)
                Else
                    UpdatetableBFPCContactRow(rowBFPCContact, obj)
                End If

            Else
                ' A changed object with no matching row is skipped without error. Unchanged
                ' objects fall through with no write.
                If obj.isChanged = True Then
                    rowBFPCContact = tableBFPCContact.FindByID(obj.ID)
                    If Not rowBFPCContact Is Nothing Then
                        UpdatetableBFPCContactRow(rowBFPCContact, obj)
                    End If
                End If

            End If

            ' The row is looked up again because the branches above may have just added it, or
            ' skipped an unchanged one that still exists. Children are processed whenever a row
            ' with this ID is present, whether or not the contact itself changed.
            rowBFPCContact = tableBFPCContact.FindByID(obj.ID)

            If Not rowBFPCContact Is Nothing Then
                ' DirectCast throws if the table's DataSet is another type. If the table has no
                ' DataSet, the cast yields Nothing and reading BFPCDocumentation fails.
                tableBFPCDocumentation = DirectCast(tableBFPCContact.DataSet, BenefitFamilyDataset).BFPCDocumentation
                LoadBFPCDocumentationList(obj.BFPCDocumentationList, obj.BFPCDocumentationDeletedList, tableBFPCDocumentation)
            End If


        Next
        ' Deletions run after all inserts and updates, so an ID appearing in both lists ends up
        ' deleted. Deleting a row added in this same pass removes it outright instead of leaving
        ' it marked deleted.
        DeletetableBFPCContactRow(BFPCContactDeletedList, tableBFPCContact)

    End Sub

    ''' <summary>
    ''' Reads every column straight from the typed row, so each must hold a value, since typed row
    ''' getters throw on DBNull. Objects are appended in the order of the rows array.
    ''' </summary>
    Private Sub LoadBFPCDocumentation(ByVal rows() As BenefitFamilyDataset.BFPCDocumentationRow, ByVal BFPCDocumentationList As ServiceList(Of BFPCDocumentation))

        For Each row As BenefitFamilyDataset.BFPCDocumentationRow In rows
            Dim obj As BFPCDocumentation = New BFPCDocumentation
            obj.ID = row.ID
            obj.BFPCC_ID = row.BFPCC_ID
            obj.BFPCT_ID = row.BFPCT_ID
            obj.InsertStfpID = row.InsertStfpID
            obj.InsertDt = row.InsertDt
            obj.ModifyStfpID = row.ModifyStfpID
            obj.ModifyDt = row.ModifyDt
            BFPCDocumentationList.Add(obj)
        Next

    End Sub
    ''' <summary>
    ''' InsertDt is taken from the object only when it is not new. A new object gets the current UTC
    ''' time regardless of what it carries.
    ''' </summary>
    Private Sub UpdatetableBFPCDocumentationRow(ByVal row As BenefitFamilyDataset.BFPCDocumentationRow, ByVal obj As BFPCDocumentation)

        row.ID = obj.ID
        row.BFPCC_ID = obj.BFPCC_ID
        row.BFPCT_ID = obj.BFPCT_ID
        row.InsertStfpID = obj.InsertStfpID
        If obj.isNew Then
            row.InsertDt = DateTime.UtcNow
        Else
            row.InsertDt = obj.InsertDt
        End If
        row.ModifyStfpID = obj.ModifyStfpID
        ' Within this file the list loader calls this only for new or changed objects, so from
        ' there ModifyDt is always restamped. The stored ModifyDt is kept only when an unchanged,
        ' non-new object is passed in.
        If obj.isChanged Or obj.isNew Then row.ModifyDt = DateTime.UtcNow Else row.ModifyDt = obj.ModifyDt

    End Sub
    ''' <summary>
    ''' Deletes by ID lookup, skipping IDs that have no row; the overload below deletes rows already
    ''' in hand.
    ''' </summary>
    Private Sub DeletetableBFPCDocumentationRow(ByVal BFPCDocumentationList As ServiceList(Of BFPCDocumentation), ByVal tableBFPCDocumentation As BenefitFamilyDataset.BFPCDocumentationDataTable)

        Dim rowBFPCDocumentation As BenefitFamilyDataset.BFPCDocumentationRow

        For Each BFPCDocumentation In BFPCDocumentationList
            rowBFPCDocumentation = tableBFPCDocumentation.FindByID(BFPCDocumentation.ID)
            If Not rowBFPCDocumentation Is Nothing Then
                rowBFPCDocumentation.Delete()
            End If
        Next

    End Sub
    Private Sub DeletetableBFPCDocumentationRow(ByVal rows() As BenefitFamilyDataset.BFPCDocumentationRow)

        For Each row As BenefitFamilyDataset.BFPCDocumentationRow In rows
            row.Delete()
        Next

    End Sub

    Private Sub LoadBFPCDocumentationList(ByVal BFPCDocumentationList As ServiceList(Of BFPCDocumentation), ByVal BFPCDocumentationDeletedList As ServiceList(Of BFPCDocumentation), ByVal tableBFPCDocumentation As BenefitFamilyDataset.BFPCDocumentationDataTable)

        Dim rowBFPCDocumentation As BenefitFamilyDataset.BFPCDocumentationRow

        ' Follows the same insert, overwrite and update rules as the contact loader. Documentation
        ' has no child lists, so nothing follows the write.
        For Each obj As BFPCDocumentation In BFPCDocumentationList

            If obj.isNew = True Then
                rowBFPCDocumentation = tableBFPCDocumentation.FindByID(obj.ID)
                If rowBFPCDocumentation Is Nothing Then
                    rowBFPCDocumentation = tableBFPCDocumentation.NewRow
                    UpdatetableBFPCDocumentationRow(rowBFPCDocumentation, obj)
                    tableBFPCDocumentation.AddBFPCDocumentationRow(rowBFPCDocumentation)
                Else
                    UpdatetableBFPCDocumentationRow(rowBFPCDocumentation, obj)
                End If

            Else
                If obj.isChanged = True Then
                    rowBFPCDocumentation = tableBFPCDocumentation.FindByID(obj.ID)
                    If Not rowBFPCDocumentation Is Nothing Then
                        UpdatetableBFPCDocumentationRow(rowBFPCDocumentation, obj)
                    End If
                End If
            End If

            rowBFPCDocumentation = tableBFPCDocumentation.FindByID(obj.ID)

        Next
        ' Runs after the writes, so an ID in both lists ends deleted, as in the contact loader.
        DeletetableBFPCDocumentationRow(BFPCDocumentationDeletedList, tableBFPCDocumentation)

    End Sub

    ''' <summary>
    ''' Null columns become sentinel values: Guid.Empty for the ID columns, String.Empty for the
    ''' codes and Nothing for the contacts. UpdatetableBreastPumpRow turns each sentinel back into
    ''' DBNull, so a null SI_ID read here and written back stays null.
    ''' </summary>
    Private Sub LoadBreastPump(ByVal rows() As BenefitFamilyDataset.BreastPumpRow, ByVal BreastPumpList As ServiceList(Of BreastPump))

        For Each row As BenefitFamilyDataset.BreastPumpRow In rows
            Dim obj As BreastPump = New BreastPump
            obj.ID = row.ID
            obj.Preg_ID = row.Preg_ID
            If row.IsSIIHIssued_IDNull Then
                obj.SIIHIssued_ID = Guid.Empty
            Else
                obj.SIIHIssued_ID = row.SIIHIssued_ID
            End If
            If row.IsIssueReasonCdNull Then
                obj.IssueReasonCd = String.Empty
            Else
                obj.IssueReasonCd = row.IssueReasonCd
            End If
            If row.IsSI_IDNull Then
                obj.SI_ID = Guid.Empty
            Else
                obj.SI_ID = row.SI_ID
            End If
            If row.IsSIIHDisposition_IDNull Then
                obj.SIIHDisposition_ID = Guid.Empty
            Else
                obj.SIIHDisposition_ID = row.SIIHDisposition_ID
            End If
            If row.IsProofofIdentityCdNull Then
                obj.ProofofIdentityCd = String.Empty
            Else
                obj.ProofofIdentityCd = row.ProofofIdentityCd
            End If


            ' Contacts read as Nothing rather than String.Empty, but the writer treats both as
            ' null.
            If row.IsContact1Null Then
                obj.Contact1 = Nothing
            Else
                obj.Contact1 = row.Contact1
            End If
            If row.IsContact2Null Then
                obj.Contact2 = Nothing
            Else
                obj.Contact2 = row.Contact2
            End If
            If row.IsContact3Null Then
                obj.Contact3 = Nothing
            Else
                obj.Contact3 = row.Contact3
            End If
            obj.InsertStfpID = row.InsertStfpID
            obj.InsertDt = row.InsertDt
            obj.ModifyStfpID = row.ModifyStfpID
            obj.ModifyDt = row.ModifyDt
            obj.RecordedDt = row.RecordedDt

            ' Child supplies are attached before the pump is appended, reading rows through the
            ' pump row's BFSupply relation.
            LoadBFSupply(row.GetBFSupplyRows, obj.BFSupplyList)

            BreastPumpList.Add(obj)
        Next

    End Sub
    Private Sub UpdatetableBreastPumpRow(ByVal row As BenefitFamilyDataset.BreastPumpRow, ByVal obj As BreastPump)

        row.ID = obj.ID
        row.Preg_ID = obj.Preg_ID
        ' Both a missing value and Guid.Empty are stored as DBNull, so Guid.Empty is never written
        ' as a real ID. For example, SIIHIssued_ID = Guid.Empty writes null, which LoadBreastPump
        ' reads back as Guid.Empty.
        If obj.SIIHIssued_ID.HasValue Then
            If Not obj.SIIHIssued_ID.Equals(Guid.Empty) Then
                row.SIIHIssued_ID = obj.SIIHIssued_ID.Value
            Else
                row.SetSIIHIssued_IDNull()
            End If
        Else
            row.SetSIIHIssued_IDNull()
        End If
        ' Nothing and "" both become DBNull. Any other text, including whitespace only, is stored
        ' as is.
        If Not String.IsNullOrEmpty(obj.IssueReasonCd) Then
            row.IssueReasonCd = obj.IssueReasonCd
        Else
            row.SetIssueReasonCdNull()
        End If
        If obj.SI_ID.HasValue Then
            If Not obj.SI_ID.Equals(Guid.Empty) Then
                row.SI_ID = obj.SI_ID.Value
            Else
                row.SetSI_IDNull()
            End If
        Else
            row.SetSI_IDNull()
        End If
        If obj.SIIHDisposition_ID.HasValue Then
            If Not obj.SIIHDisposition_ID.Equals(Guid.Empty) Then
                row.SIIHDisposition_ID = obj.SIIHDisposition_ID.Value
            Else
                row.SetSIIHDisposition_IDNull()
            End If
        Else
            row.SetSIIHDisposition_IDNull()
        End If
        If Not String.IsNullOrEmpty(obj.ProofofIdentityCd) Then
            row.ProofofIdentityCd = obj.ProofofIdentityCd
        Else
            row.SetProofofIdentityCdNull()
        End If

        If Not String.IsNullOrEmpty(obj.Contact1) Then
            row.Contact1 = obj.Contact1
        Else
            row.SetContact1Null()
        End If
        If Not String.IsNullOrEmpty(obj.Contact2) Then
            row.Contact2 = obj.Contact2
        Else
            row.SetContact2Null()
        End If
        If Not String.IsNullOrEmpty(obj.Contact3) Then
            row.Contact3 = obj.Contact3
        Else
            row.SetContact3Null()
        End If
        row.InsertStfpID = obj.InsertStfpID
        If obj.isNew Then
            row.InsertDt = DateTime.UtcNow
        Else
            row.InsertDt = obj.InsertDt
        End If
        row.ModifyStfpID = obj.ModifyStfpID
        If obj.isChanged Or obj.isNew Then row.ModifyDt = DateTime.UtcNow Else row.ModifyDt = obj.ModifyDt
        ' RecordedDt is copied unchanged, unlike the insert and modify times above.
        row.RecordedDt = obj.RecordedDt

    End Sub
    Private Sub DeletetableBreastPumpRow(ByVal BreastPumpList As ServiceList(Of BreastPump), ByVal tableBreastPump As BenefitFamilyDataset.BreastPumpDataTable)

        Dim rowBreastPump As BenefitFamilyDataset.BreastPumpRow

        For Each BreastPump In BreastPumpList
            rowBreastPump = tableBreastPump.FindByID(BreastPump.ID)
            If Not rowBreastPump Is Nothing Then
                ' Child supply rows are deleted first so none remains pointing at a deleted pump,
                ' whatever delete rule the relation has.
                DeletetableBFSupplyRow(rowBreastPump.GetBFSupplyRows)
                rowBreastPump.Delete()
            End If
        Next

    End Sub
    ''' <summary>
    ''' Applies the same child-first cascade to pump rows already selected by the caller.
    ''' </summary>
    Private Sub DeletetableBreastPumpRow(ByVal rows() As BenefitFamilyDataset.BreastPumpRow)
        For Each row As BenefitFamilyDataset.BreastPumpRow In rows
            DeletetableBFSupplyRow(row.GetBFSupplyRows)
            row.Delete()
        Next
    End Sub
    ''' <summary>
    ''' Mirrors the contact loader. Pumps are written first; each pump whose row exists then has its
    ''' supplies written to the dataset's BFSupply table; finally the deleted pumps and their
    ''' supplies are removed.
    ''' </summary>
    Private Sub LoadBreastPumpList(ByVal BreastPumpList As ServiceList(Of BreastPump), ByVal BreastPumpDeletedList As ServiceList(Of BreastPump), ByVal tableBreastPump As BenefitFamilyDataset.BreastPumpDataTable)

        Dim rowBreastPump As BenefitFamilyDataset.BreastPumpRow
        Dim tableBFSupply As BenefitFamilyDataset.BFSupplyDataTable
        For Each obj As BreastPump In BreastPumpList

            If obj.isNew = True Then

                rowBreastPump = tableBreastPump.FindByID(obj.ID)
                If rowBreastPump Is Nothing Then
                    rowBreastPump = tableBreastPump.NewRow
                    UpdatetableBreastPumpRow(rowBreastPump, obj)
                    tableBreastPump.AddBreastPumpRow(rowBreastPump)
                Else
                    UpdatetableBreastPumpRow(rowBreastPump, obj)
                End If

            Else
                If obj.isChanged = True Then
                    rowBreastPump = tableBreastPump.FindByID(obj.ID)
                    If Not rowBreastPump Is Nothing Then
                        UpdatetableBreastPumpRow(rowBreastPump, obj)
                    End If
                End If

            End If

            rowBreastPump = tableBreastPump.FindByID(obj.ID)

            If Not rowBreastPump Is Nothing Then
                ' The pump table must sit in a BenefitFamilyDataset, as with the contact loader;
                ' otherwise the cast or the property read fails.
                tableBFSupply = DirectCast(tableBreastPump.DataSet, BenefitFamilyDataset).BFSupply
                LoadBFSupplyList(obj.BFSupplyList, obj.BFSupplyDeletedList, tableBFSupply)
            End If


        Next
        DeletetableBreastPumpRow(BreastPumpDeletedList, tableBreastPump)

    End Sub

    ''' <summary>
    ''' Only NSIT_ID is null-checked, and BFSupply carries no modify columns, so only the insert
    ''' audit fields are read.
    ''' </summary>
    Private Sub LoadBFSupply(ByVal rows() As BenefitFamilyDataset.BFSupplyRow, ByVal BFSupplyList As ServiceList(Of BFSupply))

        For Each row As BenefitFamilyDataset.BFSupplyRow In rows
            Dim obj As BFSupply = New BFSupply
            obj.ID = row.ID
            obj.BP_ID = row.BP_ID
            If row.IsNSIT_IDNull Then
                obj.NSIT_ID = Guid.Empty
            Else
                obj.NSIT_ID = row.NSIT_ID
            End If
            obj.InsertStfpID = row.InsertStfpID
            obj.InsertDt = row.InsertDt
            BFSupplyList.Add(obj)
        Next

    End Sub
    ''' <summary>
    ''' There is no ModifyDt here, so a changed supply keeps its InsertDt and records no modify
    ''' time.
    ''' </summary>
    Private Sub UpdatetableBFSupplyRow(ByVal row As BenefitFamilyDataset.BFSupplyRow, ByVal obj As BFSupply)

        row.ID = obj.ID
        row.BP_ID = obj.BP_ID
        ' A missing value and Guid.Empty both write DBNull, matching how LoadBFSupply reads null
        ' as Guid.Empty.
        If obj.NSIT_ID.HasValue Then
            If Not obj.NSIT_ID.Equals(Guid.Empty) Then
                row.NSIT_ID = obj.NSIT_ID.Value
            Else
                row.SetNSIT_IDNull()
            End If
        Else
            row.SetNSIT_IDNull()
        End If

        row.InsertStfpID = obj.InsertStfpID
        If obj.isNew Then
            row.InsertDt = DateTime.UtcNow
        Else
            row.InsertDt = obj.InsertDt
        End If
    End Sub
    Private Sub DeletetableBFSupplyRow(ByVal BFSupplyList As ServiceList(Of BFSupply), ByVal tableBFSupply As BenefitFamilyDataset.BFSupplyDataTable)

        Dim rowBFSupply As BenefitFamilyDataset.BFSupplyRow

        For Each BFSupply In BFSupplyList
            rowBFSupply = tableBFSupply.FindByID(BFSupply.ID)
            If Not rowBFSupply Is Nothing Then
                rowBFSupply.Delete()
            End If
        Next

    End Sub
    Private Sub DeletetableBFSupplyRow(ByVal rows() As BenefitFamilyDataset.BFSupplyRow)

        For Each row As BenefitFamilyDataset.BFSupplyRow In rows
            row.Delete()
        Next

    End Sub
    ''' <summary>
    ''' Called once per pump with the shared BFSupply table, so each call removes only the supplies
    ''' in that pump's own deleted list.
    ''' </summary>
    Private Sub LoadBFSupplyList(ByVal BFSupplyList As ServiceList(Of BFSupply), ByVal BFSupplyDeletedList As ServiceList(Of BFSupply), ByVal tableBFSupply As BenefitFamilyDataset.BFSupplyDataTable)

        Dim rowBFSupply As BenefitFamilyDataset.BFSupplyRow

        For Each obj As BFSupply In BFSupplyList

            If obj.isNew = True Then
                rowBFSupply = tableBFSupply.FindByID(obj.ID)
                If rowBFSupply Is Nothing Then
                    rowBFSupply = tableBFSupply.NewRow
                    UpdatetableBFSupplyRow(rowBFSupply, obj)
                    tableBFSupply.AddBFSupplyRow(rowBFSupply)
                Else
                    UpdatetableBFSupplyRow(rowBFSupply, obj)
                End If

            Else
                If obj.isChanged = True Then
                    rowBFSupply = tableBFSupply.FindByID(obj.ID)
                    If Not rowBFSupply Is Nothing Then
                        UpdatetableBFSupplyRow(rowBFSupply, obj)
                    End If
                End If
            End If

            rowBFSupply = tableBFSupply.FindByID(obj.ID)

        Next
        ' Deletes after the writes, so a supply listed both as current and deleted ends up
        ' deleted.
        DeletetableBFSupplyRow(BFSupplyDeletedList, tableBFSupply)

    End Sub

    ''' <summary>
    ''' InfantFullName is read without a null check, so a null name in the row throws on read.
    ''' </summary>
    Private Sub LoadInfantBorn(ByVal rows() As BenefitFamilyDataset.InfantBornRow, ByVal InfantBornList As ServiceList(Of InfantBorn))

        For Each row As BenefitFamilyDataset.InfantBornRow In rows
            Dim obj As InfantBorn = New InfantBorn
            obj.ID = row.ID
            obj.Preg_ID = row.Preg_ID
            obj.InfantFullName = row.InfantFullName
            obj.InsertStfpID = row.InsertStfpID
            obj.InsertDt = row.InsertDt
            InfantBornList.Add(obj)
        Next

    End Sub
    ''' <summary>
    ''' InfantBorn has only insert audit fields. InsertDt is restamped only for new objects.
    ''' </summary>
    Private Sub UpdatetableInfantBornRow(ByVal row As BenefitFamilyDataset.InfantBornRow, ByVal obj As InfantBorn)

        row.ID = obj.ID
        row.Preg_ID = obj.Preg_ID
        row.InfantFullName = obj.InfantFullName
        row.InsertStfpID = obj.InsertStfpID
        If obj.isNew Then
            row.InsertDt = DateTime.UtcNow
        Else
            row.InsertDt = obj.InsertDt
        End If
    End Sub
    Private Sub DeletetableInfantBornRow(ByVal InfantBornList As ServiceList(Of InfantBorn), ByVal tableInfantBorn As BenefitFamilyDataset.InfantBornDataTable)

        Dim rowInfantBorn As BenefitFamilyDataset.InfantBornRow

        For Each InfantBorn In InfantBornList
            rowInfantBorn = tableInfantBorn.FindByID(InfantBorn.ID)
            If Not rowInfantBorn Is Nothing Then
                rowInfantBorn.Delete()
            End If
        Next

    End Sub
    Private Sub DeletetableInfantBornRow(ByVal rows() As BenefitFamilyDataset.InfantBornRow)

        For Each row As BenefitFamilyDataset.InfantBornRow In rows
            row.Delete()
        Next

    End Sub
    ''' <summary>
    ''' Uses the same insert, overwrite, update, then delete order as the other list loaders.
    ''' Infants have no child lists.
    ''' </summary>
    Private Sub LoadInfantBornList(ByVal InfantBornList As ServiceList(Of InfantBorn), ByVal InfantBornDeletedList As ServiceList(Of InfantBorn), ByVal tableInfantBorn As BenefitFamilyDataset.InfantBornDataTable)

        Dim rowInfantBorn As BenefitFamilyDataset.InfantBornRow

        For Each obj As InfantBorn In InfantBornList

            If obj.isNew = True Then
                rowInfantBorn = tableInfantBorn.FindByID(obj.ID)
                If rowInfantBorn Is Nothing Then
                    rowInfantBorn = tableInfantBorn.NewRow
                    UpdatetableInfantBornRow(rowInfantBorn, obj)
                    tableInfantBorn.AddInfantBornRow(rowInfantBorn)
                Else
                    UpdatetableInfantBornRow(rowInfantBorn, obj)
                End If

            Else
                If obj.isChanged = True Then
                    rowInfantBorn = tableInfantBorn.FindByID(obj.ID)
                    If Not rowInfantBorn Is Nothing Then
                        UpdatetableInfantBornRow(rowInfantBorn, obj)
                    End If
                End If
            End If

            rowInfantBorn = tableInfantBorn.FindByID(obj.ID)

        Next
        DeletetableInfantBornRow(InfantBornDeletedList, tableInfantBorn)

    End Sub

    ''' <summary>
    ''' Every column is read directly, so none may be DBNull. After the scalar fields, the related
    ''' counseling-point and pamphlet rows are passed, with the object's lists, to their own loaders
    ''' before the object is appended.
    ''' </summary>
    Private Sub LoadCompletedNtrEd(ByVal rows() As BenefitFamilyDataset.CompletedNtrEdRow, ByVal CompletedNtrEdList As ServiceList(Of CompletedNtrEd))

        For Each row As BenefitFamilyDataset.CompletedNtrEdRow In rows
            Dim obj As CompletedNtrEd = New CompletedNtrEd
            obj.ID = row.ID
            obj.Part_ID = row.Part_ID
            obj.HighRiskFollowUpIn = row.HighRiskFollowUpIn
            obj.RefusedIn = row.RefusedIn
            obj.ModifyStfpID = row.ModifyStfpID
            obj.ModifyDt = row.ModifyDt
            obj.InsertStfpID = row.InsertStfpID
            obj.InsertDt = row.InsertDt
            obj.LA_ID = row.LA_ID
            obj.RecordedDt = row.RecordedDt

            LoadParticipantCounselingPoint(row.GetParticipantCounselingPointRows, obj.ParticipantCounselingPointList)
            LoadParticipantPamphlet(row.GetParticipantPamphletRows, obj.ParticipantPamphletList)
            CompletedNtrEdList.Add(obj)
        Next

    End Sub
    ''' <summary>
    ''' ModifyDt is restamped for new or changed objects, and InsertDt only for new ones. RecordedDt
    ''' and LA_ID are copied as given.
    ''' </summary>
    Private Sub UpdatetableCompletedNtrEdRow(ByVal row As BenefitFamilyDataset.CompletedNtrEdRow, ByVal obj As CompletedNtrEd)

        row.ID = obj.ID
        row.Part_ID = obj.Part_ID
        row.HighRiskFollowUpIn = obj.HighRiskFollowUpIn
        row.RefusedIn = obj.RefusedIn
        row.ModifyStfpID = obj.ModifyStfpID
        If obj.isChanged Or obj.isNew Then
            row.ModifyDt = DateTime.UtcNow
        Else
            row.ModifyDt = obj.ModifyDt
        End If
        row.InsertStfpID = obj.InsertStfpID
        If obj.isNew Then
            row.InsertDt = DateTime.UtcNow
        Else
            row.InsertDt = obj.InsertDt
        End If
        row.LA_ID = obj.LA_ID
        row.RecordedDt = obj.RecordedDt

    End Sub
    Private Sub DeletetableCompletedNtrEdRow(ByVal CompletedNtrEdList As ServiceList(Of CompletedNtrEd), ByVal tableCompletedNtrEd As BenefitFamilyDataset.CompletedNtrEdDataTable)

        Dim rowCompletedNtrEd As BenefitFamilyDataset.CompletedNtrEdRow

        ' Pamphlet and counseling-point rows under each found record are deleted before the record
        ' itself, so no child row outlives its parent. IDs without a row are skipped.
        For Each CompletedNtrEd In CompletedNtrEdList
            rowCompletedNtrEd = tableCompletedNtrEd.FindByID(CompletedNtrEd.ID)
            If Not rowCompletedNtrEd Is Nothing Then
                DeletetableParticipantPamphletRow(rowCompletedNtrEd.GetParticipantPamphletRows)
                DeletetableParticipantCounselingPointRow(rowCompletedNtrEd.GetParticipantCounselingPointRows)

                rowCompletedNtrEd.Delete()
            End If
        Next

    End Sub
    ''' <summary>
    ''' Applies the same child-first cascade to rows already selected by the caller.
    ''' </summary>
    Private Sub DeletetableCompletedNtrEdRow(ByVal rows() As BenefitFamilyDataset.CompletedNtrEdRow)
        For Each row As BenefitFamilyDataset.CompletedNtrEdRow In rows
            DeletetableParticipantPamphletRow(row.GetParticipantPamphletRows)
            DeletetableParticipantCounselingPointRow(row.GetParticipantCounselingPointRows)

            row.Delete()
        Next
    End Sub

#End Region

End Class
