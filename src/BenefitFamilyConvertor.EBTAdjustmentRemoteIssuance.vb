' Converts EBT adjustment transactions, adjustment food lines, ARFD4/ARFE2 records, remote
' issuances and remote issued food between business objects and rows of a typed
' BenefitFamilyDataset. The row-array Load methods read rows into new objects and recurse into
' child rows. The Updatetable methods copy an object's fields into a row. The List methods walk
' object lists: they write new or changed objects into a table, hand each object's child lists to
' the child table of the same DataSet, then delete the rows of the objects in the matching deleted
' list. Nullable links use Guid.Empty on the object side and DBNull in the row.
Imports TALMEBEX.Services.ClinicServices.Datasets

Partial Public Class BenefitFamilyConvertor

#Region "EBTAdjustmentTransaction"

    ''' <summary>
    ''' Copies every mapped field of the transaction object onto the row. It is used both for a
    ''' detached row before it is added and for a row already in the table. Strings and nullable
    ''' values without content become DBNull rather than empty values.
    ''' </summary>
    Private Sub UpdatetableEBTAdjustmentTransactionRow(ByVal row As BenefitFamilyDataset.EBTAdjustmentTransactionRow, ByVal obj As EBTAdjustmentTransaction)
        row.ID = obj.ID

        ' Guid.Empty stands for "no link": LoadEBTAdjustmentTransaction turns a null column into
        ' Guid.Empty, and this turns Guid.Empty back into null. A missing value and an empty Guid
        ' both store as null.
        If (obj.EBTC_ID.HasValue) Then
            ' The HasValue test runs first, so the implicit unwrap of the Nullable into the Guid
            ' column only happens when a value is present.
            If (obj.EBTC_ID.Equals(Guid.Empty) = False) Then
                row.EBTC_ID = obj.EBTC_ID
            Else
                row.SetEBTC_IDNull()
            End If
        Else
            row.SetEBTC_IDNull()
        End If

        ' InsertStfpID is copied unconditionally, so it is treated as a required column.
        row.InsertStfpID = obj.InsertStfpID
        ' New objects get the current UTC time and their own InsertDt is ignored. Existing objects
        ' keep the stored stamp, so saving an object again does not move its insert time.
        If (obj.isNew) Then
            row.InsertDt = Date.UtcNow
        Else
            row.InsertDt = obj.InsertDt
        End If

        ' String.IsNullOrEmpty folds Nothing and "" together. An object whose TransTypeCd is ""
        ' therefore stores DBNull, and the same holds for every string column below.
        If (Not String.IsNullOrEmpty(obj.TransTypeCd)) Then
            row.TransTypeCd = obj.TransTypeCd
        Else
            row.SetTransTypeCdNull()
        End If

        ' The HasValue test keeps an empty Nullable from reaching the typed setter; a missing date
        ' becomes DBNull.
        If (obj.TransactionDt.HasValue) Then
            row.TransactionDt = obj.TransactionDt
        Else
            row.SetTransactionDtNull()
        End If

        If (obj.SendDt.HasValue) Then
            row.SendDt = obj.SendDt
        Else
            row.SetSendDtNull()
        End If

        If (Not String.IsNullOrEmpty(obj.SendFileNm)) Then
            row.SendFileNm = obj.SendFileNm
        Else
            row.SetSendFileNmNull()
        End If

        If (Not String.IsNullOrEmpty(obj.ReadCardContentsXML)) Then
            row.ReadCardContentsXML = obj.ReadCardContentsXML
        Else
            row.SetReadCardContentsXMLNull()
        End If

        If (Not String.IsNullOrEmpty(obj.ManAdjReasonCd)) Then
            row.ManAdjReasonCd = obj.ManAdjReasonCd
        Else
            row.SetManAdjReasonCdNull()
        End If

        If (Not String.IsNullOrEmpty(obj.ManAdjReason)) Then
            row.ManAdjReason = obj.ManAdjReason
        Else
            row.SetManAdjReasonNull()
        End If

        If (Not String.IsNullOrEmpty(obj.InitiatingUserID)) Then
            row.InitiatingUserID = obj.InitiatingUserID
        Else
            row.SetInitiatingUserIDNull()
        End If

        If (Not String.IsNullOrEmpty(obj.WorkstationID)) Then
            row.WorkstationID = obj.WorkstationID
        Else
            row.SetWorkstationIDNull()
        End If
    End Sub

#Region "EBTAdjustmentTransaction Delete"

    ''' <summary>
    ''' Removes the rows of objects the caller has marked as deleted. Objects whose ID has no row in
    ''' the table are skipped without error.
    ''' </summary>
    Private Sub DeletetableEBTAdjustmentTransactionRow(ByVal EBTAdjustmentTransactionList As Base.BusinessObjects.ServiceList(Of EBTAdjustmentTransaction), ByVal tableEBTAdjustmentTransaction As BenefitFamilyDataset.EBTAdjustmentTransactionDataTable)
        For Each obj As EBTAdjustmentTransaction In EBTAdjustmentTransactionList
            ' FindByID searches by primary key, so at most one row matches each object.
            Dim rows As BenefitFamilyDataset.EBTAdjustmentTransactionRow = tableEBTAdjustmentTransaction.FindByID(obj.ID)
            If (rows Is Nothing = False) Then
                ' The food rows attached to the transaction are marked first, so no child row is
                ' left referring to a parent that is already deleted.
                DeletetableEBTAdjustmentFoodRow(rows.GetEBTAdjustmentFoodRows)
                rows.Delete()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Overload for rows that are already in hand, for example from a parent's Get...Rows call. It
    ''' applies the same child-first order as the list-based overload.
    ''' </summary>
    Private Sub DeletetableEBTAdjustmentTransactionRow(ByVal rows() As BenefitFamilyDataset.EBTAdjustmentTransactionRow)
        For Each row As BenefitFamilyDataset.EBTAdjustmentTransactionRow In rows
            DeletetableEBTAdjustmentFoodRow(row.GetEBTAdjustmentFoodRows)
            row.Delete()
        Next
    End Sub

#End Region

#Region "EBTAdjustmentTransaction Loading"

    ''' <summary>
    ''' Writes a list of transaction objects into the table and then their food lists into the
    ''' sibling EBTAdjustmentFood table. Deletions are applied only after every object has been
    ''' written. The table must belong to a BenefitFamilyDataset, because child tables are reached
    ''' through its DataSet property.
    ''' </summary>
    Private Sub LoadEBTAdjustmentTransactionList(ByVal EBTAdjustmentTransactionList As Base.BusinessObjects.ServiceList(Of EBTAdjustmentTransaction), ByVal EBTAdjustmentTransactionDeletedList As Base.BusinessObjects.ServiceList(Of EBTAdjustmentTransaction), ByVal tableEBTAdjustmentTransaction As BenefitFamilyDataset.EBTAdjustmentTransactionDataTable)
        For Each obj As EBTAdjustmentTransaction In EBTAdjustmentTransactionList

            '/load table EBTAdjustmentTransaction
            Select Case True
                ' Select Case True takes the first case that holds. An object that is both new and
                ' changed therefore takes the new path.
                Case obj.isNew
                    Dim row As BenefitFamilyDataset.EBTAdjustmentTransactionRow = tableEBTAdjustmentTransaction.FindByID(obj.ID)
                    ' A new object whose row is already present, for example because the same list
                    ' was written earlier, is updated in place. This avoids adding a second row
                    ' with the same primary key.
                    If (row Is Nothing) Then
                        ' The row is filled before AddEBTAdjustmentTransactionRow, so it already
                        ' carries its key and required values when it joins the table.
                        row = CType(tableEBTAdjustmentTransaction.NewRow, BenefitFamilyDataset.EBTAdjustmentTransactionRow)
                        UpdatetableEBTAdjustmentTransactionRow(row, obj)
                        tableEBTAdjustmentTransaction.AddEBTAdjustmentTransactionRow(row)
                    Else
                        UpdatetableEBTAdjustmentTransactionRow(row, obj)
                    End If

                ' A changed object whose row cannot be found is skipped silently; it is not
                ' inserted.
                Case obj.isChanged
                    Dim row As BenefitFamilyDataset.EBTAdjustmentTransactionRow = tableEBTAdjustmentTransaction.FindByID(obj.ID)
                    If (row Is Nothing = False) Then
                        UpdatetableEBTAdjustmentTransactionRow(row, obj)
                    End If
                ' Unchanged objects write nothing, but their food lists are still processed below
                ' if their row exists.
                Case Else

            End Select


            '/load chained tables

            If (tableEBTAdjustmentTransaction.FindByID(obj.ID) Is Nothing = False) Then

                ' The child table is reached through the parent table's DataSet. If the table is
                ' in no DataSet, this access fails; if the DataSet is of another type, CType
                ' throws.
                Dim EBTAdjustmentFoodTable As BenefitFamilyDataset.EBTAdjustmentFoodDataTable = CType(tableEBTAdjustmentTransaction.DataSet, BenefitFamilyDataset).EBTAdjustmentFood
                LoadEBTAdjustmentFoodList(obj.EBTAdjustmentFoodList, obj.EBTAdjustmentFoodDeletedList, EBTAdjustmentFoodTable)

            End If

        Next

        ' Runs after the loop, so a row added or updated above can still be removed when its
        ' object also appears in the deleted list.
        DeletetableEBTAdjustmentTransactionRow(EBTAdjustmentTransactionDeletedList, tableEBTAdjustmentTransaction)

    End Sub

#End Region

#End Region

#Region "EBTAdjustmentFood"

    ''' <summary>
    ''' Builds one EBTAdjustmentFood object per row and appends it to the given list. Rows keep
    ''' their array order. An empty array leaves the list unchanged.
    ''' </summary>
    Private Sub LoadEBTAdjustmentFood(ByVal rows() As BenefitFamilyDataset.EBTAdjustmentFoodRow, ByVal EBTAdjustmentFoodList As Base.BusinessObjects.ServiceList(Of EBTAdjustmentFood))
        For Each row As BenefitFamilyDataset.EBTAdjustmentFoodRow In rows
            Dim obj As EBTAdjustmentFood = New EBTAdjustmentFood
            obj.ID = row.ID


            ' A null link is read as Guid.Empty rather than as an empty Nullable.
            ' UpdatetableEBTAdjustmentFoodRow turns Guid.Empty back into DBNull, so a null link
            ' stays null across a load and save.
            If (row.IsEBTA_IDNull) Then
                obj.EBTA_ID = New Nullable(Of Guid)(Guid.Empty)
            Else
                obj.EBTA_ID = New Nullable(Of Guid)(row.EBTA_ID)
            End If

            If (row.IsPCon_IDNull) Then
                obj.PCon_ID = New Nullable(Of Guid)(Guid.Empty)
            Else
                obj.PCon_ID = New Nullable(Of Guid)(row.PCon_ID)
            End If

            ' InsertStfpID and InsertDt are read without a null test, so these columns must hold
            ' values. A typed row's getter throws StrongTypingException on DBNull.
            obj.InsertStfpID = row.InsertStfpID
            ' Unlike the Guid links, dates and quantity map a null column to an empty Nullable and
            ' not to a default value.
            If (row.IsFirstUseDtNull) Then
                obj.FirstUseDt = Nothing
            Else
                obj.FirstUseDt = New Nullable(Of DateTimeOffset)(row.FirstUseDt)
            End If

            If (row.IsLastUseDtNull) Then
                obj.LastUseDt = Nothing
            Else
                obj.LastUseDt = New Nullable(Of DateTimeOffset)(row.LastUseDt)
            End If

            If (row.IsQuantityNull) Then
                obj.Quantity = Nothing
            Else
                obj.Quantity = New Nullable(Of Decimal)(row.Quantity)
            End If
            obj.InsertDt = row.InsertDt
            EBTAdjustmentFoodList.Add(obj)
        Next
    End Sub

    ''' <summary>
    ''' Mirror of LoadEBTAdjustmentFood. Guid.Empty or a missing link becomes DBNull, and an empty
    ''' Nullable date or quantity becomes DBNull. A Quantity of 0 has a value and is stored as 0,
    ''' not as null.
    ''' </summary>
    Private Sub UpdatetableEBTAdjustmentFoodRow(ByVal row As BenefitFamilyDataset.EBTAdjustmentFoodRow, ByVal obj As EBTAdjustmentFood)
        row.ID = obj.ID

        If (obj.EBTA_ID.HasValue) Then
            If (obj.EBTA_ID.Equals(Guid.Empty) = False) Then
                row.EBTA_ID = obj.EBTA_ID
            Else
                row.SetEBTA_IDNull()
            End If
        Else
            row.SetEBTA_IDNull()
        End If

        If (obj.PCon_ID.HasValue) Then
            If (obj.PCon_ID.Equals(Guid.Empty) = False) Then
                row.PCon_ID = obj.PCon_ID
            Else
                row.SetPCon_IDNull()
            End If
        Else
            row.SetPCon_IDNull()
        End If

        row.InsertStfpID = obj.InsertStfpID
        If (obj.FirstUseDt.HasValue) Then
            row.FirstUseDt = obj.FirstUseDt
        Else
            row.SetFirstUseDtNull()
        End If

        If (obj.LastUseDt.HasValue) Then
            row.LastUseDt = obj.LastUseDt
        Else
            row.SetLastUseDtNull()
        End If

        If (obj.Quantity.HasValue) Then
            row.Quantity = obj.Quantity
        Else
            row.SetQuantityNull()
        End If
        ' As with the transaction row, a new object is stamped with the current UTC time, and an
        ' existing one keeps its InsertDt.
        If (obj.isNew) Then
            row.InsertDt = Date.UtcNow
        Else
            row.InsertDt = obj.InsertDt
        End If
    End Sub

#Region "EBTAdjustmentFood Delete"

    ''' <summary>
    ''' Deletes only the food rows of the given objects; food rows have no children here to cascade
    ''' to.
    ''' </summary>
    Private Sub DeletetableEBTAdjustmentFoodRow(ByVal EBTAdjustmentFoodList As Base.BusinessObjects.ServiceList(Of EBTAdjustmentFood), ByVal tableEBTAdjustmentFood As BenefitFamilyDataset.EBTAdjustmentFoodDataTable)
        For Each obj As EBTAdjustmentFood In EBTAdjustmentFoodList
            Dim rows As BenefitFamilyDataset.EBTAdjustmentFoodRow = tableEBTAdjustmentFood.FindByID(obj.ID)
            If (rows Is Nothing = False) Then
                rows.Delete()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Called from the transaction deletes with the parent's child rows, so a deleted transaction
    ''' takes all of its food rows with it.
    ''' </summary>
    Private Sub DeletetableEBTAdjustmentFoodRow(ByVal rows() As BenefitFamilyDataset.EBTAdjustmentFoodRow)
        For Each row As BenefitFamilyDataset.EBTAdjustmentFoodRow In rows
            row.Delete()
        Next
    End Sub

#End Region

#Region "EBTAdjustmentFood Loading"

    ''' <summary>
    ''' Same flow as the transaction list: new objects insert or update, changed objects update only
    ''' an existing row, and deleted objects are removed after the loop.
    ''' </summary>
    Private Sub LoadEBTAdjustmentFoodList(ByVal EBTAdjustmentFoodList As Base.BusinessObjects.ServiceList(Of EBTAdjustmentFood), ByVal EBTAdjustmentFoodDeletedList As Base.BusinessObjects.ServiceList(Of EBTAdjustmentFood), ByVal tableEBTAdjustmentFood As BenefitFamilyDataset.EBTAdjustmentFoodDataTable)
        For Each obj As EBTAdjustmentFood In EBTAdjustmentFoodList

            '/load table EBTAdjustmentFood
            Select Case True
                ' Priority is the same as for transactions: isNew is tested before isChanged.
                Case obj.isNew
                    Dim row As BenefitFamilyDataset.EBTAdjustmentFoodRow = tableEBTAdjustmentFood.FindByID(obj.ID)
                    If (row Is Nothing) Then
                        row = CType(tableEBTAdjustmentFood.NewRow, BenefitFamilyDataset.EBTAdjustmentFoodRow)
                        UpdatetableEBTAdjustmentFoodRow(row, obj)
                        tableEBTAdjustmentFood.AddEBTAdjustmentFoodRow(row)
                    Else
                        UpdatetableEBTAdjustmentFoodRow(row, obj)
                    End If

                ' Without a matching row, the changed food object is left out of the table.
                Case obj.isChanged
                    Dim row As BenefitFamilyDataset.EBTAdjustmentFoodRow = tableEBTAdjustmentFood.FindByID(obj.ID)
                    If (row Is Nothing = False) Then
                        UpdatetableEBTAdjustmentFoodRow(row, obj)
                    End If
                Case Else

            End Select

            '/load chained tables
            If (tableEBTAdjustmentFood.FindByID(obj.ID) Is Nothing = False) Then

            End If
        Next

        ' Deletion comes last, so an object listed both as current and as deleted ends with its
        ' row deleted.
        DeletetableEBTAdjustmentFoodRow(EBTAdjustmentFoodDeletedList, tableEBTAdjustmentFood)

    End Sub

#End Region

#End Region

#Region "ARFD4"

    ''' <summary>
    ''' Reads ARFD4 rows into objects and fills each object's ARFE2List from its child rows before
    ''' adding it. The result is a two-level tree. Only loading is defined for this pair of tables.
    ''' </summary>
    Private Sub LoadARFD4(ByVal rows() As BenefitFamilyDataset.ARFD4Row, ByVal ARFD4List As Base.BusinessObjects.ServiceList(Of ARFD4))
        For Each row As BenefitFamilyDataset.ARFD4Row In rows
            Dim obj As ARFD4 = New ARFD4
            obj.ID = row.ID
            obj.ARF_ID = row.ARF_ID
            ' Both Guid links map a null column to Guid.Empty, the same convention as the other
            ' loaders.
            If (row.IsEBTC_IDNull) Then
                obj.EBTC_ID = New Nullable(Of Guid)(Guid.Empty)
            Else
                obj.EBTC_ID = New Nullable(Of Guid)(row.EBTC_ID)
            End If

            If (row.IsEBTCI_IDNull) Then
                obj.EBTCI_ID = New Nullable(Of Guid)(Guid.Empty)
            Else
                obj.EBTCI_ID = New Nullable(Of Guid)(row.EBTCI_ID)
            End If
            ' The amounts, sequence number and other fields copied without a null test below must
            ' be non-null in the row; reading a null one through the typed getter throws.
            obj.ClaimedAmt = row.ClaimedAmt
            obj.DiscountAmt = row.DiscountAmt
            obj.PaidAmt = row.PaidAmt
            obj.RecSeqNr = row.RecSeqNr
            ' Terminal, POSCC and TraceNr are the nullable columns of this record; a null one
            ' becomes Nothing on the object.
            If (row.IsTerminalNull = True) Then
                obj.Terminal = Nothing
            Else
                obj.Terminal = row.Terminal
            End If
            obj.InsertStfpID = row.InsertStfpID
            obj.InsertDt = row.InsertDt
            obj.FFVendorID = row.FFVendorID
            obj.StoreName = row.StoreName
            obj.TransmissionDtTime = row.TransmissionDtTime
            obj.LocalTxnDtTime = row.LocalTxnDtTime
            obj.MRCCd = row.MRCCd
            If (row.IsPOSCCNull = True) Then
                obj.POSCC = Nothing
            Else
                obj.POSCC = row.POSCC
            End If
            If (row.IsTraceNrNull = True) Then
                obj.TraceNr = Nothing
            Else
                obj.TraceNr = row.TraceNr
            End If

            '//call loading child list
            LoadARFE2(row.GetARFE2Rows, obj.ARFE2List)

            ' The object is added only after its ARFE2 children are loaded, so every object in the
            ' list already carries its children.
            ARFD4List.Add(obj)

        Next
    End Sub

    ''' <summary>
    ''' Builds ARFE2 objects from child rows of one ARFD4 row. ARFD4_ID is copied straight from the
    ''' row, so each object keeps the key of its parent.
    ''' </summary>
    Private Sub LoadARFE2(ByVal rows() As BenefitFamilyDataset.ARFE2Row, ByVal ARFE2List As Base.BusinessObjects.ServiceList(Of ARFE2))
        For Each row As BenefitFamilyDataset.ARFE2Row In rows
            Dim obj As ARFE2 = New ARFE2
            obj.ID = row.ID
            obj.ARFD4_ID = row.ARFD4_ID
            obj.CategoryNr = row.CategoryNr
            obj.SubCategoryNr = row.SubCategoryNr
            obj.PurchasedUnits = row.PurchasedUnits
            ' DP_ID and DPI_ID follow the Guid.Empty convention for null links.
            If (row.IsDP_IDNull) Then
                obj.DP_ID = New Nullable(Of Guid)(Guid.Empty)
            Else
                obj.DP_ID = New Nullable(Of Guid)(row.DP_ID)
            End If

            If (row.IsDPI_IDNull) Then
                obj.DPI_ID = New Nullable(Of Guid)(Guid.Empty)
            Else
                obj.DPI_ID = New Nullable(Of Guid)(row.DPI_ID)
            End If
            obj.ClaimedAmt = row.ClaimedAmt
            obj.PaidAmt = row.PaidAmt
            obj.MRCCd = row.MRCCd
            obj.OrigAddSeqNr = row.OrigAddSeqNr
            ' ItemDiscountAmt and UPCPLULength are the nullable columns here; the other fields are
            ' read directly and must hold values.
            If (row.IsItemDiscountAmtNull = True) Then
                obj.ItemDiscountAmt = Nothing
            Else
                obj.ItemDiscountAmt = row.ItemDiscountAmt
            End If
            If (row.IsUPCPLULengthNull = True) Then
                obj.UPCPLULength = Nothing
            Else
                obj.UPCPLULength = row.UPCPLULength
            End If
            obj.InsertStfpID = row.InsertStfpID
            obj.InsertDt = row.InsertDt
            ARFE2List.Add(obj)

        Next
    End Sub

#End Region

#Region "EBTRemoteIssuance"

#Region "EBTRemoteIssuance Loading"

    ''' <summary>
    ''' Reads remote issuance rows into objects and loads each one's issued food rows into its
    ''' EBTRemoteIssuedFoodList before adding it to the list.
    ''' </summary>
    Private Sub LoadEBTRemoteIssuance(ByVal rows() As BenefitFamilyDataset.EBTRemoteIssuanceRow, ByVal EBTRemoteIssuanceList As Base.BusinessObjects.ServiceList(Of EBTRemoteIssuance))
        For Each row As BenefitFamilyDataset.EBTRemoteIssuanceRow In rows
            Dim obj As EBTRemoteIssuance = New EBTRemoteIssuance
            obj.ID = row.ID
            ' EBTC_ID is copied without a null test or Guid.Empty mapping, so every remote
            ' issuance must have this link. Vend_ID is optional.
            obj.EBTC_ID = row.EBTC_ID
            If (row.IsVend_IDNull) Then
                obj.Vend_ID = New Nullable(Of Guid)(Guid.Empty)
            Else
                obj.Vend_ID = New Nullable(Of Guid)(row.Vend_ID)
            End If

            obj.StatusCd = row.StatusCd
            If (row.IsAvailFileNmNull) Then
                obj.AvailFileNm = Nothing
            Else
                obj.AvailFileNm = row.AvailFileNm
            End If

            If (row.IsLoadFileNmNull) Then
                obj.LoadFileNm = Nothing
            Else
                obj.LoadFileNm = row.LoadFileNm
            End If
            obj.EBTIssueTypeCd = row.EBTIssueTypeCd
            ' A null override code becomes String.Empty, not Nothing.
            ' UpdatetableEBTRemoteIssuanceRow treats "" as null, so the value is DBNull again on
            ' save.
            If (row.IsProrationOverrideCdNull) Then
                obj.ProrationOverrideCd = String.Empty
            Else
                obj.ProrationOverrideCd = row.ProrationOverrideCd
            End If
            obj.InsertStfpID = row.InsertStfpID
            obj.InsertDt = row.InsertDt
            obj.IssueDt = row.IssueDt
            If (row.IsSentAvailableDtNull) Then
                obj.SentAvailableDt = Nothing
            Else
                obj.SentAvailableDt = New Nullable(Of DateTimeOffset)(row.SentAvailableDt)
            End If


            If (row.IsCancelDtNull) Then
                obj.CancelDt = Nothing
            Else
                obj.CancelDt = New Nullable(Of DateTimeOffset)(row.CancelDt)
            End If
            If (row.IsProrationReissueOverrideCdNull) Then
                obj.ProrationReissueOverrideCd = String.Empty
            Else
                obj.ProrationReissueOverrideCd = row.ProrationReissueOverrideCd
            End If
            ' RemoteRefNr is read here, but UpdatetableEBTRemoteIssuanceRow never writes it, so an
            ' object cannot change the stored value of this column.
            obj.RemoteRefNr = row.RemoteRefNr


            '//loading childrens
            LoadEBTRemoteIssuedFood(row.GetEBTRemoteIssuedFoodRows, obj.EBTRemoteIssuedFoodList)


            EBTRemoteIssuanceList.Add(obj)
        Next
    End Sub

    ''' <summary>
    ''' Copies a remote issuance object onto its row. EBTC_ID, StatusCd, EBTIssueTypeCd and IssueDt
    ''' are written as given, and the optional columns become DBNull when empty.
    ''' </summary>
    Private Sub UpdatetableEBTRemoteIssuanceRow(ByVal row As BenefitFamilyDataset.EBTRemoteIssuanceRow, ByVal obj As EBTRemoteIssuance)
        row.ID = obj.ID
        ' Assigned directly. A Guid.Empty here is stored as that value and not turned into DBNull,
        ' unlike Vend_ID below.
        row.EBTC_ID = obj.EBTC_ID

        If (obj.Vend_ID.HasValue) Then
            If (obj.Vend_ID.Equals(Guid.Empty) = False) Then
                row.Vend_ID = obj.Vend_ID
            Else
                row.SetVend_IDNull()
            End If
        Else
            row.SetVend_IDNull()
        End If

        row.StatusCd = obj.StatusCd
        If (Not String.IsNullOrEmpty(obj.AvailFileNm)) Then
            row.AvailFileNm = obj.AvailFileNm
        Else
            row.SetAvailFileNmNull()
        End If

        If (Not String.IsNullOrEmpty(obj.LoadFileNm)) Then
            row.LoadFileNm = obj.LoadFileNm
        Else
            row.SetLoadFileNmNull()
        End If

        row.EBTIssueTypeCd = obj.EBTIssueTypeCd
        ' Both override codes store DBNull for Nothing or "", matching the String.Empty the loader
        ' produces for a null column.
        If (Not String.IsNullOrEmpty(obj.ProrationOverrideCd)) Then
            row.ProrationOverrideCd = obj.ProrationOverrideCd
        Else
            row.SetProrationOverrideCdNull()
        End If
        row.InsertStfpID = obj.InsertStfpID
        ' The insert stamp is replaced with the current UTC time only for new objects.
        If (obj.isNew) Then
            row.InsertDt = Date.UtcNow
        Else
            row.InsertDt = obj.InsertDt
        End If
        row.IssueDt = obj.IssueDt

        If (obj.SentAvailableDt.HasValue) Then
            row.SentAvailableDt = obj.SentAvailableDt
        Else
            row.SetSentAvailableDtNull()
        End If


        If (obj.CancelDt.HasValue) Then
            row.CancelDt = obj.CancelDt
        Else
            row.SetCancelDtNull()
        End If

        If (Not String.IsNullOrEmpty(obj.ProrationReissueOverrideCd)) Then
            row.ProrationReissueOverrideCd = obj.ProrationReissueOverrideCd
        Else
            row.SetProrationReissueOverrideCdNull()
        End If
    End Sub

#Region "EBTRemoteIssuance Delete"

    ''' <summary>
    ''' Deletes the rows of removed remote issuances, marking their issued food rows first so the
    ''' children go before their parent.
    ''' </summary>
    Private Sub DeletetableEBTRemoteIssuanceRow(ByVal EBTRemoteIssuanceList As Base.BusinessObjects.ServiceList(Of EBTRemoteIssuance), ByVal tableEBTRemoteIssuance As BenefitFamilyDataset.EBTRemoteIssuanceDataTable)
        For Each obj As EBTRemoteIssuance In EBTRemoteIssuanceList
            Dim row As BenefitFamilyDataset.EBTRemoteIssuanceRow = tableEBTRemoteIssuance.FindByID(obj.ID)
            If (row Is Nothing = False) Then
                DeletetableEBTRemoteIssuedFoodRow(row.GetEBTRemoteIssuedFoodRows)
                row.Delete()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Row-array overload with the same child-first order, for use when the parent's rows are
    ''' already in hand.
    ''' </summary>
    Private Sub DeletetableEBTRemoteIssuanceRow(ByVal rows() As BenefitFamilyDataset.EBTRemoteIssuanceRow)
        For Each row As BenefitFamilyDataset.EBTRemoteIssuanceRow In rows
            DeletetableEBTRemoteIssuedFoodRow(row.GetEBTRemoteIssuedFoodRows)
            row.Delete()
        Next
    End Sub

#End Region

#Region "EBTRemoteIssuance Loading"

    ''' <summary>
    ''' Writes remote issuance objects into their table, passes each object's food lists to the
    ''' sibling EBTRemoteIssuedFood table of the same DataSet, and applies deletions last.
    ''' </summary>
    Private Sub LoadEBTRemoteIssuanceList(ByVal EBTRemoteIssuanceList As Base.BusinessObjects.ServiceList(Of EBTRemoteIssuance), ByVal EBTRemoteIssuanceDeletedList As Base.BusinessObjects.ServiceList(Of EBTRemoteIssuance), ByVal tableEBTRemoteIssuance As BenefitFamilyDataset.EBTRemoteIssuanceDataTable)
        For Each obj As EBTRemoteIssuance In EBTRemoteIssuanceList

            '/load table EBTRemoteIssuance
            Select Case True
                ' isNew wins over isChanged; an existing row for a new object is updated rather
                ' than duplicated.
                Case obj.isNew
                    Dim row As BenefitFamilyDataset.EBTRemoteIssuanceRow = tableEBTRemoteIssuance.FindByID(obj.ID)
                    If (row Is Nothing) Then
                        row = CType(tableEBTRemoteIssuance.NewRow, BenefitFamilyDataset.EBTRemoteIssuanceRow)
                        UpdatetableEBTRemoteIssuanceRow(row, obj)
                        tableEBTRemoteIssuance.AddEBTRemoteIssuanceRow(row)
                    Else
                        UpdatetableEBTRemoteIssuanceRow(row, obj)
                    End If

                Case obj.isChanged
                    Dim row As BenefitFamilyDataset.EBTRemoteIssuanceRow = tableEBTRemoteIssuance.FindByID(obj.ID)
                    If (row Is Nothing = False) Then
                        UpdatetableEBTRemoteIssuanceRow(row, obj)
                    End If
                Case Else

            End Select


            '/load chained tables

            If (tableEBTRemoteIssuance.FindByID(obj.ID) Is Nothing = False) Then

                ' The cast needs the table to sit in a BenefitFamilyDataset. The food lists are
                ' passed along with the table, so the food rows are written and deleted in the
                ' same pass as their parent.
                Dim EBTRemoteIssuedFoodTable As BenefitFamilyDataset.EBTRemoteIssuedFoodDataTable = CType(tableEBTRemoteIssuance.DataSet, BenefitFamilyDataset).EBTRemoteIssuedFood
                LoadEBTRemoteIssuedFoodList(obj.EBTRemoteIssuedFoodList, obj.EBTRemoteIssuedFoodDeletedList, EBTRemoteIssuedFoodTable)

            End If

        Next

        ' Parent deletions happen after all children have been written, and each deletion also
        ' marks that issuance's food rows.
        DeletetableEBTRemoteIssuanceRow(EBTRemoteIssuanceDeletedList, tableEBTRemoteIssuance)

    End Sub

#End Region

#End Region

#End Region

#Region "EBTRemoteIssuedFood"

    ''' <summary>
    ''' Builds issued food objects from child rows of one remote issuance. Only PCon_ID is treated
    ''' as optional.
    ''' </summary>
    Private Sub LoadEBTRemoteIssuedFood(ByVal rows() As BenefitFamilyDataset.EBTRemoteIssuedFoodRow, ByVal EBTRemoteIssuedFoodList As Base.BusinessObjects.ServiceList(Of EBTRemoteIssuedFood))
        For Each row As BenefitFamilyDataset.EBTRemoteIssuedFoodRow In rows
            Dim obj As EBTRemoteIssuedFood = New EBTRemoteIssuedFood
            obj.ID = row.ID
            obj.EBTRI_ID = row.EBTRI_ID
            obj.RecordTypeCd = row.RecordTypeCd
            ' Quantity is read without a null test, unlike the nullable Quantity of
            ' EBTAdjustmentFood, so the column must hold a value.
            obj.Quantity = row.Quantity
            If (row.IsPCon_IDNull) Then
                obj.PCon_ID = New Nullable(Of Guid)(Guid.Empty)
            Else
                obj.PCon_ID = New Nullable(Of Guid)(row.PCon_ID)
            End If

            obj.DirectShipIn = row.DirectShipIn
            obj.InsertStfpID = row.InsertStfpID
            obj.InsertDt = row.InsertDt
            ' FirstUseDt and LastUseDt are read directly, so a null in either column makes the
            ' typed getter throw.
            obj.FirstUseDt = row.FirstUseDt
            obj.LastUseDt = row.LastUseDt
            EBTRemoteIssuedFoodList.Add(obj)
        Next
    End Sub

    ''' <summary>
    ''' Writes an issued food object onto its row. Only PCon_ID is turned into DBNull when missing
    ''' or Guid.Empty; the other fields are assigned as they stand.
    ''' </summary>
    Private Sub UpdatetableEBTRemoteIssuedFoodRow(ByVal row As BenefitFamilyDataset.EBTRemoteIssuedFoodRow, ByVal obj As EBTRemoteIssuedFood)
        row.ID = obj.ID
        row.EBTRI_ID = obj.EBTRI_ID
        row.RecordTypeCd = obj.RecordTypeCd
        ' Quantity, RecordTypeCd and DirectShipIn are assigned without a null path, so the object
        ' must supply them.
        row.Quantity = obj.Quantity

        If (obj.PCon_ID.HasValue) Then
            If (obj.PCon_ID.Equals(Guid.Empty) = False) Then
                row.PCon_ID = obj.PCon_ID
            Else
                row.SetPCon_IDNull()
            End If
        Else
            row.SetPCon_IDNull()
        End If

        row.DirectShipIn = obj.DirectShipIn
        row.InsertStfpID = obj.InsertStfpID
        If (obj.isNew) Then
            row.InsertDt = Date.UtcNow
        Else
            row.InsertDt = obj.InsertDt
        End If
        ' The use dates are assigned without a HasValue test, so they are written as the object
        ' holds them.
        row.FirstUseDt = obj.FirstUseDt
        row.LastUseDt = obj.LastUseDt
    End Sub

#Region "EBTRemoteIssuedFood Delete"

    ''' <summary>
    ''' Deletes the rows of the given issued food objects by primary key and skips IDs that have no
    ''' row.
    ''' </summary>
    Private Sub DeletetableEBTRemoteIssuedFoodRow(ByVal EBTRemoteIssuedFoodList As Base.BusinessObjects.ServiceList(Of EBTRemoteIssuedFood), ByVal tableEBTRemoteIssuedFood As BenefitFamilyDataset.EBTRemoteIssuedFoodDataTable)
        For Each obj As EBTRemoteIssuedFood In EBTRemoteIssuedFoodList
            Dim rows As BenefitFamilyDataset.EBTRemoteIssuedFoodRow = tableEBTRemoteIssuedFood.FindByID(obj.ID)
            If (rows Is Nothing = False) Then
                rows.Delete()
            End If
        Next
    End Sub

#End Region

#End Region

End Class
