' Converts between the typed BenefitFamilyDataset rows and the service objects for EBT issuances,
' their issued-food and unique-issuance children, card transactions and adjustment transactions.
' The Load methods that take rows build new objects and follow each parent row's child relation,
' so a whole issuance tree is filled in one pass. The Load...List methods go the other way: each
' object's isNew or isChanged flag decides whether a row is added, overwritten or updated, child
' lists are written only once their parent row exists, and the matching deleted list is applied
' last. Nullable columns become String.Empty, Guid.Empty or Nothing on read and are turned back
' into database nulls on write.
Imports System.Collections.Generic
Imports TALMEBEX.Services.Base.BusinessObjects
Imports TALMEBEX.Services.ClinicServices.Datasets
Imports System.Linq


Partial Public Class BenefitFamilyConvertor

#Region " EBTIssuance "

    ''' <summary>
    ''' Loads the EBTIssuance objects from the provided rows
    ''' </summary>
    Private Sub LoadEBTIssuance(ByVal rows As BenefitFamilyDataset.EBTIssuanceRow(), ByVal EBTIssuanceList As ServiceList(Of EBTIssuance))
        ' Each row produces one new object appended to the caller's list; the list is not cleared
        ' here, so objects already in it stay.
        For Each row As BenefitFamilyDataset.EBTIssuanceRow In rows
            Dim obj As New EBTIssuance()
            obj.ID = row.ID
            obj.EBTC_ID = row.EBTC_ID
            obj.IssueDt = row.IssueDt
            ' A null code column becomes String.Empty rather than Nothing;
            ' UpdatetableEBTIssuanceRow writes an empty code back as a database null, so a null
            ' survives a load and save round trip.
            If row.IsProrationOverrideCdNull Then obj.ProrationOverrideCd = String.Empty Else obj.ProrationOverrideCd = row.ProrationOverrideCd
            obj.InsertStfpID = row.InsertStfpID
            obj.InsertDt = row.InsertDt
            If row.IsEBTMailedReasonCdNull Then obj.EBTMailedReasonCd = String.Empty Else obj.EBTMailedReasonCd = row.EBTMailedReasonCd
            obj.OfflineLoadIn = row.OfflineLoadIn
            obj.EBTIssueTypeCd = row.EBTIssueTypeCd
            If row.IsProrationReissueOverrideCdNull Then obj.ProrationReissueOverrideCd = String.Empty Else obj.ProrationReissueOverrideCd = row.ProrationReissueOverrideCd
            ' SendDt is nullable on the object, so a null column leaves it without a value, and
            ' the update path turns that back into a null column.
            If row.IsSendDtNull Then obj.SendDt = Nothing Else obj.SendDt = row.SendDt
            If row.IsSendFileNmNull Then obj.SendFileNm = Nothing Else obj.SendFileNm = row.SendFileNm
            If row.IsReadCardContentsXMLNull Then obj.ReadCardContentsXML = Nothing Else obj.ReadCardContentsXML = row.ReadCardContentsXML
            ' GetEBTIssuedFoodRows and GetEBTUniqueIssuanceRows follow the dataset relation from
            ' this row, so only this issuance's own children fill this object's lists before it is
            ' added.
            LoadEBTIssuedFood(row.GetEBTIssuedFoodRows, obj.EBTIssuedFoodList)
            LoadEBTUniqueIssuance(row.GetEBTUniqueIssuanceRows, obj.EBTUniqueIssuanceList)
            EBTIssuanceList.Add(obj)
        Next
    End Sub

    ''' <summary>
    ''' Update the EBTIssuance table data from the provided object
    ''' </summary>
    Private Sub UpdatetableEBTIssuanceRow(ByVal row As BenefitFamilyDataset.EBTIssuanceRow, ByVal obj As EBTIssuance)
        ' Every column is copied whether it changed or not, including ID, so the row passed in
        ' must be the one FindByID returned for this object or a fresh NewRow.
        row.ID = obj.ID
        row.EBTC_ID = obj.EBTC_ID
        row.IssueDt = obj.IssueDt
        ' An empty or Nothing code is stored as a database null, never as an empty string; a
        ' ProrationOverrideCd of "" clears the column to null.
        If Not String.IsNullOrEmpty(obj.ProrationOverrideCd) Then row.ProrationOverrideCd = obj.ProrationOverrideCd Else row.SetProrationOverrideCdNull()
        row.InsertStfpID = obj.InsertStfpID
        ' New objects get the current UTC time as their insert stamp and obj.InsertDt is ignored;
        ' existing objects keep their stored value, so an update cannot move the insert time.
        If obj.isNew Then row.InsertDt = System.DateTime.UtcNow Else row.InsertDt = obj.InsertDt
        If Not String.IsNullOrEmpty(obj.EBTMailedReasonCd) Then row.EBTMailedReasonCd = obj.EBTMailedReasonCd Else row.SetEBTMailedReasonCdNull()
        row.OfflineLoadIn = obj.OfflineLoadIn
        row.EBTIssueTypeCd = obj.EBTIssueTypeCd
        If Not String.IsNullOrEmpty(obj.ProrationReissueOverrideCd) Then row.ProrationReissueOverrideCd = obj.ProrationReissueOverrideCd Else row.SetProrationReissueOverrideCdNull()
        If obj.SendDt.HasValue Then row.SendDt = obj.SendDt.Value Else row.SetSendDtNull()
        If Not String.IsNullOrEmpty(obj.SendFileNm) Then row.SendFileNm = obj.SendFileNm Else row.SetSendFileNmNull()
        ' The card-contents XML follows the same rule as the codes: an empty string is saved as
        ' null, not as an empty value.
        If Not String.IsNullOrEmpty(obj.ReadCardContentsXML) Then row.ReadCardContentsXML = obj.ReadCardContentsXML Else row.SetReadCardContentsXMLNull()
    End Sub

    ''' <summary>
    ''' Remove the rows of the objects in the provided list
    ''' </summary>
    Private Sub DeletetableEBTIssuanceRow(ByVal EBTIssuanceList As ServiceList(Of EBTIssuance), ByVal tableEBTIssuance As BenefitFamilyDataset.EBTIssuanceDataTable)
        ' Objects with no matching row are skipped without error, so an object that was never
        ' saved or whose row is already gone causes no failure.
        For Each obj As EBTIssuance In EBTIssuanceList
            Dim row As BenefitFamilyDataset.EBTIssuanceRow = tableEBTIssuance.FindByID(obj.ID)
            If row IsNot Nothing Then
                ' Child rows are deleted before the parent while the parent row is still current
                ' and its relation can be followed; once row.Delete() runs, the parent's values
                ' are reachable only through its original version.
                DeletetableEBTUniqueIssuanceRow(row.GetEBTUniqueIssuanceRows)
                DeletetableEBTIssuedFoodRow(row.GetEBTIssuedFoodRows)
                ' For a row added in this session and not yet accepted, DataRow.Delete removes it
                ' from the table outright; for a loaded row it only marks it Deleted so a later
                ' save can issue the delete.
                row.Delete()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Overload for when the rows themselves are at hand; it keeps the same children-first order
    ''' and does no ID lookup.
    ''' </summary>
    Private Sub DeletetableEBTIssuanceRow(ByVal rows As BenefitFamilyDataset.EBTIssuanceRow())
        For Each row As BenefitFamilyDataset.EBTIssuanceRow In rows
            DeletetableEBTUniqueIssuanceRow(row.GetEBTUniqueIssuanceRows)
            DeletetableEBTIssuedFoodRow(row.GetEBTIssuedFoodRows)
            row.Delete()
        Next
    End Sub

    ''' <summary>
    '''  Load the data table by the object list,
    '''  Delete the exceptional rows
    ''' </summary>
    Private Sub LoadEBTIssuanceList(ByVal EBTIssuanceList As ServiceList(Of EBTIssuance), ByVal EBTIssuanceDeletedList As ServiceList(Of EBTIssuance), ByVal tableEBTIssuance As BenefitFamilyDataset.EBTIssuanceDataTable)
        For Each obj As EBTIssuance In EBTIssuanceList
            ' Select Case True runs only the first case whose flag is True, so an object flagged
            ' both new and changed takes the new path, and one with neither flag leaves its own
            ' row untouched.
            Select Case True
                Case obj.isNew
                    ' A new object whose ID is already in the table overwrites that row instead of
                    ' adding a second row with the same key, which the table would refuse.
                    Dim row As BenefitFamilyDataset.EBTIssuanceRow = tableEBTIssuance.FindByID(obj.ID)
                    If row Is Nothing Then
                        ' The row is filled before AddEBTIssuanceRow so its key and required
                        ' columns are set by the time it joins the table.
                        row = tableEBTIssuance.NewRow()
                        UpdatetableEBTIssuanceRow(row, obj)
                        tableEBTIssuance.AddEBTIssuanceRow(row)
                    Else
                        UpdatetableEBTIssuanceRow(row, obj)
                    End If
                ' A changed object whose row is not in the table is ignored rather than re-added.
                Case obj.isChanged
                    Dim row As BenefitFamilyDataset.EBTIssuanceRow = tableEBTIssuance.FindByID(obj.ID)
                    If Not row Is Nothing Then UpdatetableEBTIssuanceRow(row, obj)
            End Select
            ' The row is looked up again after the write so that children are synced for unchanged
            ' objects too; an object with no row at this point has all its children skipped.
            Dim tableEBTIssuance_row As BenefitFamilyDataset.EBTIssuanceRow = tableEBTIssuance.FindByID(obj.ID)
            If tableEBTIssuance_row IsNot Nothing Then
                ' The child tables are reached through the parent table's DataSet, so the table
                ' passed in must belong to a BenefitFamilyDataset or the CType cast fails.
                Dim tableEBTIssuedFood As BenefitFamilyDataset.EBTIssuedFoodDataTable = CType(tableEBTIssuance.DataSet, BenefitFamilyDataset).EBTIssuedFood
                ' Parent rows are written before their children so a child row's EBTI_ID can point
                ' at a row already in the dataset; that EBTI_ID comes from the child object
                ' itself, not from obj.ID.
                LoadEBTIssuedFoodList(obj.EBTIssuedFoodList, obj.EBTIssuedFoodDeletedList, tableEBTIssuedFood)
                Dim tableEBTUniqueIssuance As BenefitFamilyDataset.EBTUniqueIssuanceDataTable = CType(tableEBTIssuance.DataSet, BenefitFamilyDataset).EBTUniqueIssuance
                LoadEBTUniqueIssuanceList(obj.EBTUniqueIssuanceList, obj.EBTUniqueIssuanceDeletedList, tableEBTUniqueIssuance)
            End If
        Next
        ' Deletions run after all adds and updates, so an object in both lists ends with its row
        ' deleted, and a row added in the same pass is removed from the table again.
        DeletetableEBTIssuanceRow(EBTIssuanceDeletedList, tableEBTIssuance)
    End Sub

#End Region

#Region " EBTIssuedFood "

    ''' <summary>
    ''' Loads the EBTIssuedFood objects from the provided rows
    ''' </summary>
    Private Sub LoadEBTIssuedFood(ByVal rows As BenefitFamilyDataset.EBTIssuedFoodRow(), ByVal EBTIssuedFoodList As ServiceList(Of EBTIssuedFood))
        ' Appends one object per row to the caller's list without clearing it first.
        For Each row As BenefitFamilyDataset.EBTIssuedFoodRow In rows
            Dim obj As New EBTIssuedFood()
            obj.ID = row.ID
            obj.EBTI_ID = row.EBTI_ID
            ' A null PCon_ID loads as Guid.Empty, which the update path treats the same as a
            ' missing value.
            If row.IsPCon_IDNull Then obj.PCon_ID = System.Guid.Empty Else obj.PCon_ID = row.PCon_ID
            obj.LastUseDt = row.LastUseDt
            obj.DirectShipIn = row.DirectShipIn
            obj.InsertStfpID = row.InsertStfpID
            obj.InsertDt = row.InsertDt
            obj.Quantity = row.Quantity
            obj.FirstUseDt = row.FirstUseDt
            EBTIssuedFoodList.Add(obj)
        Next
    End Sub

    ''' <summary>
    ''' Update the EBTIssuedFood table data from the provided object
    ''' </summary>
    Private Sub UpdatetableEBTIssuedFoodRow(ByVal row As BenefitFamilyDataset.EBTIssuedFoodRow, ByVal obj As EBTIssuedFood)
        row.ID = obj.ID
        row.EBTI_ID = obj.EBTI_ID
        ' Both "no value" and Guid.Empty are saved as null: a row loaded with a null PCon_ID holds
        ' Guid.Empty in the object, and this line turns it back into a null column.
        If obj.PCon_ID.HasValue AndAlso Not obj.PCon_ID.Equals(System.Guid.Empty) Then row.PCon_ID = obj.PCon_ID.Value Else row.SetPCon_IDNull()
        ' LastUseDt, Quantity and FirstUseDt are copied with no null handling, so the object must
        ' always carry values for them.
        row.LastUseDt = obj.LastUseDt
        row.DirectShipIn = obj.DirectShipIn
        row.InsertStfpID = obj.InsertStfpID
        ' Same insert-stamp rule as issuances: new rows get the current UTC time, existing rows
        ' keep the loaded value.
        If obj.isNew Then row.InsertDt = System.DateTime.UtcNow Else row.InsertDt = obj.InsertDt
        row.Quantity = obj.Quantity
        row.FirstUseDt = obj.FirstUseDt
    End Sub

    ''' <summary>
    ''' Remove the rows of the objects in the provided list
    ''' </summary>
    Private Sub DeletetableEBTIssuedFoodRow(ByVal EBTIssuedFoodList As ServiceList(Of EBTIssuedFood), ByVal tableEBTIssuedFood As BenefitFamilyDataset.EBTIssuedFoodDataTable)
        ' Unlike the issuance overload, no child rows are touched here, since issued-food rows
        ' have no children in this code.
        For Each obj As EBTIssuedFood In EBTIssuedFoodList
            Dim row As BenefitFamilyDataset.EBTIssuedFoodRow = tableEBTIssuedFood.FindByID(obj.ID)
            If row IsNot Nothing Then
                row.Delete()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Overload used by the issuance deletes with the parent's issued-food rows, so no ID lookup is
    ''' needed.
    ''' </summary>
    Private Sub DeletetableEBTIssuedFoodRow(ByVal rows As BenefitFamilyDataset.EBTIssuedFoodRow())
        For Each row As BenefitFamilyDataset.EBTIssuedFoodRow In rows
            row.Delete()
        Next
    End Sub

    ''' <summary>
    '''  Load the data table by the object list,
    '''  Delete the exceptional rows
    ''' </summary>
    Private Sub LoadEBTIssuedFoodList(ByVal EBTIssuedFoodList As ServiceList(Of EBTIssuedFood), ByVal EBTIssuedFoodDeletedList As ServiceList(Of EBTIssuedFood), ByVal tableEBTIssuedFood As BenefitFamilyDataset.EBTIssuedFoodDataTable)
        ' Same per-object rules as LoadEBTIssuanceList: new objects add or overwrite, changed
        ' objects update only an existing row, and unchanged objects write nothing.
        For Each obj As EBTIssuedFood In EBTIssuedFoodList
            Select Case True
                Case obj.isNew
                    Dim row As BenefitFamilyDataset.EBTIssuedFoodRow = tableEBTIssuedFood.FindByID(obj.ID)
                    If row Is Nothing Then
                        row = tableEBTIssuedFood.NewRow()
                        UpdatetableEBTIssuedFoodRow(row, obj)
                        tableEBTIssuedFood.AddEBTIssuedFoodRow(row)
                    Else
                        UpdatetableEBTIssuedFoodRow(row, obj)
                    End If
                Case obj.isChanged
                    Dim row As BenefitFamilyDataset.EBTIssuedFoodRow = tableEBTIssuedFood.FindByID(obj.ID)
                    If Not row Is Nothing Then UpdatetableEBTIssuedFoodRow(row, obj)
            End Select
            Dim tableEBTIssuedFood_row As BenefitFamilyDataset.EBTIssuedFoodRow = tableEBTIssuedFood.FindByID(obj.ID)
            If tableEBTIssuedFood_row IsNot Nothing Then
                ' Nothing to do here
            End If
        Next
        ' The deleted list is applied after the loop, so a row written above and also listed as
        ' deleted ends up deleted.
        DeletetableEBTIssuedFoodRow(EBTIssuedFoodDeletedList, tableEBTIssuedFood)
    End Sub

#End Region

#Region " EBTUniqueIssuance "

    ''' <summary>
    ''' Loads the EBTUniqueIssuance objects from the provided rows
    ''' </summary>
    Private Sub LoadEBTUniqueIssuance(ByVal rows As BenefitFamilyDataset.EBTUniqueIssuanceRow(), ByVal EBTUniqueIssuanceList As ServiceList(Of EBTUniqueIssuance))
        ' Every column is read without null checks, so a null in any of them would fail when read
        ' through the typed row.
        For Each row As BenefitFamilyDataset.EBTUniqueIssuanceRow In rows
            Dim obj As New EBTUniqueIssuance()
            obj.ID = row.ID
            obj.EBTI_ID = row.EBTI_ID
            obj.FirstUseDt = row.FirstUseDt
            obj.InsertStfpID = row.InsertStfpID
            obj.InsertDt = row.InsertDt
            ' The object property is spelled UniqueIssuanceNR and the column UniqueIssuanceNr;
            ' both names are used as they stand.
            obj.UniqueIssuanceNR = row.UniqueIssuanceNr
            EBTUniqueIssuanceList.Add(obj)
        Next
    End Sub

    ''' <summary>
    ''' Update the EBTUniqueIssuance table data from the provided object
    ''' </summary>
    Private Sub UpdatetableEBTUniqueIssuanceRow(ByVal row As BenefitFamilyDataset.EBTUniqueIssuanceRow, ByVal obj As EBTUniqueIssuance)
        row.ID = obj.ID
        row.EBTI_ID = obj.EBTI_ID
        row.FirstUseDt = obj.FirstUseDt
        row.InsertStfpID = obj.InsertStfpID
        ' New rows are stamped with the current UTC time; existing rows keep the object's
        ' InsertDt.
        If obj.isNew Then row.InsertDt = System.DateTime.UtcNow Else row.InsertDt = obj.InsertDt
    End Sub

    ''' <summary>
    ''' Remove the rows of the objects in the provided list
    ''' </summary>
    Private Sub DeletetableEBTUniqueIssuanceRow(ByVal EBTUniqueIssuanceList As ServiceList(Of EBTUniqueIssuance), ByVal tableEBTUniqueIssuance As BenefitFamilyDataset.EBTUniqueIssuanceDataTable)
        ' Rows not found by ID are skipped, so listing an object whose row is already gone is
        ' harmless.
        For Each obj As EBTUniqueIssuance In EBTUniqueIssuanceList
            Dim row As BenefitFamilyDataset.EBTUniqueIssuanceRow = tableEBTUniqueIssuance.FindByID(obj.ID)
            If row IsNot Nothing Then
                row.Delete()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Overload used by the issuance deletes with the parent's unique-issuance rows.
    ''' </summary>
    Private Sub DeletetableEBTUniqueIssuanceRow(ByVal rows As BenefitFamilyDataset.EBTUniqueIssuanceRow())
        For Each row As BenefitFamilyDataset.EBTUniqueIssuanceRow In rows
            row.Delete()
        Next
    End Sub

    ''' <summary>
    '''  Load the data table by the object list,
    '''  Delete the exceptional rows
    ''' </summary>
    Private Sub LoadEBTUniqueIssuanceList(ByVal EBTUniqueIssuanceList As ServiceList(Of EBTUniqueIssuance), ByVal EBTUniqueIssuanceDeletedList As ServiceList(Of EBTUniqueIssuance), ByVal tableEBTUniqueIssuance As BenefitFamilyDataset.EBTUniqueIssuanceDataTable)
        ' Same add-or-overwrite, update-if-present rules as the other list loaders.
        For Each obj As EBTUniqueIssuance In EBTUniqueIssuanceList
            Select Case True
                Case obj.isNew
                    Dim row As BenefitFamilyDataset.EBTUniqueIssuanceRow = tableEBTUniqueIssuance.FindByID(obj.ID)
                    If row Is Nothing Then
                        row = tableEBTUniqueIssuance.NewRow()
                        UpdatetableEBTUniqueIssuanceRow(row, obj)
                        tableEBTUniqueIssuance.AddEBTUniqueIssuanceRow(row)
                    Else
                        UpdatetableEBTUniqueIssuanceRow(row, obj)
                    End If
                Case obj.isChanged
                    Dim row As BenefitFamilyDataset.EBTUniqueIssuanceRow = tableEBTUniqueIssuance.FindByID(obj.ID)
                    If Not row Is Nothing Then UpdatetableEBTUniqueIssuanceRow(row, obj)
            End Select
            Dim tableEBTUniqueIssuance_row As BenefitFamilyDataset.EBTUniqueIssuanceRow = tableEBTUniqueIssuance.FindByID(obj.ID)
            If tableEBTUniqueIssuance_row IsNot Nothing Then
                ' Nothing to do here
            End If
        Next
        ' Deletions are applied after every add and update for this table.
        DeletetableEBTUniqueIssuanceRow(EBTUniqueIssuanceDeletedList, tableEBTUniqueIssuance)
    End Sub

#End Region

#Region " EBTCardTransaction "

    ''' <summary>
    ''' Loads the EBTCardTransaction objects from the provided rows
    ''' </summary>
    Private Sub LoadEBTCardTransaction(ByVal rows As BenefitFamilyDataset.EBTCardTransactionRow(), ByVal EBTCardTransactionList As ServiceList(Of EBTCardTransaction))
        ' Each row becomes a new object appended to the caller's list.
        For Each row As BenefitFamilyDataset.EBTCardTransactionRow In rows
            Dim obj As New EBTCardTransaction()
            obj.ID = row.ID
            ' EBTC_ID, LA_ID and Cln_ID load as Guid.Empty when null, the codes as String.Empty,
            ' and the dates and file name as Nothing.
            If row.IsEBTC_IDNull Then obj.EBTC_ID = System.Guid.Empty Else obj.EBTC_ID = row.EBTC_ID
            If row.IsEBTTransactionTypeCdNull Then obj.EBTTransactionTypeCd = String.Empty Else obj.EBTTransactionTypeCd = row.EBTTransactionTypeCd
            If row.IsHotCardReasonCdNull Then obj.HotCardReasonCd = String.Empty Else obj.HotCardReasonCd = row.HotCardReasonCd
            If row.IsLA_IDNull Then obj.LA_ID = System.Guid.Empty Else obj.LA_ID = row.LA_ID
            If row.IsCln_IDNull Then obj.Cln_ID = System.Guid.Empty Else obj.Cln_ID = row.Cln_ID
            obj.InsertStfpID = row.InsertStfpID
            obj.InsertDt = row.InsertDt
            ' ModifyStfpID and ModifyDt are read without null checks, so those columns must always
            ' hold values.
            obj.ModifyStfpID = row.ModifyStfpID
            obj.ModifyDt = row.ModifyDt
            If row.IsHotCardEffectiveDtNull Then obj.HotCardEffectiveDt = Nothing Else obj.HotCardEffectiveDt = row.HotCardEffectiveDt
            If row.IsTransactionDtNull Then obj.TransactionDt = Nothing Else obj.TransactionDt = row.TransactionDt
            If row.IsSendDtNull Then obj.SendDt = Nothing Else obj.SendDt = row.SendDt
            If row.IsSendFileNmNull Then obj.SendFileNm = Nothing Else obj.SendFileNm = row.SendFileNm
            EBTCardTransactionList.Add(obj)
        Next
    End Sub

    ''' <summary>
    ''' Update the EBTCardTransaction table data from the provided object
    ''' </summary>
    Private Sub UpdatetableEBTCardTransactionRow(ByVal row As BenefitFamilyDataset.EBTCardTransactionRow, ByVal obj As EBTCardTransaction)
        row.ID = obj.ID
        ' A Guid column is set only when the object holds a non-empty value; Guid.Empty and no
        ' value both become null, matching how the loader read nulls.
        If obj.EBTC_ID.HasValue AndAlso Not obj.EBTC_ID.Equals(System.Guid.Empty) Then row.EBTC_ID = obj.EBTC_ID.Value Else row.SetEBTC_IDNull()
        If Not String.IsNullOrEmpty(obj.EBTTransactionTypeCd) Then row.EBTTransactionTypeCd = obj.EBTTransactionTypeCd Else row.SetEBTTransactionTypeCdNull()
        If Not String.IsNullOrEmpty(obj.HotCardReasonCd) Then row.HotCardReasonCd = obj.HotCardReasonCd Else row.SetHotCardReasonCdNull()
        If obj.LA_ID.HasValue AndAlso Not obj.LA_ID.Equals(System.Guid.Empty) Then row.LA_ID = obj.LA_ID.Value Else row.SetLA_IDNull()
        If obj.Cln_ID.HasValue AndAlso Not obj.Cln_ID.Equals(System.Guid.Empty) Then row.Cln_ID = obj.Cln_ID.Value Else row.SetCln_IDNull()
        row.InsertStfpID = obj.InsertStfpID
        ' InsertDt is stamped only for new objects, so a changed transaction keeps its original
        ' insert time.
        If obj.isNew Then row.InsertDt = System.DateTime.UtcNow Else row.InsertDt = obj.InsertDt
        row.ModifyStfpID = obj.ModifyStfpID
        ' ModifyDt is stamped for new or changed objects; from LoadEBTCardTransactionList every
        ' call is one of the two, so a changed object loaded with a modify time of 10:00 is saved
        ' with the current UTC time instead.
        If obj.isChanged Or obj.isNew Then row.ModifyDt = System.DateTime.UtcNow Else row.ModifyDt = obj.ModifyDt
        If obj.HotCardEffectiveDt.HasValue Then row.HotCardEffectiveDt = obj.HotCardEffectiveDt.Value Else row.SetHotCardEffectiveDtNull()
        If obj.TransactionDt.HasValue Then row.TransactionDt = obj.TransactionDt.Value Else row.SetTransactionDtNull()
        If obj.SendDt.HasValue Then row.SendDt = obj.SendDt.Value Else row.SetSendDtNull()
        ' An empty file name is saved as null, the same as Nothing.
        If Not String.IsNullOrEmpty(obj.SendFileNm) Then row.SendFileNm = obj.SendFileNm Else row.SetSendFileNmNull()
    End Sub

    ''' <summary>
    ''' Remove the rows of the objects in the provided list
    ''' </summary>
    Private Sub DeletetableEBTCardTransactionRow(ByVal EBTCardTransactionList As ServiceList(Of EBTCardTransaction), ByVal tableEBTCardTransaction As BenefitFamilyDataset.EBTCardTransactionDataTable)
        ' Rows missing from the table are skipped; card transactions have no child rows to clear
        ' first.
        For Each obj As EBTCardTransaction In EBTCardTransactionList
            Dim row As BenefitFamilyDataset.EBTCardTransactionRow = tableEBTCardTransaction.FindByID(obj.ID)
            If row IsNot Nothing Then
                row.Delete()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Overload taking rows directly, deleting each one with no lookup and no child handling.
    ''' </summary>
    Private Sub DeletetableEBTCardTransactionRow(ByVal rows As BenefitFamilyDataset.EBTCardTransactionRow())
        For Each row As BenefitFamilyDataset.EBTCardTransactionRow In rows
            row.Delete()
        Next
    End Sub

    ''' <summary>
    '''  Load the data table by the object list,
    '''  Delete the exceptional rows
    ''' </summary>
    Private Sub LoadEBTCardTransactionList(ByVal EBTCardTransactionList As ServiceList(Of EBTCardTransaction), ByVal EBTCardTransactionDeletedList As ServiceList(Of EBTCardTransaction), ByVal tableEBTCardTransaction As BenefitFamilyDataset.EBTCardTransactionDataTable)
        ' Same rules as the other list loaders: new objects add or overwrite by ID, changed
        ' objects update only an existing row.
        For Each obj As EBTCardTransaction In EBTCardTransactionList
            Select Case True
                Case obj.isNew
                    Dim row As BenefitFamilyDataset.EBTCardTransactionRow = tableEBTCardTransaction.FindByID(obj.ID)
                    If row Is Nothing Then
                        row = tableEBTCardTransaction.NewRow()
                        UpdatetableEBTCardTransactionRow(row, obj)
                        ' The row is filled by UpdatetableEBTCardTransactionRow before being
                        ' added, so its timestamps are set when it joins the table.
                        tableEBTCardTransaction.AddEBTCardTransactionRow(row)
                    Else
                        UpdatetableEBTCardTransactionRow(row, obj)
                    End If
                Case obj.isChanged
                    Dim row As BenefitFamilyDataset.EBTCardTransactionRow = tableEBTCardTransaction.FindByID(obj.ID)
                    If Not row Is Nothing Then UpdatetableEBTCardTransactionRow(row, obj)
            End Select
            Dim tableEBTCardTransaction_row As BenefitFamilyDataset.EBTCardTransactionRow = tableEBTCardTransaction.FindByID(obj.ID)
            If tableEBTCardTransaction_row IsNot Nothing Then
                ' Nothing to do here
            End If
        Next
        ' Deleted transactions are removed only after the whole list has been written.
        DeletetableEBTCardTransactionRow(EBTCardTransactionDeletedList, tableEBTCardTransaction)
    End Sub

#End Region

#Region " EBTAdjustmentTransaction "

    ''' <summary>
    ''' Loads the EBTAdjustmentTransaction objects from the provided rows
    ''' </summary>
    Private Sub LoadEBTAdjustmentTransaction(ByVal rows As BenefitFamilyDataset.EBTAdjustmentTransactionRow(), ByVal EBTAdjustmentTransactionList As ServiceList(Of EBTAdjustmentTransaction))
        ' One object per row is appended; the list is not cleared first.
        For Each row As BenefitFamilyDataset.EBTAdjustmentTransactionRow In rows
            Dim obj As New EBTAdjustmentTransaction()
            obj.ID = row.ID
            ' A null EBTC_ID loads as Guid.Empty and a null TransTypeCd as String.Empty, following
            ' the same conventions as card transactions.
            If row.IsEBTC_IDNull Then obj.EBTC_ID = System.Guid.Empty Else obj.EBTC_ID = row.EBTC_ID
            obj.InsertStfpID = row.InsertStfpID
            obj.InsertDt = row.InsertDt
            If row.IsTransTypeCdNull Then obj.TransTypeCd = String.Empty Else obj.TransTypeCd = row.TransTypeCd
            If row.IsTransactionDtNull Then obj.TransactionDt = Nothing Else obj.TransactionDt = row.TransactionDt
            If row.IsSendDtNull Then obj.SendDt = Nothing Else obj.SendDt = row.SendDt
            If row.IsSendFileNmNull Then obj.SendFileNm = Nothing Else obj.SendFileNm = row.SendFileNm
            If row.IsReadCardContentsXMLNull Then obj.ReadCardContentsXML = Nothing Else obj.ReadCardContentsXML = row.ReadCardContentsXML
            If row.IsManAdjReasonCdNull Then obj.ManAdjReasonCd = String.Empty Else obj.ManAdjReasonCd = row.ManAdjReasonCd
            ' The reason code becomes String.Empty when null, while the free-text reason becomes
            ' Nothing, so the two need different empty checks.
            If row.IsManAdjReasonNull Then obj.ManAdjReason = Nothing Else obj.ManAdjReason = row.ManAdjReason
            ' UniqueNr is read without a null check, so the column must always hold a value.
            obj.UniqueNr = row.UniqueNr
            ' InitiatingUserID and WorkstationID load as Nothing when their columns are null.
            If row.IsInitiatingUserIDNull Then obj.InitiatingUserID = Nothing Else obj.InitiatingUserID = row.InitiatingUserID
            If row.IsWorkstationIDNull Then obj.WorkstationID = Nothing Else obj.WorkstationID = row.WorkstationID
            ' The adjustment's child rows, found through the dataset relation, are passed with the
            ' object's own list before the object is added to the caller's list.
            LoadEBTAdjustmentFood(row.GetEBTAdjustmentFoodRows, obj.EBTAdjustmentFoodList)
            EBTAdjustmentTransactionList.Add(obj)
        Next
    End Sub

#End Region

End Class
