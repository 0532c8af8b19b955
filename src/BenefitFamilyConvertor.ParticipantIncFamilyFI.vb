' Moves benefit-family records in both directions between the service business objects and the
' typed BenefitFamilyDataset tables, covering participant waitlist, participant/family link, FI
' and FI peer group price records. Load methods that take a row array build new objects and add
' them to a service list. The Load...List methods walk an object list and write each new or
' changed object into its table through the matching Updatetable...Row method, then delete the
' rows named in the companion deleted list. FI is the parent here: reading an FI row also reads
' its FIPeerGroupPrice and MFIGrouping child rows, writing it also writes those child lists, and
' deleting it deletes the child rows first. Audit timestamps are stamped with the current UTC time
' during writing, based on each object's isNew and isChanged flags.
Imports TALMEBEX.Services.Base.BusinessObjects
Imports TALMEBEX.Services.ClinicServices.Datasets
Imports TALMEBEX.Services

Partial Public Class BenefitFamilyConvertor

    ''' <summary>
    ''' Pushes waitlist objects into the table. A new object is inserted, or it overwrites the row
    ''' that already has its ID. A changed object only overwrites an existing row. Any other object
    ''' leaves the table untouched. Deletions from the second list run last, after every insert and
    ''' update.
    ''' </summary>
    Private Sub LoadParticipantWaitlistList(ByVal ParticipantWaitlistList As ServiceList(Of ParticipantWaitlist), ByVal ParticipantWaitlistDeletedList As ServiceList(Of ParticipantWaitlist), ByVal tableParticipantWaitlist As BenefitFamilyDataset.ParticipantWaitlistDataTable)

        For Each objParticipantWaitlist As ParticipantWaitlist In ParticipantWaitlistList

            ' Select Case True takes the first Case that is True, so an object flagged both isNew
            ' and isChanged goes through the insert path only.
            Select Case True

                Case objParticipantWaitlist.isNew

                    Dim ParticipantWaitlistRow As BenefitFamilyDataset.ParticipantWaitlistRow = tableParticipantWaitlist.FindByID(objParticipantWaitlist.ID)
                    ' FindByID looks up the primary key. A hit means the ID is already in the
                    ' table, so the object is written over that row instead of adding a second row
                    ' with the same key, which the key constraint would reject.
                    If ParticipantWaitlistRow Is Nothing Then
                        ' NewRow gives a detached row; its columns are filled before it is added,
                        ' so the row enters the table already complete.
                        ParticipantWaitlistRow = tableParticipantWaitlist.NewRow
                        Me.UpdatetableParticipantWaitlistRow(ParticipantWaitlistRow, objParticipantWaitlist)
                        tableParticipantWaitlist.AddParticipantWaitlistRow(ParticipantWaitlistRow)
                    Else
                        Me.UpdatetableParticipantWaitlistRow(ParticipantWaitlistRow, objParticipantWaitlist)
                    End If

                Case objParticipantWaitlist.isChanged

                    Dim ParticipantWaitlistRow As BenefitFamilyDataset.ParticipantWaitlistRow = tableParticipantWaitlist.FindByID(objParticipantWaitlist.ID)
                    ' A changed object whose ID has no row is skipped without error; it is not
                    ' inserted.
                    If Not ParticipantWaitlistRow Is Nothing Then
                        Me.UpdatetableParticipantWaitlistRow(ParticipantWaitlistRow, objParticipantWaitlist)
                    End If

            End Select
            tableParticipantWaitlist.FindByID(objParticipantWaitlist.ID)

        Next

        Me.DeletetableParticipantWaitlistRow(ParticipantWaitlistDeletedList, tableParticipantWaitlist)

    End Sub

    ''' <summary>
    ''' Builds one ParticipantIncFamily object per row, copying every column straight across with no
    ''' null checks, and adds it to the list. The list is not cleared here, and an empty array adds
    ''' nothing.
    ''' </summary>
    Private Sub LoadParticipantIncFamily(ByVal rows As BenefitFamilyDataset.ParticipantIncFamilyRow(), ByVal ParticipantIncFamilyList As ServiceList(Of ParticipantIncFamily))

        For Each row As BenefitFamilyDataset.ParticipantIncFamilyRow In rows
            Dim obj As New ParticipantIncFamily
            obj.ID = row.ID
            obj.Part_ID = row.Part_ID
            obj.IncF_ID = row.IncF_ID
            obj.InsertStfpID = row.InsertStfpID
            obj.InsertDt = row.InsertDt
            obj.ModifyStfpID = row.ModifyStfpID
            obj.ModifyDt = row.ModifyDt

            ParticipantIncFamilyList.Add(obj)
        Next

    End Sub

    ''' <summary>
    ''' Copies the object onto the row and sets the audit dates. For a saved, unchanged object,
    ''' InsertDt and ModifyDt keep the object's values; a new object gets the current UTC time for
    ''' both, and a changed object gets it for ModifyDt only.
    ''' </summary>
    Private Sub UpdatetableParticipantIncFamilyRow(ByVal row As BenefitFamilyDataset.ParticipantIncFamilyRow, ByVal obj As ParticipantIncFamily)

        row.ID = obj.ID
        row.Part_ID = obj.Part_ID
        row.IncF_ID = obj.IncF_ID
        row.InsertStfpID = obj.InsertStfpID
        ' Example: for a new object, InsertDt and ModifyDt each read Date.UtcNow separately, so
        ' the two can differ by a tick. For a changed object, InsertDt keeps obj.InsertDt and only
        ' ModifyDt moves.
        If obj.isNew Then
            row.InsertDt = Date.UtcNow
        Else
            row.InsertDt = obj.InsertDt
        End If
        row.ModifyStfpID = obj.ModifyStfpID
        If obj.isChanged Or obj.isNew Then
            row.ModifyDt = Date.UtcNow
        Else
            row.ModifyDt = obj.ModifyDt
        End If

    End Sub

    ''' <summary>
    ''' Deletes the table row for each object in the deleted list, matched by ID; objects whose ID
    ''' has no row are skipped. Delete drops a row that was added and never accepted outright, and
    ''' otherwise marks it Deleted so the removal can be sent to the database later.
    ''' </summary>
    Private Sub DeletetableParticipantIncFamilyRow(ByVal ParticipantIncFamilyList As ServiceList(Of ParticipantIncFamily), ByVal tableParticipantIncFamily As BenefitFamilyDataset.ParticipantIncFamilyDataTable)
        For Each obj As ParticipantIncFamily In ParticipantIncFamilyList
            Dim Row As BenefitFamilyDataset.ParticipantIncFamilyRow = tableParticipantIncFamily.FindByID(obj.ID)
            If Not Row Is Nothing Then
                Row.Delete()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Overload for rows already in hand; every row in the array is deleted with no lookup.
    ''' </summary>
    Private Sub DeletetableParticipantIncFamilyRow(ByVal rows As BenefitFamilyDataset.ParticipantIncFamilyRow())
        For Each Row As BenefitFamilyDataset.ParticipantIncFamilyRow In rows
            Row.Delete()
        Next
    End Sub

    ''' <summary>
    ''' Runs the same insert, update and delete pass as the waitlist version, driven through
    ''' UpdatetableParticipantIncFamilyRow. Rows written for new objects therefore get UTC-now
    ''' InsertDt and ModifyDt on the way in.
    ''' </summary>
    Private Sub LoadParticipantIncFamilyList(ByVal ParticipantIncFamilyList As ServiceList(Of ParticipantIncFamily), ByVal ParticipantIncFamilyDeletedList As ServiceList(Of ParticipantIncFamily), ByVal tableParticipantIncFamily As BenefitFamilyDataset.ParticipantIncFamilyDataTable)

        For Each objParticipantIncFamily As ParticipantIncFamily In ParticipantIncFamilyList

            Select Case True

                Case objParticipantIncFamily.isNew

                    Dim ParticipantIncFamilyRow As BenefitFamilyDataset.ParticipantIncFamilyRow = tableParticipantIncFamily.FindByID(objParticipantIncFamily.ID)
                    If ParticipantIncFamilyRow Is Nothing Then
                        ParticipantIncFamilyRow = tableParticipantIncFamily.NewRow
                        Me.UpdatetableParticipantIncFamilyRow(ParticipantIncFamilyRow, objParticipantIncFamily)
                        tableParticipantIncFamily.AddParticipantIncFamilyRow(ParticipantIncFamilyRow)
                    Else
                        Me.UpdatetableParticipantIncFamilyRow(ParticipantIncFamilyRow, objParticipantIncFamily)
                    End If

                ' A changed object with no matching row is left out, not inserted.
                Case objParticipantIncFamily.isChanged

                    Dim ParticipantIncFamilyRow As BenefitFamilyDataset.ParticipantIncFamilyRow = tableParticipantIncFamily.FindByID(objParticipantIncFamily.ID)
                    If Not ParticipantIncFamilyRow Is Nothing Then
                        Me.UpdatetableParticipantIncFamilyRow(ParticipantIncFamilyRow, objParticipantIncFamily)
                    End If

            End Select
            Dim ParticipantIncFamilyRow1 As BenefitFamilyDataset.ParticipantIncFamilyRow = tableParticipantIncFamily.FindByID(objParticipantIncFamily.ID)

        Next

        ' Deleted-list objects are removed only after the loop, so an ID present in both lists
        ' ends with its row deleted, even if that row was just inserted or updated above.
        Me.DeletetableParticipantIncFamilyRow(ParticipantIncFamilyDeletedList, tableParticipantIncFamily)

    End Sub

    ''' <summary>
    ''' Builds an FI object per row, mapping nullable columns to the object's own empty forms. It
    ''' then fills the object's peer group price and MFI grouping lists from the row's child rows
    ''' before adding the object to FIList.
    ''' </summary>
    Private Sub LoadFI(ByVal rows As BenefitFamilyDataset.FIRow(), ByVal FIList As ServiceList(Of FI))

        For Each row As BenefitFamilyDataset.FIRow In rows
            Dim obj As New FI
            obj.ID = row.ID
            obj.FI_Nr = row.FI_Nr
            obj.Cln_ID = row.Cln_ID
            obj.SFI_ID = row.SFI_ID
            ' Null Guid columns become Guid.Empty here, and UpdatetableFIRow turns Guid.Empty back
            ' into a null column. A null Vend_ID, Part_ID or PRX_ID therefore stays null across a
            ' read and a write.
            If row.IsVend_IDNull Then
                obj.Vend_ID = Guid.Empty
            Else
                obj.Vend_ID = row.Vend_ID
            End If
            If row.IsPart_IDNull Then
                obj.Part_ID = Guid.Empty
            Else
                obj.Part_ID = row.Part_ID
            End If
            obj.Stfp_ID = row.Stfp_ID
            If row.IsRedemptionAmtNull Then
                ' Null amount and date columns become Nothing, which leaves the object's nullable
                ' property without a value; UpdatetableFIRow writes a missing value back as null.
                obj.RedemptionAmt = Nothing
            Else
                obj.RedemptionAmt = row.RedemptionAmt
            End If
            If row.IsNotToExceedAmtNull Then
                obj.NotToExceedAmt = Nothing
            Else
                obj.NotToExceedAmt = row.NotToExceedAmt
            End If
            If row.IsAvgPriceAmtNull Then
                obj.AvgPriceAmt = Nothing
            Else
                obj.AvgPriceAmt = row.AvgPriceAmt
            End If
            If row.IsVoidReasonCdNull Then
                ' Most code strings become String.Empty rather than Nothing; the write side treats
                ' both alike and stores null for either.
                obj.VoidReasonCd = String.Empty
            Else
                obj.VoidReasonCd = row.VoidReasonCd
            End If
            obj.ReissuedFIIn = row.ReissuedFIIn
            obj.ComplianceBuyIn = row.ComplianceBuyIn
            obj.BankExtractIn = row.BankExtractIn
            obj.BankExtractCtr = row.BankExtractCtr
            If row.IsOriginalFINrNull Then
                ' OriginalFINr and DBSource are set to Nothing instead of String.Empty.
                ' String.IsNullOrEmpty on the write side still stores null for them.
                obj.OriginalFINr = Nothing
            Else
                obj.OriginalFINr = row.OriginalFINr
            End If
            obj.MailedIn = row.MailedIn
            If row.IsBankRejectCdNull Then
                obj.BankRejectCd = String.Empty
            Else
                obj.BankRejectCd = row.BankRejectCd
            End If
            If row.IsBankRejectAmtNull Then
                obj.BankRejectAmt = Nothing
            Else
                obj.BankRejectAmt = row.BankRejectAmt
            End If
            If row.IsDBSourceNull Then
                obj.DBSource = Nothing
            Else
                obj.DBSource = row.DBSource
            End If
            obj.ReissuedToVendorIn = row.ReissuedToVendorIn
            If row.IsCheckMailedRsnCdNull Then
                obj.CheckMailedRsnCd = String.Empty
            Else
                obj.CheckMailedRsnCd = row.CheckMailedRsnCd
            End If
            obj.FISeqNr = row.FISeqNr
            If row.IsProrationOverrideCdNull Then
                obj.ProrationOverrideCd = String.Empty
            Else
                obj.ProrationOverrideCd = row.ProrationOverrideCd
            End If
            If row.IsProrationCdNull Then
                obj.ProrationCd = String.Empty
            Else
                obj.ProrationCd = row.ProrationCd
            End If
            obj.InsertStfpID = row.InsertStfpID
            obj.InsertDt = row.InsertDt
            obj.DirectShipIn = row.DirectShipIn
            If row.IsPRX_IDNull Then
                obj.PRX_ID = Guid.Empty
            Else
                obj.PRX_ID = row.PRX_ID
            End If
            obj.CashValueVoucherIn = row.CashValueVoucherIn
            If row.IsCreateDtNull Then
                obj.CreateDt = Nothing
            Else
                obj.CreateDt = row.CreateDt
            End If
            If row.IsExpirationDtNull Then
                obj.ExpirationDt = Nothing
            Else
                obj.ExpirationDt = row.ExpirationDt
            End If
            If row.IsFirstUseDtNull Then
                obj.FirstUseDt = Nothing
            Else
                obj.FirstUseDt = row.FirstUseDt
            End If
            If row.IsLastUseDtNull Then
                obj.LastUseDt = Nothing
            Else
                obj.LastUseDt = row.LastUseDt
            End If
            If row.IsRedemptionDtNull Then
                obj.RedemptionDt = Nothing
            Else
                obj.RedemptionDt = row.RedemptionDt
            End If
            If row.IsVoidDtNull Then
                obj.VoidDt = Nothing
            Else
                obj.VoidDt = row.VoidDt
            End If
            If row.IsBankExtractDtNull Then
                obj.BankExtractDt = Nothing
            Else
                obj.BankExtractDt = row.BankExtractDt
            End If
            If row.IsBankRejectDtNull Then
                obj.BankRejectDt = Nothing
            Else
                obj.BankRejectDt = row.BankRejectDt
            End If
            If row.IsBankPayRequestDtNull Then
                obj.BankPayRequestDt = Nothing
            Else
                obj.BankPayRequestDt = row.BankPayRequestDt
            End If
            If row.IsRebateProcDtNull Then
                obj.RebateProcDt = Nothing
            Else
                obj.RebateProcDt = row.RebateProcDt
            End If
            If row.IsProrationReissueOverrideCdNull Then
                obj.ProrationReissueOverrideCd = String.Empty
            Else
                obj.ProrationReissueOverrideCd = row.ProrationReissueOverrideCd
            End If

            ' Child rows are followed through this row's dataset relations, so each FI's lists
            ' receive only its own prices and groupings.
            Me.LoadFIPeerGroupPrice(row.GetFIPeerGroupPriceRows, obj.FIPeerGroupPriceList)
            Me.LoadMFIGrouping(row.GetMFIGroupingRows, obj.MFIGroupingList)
            FIList.Add(obj)
        Next

    End Sub

    ''' <summary>
    ''' Writes every FI field onto the row. Missing nullable values, empty strings and Guid.Empty
    ''' all become database nulls through the generated Set...Null methods. Only InsertDt is
    ''' stamped: it gets the current UTC time when the object is new and keeps the object's value
    ''' otherwise.
    ''' </summary>
    Private Sub UpdatetableFIRow(ByVal row As BenefitFamilyDataset.FIRow, ByVal obj As FI)

        row.ID = obj.ID
        row.FI_Nr = obj.FI_Nr
        row.Cln_ID = obj.Cln_ID
        row.SFI_ID = obj.SFI_ID
        ' Both no value and Guid.Empty store null. Example: Vend_ID = Guid.Empty has HasValue True
        ' but equals Guid.Empty, so SetVend_IDNull runs, and LoadFI would read it back as
        ' Guid.Empty.
        If obj.Vend_ID.HasValue Then
            If Not obj.Vend_ID.Equals(Guid.Empty) Then
                row.Vend_ID = obj.Vend_ID.Value
            Else
                row.SetVend_IDNull()
            End If
        Else
            row.SetVend_IDNull()
        End If
        If obj.Part_ID.HasValue Then
            If Not obj.Part_ID.Equals(Guid.Empty) Then
                row.Part_ID = obj.Part_ID.Value
            Else
                row.SetPart_IDNull()
            End If
        Else
            row.SetPart_IDNull()
        End If
        row.Stfp_ID = obj.Stfp_ID
        If obj.RedemptionAmt.HasValue Then
            row.RedemptionAmt = obj.RedemptionAmt.Value
        Else
            row.SetRedemptionAmtNull()
        End If
        If obj.NotToExceedAmt.HasValue Then
            row.NotToExceedAmt = obj.NotToExceedAmt.Value
        Else
            row.SetNotToExceedAmtNull()
        End If
        If obj.AvgPriceAmt.HasValue Then
            row.AvgPriceAmt = obj.AvgPriceAmt.Value
        Else
            row.SetAvgPriceAmtNull()
        End If
        ' An empty code is never stored as an empty string. VoidReasonCd = "" is written as null
        ' and reads back through LoadFI as String.Empty.
        If Not String.IsNullOrEmpty(obj.VoidReasonCd) Then
            row.VoidReasonCd = obj.VoidReasonCd
        Else
            row.SetVoidReasonCdNull()
        End If
        row.ReissuedFIIn = obj.ReissuedFIIn
        row.ComplianceBuyIn = obj.ComplianceBuyIn
        row.BankExtractIn = obj.BankExtractIn
        row.BankExtractCtr = obj.BankExtractCtr
        If Not String.IsNullOrEmpty(obj.OriginalFINr) Then
            row.OriginalFINr = obj.OriginalFINr
        Else
            row.SetOriginalFINrNull()
        End If
        row.MailedIn = obj.MailedIn
        If Not String.IsNullOrEmpty(obj.BankRejectCd) Then
            row.BankRejectCd = obj.BankRejectCd
        Else
            row.SetBankRejectCdNull()
        End If
        If obj.BankRejectAmt.HasValue Then
            row.BankRejectAmt = obj.BankRejectAmt.Value
        Else
            row.SetBankRejectAmtNull()
        End If
        If Not String.IsNullOrEmpty(obj.DBSource) Then
            row.DBSource = obj.DBSource
        Else
            row.SetDBSourceNull()
        End If
        row.ReissuedToVendorIn = obj.ReissuedToVendorIn
        If Not String.IsNullOrEmpty(obj.CheckMailedRsnCd) Then
            row.CheckMailedRsnCd = obj.CheckMailedRsnCd
        Else
            row.SetCheckMailedRsnCdNull()
        End If
        row.FISeqNr = obj.FISeqNr
        If Not String.IsNullOrEmpty(obj.ProrationOverrideCd) Then
            row.ProrationOverrideCd = obj.ProrationOverrideCd
        Else
            row.SetProrationOverrideCdNull()
        End If
        If Not String.IsNullOrEmpty(obj.ProrationCd) Then
            row.ProrationCd = obj.ProrationCd
        Else
            row.SetProrationCdNull()
        End If
        row.InsertStfpID = obj.InsertStfpID
        ' A new FI is stamped with UTC now even if the object already carries an InsertDt;
        ' otherwise the object's value is kept.
        If obj.isNew Then
            row.InsertDt = Date.UtcNow
        Else
            row.InsertDt = obj.InsertDt
        End If
        row.DirectShipIn = obj.DirectShipIn
        If obj.PRX_ID.HasValue Then
            If Not obj.PRX_ID.Equals(Guid.Empty) Then
                row.PRX_ID = obj.PRX_ID.Value
            Else
                row.SetPRX_IDNull()
            End If
        Else
            row.SetPRX_IDNull()
        End If
        row.CashValueVoucherIn = obj.CashValueVoucherIn
        If obj.CreateDt.HasValue Then
            row.CreateDt = obj.CreateDt.Value
        Else
            row.SetCreateDtNull()
        End If
        If obj.ExpirationDt.HasValue Then
            row.ExpirationDt = obj.ExpirationDt.Value
        Else
            row.SetExpirationDtNull()
        End If
        If obj.FirstUseDt.HasValue Then
            row.FirstUseDt = obj.FirstUseDt.Value
        Else
            row.SetFirstUseDtNull()
        End If
        If obj.LastUseDt.HasValue Then
            row.LastUseDt = obj.LastUseDt.Value
        Else
            row.SetLastUseDtNull()
        End If
        If obj.RedemptionDt.HasValue Then
            row.RedemptionDt = obj.RedemptionDt.Value
        Else
            row.SetRedemptionDtNull()
        End If
        If obj.VoidDt.HasValue Then
            row.VoidDt = obj.VoidDt.Value
        Else
            row.SetVoidDtNull()
        End If
        If obj.BankExtractDt.HasValue Then
            row.BankExtractDt = obj.BankExtractDt.Value
        Else
            row.SetBankExtractDtNull()
        End If
        If obj.BankRejectDt.HasValue Then
            row.BankRejectDt = obj.BankRejectDt.Value
        Else
            row.SetBankRejectDtNull()
        End If
        If obj.BankPayRequestDt.HasValue Then
            row.BankPayRequestDt = obj.BankPayRequestDt.Value
        Else
            row.SetBankPayRequestDtNull()
        End If
        If obj.RebateProcDt.HasValue Then
            row.RebateProcDt = obj.RebateProcDt.Value
        Else
            row.SetRebateProcDtNull()
        End If
        If Not String.IsNullOrEmpty(obj.ProrationReissueOverrideCd) Then
            row.ProrationReissueOverrideCd = obj.ProrationReissueOverrideCd
        Else
            row.SetProrationReissueOverrideCdNull()
        End If

    End Sub

    ''' <summary>
    ''' Deletes each listed FI found by ID, together with its child rows; IDs with no row are
    ''' skipped.
    ''' </summary>
    Private Sub DeletetableFIRow(ByVal FIList As ServiceList(Of FI), ByVal tableFI As BenefitFamilyDataset.FIDataTable)
        For Each obj As FI In FIList
            Dim Row As BenefitFamilyDataset.FIRow = tableFI.FindByID(obj.ID)
            If Not Row Is Nothing Then
                ' The grouping and price rows are gathered through the parent row's relations, so
                ' they are deleted while the parent row is still undeleted, before Row.Delete.
                Me.DeletetableMFIGroupingRow(Row.GetMFIGroupingRows)
                Me.DeletetableFIPeerGroupPriceRow(Row.GetFIPeerGroupPriceRows)
                Row.Delete()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Array overload: every FI row passed is deleted along with its child rows, in the same
    ''' child-first order.
    ''' </summary>
    Private Sub DeletetableFIRow(ByVal rows As BenefitFamilyDataset.FIRow())
        For Each Row As BenefitFamilyDataset.FIRow In rows
            Me.DeletetableMFIGroupingRow(Row.GetMFIGroupingRows)
            Me.DeletetableFIPeerGroupPriceRow(Row.GetFIPeerGroupPriceRows)
            Row.Delete()
        Next
    End Sub

    ''' <summary>
    ''' Writes FI objects into the table with the same new and changed rules as the other
    ''' Load...List methods. Then, for each FI that has a row, it syncs that FI's peer group price
    ''' and MFI grouping lists into their tables. FI deletions run last, after all children have
    ''' been processed.
    ''' </summary>
    Private Sub LoadFIList(ByVal FIList As ServiceList(Of FI), ByVal FIDeletedList As ServiceList(Of FI), ByVal tableFI As BenefitFamilyDataset.FIDataTable)

        For Each objFI As FI In FIList

            Select Case True

                Case objFI.isNew

                    Dim FIRow As BenefitFamilyDataset.FIRow = tableFI.FindByID(objFI.ID)
                    If FIRow Is Nothing Then
                        FIRow = tableFI.NewRow
                        Me.UpdatetableFIRow(FIRow, objFI)
                        tableFI.AddFIRow(FIRow)
                    Else
                        Me.UpdatetableFIRow(FIRow, objFI)
                    End If

                Case objFI.isChanged

                    Dim FIRow As BenefitFamilyDataset.FIRow = tableFI.FindByID(objFI.ID)
                    If Not FIRow Is Nothing Then
                        Me.UpdatetableFIRow(FIRow, objFI)
                    End If

            End Select
            ' The lookup is repeated after the Select, so children are synced for any FI that has
            ' a row at this point: one just inserted, one updated, or an unchanged one already
            ' present. A changed FI with no row is skipped together with its children, so child
            ' rows are never written for a missing parent.
            Dim FIRow1 As BenefitFamilyDataset.FIRow = tableFI.FindByID(objFI.ID)
            If Not FIRow1 Is Nothing Then
                Dim FIPeerGroupPrice As BenefitFamilyDataset.FIPeerGroupPriceDataTable
                ' The child tables are reached through the dataset that owns tableFI. This cast
                ' and member access need tableFI to belong to a BenefitFamilyDataset.
                FIPeerGroupPrice = DirectCast(tableFI.DataSet, BenefitFamilyDataset).FIPeerGroupPrice
                Me.LoadFIPeerGroupPriceList(objFI.FIPeerGroupPriceList, objFI.FIPeerGroupPriceDeletedList, FIPeerGroupPrice)
                Dim MFIGrouping As BenefitFamilyDataset.MFIGroupingDataTable
                MFIGrouping = DirectCast(tableFI.DataSet, BenefitFamilyDataset).MFIGrouping
                Me.LoadMFIGroupingList(objFI.MFIGroupingList, objFI.MFIGroupingDeletedList, MFIGrouping)

            End If

        Next

        ' Runs after every FI's children were written. Deleting an FI here also removes child rows
        ' that were added for it earlier in this same pass, since they are reached through its
        ' relations.
        Me.DeletetableFIRow(FIDeletedList, tableFI)

    End Sub

    ''' <summary>
    ''' Builds one FIPeerGroupPrice per row and adds it to the list. A null NotToExceedAmt or
    ''' AvgPriceAmt is read as Nothing, and every other column is copied as is.
    ''' </summary>
    Private Sub LoadFIPeerGroupPrice(ByVal rows As BenefitFamilyDataset.FIPeerGroupPriceRow(), ByVal FIPeerGroupPriceList As ServiceList(Of FIPeerGroupPrice))

        For Each row As BenefitFamilyDataset.FIPeerGroupPriceRow In rows
            Dim obj As New FIPeerGroupPrice
            obj.ID = row.ID
            obj.FI_ID = row.FI_ID
            obj.PG_ID = row.PG_ID
            If row.IsNotToExceedAmtNull Then
                obj.NotToExceedAmt = Nothing
            Else
                obj.NotToExceedAmt = row.NotToExceedAmt
            End If
            If row.IsAvgPriceAmtNull Then
                obj.AvgPriceAmt = Nothing
            Else
                obj.AvgPriceAmt = row.AvgPriceAmt
            End If
            obj.InsertStfpID = row.InsertStfpID
            obj.InsertDt = row.InsertDt
            obj.ModifyStfpID = row.ModifyStfpID
            obj.ModifyDt = row.ModifyDt

            FIPeerGroupPriceList.Add(obj)
        Next

    End Sub

    ''' <summary>
    ''' Applies the same audit rules as the participant/family row: InsertDt is UTC now only for new
    ''' objects, and ModifyDt is UTC now for new or changed ones. Amounts without a value are stored
    ''' as null.
    ''' </summary>
    Private Sub UpdatetableFIPeerGroupPriceRow(ByVal row As BenefitFamilyDataset.FIPeerGroupPriceRow, ByVal obj As FIPeerGroupPrice)

        row.ID = obj.ID
        row.FI_ID = obj.FI_ID
        row.PG_ID = obj.PG_ID
        If obj.NotToExceedAmt.HasValue Then
            row.NotToExceedAmt = obj.NotToExceedAmt.Value
        Else
            row.SetNotToExceedAmtNull()
        End If
        If obj.AvgPriceAmt.HasValue Then
            row.AvgPriceAmt = obj.AvgPriceAmt.Value
        Else
            row.SetAvgPriceAmtNull()
        End If
        row.InsertStfpID = obj.InsertStfpID
        If obj.isNew Then
            row.InsertDt = Date.UtcNow
        Else
            row.InsertDt = obj.InsertDt
        End If
        row.ModifyStfpID = obj.ModifyStfpID
        If obj.isChanged Or obj.isNew Then
            row.ModifyDt = Date.UtcNow
        Else
            row.ModifyDt = obj.ModifyDt
        End If

    End Sub

    ''' <summary>
    ''' Finds each deleted-list object's row by ID and deletes it; when there is no row, nothing
    ''' happens.
    ''' </summary>
    Private Sub DeletetableFIPeerGroupPriceRow(ByVal FIPeerGroupPriceList As ServiceList(Of FIPeerGroupPrice), ByVal tableFIPeerGroupPrice As BenefitFamilyDataset.FIPeerGroupPriceDataTable)
        For Each obj As FIPeerGroupPrice In FIPeerGroupPriceList
            Dim Row As BenefitFamilyDataset.FIPeerGroupPriceRow = tableFIPeerGroupPrice.FindByID(obj.ID)
            If Not Row Is Nothing Then
                Row.Delete()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Used by the FI delete methods to drop all of one FI's price rows at once.
    ''' </summary>
    Private Sub DeletetableFIPeerGroupPriceRow(ByVal rows As BenefitFamilyDataset.FIPeerGroupPriceRow())
        For Each Row As BenefitFamilyDataset.FIPeerGroupPriceRow In rows
            Row.Delete()
        Next
    End Sub

    ''' <summary>
    ''' Called once per FI from LoadFIList with that FI's own lists but the shared FIPeerGroupPrice
    ''' table. Each call therefore touches only rows whose IDs appear in those lists.
    ''' </summary>
    Private Sub LoadFIPeerGroupPriceList(ByVal FIPeerGroupPriceList As ServiceList(Of FIPeerGroupPrice), ByVal FIPeerGroupPriceDeletedList As ServiceList(Of FIPeerGroupPrice), ByVal tableFIPeerGroupPrice As BenefitFamilyDataset.FIPeerGroupPriceDataTable)

        For Each objFIPeerGroupPrice As FIPeerGroupPrice In FIPeerGroupPriceList

            Select Case True

                Case objFIPeerGroupPrice.isNew

                    Dim FIPeerGroupPriceRow As BenefitFamilyDataset.FIPeerGroupPriceRow = tableFIPeerGroupPrice.FindByID(objFIPeerGroupPrice.ID)
                    If FIPeerGroupPriceRow Is Nothing Then
                        FIPeerGroupPriceRow = tableFIPeerGroupPrice.NewRow
                        Me.UpdatetableFIPeerGroupPriceRow(FIPeerGroupPriceRow, objFIPeerGroupPrice)
                        tableFIPeerGroupPrice.AddFIPeerGroupPriceRow(FIPeerGroupPriceRow)
                    Else
                        Me.UpdatetableFIPeerGroupPriceRow(FIPeerGroupPriceRow, objFIPeerGroupPrice)
                    End If

                ' A changed price with no row in the table is left out, not inserted.
                Case objFIPeerGroupPrice.isChanged

                    Dim FIPeerGroupPriceRow As BenefitFamilyDataset.FIPeerGroupPriceRow = tableFIPeerGroupPrice.FindByID(objFIPeerGroupPrice.ID)
                    If Not FIPeerGroupPriceRow Is Nothing Then
                        Me.UpdatetableFIPeerGroupPriceRow(FIPeerGroupPriceRow, objFIPeerGroupPrice)
                    End If

            End Select
            Dim FIPeerGroupPriceRow1 As BenefitFamilyDataset.FIPeerGroupPriceRow = tableFIPeerGroupPrice.FindByID(objFIPeerGroupPrice.ID)

        Next

        ' Deleted prices go after the inserts and updates, so an ID that is in both lists finishes
        ' deleted.
        Me.DeletetableFIPeerGroupPriceRow(FIPeerGroupPriceDeletedList, tableFIPeerGroupPrice)

    End Sub


End Class
