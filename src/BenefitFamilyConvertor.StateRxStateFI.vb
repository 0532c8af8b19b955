' Moves data in both directions between the typed BenefitFamilyDataset tables and the
' service-layer object lists. The Load<Type> methods read rows into new objects. LoadStateRx and
' LoadStateFI read every row of their table, fill each object's contents list from its child rows,
' and append the objects to the shared _entity lists. The Load<Type>List methods go the other way:
' they insert or update a row for each object flagged isNew or isChanged, sync a parent's contents
' only once its row is in the table, and apply the deleted list last. Parent deletions first
' delete each parent's child contents rows, then the parent row.
Imports TALMEBEX.Services.Base.BusinessObjects
Imports CS = TALMEBEX.Services.ClinicServices.Datasets
Partial Public Class BenefitFamilyConvertor

#Region " Member Variables "
#End Region

#Region " Methods "

    ''' <summary>
    ''' Marks every given row deleted through DataRow.Delete; a row added since the last
    ''' AcceptChanges is removed outright rather than marked.
    ''' </summary>
    Private Sub DeletetableSignatureImageRow(ByVal rows As CS.BenefitFamilyDataset.SignatureImageRow())
        For Each row In rows
            row.Delete()
        Next
    End Sub
    ''' <summary>
    ''' Pushes signature image objects into the table: new objects are inserted or upserted by ID,
    ''' changed objects update an existing row only, and the deleted list is applied after all
    ''' upserts.
    ''' </summary>
    Private Sub LoadSignatureImageList(ByVal SignatureImageList As ServiceList(Of SignatureImage), _
                    ByVal SignatureImageDeletedList As ServiceList(Of SignatureImage), _
                    ByVal tableSignatureImage As CS.BenefitFamilyDataset.SignatureImageDataTable)
        For Each SignatureImage In SignatureImageList
            ' Select Case True takes the first matching flag, so an object that is both new and
            ' changed goes down the isNew path; an object with neither flag leaves the table
            ' untouched.
            Select Case True
                Case SignatureImage.isNew
                    ' FindByID uses the table's primary key; checking it first means a new object
                    ' already present as a row is updated in place instead of being added again,
                    ' which would break the key constraint.
                    Dim row = tableSignatureImage.FindByID(SignatureImage.ID)
                    If row Is Nothing Then
                        row = CType(tableSignatureImage.NewRow(), CS.BenefitFamilyDataset.SignatureImageRow)
                        UpdatetableSignatureImageRow(row, SignatureImage)
                        tableSignatureImage.AddSignatureImageRow(row)
                    Else
                        UpdatetableSignatureImageRow(row, SignatureImage)
                    End If
                ' A changed object whose row is not in the table is skipped silently; it is not
                ' inserted.
                Case SignatureImage.isChanged
                    Dim row = tableSignatureImage.FindByID(SignatureImage.ID)
                    If Not row Is Nothing Then
                        UpdatetableSignatureImageRow(row, SignatureImage)
                    End If
            End Select

            tableSignatureImage.FindByID(SignatureImage.ID)
        Next
        ' Removal runs after the loop, so an object appearing in both lists is first written and
        ' then deleted.
        DeletetableSignatureImageRow(SignatureImageDeletedList, tableSignatureImage)
    End Sub
    ''' <summary>
    ''' Builds one read-only appointment history object per row and appends it to the given list;
    ''' existing entries in the list are kept. The table is never written back here.
    ''' </summary>
    Private Sub LoadAppointmentHistoryReadOnly(ByVal rows As CS.BenefitFamilyDataset.AppointmentHistoryReadOnlyRow(), _
                    ByVal AppointmentHistoryReadOnlyList As ServiceList(Of AppointmentHistoryReadOnly))
        For Each row In rows
            Dim AppointmentHistoryReadOnly As AppointmentHistoryReadOnly = New AppointmentHistoryReadOnly()
            AppointmentHistoryReadOnly.ID = row.ID
            AppointmentHistoryReadOnly.FFMemberID = row.FFMemberID
            AppointmentHistoryReadOnly.FirstName = row.FirstName
            ' Nullable text columns map to Nothing when null, but the code columns
            ' (ParticipantTypeCd, AppointmentStatusCd, WICAppointmentTypeCd,
            ' AppointmentParticipantAppointmentTypeCd) map to String.Empty instead. For example, a
            ' null MiddleName gives Nothing, while a null ParticipantTypeCd gives String.Empty.
            If row.IsMiddleNameNull Then
                AppointmentHistoryReadOnly.MiddleName = Nothing
            Else
                AppointmentHistoryReadOnly.MiddleName = row.MiddleName
            End If
            AppointmentHistoryReadOnly.LastName = row.LastName
            If row.IsLastNameSuffixNull Then
                AppointmentHistoryReadOnly.LastNameSuffix = Nothing
            Else
                AppointmentHistoryReadOnly.LastNameSuffix = row.LastNameSuffix
            End If
            If row.IsParticipantTypeCdNull Then
                AppointmentHistoryReadOnly.ParticipantTypeCd = String.Empty
            Else
                AppointmentHistoryReadOnly.ParticipantTypeCd = row.ParticipantTypeCd
            End If
            AppointmentHistoryReadOnly.AppointmentTypeCd = row.AppointmentTypeCd
            If row.IsAppointmentStatusCdNull Then
                AppointmentHistoryReadOnly.AppointmentStatusCd = String.Empty
            Else
                AppointmentHistoryReadOnly.AppointmentStatusCd = row.AppointmentStatusCd
            End If
            If row.IsRescheduledReasonNull Then
                AppointmentHistoryReadOnly.RescheduledReason = Nothing
            Else
                AppointmentHistoryReadOnly.RescheduledReason = row.RescheduledReason
            End If
            If row.IsDisplayTextNull Then
                AppointmentHistoryReadOnly.DisplayText = Nothing
            Else
                AppointmentHistoryReadOnly.DisplayText = row.DisplayText
            End If
            ' Fields assigned with no null check, such as Cln_ID, BFam_ID, Part_ID and StartTime,
            ' are read directly; the typed row accessor throws if such a column holds DBNull.
            AppointmentHistoryReadOnly.Cln_ID = row.Cln_ID
            If row.IsAutoDialResultNull Then
                AppointmentHistoryReadOnly.AutoDialResult = Nothing
            Else
                AppointmentHistoryReadOnly.AutoDialResult = row.AutoDialResult
            End If
            If row.IsAutoDialPhoneNrNull Then
                AppointmentHistoryReadOnly.AutoDialPhoneNr = Nothing
            Else
                AppointmentHistoryReadOnly.AutoDialPhoneNr = row.AutoDialPhoneNr
            End If
            If row.IsAutoDialResponseNull Then
                AppointmentHistoryReadOnly.AutoDialResponse = Nothing
            Else
                AppointmentHistoryReadOnly.AutoDialResponse = row.AutoDialResponse
            End If
            AppointmentHistoryReadOnly.BFam_ID = row.BFam_ID
            AppointmentHistoryReadOnly.Part_ID = row.Part_ID
            If row.IsWICAppointmentTypeCdNull Then
                AppointmentHistoryReadOnly.WICAppointmentTypeCd = String.Empty
            Else
                AppointmentHistoryReadOnly.WICAppointmentTypeCd = row.WICAppointmentTypeCd
            End If
            AppointmentHistoryReadOnly.StartTime = row.StartTime
            If row.IsAutoDialFileDtNull Then
                AppointmentHistoryReadOnly.AutoDialFileDt = Nothing
            Else
                AppointmentHistoryReadOnly.AutoDialFileDt = row.AutoDialFileDt
            End If
            If row.IsAppointmentParticipantAppointmentTypeCdNull Then
                AppointmentHistoryReadOnly.AppointmentParticipantAppointmentTypeCd = String.Empty
            Else
                AppointmentHistoryReadOnly.AppointmentParticipantAppointmentTypeCd = row.AppointmentParticipantAppointmentTypeCd
            End If
            AppointmentHistoryReadOnly.ModifyStfpID = row.ModifyStfpID
            AppointmentHistoryReadOnly.ModifyDt = row.ModifyDt
            AppointmentHistoryReadOnlyList.Add(AppointmentHistoryReadOnly)
        Next
    End Sub
    ''' <summary>
    ''' Builds one ScannedDocument per row and appends it to the list; null key columns become
    ''' Guid.Empty, while null file extension and image become Nothing.
    ''' </summary>
    Private Sub LoadScannedDocument(ByVal rows As CS.BenefitFamilyDataset.ScannedDocumentRow(),
                       ByVal ScannedDocumentList As ServiceList(Of ScannedDocument))
        For Each row In rows
            Dim ScannedDocument As ScannedDocument = New ScannedDocument()
            ScannedDocument.ID = row.ID
            ' Guid.Empty stands in for a null BFam_ID here; UpdatetableScannedDocumentRow turns
            ' Guid.Empty back into a null column, so the value survives a round trip.
            If (row.IsBFam_IDNull) Then
                ScannedDocument.BFam_ID = Guid.Empty
            Else
                ScannedDocument.BFam_ID = row.BFam_ID
            End If
            ScannedDocument.Description = row.Description
            ScannedDocument.ScannedDtTm = row.ScannedDtTm
            ScannedDocument.InsertStfpID = row.InsertStfpID
            ScannedDocument.InsertDt = row.InsertDt
            ScannedDocument.ModifyStfpID = row.ModifyStfpID
            ScannedDocument.ModifyDt = row.ModifyDt
            If (row.IsVend_IDNull) Then
                ScannedDocument.Vend_ID = Guid.Empty
            Else
                ScannedDocument.Vend_ID = row.Vend_ID
            End If
            If (row.IsFileExtensionNull()) Then
                ScannedDocument.FileExtension = Nothing
            Else
                ScannedDocument.FileExtension = row.FileExtension
            End If
            If (row.IsDocumentImageNull()) Then
                ScannedDocument.DocumentImage = Nothing
            Else
                ScannedDocument.DocumentImage = row.DocumentImage
            End If
            If (row.IsPart_IDNull()) Then
                ScannedDocument.Part_Id = Guid.Empty
            Else
                ScannedDocument.Part_Id = row.Part_ID
            End If
            ScannedDocumentList.Add(ScannedDocument)
        Next
    End Sub
    ''' <summary>
    ''' Copies a ScannedDocument onto a row. Both Nothing and Guid.Empty in the nullable key fields,
    ''' and Nothing or "" in FileExtension, become DBNull in the row.
    ''' </summary>
    Private Sub UpdatetableScannedDocumentRow(ByVal row As CS.BenefitFamilyDataset.ScannedDocumentRow, ByVal obj As ScannedDocument)
        row.ID = obj.ID
        ' Nullable.Equals compares the wrapped value, so a BFam_ID holding Guid.Empty goes to
        ' SetBFam_IDNull just as Nothing does.
        If (obj.BFam_ID IsNot Nothing) Then
            If Not obj.BFam_ID.Equals(Guid.Empty) Then
                row.BFam_ID = obj.BFam_ID.Value
            Else
                row.SetBFam_IDNull()
            End If
        Else
            row.SetBFam_IDNull()
        End If
        row.Description = obj.Description
        row.ScannedDtTm = obj.ScannedDtTm
        ' A missing image clears the column rather than leaving an earlier image on an existing
        ' row.
        If (Not obj.DocumentImage Is Nothing) Then
            row.DocumentImage = obj.DocumentImage
        Else
            row.SetDocumentImageNull()
        End If

        row.InsertStfpID = obj.InsertStfpID
        ' A new object gets the current UTC time as InsertDt; otherwise the stored value is
        ' copied, so inserts are stamped once and keep that stamp on later saves.
        If obj.isNew Then
            row.InsertDt = DateTime.UtcNow
        Else
            row.InsertDt = obj.InsertDt
        End If

        row.ModifyStfpID = obj.ModifyStfpID
        ' ModifyDt is restamped on both insert and change, so a newly inserted row has matching
        ' InsertDt and ModifyDt up to the tick between the two UtcNow calls.
        If obj.isChanged Or obj.isNew Then
            row.ModifyDt = DateTime.UtcNow
        Else
            row.ModifyDt = obj.ModifyDt
        End If

        If (obj.Vend_ID IsNot Nothing) Then
            If Not obj.Vend_ID.Equals(Guid.Empty) Then
                row.Vend_ID = obj.Vend_ID.Value
            Else
                row.SetVend_IDNull()
            End If
        Else
            row.SetVend_IDNull()
        End If

        ' IsNullOrEmpty treats both Nothing and "" as absent, so an empty extension is stored as
        ' DBNull.
        If (Not String.IsNullOrEmpty(obj.FileExtension)) Then
            row.FileExtension = obj.FileExtension
        Else
            row.SetFileExtensionNull()
        End If
        If (obj.Part_Id IsNot Nothing) Then
            If Not obj.Part_Id.Equals(Guid.Empty) Then
                row.Part_ID = obj.Part_Id.Value
            Else
                row.SetPart_IDNull()
            End If
        Else
            row.SetPart_IDNull()
        End If
    End Sub

    ''' <summary>
    ''' Deletes the row matching each listed object's ID; objects with no row in the table are
    ''' ignored, so repeated or stale entries are harmless.
    ''' </summary>
    Private Sub DeletetableScannedDocumentRow(ByVal ScannedDocumentList As ServiceList(Of ScannedDocument), _
                    ByVal tableScannedDocument As CS.BenefitFamilyDataset.ScannedDocumentDataTable)
        For Each item In ScannedDocumentList
            Dim row = tableScannedDocument.FindByID(item.ID)
            If Not row Is Nothing Then
                row.Delete()
            End If
        Next
    End Sub
    ''' <summary>
    ''' Row-array overload that deletes every given row unconditionally.
    ''' </summary>
    Private Sub DeletetableScannedDocumentRow(ByVal rows As CS.BenefitFamilyDataset.ScannedDocumentRow())
        For Each row In rows
            row.Delete()
        Next
    End Sub
    ''' <summary>
    ''' Same upsert-then-delete sequence as the signature image sync, applied to scanned documents
    ''' through UpdatetableScannedDocumentRow, which also sets the insert and modify timestamps.
    ''' </summary>
    Private Sub LoadScannedDocumentList(ByVal ScannedDocumentList As ServiceList(Of ScannedDocument),
                    ByVal ScannedDocumentDeletedList As ServiceList(Of ScannedDocument), _
                    ByVal tableScannedDocument As CS.BenefitFamilyDataset.ScannedDocumentDataTable)
        For Each ScannedDocument In ScannedDocumentList
            Select Case True
                Case ScannedDocument.isNew
                    Dim row = tableScannedDocument.FindByID(ScannedDocument.ID)
                    If row Is Nothing Then
                        row = CType(tableScannedDocument.NewRow(), CS.BenefitFamilyDataset.ScannedDocumentRow)
                        UpdatetableScannedDocumentRow(row, ScannedDocument)
                        tableScannedDocument.AddScannedDocumentRow(row)
                    Else
                        UpdatetableScannedDocumentRow(row, ScannedDocument)
                    End If
                Case ScannedDocument.isChanged

                    Dim row = tableScannedDocument.FindByID(ScannedDocument.ID)
                    If Not row Is Nothing Then
                        UpdatetableScannedDocumentRow(row, ScannedDocument)
                    End If
            End Select

            tableScannedDocument.FindByID(ScannedDocument.ID)
        Next

        DeletetableScannedDocumentRow(ScannedDocumentDeletedList, tableScannedDocument)
    End Sub

    ''' <summary>
    ''' Reads every StateRx row in the table, not only those for one family, and appends each object
    ''' to _entity.StateRxList; calling it twice duplicates the entries.
    ''' </summary>
    Private Sub LoadStateRx(ByVal tableStateRx As CS.BenefitFamilyDataset.StateRxDataTable)
        With tableStateRx
            For Each row As CS.BenefitFamilyDataset.StateRxRow In .Rows
                Dim objStateRx As New StateRx()
                objStateRx.ID = row.ID
                objStateRx.InsertStfpID = row.InsertStfpID
                objStateRx.InsertDt = row.InsertDt
                ' Child rows come from the dataset relation, so each StateRx object's contents
                ' list holds only the SRxContents rows linked to that StateRx row.
                LoadSRxContents(row.GetSRxContentsRows, objStateRx.SRxContentsList)

                With Me._entity
                    .StateRxList.Add(objStateRx)
                End With
            Next
        End With
    End Sub

    ''' <summary>
    ''' Copies the ID and insert audit fields onto the row; as with the other tables, InsertDt is
    ''' restamped only for new objects.
    ''' </summary>
    Private Sub UpdatetableStateRxRow(ByVal row As CS.BenefitFamilyDataset.StateRxRow, ByVal obj As StateRx)
        row.ID = obj.ID
        row.InsertStfpID = obj.InsertStfpID
        If obj.isNew Then
            row.InsertDt = DateTime.UtcNow
        Else
            row.InsertDt = obj.InsertDt
        End If
    End Sub

    ''' <summary>
    ''' For each listed StateRx, the child SRxContents rows are deleted before the parent row. The
    ''' child lookup therefore runs on a row that is not yet deleted, and no linked contents row is
    ''' left behind.
    ''' </summary>
    Private Sub DeletetableStateRxRow(ByVal StateRxList As ServiceList(Of StateRx), ByVal tableStateRx As CS.BenefitFamilyDataset.StateRxDataTable)
        For Each item In StateRxList
            Dim row = tableStateRx.FindByID(item.ID)
            If Not row Is Nothing Then
                ' Uses the row-array overload, so every related contents row is deleted whether or
                ' not it appears in any deleted list.
                DeletetableSRxContentsRow(row.GetSRxContentsRows())
                row.Delete()
            End If
        Next
    End Sub
    ''' <summary>
    ''' Row-array form of the cascade: contents rows are deleted first, then each StateRx row.
    ''' </summary>
    Private Sub DeletetableStateRxRow(ByVal rows As CS.BenefitFamilyDataset.StateRxRow())
        For Each row In rows
            DeletetableSRxContentsRow(row.GetSRxContentsRows())
            row.Delete()
        Next
    End Sub
    ''' <summary>
    ''' Writes _entity.StateRxList into the table, then each StateRx's contents into the SRxContents
    ''' table of the same dataset, and finally applies _entity.StateRxDeletedList.
    ''' </summary>
    Private Sub LoadStateRxList(ByVal tableStateRx As CS.BenefitFamilyDataset.StateRxDataTable)
        For Each StateRx In Me._entity.StateRxList
            Select Case True
                Case StateRx.isNew
                    Dim row = tableStateRx.FindByID(StateRx.ID)
                    If row Is Nothing Then
                        row = CType(tableStateRx.NewRow(), CS.BenefitFamilyDataset.StateRxRow)
                        UpdatetableStateRxRow(row, StateRx)
                        tableStateRx.AddStateRxRow(row)
                    Else
                        UpdatetableStateRxRow(row, StateRx)
                    End If
                Case StateRx.isChanged

                    Dim row = tableStateRx.FindByID(StateRx.ID)
                    If Not row Is Nothing Then
                        UpdatetableStateRxRow(row, StateRx)
                    End If
            End Select

            ' Contents are synced only when the parent row exists by now. A changed StateRx with
            ' no row, or an unflagged one with no row, has its contents skipped; an unflagged
            ' StateRx whose row exists still has its contents synced.
            If tableStateRx.FindByID(StateRx.ID) IsNot Nothing Then
                LoadSRxContentsList(StateRx.SRxContentsList, _
                    StateRx.SRxContentsDeletedList, _
                    DirectCast(tableStateRx.DataSet, CS.BenefitFamilyDataset).SRxContents)
            End If
        Next
        ' Parent deletions run after every parent and child upsert, and each one also deletes that
        ' parent's linked contents rows.
        DeletetableStateRxRow(Me._entity.StateRxDeletedList, tableStateRx)
    End Sub

    ''' <summary>
    ''' Appends one SRxContents object per given row, copying IDs, FISeqNr and the insert audit
    ''' fields.
    ''' </summary>
    Private Sub LoadSRxContents(ByVal rows As CS.BenefitFamilyDataset.SRxContentsRow(), ByVal SRxContentsList As ServiceList(Of SRxContents))
        For Each row In rows
            Dim objSRxContents As New SRxContents()
            objSRxContents.ID = row.ID
            objSRxContents.SRx_ID = row.SRx_ID
            objSRxContents.SFI_ID = row.SFI_ID
            objSRxContents.FISeqNr = row.FISeqNr
            objSRxContents.InsertStfpID = row.InsertStfpID
            objSRxContents.InsertDt = row.InsertDt
            SRxContentsList.Add(objSRxContents)
        Next
    End Sub

    ''' <summary>
    ''' Copies all fields onto the row; SRx_ID and SFI_ID are written as given, so they must match
    ''' existing parent keys if the dataset relation enforces them.
    ''' </summary>
    Private Sub UpdatetableSRxContentsRow(ByVal row As CS.BenefitFamilyDataset.SRxContentsRow, ByVal obj As SRxContents)
        row.ID = obj.ID
        row.SRx_ID = obj.SRx_ID
        row.SFI_ID = obj.SFI_ID
        row.FISeqNr = obj.FISeqNr
        row.InsertStfpID = obj.InsertStfpID
        If obj.isNew Then
            row.InsertDt = DateTime.UtcNow
        Else
            row.InsertDt = obj.InsertDt
        End If
    End Sub

    ''' <summary>
    ''' Deletes the contents row matching each listed ID, skipping IDs not found in the table.
    ''' </summary>
    Private Sub DeletetableSRxContentsRow(ByVal SRxContentsList As ServiceList(Of SRxContents), _
                        ByVal tableSRxContents As CS.BenefitFamilyDataset.SRxContentsDataTable)
        For Each item In SRxContentsList
            Dim row = tableSRxContents.FindByID(item.ID)
            If Not row Is Nothing Then
                row.Delete()
            End If
        Next
    End Sub
    ''' <summary>
    ''' Deletes every given contents row; used by the StateRx cascade.
    ''' </summary>
    Private Sub DeletetableSRxContentsRow(ByVal rows As CS.BenefitFamilyDataset.SRxContentsRow())
        For Each row In rows
            row.Delete()
        Next
    End Sub
    ''' <summary>
    ''' Syncs one StateRx's contents list into the shared SRxContents table: new items are inserted
    ''' or upserted by ID, changed items update existing rows only, and the item's deleted list is
    ''' applied last.
    ''' </summary>
    Private Sub LoadSRxContentsList(ByVal SRxContentsList As ServiceList(Of SRxContents), _
                    ByVal SRxContentsDeletedList As ServiceList(Of SRxContents), _
                    ByVal tableSRxContents As CS.BenefitFamilyDataset.SRxContentsDataTable)
        For Each SRxContents In SRxContentsList
            Select Case True
                Case SRxContents.isNew
                    Dim row = tableSRxContents.FindByID(SRxContents.ID)
                    If row Is Nothing Then
                        row = CType(tableSRxContents.NewRow(), CS.BenefitFamilyDataset.SRxContentsRow)
                        UpdatetableSRxContentsRow(row, SRxContents)
                        tableSRxContents.AddSRxContentsRow(row)
                    Else
                        UpdatetableSRxContentsRow(row, SRxContents)
                    End If
                Case SRxContents.isChanged

                    Dim row = tableSRxContents.FindByID(SRxContents.ID)
                    If Not row Is Nothing Then
                        UpdatetableSRxContentsRow(row, SRxContents)
                    End If
            End Select

            tableSRxContents.FindByID(SRxContents.ID)
        Next

        DeletetableSRxContentsRow(SRxContentsDeletedList, tableSRxContents)
    End Sub
    ''' <summary>
    ''' Reads every StateFI row into a StateFI object with its SFIContents children and appends each
    ''' to _entity.StateFIList; existing list entries are kept.
    ''' </summary>
    Private Sub LoadStateFI(ByVal tableStateFI As CS.BenefitFamilyDataset.StateFIDataTable)
        With tableStateFI
            For Each row As CS.BenefitFamilyDataset.StateFIRow In .Rows
                Dim objStateFI As New StateFI()
                objStateFI.ID = row.ID
                objStateFI.ReportingFINr = row.ReportingFINr
                objStateFI.InsertStfpID = row.InsertStfpID
                objStateFI.InsertDt = row.InsertDt
                ' Child rows come from the StateFI-to-SFIContents relation, so each object
                ' receives only its own contents.
                LoadSFIContents(row.GetSFIContentsRows, objStateFI.SFIContentsList)

                With Me._entity
                    .StateFIList.Add(objStateFI)
                End With
            Next
        End With
    End Sub

    ''' <summary>
    ''' Copies ID, ReportingFINr and the insert audit fields; InsertDt is set to the current UTC
    ''' time only for new objects.
    ''' </summary>
    Private Sub UpdatetableStateFIRow(ByVal row As CS.BenefitFamilyDataset.StateFIRow, ByVal obj As StateFI)
        row.ID = obj.ID
        row.ReportingFINr = obj.ReportingFINr
        row.InsertStfpID = obj.InsertStfpID
        If obj.isNew Then
            row.InsertDt = DateTime.UtcNow
        Else
            row.InsertDt = obj.InsertDt
        End If
    End Sub

    ''' <summary>
    ''' For each listed StateFI found in the table, its SFIContents rows are deleted first, then the
    ''' StateFI row itself.
    ''' </summary>
    Private Sub DeletetableStateFIRow(ByVal StateFIList As ServiceList(Of StateFI), ByVal tableStateFI As CS.BenefitFamilyDataset.StateFIDataTable)
        For Each item In StateFIList
            Dim row = tableStateFI.FindByID(item.ID)
            If Not row Is Nothing Then
                DeletetableSFIContentsRow(row.GetSFIContentsRows())
                row.Delete()
            End If
        Next
    End Sub
    ''' <summary>
    ''' Row-array form of the cascade delete for StateFI rows and their contents.
    ''' </summary>
    Private Sub DeletetableStateFIRow(ByVal rows As CS.BenefitFamilyDataset.StateFIRow())
        For Each row In rows
            DeletetableSFIContentsRow(row.GetSFIContentsRows())
            row.Delete()
        Next
    End Sub
    ''' <summary>
    ''' Writes _entity.StateFIList into the table, syncs each StateFI's contents into the dataset's
    ''' SFIContents table, then applies _entity.StateFIDeletedList.
    ''' </summary>
    Private Sub LoadStateFIList(ByVal tableStateFI As CS.BenefitFamilyDataset.StateFIDataTable)
        For Each StateFI In Me._entity.StateFIList
            Select Case True
                Case StateFI.isNew
                    Dim row = tableStateFI.FindByID(StateFI.ID)
                    If row Is Nothing Then
                        row = CType(tableStateFI.NewRow(), CS.BenefitFamilyDataset.StateFIRow)
                        UpdatetableStateFIRow(row, StateFI)
                        tableStateFI.AddStateFIRow(row)
                    Else
                        UpdatetableStateFIRow(row, StateFI)
                    End If
                Case StateFI.isChanged

                    Dim row = tableStateFI.FindByID(StateFI.ID)
                    If Not row Is Nothing Then
                        UpdatetableStateFIRow(row, StateFI)
                    End If
            End Select

            ' Contents are synced only when the StateFI row is in the table after the upsert step,
            ' so a changed StateFI with no row has its contents skipped.
            If tableStateFI.FindByID(StateFI.ID) IsNot Nothing Then
                LoadSFIContentsList(StateFI.SFIContentsList, _
                    StateFI.SFIContentsDeletedList, _
                    DirectCast(tableStateFI.DataSet, CS.BenefitFamilyDataset).SFIContents)
            End If
        Next
        ' Runs after all upserts, so a StateFI in both the list and the deleted list ends up
        ' deleted together with its contents rows.
        DeletetableStateFIRow(Me._entity.StateFIDeletedList, tableStateFI)
    End Sub

    ''' <summary>
    ''' Appends one SFIContents object per row, including PCon_ID, SFI_ID and ItemQt.
    ''' </summary>
    Private Sub LoadSFIContents(ByVal rows As CS.BenefitFamilyDataset.SFIContentsRow(), ByVal SFIContentsList As ServiceList(Of SFIContents))
        For Each row In rows
            Dim objSFIContents As New SFIContents()
            objSFIContents.ID = row.ID
            objSFIContents.PCon_ID = row.PCon_ID
            objSFIContents.SFI_ID = row.SFI_ID
            objSFIContents.InsertStfpID = row.InsertStfpID
            objSFIContents.InsertDt = row.InsertDt
            objSFIContents.ItemQt = row.ItemQt
            SFIContentsList.Add(objSFIContents)
        Next
    End Sub

    ''' <summary>
    ''' Copies all fields, including ItemQt, onto the row; InsertDt is kept for existing objects and
    ''' restamped for new ones.
    ''' </summary>
    Private Sub UpdatetableSFIContentsRow(ByVal row As CS.BenefitFamilyDataset.SFIContentsRow, ByVal obj As SFIContents)
        row.ID = obj.ID
        row.PCon_ID = obj.PCon_ID
        row.SFI_ID = obj.SFI_ID
        row.InsertStfpID = obj.InsertStfpID
        If obj.isNew Then
            row.InsertDt = DateTime.UtcNow
        Else
            row.InsertDt = obj.InsertDt
        End If
        row.ItemQt = obj.ItemQt
    End Sub

    ''' <summary>
    ''' Deletes the contents row for each listed ID, ignoring IDs absent from the table.
    ''' </summary>
    Private Sub DeletetableSFIContentsRow(ByVal SFIContentsList As ServiceList(Of SFIContents), _
                        ByVal tableSFIContents As CS.BenefitFamilyDataset.SFIContentsDataTable)
        For Each item In SFIContentsList
            Dim row = tableSFIContents.FindByID(item.ID)
            If Not row Is Nothing Then
                row.Delete()
            End If
        Next
    End Sub
    ''' <summary>
    ''' Deletes every given SFIContents row; used when a parent StateFI is deleted.
    ''' </summary>
    Private Sub DeletetableSFIContentsRow(ByVal rows As CS.BenefitFamilyDataset.SFIContentsRow())
        For Each row In rows
            row.Delete()
        Next
    End Sub
    ''' <summary>
    ''' Same sync order as the other lists for one StateFI's contents: upsert new items by ID,
    ''' update changed items only when their row exists, then apply the deleted list.
    ''' </summary>
    Private Sub LoadSFIContentsList(ByVal SFIContentsList As ServiceList(Of SFIContents), _
                    ByVal SFIContentsDeletedList As ServiceList(Of SFIContents), _
                    ByVal tableSFIContents As CS.BenefitFamilyDataset.SFIContentsDataTable)
        For Each SFIContents In SFIContentsList
            Select Case True
                Case SFIContents.isNew
                    Dim row = tableSFIContents.FindByID(SFIContents.ID)
                    If row Is Nothing Then
                        row = CType(tableSFIContents.NewRow(), CS.BenefitFamilyDataset.SFIContentsRow)
                        UpdatetableSFIContentsRow(row, SFIContents)
                        tableSFIContents.AddSFIContentsRow(row)
                    Else
                        UpdatetableSFIContentsRow(row, SFIContents)
                    End If
                Case SFIContents.isChanged

                    Dim row = tableSFIContents.FindByID(SFIContents.ID)
                    If Not row Is Nothing Then
                        UpdatetableSFIContentsRow(row, SFIContents)
                    End If
            End Select

            tableSFIContents.FindByID(SFIContents.ID)
        Next

        DeletetableSFIContentsRow(SFIContentsDeletedList, tableSFIContents)
    End Sub
#End Region
End Class
