' Converts between benefit-family business objects and rows of the typed BenefitFamilyDataset for
' the IncomeFamily, IncomeDeterm, IncomeDetermDetail and EBTCard tables. The LoadXList methods
' write objects into tables from the top down. Each walks its object list and creates or updates
' rows according to isNew and isChanged. It then recurses into the child lists while the parent
' row is present, and finally deletes the rows named in the matching deleted list. The Updatetable
' methods do the per-row field copy, mapping absent optional values to DBNull and stamping UTC
' times. LoadIncomeDeterm, LoadIncomeDetermDetail and LoadEBTCard read rows back into new objects,
' and the Deletetable overloads cascade to child rows before deleting the parent.
Imports TALMEBEX.Services.ClinicServices.Datasets
Imports TALMEBEX.Services.Base.BusinessObjects
Imports TALMEBEX.Libraries.WICBusinessObjects
Imports TALMEBEX.Services.ClinicServices.BusinessObjects.Constants

Partial Public Class BenefitFamilyConvertor

#Region " Building Typed DataSet "

#Region " table IncomeFamily "

    ''' <summary>
    ''' Copies the IncomeFamily object's fields, including the key ID, onto the row. It is called
    ''' both for freshly created rows and for rows already in the table, so it overwrites each
    ''' mapped column rather than only the changed ones.
    ''' </summary>
    Private Sub UpdatetableIncomeFamilyRow(ByVal row As BenefitFamilyDataset.IncomeFamilyRow, ByVal obj As IncomeFamily)

        row.ID = obj.ID
        row.BFam_ID = obj.BFam_ID
        row.Description = obj.Description
        row.InsertStfpId = obj.InsertStfpId

        ' A new object gets the current UTC time as its insert stamp. An existing one keeps the
        ' stamp it was loaded with, so saving again does not move the original insert time.
        If (obj.isNew) Then
            row.InsertDt = Date.UtcNow
        Else
            row.InsertDt = obj.InsertDt
        End If


        row.EconomicUnitNr = obj.EconomicUnitNr
        'TRANSFER
        If obj.TransferAvailDtTm.HasValue Then
            ' The three transfer dates are optional. A value is copied through, and an empty
            ' Nullable sets the column to DBNull, so an earlier date on a row being overwritten
            ' does not survive.
            row.TransferAvailDtTm = obj.TransferAvailDtTm.Value
        Else
            row.SetTransferAvailDtTmNull()
        End If

        If obj.TransferFirstUseDt.HasValue Then
            row.TransferFirstUseDt = obj.TransferFirstUseDt.Value
        Else
            row.SetTransferFirstUseDtNull()
        End If

        If obj.TransferLastUseDt.HasValue Then
            row.TransferLastUseDt = obj.TransferLastUseDt.Value
        Else
            row.SetTransferLastUseDtNull()
        End If

        ' EffectiveDt is copied unconditionally, while EndDt is left DBNull when the object has no
        ' end date.
        row.EffectiveDt = obj.EffectiveDt

        If (obj.EndDt.HasValue) Then
            row.EndDt = obj.EndDt.Value
        Else
            row.SetEndDtNull()
        End If

        row.ModifyStfpID = obj.ModifyStfpID
        ' ModifyDt is restamped for new or changed objects. Example: an object with isNew False
        ' and isChanged True keeps its InsertDt but gets ModifyDt = UtcNow. One with both flags
        ' False keeps both stored dates.
        If (obj.isChanged Or obj.isNew) Then
            row.ModifyDt = Date.UtcNow
        Else
            row.ModifyDt = obj.ModifyDt
        End If

    End Sub


    ''' <summary>
    ''' Deletes the rows for the given objects, looked up by primary key; objects with no matching
    ''' row are skipped silently. For each row found, the four child collections are removed first
    ''' through the row-array overloads, and then the family row itself is deleted.
    ''' </summary>
    Private Sub DeletetableIncomeFamilyRow(ByVal IncomeFamilyList As ServiceList(Of IncomeFamily), _
        ByVal tableIncomeFamily As BenefitFamilyDataset.IncomeFamilyDataTable)

        For Each IncomeFamily As IncomeFamily In IncomeFamilyList

            Dim row As BenefitFamilyDataset.IncomeFamilyRow
            row = tableIncomeFamily.FindByID(IncomeFamily.ID)

            If row IsNot Nothing Then

                ' Child rows are fetched from the parent while it is still live, before
                ' row.Delete, so no child row is left referring to a deleted family row.
                DeletetableEBTUndistributedFoodRow(row.GetEBTUndistributedFoodRows)
                DeletetableEUIssuanceRemovedRow(row.GetEUIssuanceRemovedRows)
                DeletetableEBTCardRow(row.GetEBTCardRows)
                DeletetableIncomeDetermRow(row.GetIncomeDetermRows)
                ' In ADO.NET, Delete on a row added and not yet accepted removes it from the table
                ' outright. On a row loaded from storage it only marks the row Deleted for a later
                ' update.
                row.Delete()
            End If

        Next

    End Sub

    ''' <summary>
    ''' Same cascade as the list overload, but over rows the caller already holds. An empty array
    ''' does nothing.
    ''' </summary>
    Private Sub DeletetableIncomeFamilyRow(ByVal rows As BenefitFamilyDataset.IncomeFamilyRow())

        For Each row As BenefitFamilyDataset.IncomeFamilyRow In rows

            DeletetableEBTUndistributedFoodRow(row.GetEBTUndistributedFoodRows)
            DeletetableEUIssuanceRemovedRow(row.GetEUIssuanceRemovedRows)
            DeletetableEBTCardRow(row.GetEBTCardRows)
            DeletetableIncomeDetermRow(row.GetIncomeDetermRows)
            row.Delete()

        Next

    End Sub

    ''' <summary>
    ''' Pushes a list of IncomeFamily objects and their descendants into the dataset. Parent rows
    ''' are created before their children are loaded, so a child's IncF_ID can refer to a family row
    ''' that is already present. Deletions run only after the whole list has been processed.
    ''' </summary>
    Private Sub LoadIncomeFamilyList(ByVal IncomeFamilyList As ServiceList(Of IncomeFamily), _
        ByVal IncomeFamilyDeletedList As ServiceList(Of IncomeFamily), _
        ByVal tableIncomeFamily As BenefitFamilyDataset.IncomeFamilyDataTable)

        For Each IncomeFamily As IncomeFamily In IncomeFamilyList

            ' Select Case True runs the first case whose flag is True, so an object flagged both
            ' new and changed takes the isNew branch. An object with neither flag leaves its row
            ' untouched.
            Select Case True

                ' A new object normally has no row yet. If a row with the same ID is already
                ' present, it is overwritten in place rather than adding a duplicate key.
                Case IncomeFamily.isNew

                    Dim row As BenefitFamilyDataset.IncomeFamilyRow
                    row = tableIncomeFamily.FindByID(IncomeFamily.ID)
                    If (row Is Nothing) Then
                        row = tableIncomeFamily.NewRow
                        UpdatetableIncomeFamilyRow(row, IncomeFamily)
                        tableIncomeFamily.AddIncomeFamilyRow(row)
                    Else
                        UpdatetableIncomeFamilyRow(row, IncomeFamily)
                    End If

                ' A changed object is applied only when its row exists. If the ID is not in the
                ' table nothing is added, and its children are skipped below as well.
                Case IncomeFamily.isChanged

                    Dim row As BenefitFamilyDataset.IncomeFamilyRow
                    row = tableIncomeFamily.FindByID(IncomeFamily.ID)
                    If (row IsNot Nothing) Then
                        UpdatetableIncomeFamilyRow(row, IncomeFamily)
                    End If

            End Select

            'Process Child
            If (tableIncomeFamily.FindByID(IncomeFamily.ID) IsNot Nothing) Then

                ' Children are processed whenever the family row is present after the step above,
                ' which includes unchanged families. Edits to a child are therefore saved even
                ' when the parent itself was not modified. Each child table is reached through the
                ' DataSet that owns tableIncomeFamily, keeping all rows in that one dataset.
                Dim tableIncomeDeterm = DirectCast(tableIncomeFamily.DataSet, BenefitFamilyDataset).IncomeDeterm
                LoadIncomeDetermList(IncomeFamily.IncomeDetermList, IncomeFamily.IncomeDetermDeletedList, tableIncomeDeterm)

                Dim tableEBTCard = DirectCast(tableIncomeFamily.DataSet, BenefitFamilyDataset).EBTCard
                LoadEBTCardList(IncomeFamily.EBTCardList, IncomeFamily.EBTCardDeletedList, tableEBTCard)

                Dim tableEUIssuanceRemoved = DirectCast(tableIncomeFamily.DataSet, BenefitFamilyDataset).EUIssuanceRemoved
                LoadEUIssuanceRemovedList(IncomeFamily.EUIssuanceRemovedList, IncomeFamily.EUIssuanceRemovedDeletedList, tableEUIssuanceRemoved)

                Dim tableEBTUndistributedFood = DirectCast(tableIncomeFamily.DataSet, BenefitFamilyDataset).EBTUndistributedFood
                LoadEBTUndistributedFoodList(IncomeFamily.EBTUndistributedFoodList, IncomeFamily.EBTUndistributedFoodDeletedList, tableEBTUndistributedFood)

            End If

        Next
        ' Deleted families are handled after the loop, so a family that appears in both lists ends
        ' up deleted even though it was just added or updated.
        DeletetableIncomeFamilyRow(IncomeFamilyDeletedList, tableIncomeFamily)

    End Sub


#End Region

#Region " table IncomeDeterm "

    ''' <summary>
    ''' Reads IncomeDeterm rows back into new objects appended to IncomeDetermList. Null columns
    ''' become Nothing for numbers, String.Empty for codes and Guid.Empty for SI_ID.
    ''' UpdatetableIncomeDetermRow maps each of these back to DBNull, so a load-then-save round trip
    ''' keeps the columns null.
    ''' </summary>
    Private Sub LoadIncomeDeterm(ByVal rows As BenefitFamilyDataset.IncomeDetermRow(), _
        ByVal IncomeDetermList As ServiceList(Of IncomeDeterm))

        For Each row As BenefitFamilyDataset.IncomeDetermRow In rows

            Dim obj As New IncomeDeterm

            obj.ID = row.ID
            If row.IsHouseholdSizeNrNull Then
                obj.HouseholdSizeNr = Nothing
            Else
                obj.HouseholdSizeNr = row.HouseholdSizeNr
            End If

            If row.IsTotalYearlyIncomeAmtNull Then
                obj.TotalYearlyIncomeAmt = Nothing
            Else
                obj.TotalYearlyIncomeAmt = row.TotalYearlyIncomeAmt
            End If

            obj.IncF_ID = row.IncF_ID
            ' SI_ID comes back as Guid.Empty rather than Nothing when the column is null. The
            ' writer treats Guid.Empty the same as no value.
            If row.IsSI_IDNull Then
                obj.SI_ID = Guid.Empty
            Else
                obj.SI_ID = row.SI_ID
            End If
            obj.InsertStfpID = row.InsertStfpID
            obj.InsertDt = row.InsertDt
            obj.ModifyStfpID = row.ModifyStfpID
            obj.ModifyDt = row.ModifyDt
            ' A null code becomes String.Empty, and the writer stores empty strings as DBNull. So
            ' a column that holds an actual empty string is saved back as DBNull.
            If (row.IsAffidavitReasonCdNull) Then obj.AffidavitReasonCd = String.Empty Else obj.AffidavitReasonCd = row.AffidavitReasonCd
            obj.RecordedDt = row.RecordedDt
            If (row.IsDetermPeriodCdNull) Then obj.DetermPeriodCd = String.Empty Else obj.DetermPeriodCd = row.DetermPeriodCd
            If (row.IsDetermPeriodAmtNull) Then obj.DetermPeriodAmt = Nothing Else obj.DetermPeriodAmt = row.DetermPeriodAmt

            ' Detail rows are loaded before the object is appended, so the list receives an object
            ' whose detail list is already filled.
            Dim IncomeDetermDetailRows = row.GetIncomeDetermDetailRows
            LoadIncomeDetermDetail(IncomeDetermDetailRows, obj.IncomeDetermDetailList)

            IncomeDetermList.Add(obj)

        Next

    End Sub

    ''' <summary>
    ''' Write direction of LoadIncomeDeterm. InsertDt and ModifyDt are stamped under the same isNew
    ''' and isChanged rules as the family row.
    ''' </summary>
    Private Sub UpdatetableIncomeDetermRow(ByVal row As BenefitFamilyDataset.IncomeDetermRow, ByVal obj As IncomeDeterm)

        row.ID = obj.ID

        If (obj.HouseholdSizeNr.HasValue) Then
            row.HouseholdSizeNr = obj.HouseholdSizeNr.Value
        Else
            row.SetHouseholdSizeNrNull()
        End If

        If (obj.TotalYearlyIncomeAmt.HasValue) Then
            row.TotalYearlyIncomeAmt = obj.TotalYearlyIncomeAmt.Value
        Else
            row.SetTotalYearlyIncomeAmtNull()
        End If

        row.IncF_ID = obj.IncF_ID
        ' SI_ID is written only when it has a value that is not Guid.Empty. Example: the
        ' Guid.Empty that LoadIncomeDeterm produces for a null column is stored as DBNull again.
        If (obj.SI_ID.HasValue AndAlso Not obj.SI_ID.Equals(Guid.Empty)) Then
            row.SI_ID = obj.SI_ID.Value
        Else
            row.SetSI_IDNull()
        End If
        row.InsertStfpID = obj.InsertStfpID

        If (obj.isNew) Then
            row.InsertDt = Date.UtcNow
        Else
            row.InsertDt = obj.InsertDt
        End If

        row.ModifyStfpID = obj.ModifyStfpID

        If (obj.isChanged Or obj.isNew) Then
            row.ModifyDt = Date.UtcNow
        Else
            row.ModifyDt = obj.ModifyDt
        End If

        ' Optional codes are tested with String.IsNullOrEmpty, so both Nothing and an empty string
        ' set the column to DBNull.
        If (Not String.IsNullOrEmpty(obj.AffidavitReasonCd)) Then
            row.AffidavitReasonCd = obj.AffidavitReasonCd
        Else
            row.SetAffidavitReasonCdNull()
        End If

        row.RecordedDt = obj.RecordedDt

        If (Not String.IsNullOrEmpty(obj.DetermPeriodCd)) Then
            row.DetermPeriodCd = obj.DetermPeriodCd
        Else
            row.SetDetermPeriodCdNull()
        End If


        If (obj.DetermPeriodAmt.HasValue) Then
            row.DetermPeriodAmt = obj.DetermPeriodAmt.Value
        Else
            row.SetDetermPeriodAmtNull()
        End If


    End Sub


    ''' <summary>
    ''' Deletes the IncomeDeterm rows matching the given objects by ID, removing their detail rows
    ''' first. An object with no row is ignored.
    ''' </summary>
    Private Sub DeletetableIncomeDetermRow(ByVal IncomeDetermList As ServiceList(Of IncomeDeterm), _
        ByVal tableIncomeDeterm As BenefitFamilyDataset.IncomeDetermDataTable)

        For Each IncomeDeterm As IncomeDeterm In IncomeDetermList

            Dim row As BenefitFamilyDataset.IncomeDetermRow
            row = tableIncomeDeterm.FindByID(IncomeDeterm.ID)

            If row IsNot Nothing Then

                DeletetableIncomeDetermDetailRow(row.GetIncomeDetermDetailRows)
                row.Delete()
            End If

        Next

    End Sub

    ''' <summary>
    ''' Row-array variant used by the IncomeFamily cascades. It deletes each row's details and then
    ''' the row.
    ''' </summary>
    Private Sub DeletetableIncomeDetermRow(ByVal rows As BenefitFamilyDataset.IncomeDetermRow())

        For Each row As BenefitFamilyDataset.IncomeDetermRow In rows

            DeletetableIncomeDetermDetailRow(row.GetIncomeDetermDetailRows)
            row.Delete()

        Next

    End Sub

    ''' <summary>
    ''' Same create, update, recurse and delete pattern as LoadIncomeFamilyList, one level down. New
    ''' objects get a row or overwrite one with the same ID, and changed ones update only an
    ''' existing row. Details are loaded while the row exists, and the deleted list is applied last.
    ''' </summary>
    Private Sub LoadIncomeDetermList(ByVal IncomeDetermList As ServiceList(Of IncomeDeterm), _
        ByVal IncomeDetermDeletedList As ServiceList(Of IncomeDeterm), _
        ByVal tableIncomeDeterm As BenefitFamilyDataset.IncomeDetermDataTable)

        For Each IncomeDeterm As IncomeDeterm In IncomeDetermList

            Select Case True

                Case IncomeDeterm.isNew

                    Dim row As BenefitFamilyDataset.IncomeDetermRow
                    row = tableIncomeDeterm.FindByID(IncomeDeterm.ID)
                    If (row Is Nothing) Then
                        row = tableIncomeDeterm.NewRow
                        UpdatetableIncomeDetermRow(row, IncomeDeterm)
                        tableIncomeDeterm.AddIncomeDetermRow(row)
                    Else
                        UpdatetableIncomeDetermRow(row, IncomeDeterm)
                    End If

                Case IncomeDeterm.isChanged

                    Dim row As BenefitFamilyDataset.IncomeDetermRow
                    row = tableIncomeDeterm.FindByID(IncomeDeterm.ID)
                    If (row IsNot Nothing) Then
                        UpdatetableIncomeDetermRow(row, IncomeDeterm)
                    End If

            End Select

            'Process Child
            If (tableIncomeDeterm.FindByID(IncomeDeterm.ID) IsNot Nothing) Then

                ' Detail rows are resolved through the same dataset that owns tableIncomeDeterm.
                Dim tableIncomeDetermDetail = DirectCast(tableIncomeDeterm.DataSet, BenefitFamilyDataset).IncomeDetermDetail
                LoadIncomeDetermDetailList(IncomeDeterm.IncomeDetermDetailList, IncomeDeterm.IncomeDetermDetailDeletedList, tableIncomeDetermDetail)

            End If

        Next
        ' Runs after the loop, so a delete overrides any add or update made above for the same ID.
        DeletetableIncomeDetermRow(IncomeDetermDeletedList, tableIncomeDeterm)

    End Sub

#End Region

#Region " table IncomeDetermDetail "

    ''' <summary>
    ''' Reads detail rows into new IncomeDetermDetail objects. The codes default to String.Empty,
    ''' but a null Notes column becomes Nothing, and a null IncomeAmt leaves the amount without a
    ''' value.
    ''' </summary>
    Private Sub LoadIncomeDetermDetail(ByVal rows As BenefitFamilyDataset.IncomeDetermDetailRow(), _
        ByVal IncomeDetermDetailList As ServiceList(Of IncomeDetermDetail))

        For Each row As BenefitFamilyDataset.IncomeDetermDetailRow In rows

            Dim obj As New IncomeDetermDetail

            obj.ID = row.ID
            obj.IncD_ID = row.IncD_ID
            If row.IsIncomeSourceCdNull Then
                obj.IncomeSourceCd = String.Empty
            Else
                obj.IncomeSourceCd = row.IncomeSourceCd
            End If
            If row.IsIncomeAmtNull Then
                obj.IncomeAmt = Nothing
            Else
                obj.IncomeAmt = row.IncomeAmt
            End If

            If row.IsDetermMethodCdNull Then
                obj.DetermMethodCd = String.Empty
            Else
                obj.DetermMethodCd = row.DetermMethodCd
            End If
            If row.IsDetermPeriodCdNull Then
                obj.DetermPeriodCd = String.Empty
            Else
                obj.DetermPeriodCd = row.DetermPeriodCd
            End If
            If row.IsNotesNull Then
                obj.Notes = Nothing
            Else
                obj.Notes = row.Notes
            End If

            obj.InsertStfpID = row.InsertStfpID
            obj.InsertDt = row.InsertDt
            obj.ModifyDt = row.ModifyDt
            obj.ModifyStfpId = row.ModifyStfpId


            IncomeDetermDetailList.Add(obj)

        Next

    End Sub

    ''' <summary>
    ''' Writes one detail object to its row. IncD_ID is copied as is and ties the detail to its
    ''' IncomeDeterm row.
    ''' </summary>
    Private Sub UpdatetableIncomeDetermDetailRow(ByVal row As BenefitFamilyDataset.IncomeDetermDetailRow, ByVal obj As IncomeDetermDetail)

        row.ID = obj.ID
        row.IncD_ID = obj.IncD_ID
        If (Not String.IsNullOrEmpty(obj.IncomeSourceCd)) Then
            row.IncomeSourceCd = obj.IncomeSourceCd
        Else
            row.SetIncomeSourceCdNull()
        End If
        If (obj.IncomeAmt.HasValue) Then
            row.IncomeAmt = obj.IncomeAmt.Value
        Else
            row.SetIncomeAmtNull()
        End If

        If (Not String.IsNullOrEmpty(obj.DetermMethodCd)) Then
            row.DetermMethodCd = obj.DetermMethodCd
        Else
            row.SetDetermMethodCdNull()
        End If
        If (Not String.IsNullOrEmpty(obj.DetermPeriodCd)) Then
            row.DetermPeriodCd = obj.DetermPeriodCd
        Else
            row.SetDetermPeriodCdNull()
        End If

        ' Notes follow the same rule as the codes: Nothing and empty text are both stored as
        ' DBNull.
        If (Not String.IsNullOrEmpty(obj.Notes)) Then
            row.Notes = obj.Notes
        Else
            row.SetNotesNull()
        End If
        row.InsertStfpID = obj.InsertStfpID

        If (obj.isNew) Then
            row.InsertDt = Date.UtcNow
        Else
            row.InsertDt = obj.InsertDt
        End If
        ' ModifyDt reads Date.UtcNow separately from InsertDt, so for a new detail the two stamps
        ' may differ by a moment.
        If (obj.isChanged Or obj.isNew) Then
            row.ModifyDt = Date.UtcNow
        Else
            row.ModifyDt = obj.ModifyDt
        End If
        row.ModifyStfpId = obj.ModifyStfpId

    End Sub

    ''' <summary>
    ''' Deletes detail rows found by the IDs of the given objects. Details have no child rows, so
    ''' only the row itself is deleted.
    ''' </summary>
    Private Sub DeletetableIncomeDetermDetailRow(ByVal IncomeDetermDetailList As ServiceList(Of IncomeDetermDetail), _
        ByVal tableIncomeDetermDetail As BenefitFamilyDataset.IncomeDetermDetailDataTable)

        For Each IncomeDetermDetail As IncomeDetermDetail In IncomeDetermDetailList

            Dim row As BenefitFamilyDataset.IncomeDetermDetailRow
            row = tableIncomeDetermDetail.FindByID(IncomeDetermDetail.ID)

            If row IsNot Nothing Then
                row.Delete()
            End If

        Next

    End Sub

    ''' <summary>
    ''' Deletes every row in the array; both IncomeDeterm delete overloads call it.
    ''' </summary>
    Private Sub DeletetableIncomeDetermDetailRow(ByVal rows As BenefitFamilyDataset.IncomeDetermDetailRow())

        For Each row As BenefitFamilyDataset.IncomeDetermDetailRow In rows
            row.Delete()

        Next

    End Sub

    ''' <summary>
    ''' Applies detail objects with the usual new, changed and deleted handling. Details have no
    ''' child lists to recurse into.
    ''' </summary>
    Private Sub LoadIncomeDetermDetailList(ByVal IncomeDetermDetailList As ServiceList(Of IncomeDetermDetail), _
        ByVal IncomeDetermDetailDeletedList As ServiceList(Of IncomeDetermDetail), _
        ByVal tableIncomeDetermDetail As BenefitFamilyDataset.IncomeDetermDetailDataTable)

        For Each IncomeDetermDetail As IncomeDetermDetail In IncomeDetermDetailList

            Select Case True

                Case IncomeDetermDetail.isNew

                    Dim row As BenefitFamilyDataset.IncomeDetermDetailRow
                    row = tableIncomeDetermDetail.FindByID(IncomeDetermDetail.ID)
                    If (row Is Nothing) Then
                        row = tableIncomeDetermDetail.NewRow
                        UpdatetableIncomeDetermDetailRow(row, IncomeDetermDetail)
                        tableIncomeDetermDetail.AddIncomeDetermDetailRow(row)
                    Else
                        UpdatetableIncomeDetermDetailRow(row, IncomeDetermDetail)
                    End If

                Case IncomeDetermDetail.isChanged

                    Dim row As BenefitFamilyDataset.IncomeDetermDetailRow
                    row = tableIncomeDetermDetail.FindByID(IncomeDetermDetail.ID)
                    If (row IsNot Nothing) Then
                        UpdatetableIncomeDetermDetailRow(row, IncomeDetermDetail)
                    End If

            End Select

            If (tableIncomeDetermDetail.FindByID(IncomeDetermDetail.ID) IsNot Nothing) Then
            End If

        Next
        DeletetableIncomeDetermDetailRow(IncomeDetermDetailDeletedList, tableIncomeDetermDetail)

    End Sub

#End Region

#Region " table EBTCard "

    ''' <summary>
    ''' Reads EBTCard rows into new EBTCard objects and fills five child lists from the related
    ''' rows: issuances, card transactions, adjustment transactions, ARFD4 and remote issuances. A
    ''' null IncF_ID becomes Guid.Empty, which UpdatetableEBTCardRow writes back as DBNull.
    ''' </summary>
    Private Sub LoadEBTCard(ByVal rows As BenefitFamilyDataset.EBTCardRow(), _
        ByVal EBTCardList As ServiceList(Of EBTCard))

        For Each row As BenefitFamilyDataset.EBTCardRow In rows

            Dim obj As New EBTCard

            obj.ID = row.ID
            obj.CardNr = row.CardNr
            If row.IsIncF_IDNull Then
                obj.IncF_ID = Guid.Empty
            Else
                obj.IncF_ID = row.IncF_ID
            End If
            obj.InsertStfpID = row.InsertStfpID
            obj.InsertDt = row.InsertDt
            obj.ModifyStfpID = row.ModifyStfpID
            obj.ModifyDt = row.ModifyDt
            Dim EBTIssuanceRows = row.GetEBTIssuanceRows
            LoadEBTIssuance(EBTIssuanceRows, obj.EBTIssuanceList)

            Dim EBTCardTransactionRows = row.GetEBTCardTransactionRows
            LoadEBTCardTransaction(EBTCardTransactionRows, obj.EBTCardTransactionList)

            Dim EBTAdjustmentTransactionRows = row.GetEBTAdjustmentTransactionRows
            LoadEBTAdjustmentTransaction(EBTAdjustmentTransactionRows, obj.EBTAdjustmentTransactionList)

            Dim ARFD4Rows = row.GetARFD4Rows
            LoadARFD4(ARFD4Rows, obj.ARFD4List)

            Dim EBTRemoteIssuanceRows = row.GetEBTRemoteIssuanceRows
            LoadEBTRemoteIssuance(EBTRemoteIssuanceRows, obj.EBTRemoteIssuanceList)

            EBTCardList.Add(obj)

        Next

    End Sub

    ''' <summary>
    ''' Writes one EBTCard object to its row. IncF_ID is stored only when it holds a non-empty Guid,
    ''' and the insert and modify stamps follow the same isNew and isChanged rules as the other
    ''' tables.
    ''' </summary>
    Private Sub UpdatetableEBTCardRow(ByVal row As BenefitFamilyDataset.EBTCardRow, ByVal obj As EBTCard)

        row.ID = obj.ID
        row.CardNr = obj.CardNr
        If (obj.IncF_ID.HasValue AndAlso Not obj.IncF_ID.Equals(Guid.Empty)) Then
            row.IncF_ID = obj.IncF_ID.Value
        Else
            row.SetIncF_IDNull()
        End If
        row.InsertStfpID = obj.InsertStfpID


        If (obj.isNew) Then
            row.InsertDt = Date.UtcNow
        Else
            row.InsertDt = obj.InsertDt
        End If
        row.ModifyStfpID = obj.ModifyStfpID
        If (obj.isChanged Or obj.isNew) Then
            row.ModifyDt = Date.UtcNow
        Else
            row.ModifyDt = obj.ModifyDt
        End If

    End Sub


    ''' <summary>
    ''' Deletes the card rows for the given objects by ID. The remote issuance, adjustment
    ''' transaction, card transaction and issuance rows are cleared before the card row itself.
    ''' </summary>
    Private Sub DeletetableEBTCardRow(ByVal EBTCardList As ServiceList(Of EBTCard), _
        ByVal tableEBTCard As BenefitFamilyDataset.EBTCardDataTable)

        For Each EBTCard As EBTCard In EBTCardList

            Dim row As BenefitFamilyDataset.EBTCardRow
            row = tableEBTCard.FindByID(EBTCard.ID)

            If row IsNot Nothing Then

                DeletetableEBTRemoteIssuanceRow(row.GetEBTRemoteIssuanceRows)
                DeletetableEBTAdjustmentTransactionRow(row.GetEBTAdjustmentTransactionRows)
                DeletetableEBTCardTransactionRow(row.GetEBTCardTransactionRows)
                DeletetableEBTIssuanceRow(row.GetEBTIssuanceRows)
                row.Delete()
            End If

        Next

    End Sub

    ''' <summary>
    ''' Row-array variant called from the IncomeFamily cascades, with the same child order.
    ''' </summary>
    Private Sub DeletetableEBTCardRow(ByVal rows As BenefitFamilyDataset.EBTCardRow())

        For Each row As BenefitFamilyDataset.EBTCardRow In rows

            DeletetableEBTRemoteIssuanceRow(row.GetEBTRemoteIssuanceRows)
            DeletetableEBTAdjustmentTransactionRow(row.GetEBTAdjustmentTransactionRows)
            DeletetableEBTCardTransactionRow(row.GetEBTCardTransactionRows)
            DeletetableEBTIssuanceRow(row.GetEBTIssuanceRows)
            row.Delete()

        Next

    End Sub

    ''' <summary>
    ''' Applies card objects with the usual new, changed and deleted handling. While a card row
    ''' exists, it loads the card's issuance, card transaction, adjustment transaction and remote
    ''' issuance lists into their tables in that order.
    ''' </summary>
    Private Sub LoadEBTCardList(ByVal EBTCardList As ServiceList(Of EBTCard), _
        ByVal EBTCardDeletedList As ServiceList(Of EBTCard), _
        ByVal tableEBTCard As BenefitFamilyDataset.EBTCardDataTable)

        For Each EBTCard As EBTCard In EBTCardList

            Select Case True

                Case EBTCard.isNew

                    Dim row As BenefitFamilyDataset.EBTCardRow
                    row = tableEBTCard.FindByID(EBTCard.ID)
                    If (row Is Nothing) Then
                        row = tableEBTCard.NewRow
                        UpdatetableEBTCardRow(row, EBTCard)
                        tableEBTCard.AddEBTCardRow(row)
                    Else
                        UpdatetableEBTCardRow(row, EBTCard)
                    End If

                Case EBTCard.isChanged

                    Dim row As BenefitFamilyDataset.EBTCardRow
                    row = tableEBTCard.FindByID(EBTCard.ID)
                    If (row IsNot Nothing) Then
                        UpdatetableEBTCardRow(row, EBTCard)
                    End If

            End Select

            'Process Child
            If (tableEBTCard.FindByID(EBTCard.ID) IsNot Nothing) Then

                Dim tableEBTIssuance = DirectCast(tableEBTCard.DataSet, BenefitFamilyDataset).EBTIssuance
                LoadEBTIssuanceList(EBTCard.EBTIssuanceList, EBTCard.EBTIssuanceDeletedList, tableEBTIssuance)

                Dim tableEBTCardTransaction = DirectCast(tableEBTCard.DataSet, BenefitFamilyDataset).EBTCardTransaction
                LoadEBTCardTransactionList(EBTCard.EBTCardTransactionList, EBTCard.EBTCardTransactionDeletedList, tableEBTCardTransaction)

                Dim tableEBTAdjustmentTransaction = DirectCast(tableEBTCard.DataSet, BenefitFamilyDataset).EBTAdjustmentTransaction
                LoadEBTAdjustmentTransactionList(EBTCard.EBTAdjustmentTransactionList, EBTCard.EBTAdjustmentTransactionDeletedList, tableEBTAdjustmentTransaction)

                Dim tableEBTRemoteIssuance = DirectCast(tableEBTCard.DataSet, BenefitFamilyDataset).EBTRemoteIssuance
                LoadEBTRemoteIssuanceList(EBTCard.EBTRemoteIssuanceList, EBTCard.EBTRemoteIssuanceDeletedList, tableEBTRemoteIssuance)

            End If

        Next
        ' Card deletions run last, after the children of the remaining cards have been applied.
        DeletetableEBTCardRow(EBTCardDeletedList, tableEBTCard)

    End Sub

#End Region

#End Region

End Class
