Imports TALMEBEX.Services.ClinicServices.DAL
Imports TALMEBEX.Services.ClinicServices.Datasets
Imports TALMEBEX.Services.Base.BusinessObjects


''' <summary>
''' Every public call replaces Entity and the private helpers read it, so two overlapping calls on
''' one instance would overwrite each other's graph.
''' </summary>
Public Class EBTCardConvertor

#Region "Properties"
    ''' <summary>
    ''' Holds the graph built by the last LoadDatasetIntoCollection call or passed to the last
    ''' LoadCollectionIntoDataset call; the private helpers reach it through the backing field
    ''' _Entity.
    ''' </summary>
    Public Overridable Property Entity() As EBTCardDataSetEntity
#End Region

#Region "Loading Data to the Dataset"
    ' Load the dataset into the collection
    Public Overridable Function LoadDatasetIntoCollection(ByVal thisDataset As EBTCardDataSet) As EBTCardDataSetEntity
        ' A fresh entity is made on each call, so cards from an earlier load never mix into this
        ' result; an empty EBTCard table yields an entity with an empty card list.
        _Entity = New EBTCardDataSetEntity
        ' The card table comes from the dataset passed in, and every child table is reached from
        ' it only through row relations.
        Dim EBTCardTable As EBTCardDataSet.EBTCardDataTable = thisDataset.EBTCard

        ' Only the EBTCard table is walked directly, so child rows whose parent card is not in the
        ' card table are never loaded into the graph.
        LoadEBTCard(EBTCardTable)

        ' The returned object is the same instance now held by Entity.
        Return _Entity
    End Function

    ' Load the collection into the dataset
    Public Overridable Sub LoadCollectionIntoDataset(ByVal thisDataset As EBTCardDataSet, ByVal entity As EBTCardDataSetEntity)
        ' The private helpers read the caller's graph through _Entity and change only the dataset
        ' rows, not the objects.
        _Entity = entity

        Dim EBTCardTable As EBTCardDataSet.EBTCardDataTable = thisDataset.EBTCard

        ' Rows are changed in place and no AcceptChanges is called here, so the dataset ends with
        ' pending Added, Modified and Deleted row states.
        LoadEBTCardList(EBTCardTable)

    End Sub

#Region "LazyLoadDataToTheTable"
    ''' <summary>
    ''' Builds one EBTCard per row, in the table's row order, and fills all its child lists from the
    ''' rows related to that card before adding it to the entity.
    ''' </summary>
    Private Sub LoadEBTCard(ByVal tableEBTCard As EBTCardDataSet.EBTCardDataTable)
        Dim rows As System.Data.DataRowCollection = tableEBTCard.Rows
        Dim row As EBTCardDataSet.EBTCardRow
        ' For Each casts each DataRow in the collection to the typed EBTCardRow so the typed
        ' column properties can be used.
        For Each row In rows
            Dim obj As New EBTCard
            obj.ID = row.ID
            obj.CardNr = row.CardNr
            ' A null foreign key is stored as Guid.Empty; UpdatetableEBTCardRow turns Guid.Empty
            ' back into a null, so a null column stays null over a load and save.
            If row.IsIncF_IDNull Then
                obj.IncF_ID = Guid.Empty
            Else
                obj.IncF_ID = row.IncF_ID
            End If
            ' The audit columns are copied without null checks, so they are expected to hold
            ' values; a typed row accessor raises an exception when it reads a DBNull.
            obj.InsertStfpID = row.InsertStfpID
            obj.InsertDt = row.InsertDt
            obj.ModifyStfpID = row.ModifyStfpID
            obj.ModifyDt = row.ModifyDt

            ' Each Get...Rows accessor returns only the rows linked to this card through the
            ' dataset's relations, so each child list holds just this card's children.
            Me.LoadEBTCardTransaction(row.GetEBTCardTransactionRows(), obj.EBTCardTransactionList)

            Me.LoadEBTAdjustmentTransaction(row.GetEBTAdjustmentTransactionRows(), obj.EBTAdjustmentTransactionList)

            Me.LoadEBTIssuance(row.GetEBTIssuanceRows(), obj.EBTIssuanceList)

            ' ARFD4 rows, and through LoadARFD4 their ARFE2 rows, are read into the card here;
            ' LoadEBTCardList does not write them back.
            Me.LoadARFD4(row.GetARFD4Rows(), obj.ARFD4List)

            ' The card is added only after all its child lists are filled.
            _Entity.EBTCardList.Add(obj)
        Next
    End Sub
#End Region

#Region "UpdateDatasetTable"
    ''' <summary>
    ''' Copies a card object onto a row, turning empty values into database nulls and setting the
    ''' audit dates from the object's IsNew and IsChanged flags.
    ''' </summary>
    Private Sub UpdatetableEBTCardRow(ByVal row As EBTCardDataSet.EBTCardRow, ByVal obj As EBTCard)
        row.ID = obj.id
        row.CardNr = obj.CardNr
        ' IncF_ID is nullable: both no value and Guid.Empty become a null column. For example, an
        ' object loaded from a null column holds Guid.Empty and writes null again.
        If obj.IncF_ID.HasValue Then
            If Not obj.IncF_ID.Equals(Guid.Empty) Then
                row.IncF_ID = obj.IncF_ID
            Else
                row.SetIncF_IDNull()
            End If
        Else
            row.SetIncF_IDNull()
        End If
        row.InsertStfpID = obj.InsertStfpID
        ' A new object gets the current UTC time as its insert date whatever InsertDt holds; an
        ' existing object keeps its original insert date.
        If obj.IsNew Then
            row.InsertDt = DateTime.UtcNow
        Else
            row.InsertDt = obj.InsertDt
        End If
        row.ModifyStfpID = obj.ModifyStfpID
        ' The modify date is set to the current UTC time when the object is new or changed; an
        ' untouched object keeps its stored ModifyDt. Or evaluates both flags, which makes no
        ' difference here.
        If obj.IsChanged Or obj.IsNew Then
            row.ModifyDt = DateTime.UtcNow
        Else
            row.ModifyDt = obj.ModifyDt
        End If
    End Sub

    ''' <summary>
    ''' Deletes the rows of cards in the removed list; a card whose ID has no row in the table is
    ''' skipped.
    ''' </summary>
    Private Sub DeletetableEBTCardRow(ByVal EBTCardList As ServiceList(Of EBTCard), ByVal tableEBTCard As EBTCardDataSet.EBTCardDataTable)
        For Each del As EBTCard In EBTCardList
            ' FindByID looks the card up by its ID key and returns Nothing when no row has that
            ' ID.
            Dim objRow As EBTCardDataSet.EBTCardRow = tableEBTCard.FindByID(del.ID)
            If Not objRow Is Nothing Then
                ' Child rows are deleted first, while the card row can still return them through
                ' its relations; deleting an issuance also removes its unique issuance and issued
                ' food rows.
                Me.DeletetableEBTIssuanceRow(objRow.GetEBTIssuanceRows())
                Me.DeletetableEBTAdjustmentTransactionRow(objRow.GetEBTAdjustmentTransactionRows())
                Me.DeletetableEBTCardTransactionRow(objRow.GetEBTCardTransactionRows())
                ' DataRow.Delete removes a row outright if it was added since the last
                ' AcceptChanges; otherwise it marks the row Deleted so the deletion can be saved
                ' later.
                objRow.Delete()
            End If
        Next
    End Sub
    ''' <summary>
    ''' This overload takes the card rows directly and deletes the same three child groups before
    ''' each card row.
    ''' </summary>
    Private Sub DeletetableEBTCardRow(ByVal rows As EBTCardDataSet.EBTCardRow())
        For Each row As EBTCardDataSet.EBTCardRow In rows
            Me.DeletetableEBTIssuanceRow(row.GetEBTIssuanceRows())
            Me.DeletetableEBTAdjustmentTransactionRow(row.GetEBTAdjustmentTransactionRows())
            Me.DeletetableEBTCardTransactionRow(row.GetEBTCardTransactionRows())
            row.Delete()
        Next
    End Sub
#End Region
    ' Load the collection into the dataset
    Private Sub LoadEBTCardList(ByVal tableEBTCard As EBTCardDataSet.EBTCardDataTable)

        ' The current cards are handled first and the deleted list only afterwards, so a card that
        ' is in both lists ends up deleted.
        For Each obj As EBTCard In _Entity.EBTCardList
            ' Select Case True takes the first flag that is true, so an object that is both new
            ' and changed goes through the IsNew branch. An object with neither flag leaves its
            ' row untouched, but its children are still processed below.
            Select Case True
                Case obj.IsNew
                    ' A new object whose ID already has a row, for example when the same graph is
                    ' written into this dataset twice, updates that row instead of adding a
                    ' duplicate key.
                    Dim row As EBTCardDataSet.EBTCardRow = tableEBTCard.FindByID(obj.id)
                    If row Is Nothing Then
                        ' NewRow gives a detached row with the table's schema; it is filled before
                        ' AddEBTCardRow so the ID key and the other columns are set when the row
                        ' joins the table.
                        row = tableEBTCard.NewRow()
                        Me.UpdatetableEBTCardRow(row, obj)
                        tableEBTCard.AddEBTCardRow(row)
                    Else
                        Me.UpdatetableEBTCardRow(row, obj)
                    End If
                ' A changed object with no matching row is skipped and is not inserted.
                Case obj.IsChanged
                    Dim row As EBTCardDataSet.EBTCardRow = tableEBTCard.FindByID(obj.ID)
                    If Not row Is Nothing Then
                        Me.UpdatetableEBTCardRow(row, obj)
                    End If
            End Select

            ' Children are written only when the card now has a row, so a new card's row always
            ' exists before its children. A changed card with no row skips all its children too.
            If Not tableEBTCard.FindByID(obj.ID) Is Nothing Then
                ' The sibling tables are reached through the DataSet that owns the card table,
                ' which is the EBTCardDataSet passed to LoadCollectionIntoDataset.
                Dim tableEBTCardTransaction As EBTCardDataSet.EBTCardTransactionDataTable = CType(tableEBTCard.DataSet, EBTCardDataSet).EBTCardTransaction
                LoadEBTCardTransactionList(obj.EBTCardTransactionList, obj.EBTCardTransactionDeletedList, tableEBTCardTransaction)
                Dim tableEBTAdjustmentTransaction As EBTCardDataSet.EBTAdjustmentTransactionDataTable = CType(tableEBTCard.DataSet, EBTCardDataSet).EBTAdjustmentTransaction
                LoadEBTAdjustmentTransactionList(obj.EBTAdjustmentTransactionList, obj.EBTAdjustmentTransactionDeletedList, tableEBTAdjustmentTransaction)
                Dim tableEBTIssuance As EBTCardDataSet.EBTIssuanceDataTable = CType(tableEBTCard.DataSet, EBTCardDataSet).EBTIssuance
                LoadEBTIssuanceList(obj.EBTIssuanceList, obj.EBTIssuanceDeletedList, tableEBTIssuance)

            End If
        Next

        ' Deleted cards are removed after all current cards are written, together with their
        ' transaction, adjustment and issuance rows.
        Me.DeletetableEBTCardRow(_Entity.EBTCardDeletedList, tableEBTCard)
    End Sub

#Region "EBTCardTransaction"
#Region "LazyLoadDataToTheTable"
    ''' <summary>
    ''' Reads each card transaction row into an object: null GUIDs become Guid.Empty, null codes
    ''' become String.Empty, and null dates and file names become Nothing.
    ''' </summary>
    Private Sub LoadEBTCardTransaction(ByVal rows As EBTCardDataSet.EBTCardTransactionRow(), ByVal EBTCardTransactionList As ServiceList(Of EBTCardTransaction))
        For Each row As EBTCardDataSet.EBTCardTransactionRow In rows
            Dim obj As New EBTCardTransaction
            obj.id = row.ID
            If row.IsEBTC_IDNull Then
                obj.EBTC_ID = Guid.Empty
            Else
                obj.EBTC_ID = row.EBTC_ID
            End If
            If row.IsEBTTransactionTypeCdNull Then
                obj.EBTTransactionTypeCd = String.Empty
            Else
                obj.EBTTransactionTypeCd = row.EBTTransactionTypeCd
            End If
            If row.IsHotCardReasonCdNull Then
                obj.HotCardReasonCd = String.Empty
            Else
                obj.HotCardReasonCd = row.HotCardReasonCd
            End If
            If row.IsLA_IDNull Then
                obj.LA_ID = Guid.Empty
            Else
                obj.LA_ID = row.LA_ID
            End If
            If row.IsCln_IDNull Then
                obj.Cln_ID = Guid.Empty
            Else
                obj.Cln_ID = row.Cln_ID
            End If
            obj.InsertStfpID = row.InsertStfpID
            obj.InsertDt = row.InsertDt
            obj.ModifyStfpID = row.ModifyStfpID
            obj.ModifyDt = row.ModifyDt
            ' Assigning Nothing to the nullable date leaves it with no value, which
            ' UpdatetableEBTCardTransactionRow writes back as a null.
            If row.IsTransactionDtNull Then
                obj.TransactionDt = Nothing
            Else
                obj.TransactionDt = row.TransactionDt
            End If
            If row.IsHotCardEffectiveDtNull Then
                obj.HotCardEffectiveDt = Nothing
            Else
                obj.HotCardEffectiveDt = row.HotCardEffectiveDt
            End If
            If row.IsSendDtNull Then
                obj.SendDt = Nothing
            Else
                obj.SendDt = row.SendDt
            End If
            ' SendFileNm gets Nothing here while the codes get String.Empty; the writer treats
            ' both as empty because it tests with String.IsNullOrEmpty.
            If row.IsSendFileNmNull Then
                obj.SendFileNm = Nothing
            Else
                obj.SendFileNm = row.SendFileNm
            End If
            EBTCardTransactionList.Add(obj)
        Next
    End Sub
#End Region
#Region "UpdateDatasetTable"
    ''' <summary>
    ''' Writes a transaction object into a row. Each optional field follows one rule: a real value
    ''' is written, and a missing or empty one sets the column to null.
    ''' </summary>
    Private Sub UpdatetableEBTCardTransactionRow(ByVal row As EBTCardDataSet.EBTCardTransactionRow, ByVal obj As EBTCardTransaction)
        row.ID = obj.ID
        If obj.EBTC_ID.HasValue Then
            If Not obj.EBTC_ID.Equals(Guid.Empty) Then
                row.EBTC_ID = obj.EBTC_ID
            Else
                row.SetEBTC_IDNull()
            End If
        Else
            row.SetEBTC_IDNull()
        End If
        ' A code that is Nothing or empty is stored as null, so after a reload it comes back as
        ' String.Empty.
        If Not String.IsNullOrEmpty(obj.EBTTransactionTypeCd) Then
            row.EBTTransactionTypeCd = obj.EBTTransactionTypeCd
        Else
            row.SetEBTTransactionTypeCdNull()
        End If
        If Not String.IsNullOrEmpty(obj.HotCardReasonCd) Then
            row.HotCardReasonCd = obj.HotCardReasonCd
        Else
            row.SetHotCardReasonCdNull()
        End If
        If obj.LA_ID.HasValue Then
            If Not obj.LA_ID.Equals(Guid.Empty) Then
                row.LA_ID = obj.LA_ID
            Else
                row.SetLA_IDNull()
            End If
        Else
            row.SetLA_IDNull()
        End If
        If obj.Cln_ID.HasValue Then
            If Not obj.Cln_ID.Equals(Guid.Empty) Then
                row.Cln_ID = obj.Cln_ID
            Else
                row.SetCln_IDNull()
            End If
        Else
            row.SetCln_IDNull()
        End If
        row.InsertStfpID = obj.InsertStfpID
        ' The audit dates follow the card rule: an insert time for new objects, and a modify time
        ' for new or changed ones, both in UTC.
        If obj.IsNew Then
            row.InsertDt = DateTime.UtcNow
        Else
            row.InsertDt = obj.InsertDt
        End If
        row.ModifyStfpID = obj.ModifyStfpID
        If obj.IsChanged Or obj.IsNew Then
            row.ModifyDt = DateTime.UtcNow
        Else
            row.ModifyDt = obj.ModifyDt
        End If

        ' Only a missing date becomes null; any value that is set, even DateTime.MinValue, is
        ' written as it stands.
        If obj.TransactionDt.HasValue Then
            row.TransactionDt = obj.TransactionDt
        Else
            row.SetTransactionDtNull()
        End If
        If obj.HotCardEffectiveDt.HasValue Then
            row.HotCardEffectiveDt = obj.HotCardEffectiveDt
        Else
            row.SetHotCardEffectiveDtNull()

        End If
        If obj.SendDt.HasValue Then
            row.SendDt = obj.SendDt
        Else
            row.SetSendDtNull()
        End If
        If Not String.IsNullOrEmpty(obj.SendFileNm) Then
            row.SendFileNm = obj.SendFileNm
        Else
            row.SetSendFileNmNull()
        End If
    End Sub

    ''' <summary>
    ''' Deletes the rows of transactions in the deleted list; IDs with no row are ignored, and
    ''' transactions have no child rows to remove first.
    ''' </summary>
    Private Sub DeletetableEBTCardTransactionRow(ByVal EBTCardTransactionList As ServiceList(Of EBTCardTransaction), ByVal tableEBTCardTransaction As EBTCardDataSet.EBTCardTransactionDataTable)
        For Each del As EBTCardTransaction In EBTCardTransactionList
            Dim row As EBTCardDataSet.EBTCardTransactionRow = tableEBTCardTransaction.FindByID(del.ID)
            If Not row Is Nothing Then
                row.Delete()
            End If
        Next
    End Sub
    ''' <summary>
    ''' Deletes every row given; the card deletion methods pass in the transaction rows related to
    ''' one card.
    ''' </summary>
    Private Sub DeletetableEBTCardTransactionRow(ByVal rows As EBTCardDataSet.EBTCardTransactionRow())
        For Each row As EBTCardDataSet.EBTCardTransactionRow In rows
            row.Delete()
        Next
    End Sub
#End Region
    ''' <summary>
    ''' Runs the same add, update and delete pass as LoadEBTCardList over one card's transactions.
    ''' The rows go into the shared transaction table, which is searched by ID across all cards.
    ''' </summary>
    Private Sub LoadEBTCardTransactionList(ByVal EBTCardTransactionList As ServiceList(Of EBTCardTransaction), ByVal EBTCardTransactionDeletedList As ServiceList(Of EBTCardTransaction), ByVal tableEBTCardTransaction As EBTCardDataSet.EBTCardTransactionDataTable)

        For Each obj As EBTCardTransaction In EBTCardTransactionList
            Select Case True
                Case obj.IsNew
                    ' A new transaction whose ID already has a row updates that row, so writing
                    ' the same graph twice does not add a duplicate key.
                    Dim row As EBTCardDataSet.EBTCardTransactionRow = tableEBTCardTransaction.FindByID(obj.id)
                    If row Is Nothing Then
                        ' The row is filled before it is added so that its ID key is set when it
                        ' joins the table.
                        row = tableEBTCardTransaction.NewRow()
                        Me.UpdatetableEBTCardTransactionRow(row, obj)
                        tableEBTCardTransaction.AddEBTCardTransactionRow(row)
                    Else
                        Me.UpdatetableEBTCardTransactionRow(row, obj)
                    End If
                ' A changed transaction with no row in the table is skipped.
                Case obj.IsChanged
                    Dim row As EBTCardDataSet.EBTCardTransactionRow = tableEBTCardTransaction.FindByID(obj.ID)
                    If Not row Is Nothing Then
                        Me.UpdatetableEBTCardTransactionRow(row, obj)
                    End If
            End Select
            Dim objrow As EBTCardDataSet.EBTCardTransactionRow = tableEBTCardTransaction.FindByID(obj.ID)
            If Not objrow Is Nothing Then

            End If
        Next

        ' Removals run after adds and updates, so an ID that is in both lists ends up deleted.
        Me.DeletetableEBTCardTransactionRow(EBTCardTransactionDeletedList, tableEBTCardTransaction)
    End Sub
#End Region

#Region "EBTAdjustmentTransaction"
#Region "LazyLoadDataToTheTable"
    ''' <summary>
    ''' Reads adjustment transactions. Unlike card transactions they carry only the insert audit
    ''' fields, and each one loads its food lines from related rows.
    ''' </summary>
    Private Sub LoadEBTAdjustmentTransaction(ByVal rows As EBTCardDataSet.EBTAdjustmentTransactionRow(), ByVal EBTAdjustmentTransactionList As ServiceList(Of EBTAdjustmentTransaction))
        For Each row As EBTCardDataSet.EBTAdjustmentTransactionRow In rows
            Dim obj As New EBTAdjustmentTransaction
            obj.id = row.ID
            If row.IsEBTC_IDNull Then
                obj.EBTC_ID = Guid.Empty
            Else
                obj.EBTC_ID = row.EBTC_ID
            End If
            obj.InsertStfpID = row.InsertStfpID
            obj.InsertDt = row.InsertDt
            If row.IsTransTypeCdNull Then
                obj.TransTypeCd = String.Empty
            Else
                obj.TransTypeCd = row.TransTypeCd
            End If
            If row.IsTransactionDtNull Then
                obj.TransactionDt = Nothing
            Else
                obj.TransactionDt = row.TransactionDt
            End If
            If row.IsReadCardContentsXMLNull Then
                obj.ReadCardContentsXML = Nothing
            Else
                obj.ReadCardContentsXML = row.ReadCardContentsXML
            End If
            If row.IsSendDtNull Then
                obj.SendDt = Nothing
            Else
                obj.SendDt = row.SendDt
            End If
            If row.IsSendFileNmNull Then
                obj.SendFileNm = Nothing
            Else
                obj.SendFileNm = row.SendFileNm
            End If
            If row.IsManAdjReasonCdNull Then
                obj.ManAdjReasonCd = String.Empty
            Else
                obj.ManAdjReasonCd = row.ManAdjReasonCd
            End If
            If row.IsManAdjReasonNull Then
                obj.ManAdjReason = Nothing
            Else
                obj.ManAdjReason = row.ManAdjReason
            End If
            ' UniqueNr is copied without a null check, so the column must hold a value or the
            ' typed accessor raises an exception.
            obj.UniqueNr = row.UniqueNr
            If row.IsInitiatingUserIDNull Then
                obj.InitiatingUserID = Nothing
            Else
                obj.InitiatingUserID = row.InitiatingUserID
            End If
            If row.IsWorkstationIDNull Then
                obj.WorkstationID = Nothing
            Else
                obj.WorkstationID = row.WorkstationID
            End If

            ' Food lines are filled before the transaction is added to the card's list.
            Me.LoadEBTAdjustmentFood(row.GetEBTAdjustmentFoodRows(), obj.EBTAdjustmentFoodList)

            EBTAdjustmentTransactionList.Add(obj)
        Next
    End Sub
#End Region
#Region "UpdateDatasetTable"
    ''' <summary>
    ''' Writes an adjustment transaction row. There is no modify stamp, so a changed object only
    ''' refreshes its fields and keeps its insert date.
    ''' </summary>
    Private Sub UpdatetableEBTAdjustmentTransactionRow(ByVal row As EBTCardDataSet.EBTAdjustmentTransactionRow, ByVal obj As EBTAdjustmentTransaction)
        row.ID = obj.ID
        If obj.EBTC_ID.HasValue Then
            If Not obj.EBTC_ID.Equals(Guid.Empty) Then
                row.EBTC_ID = obj.EBTC_ID
            Else
                row.SetEBTC_IDNull()
            End If
        Else
            row.SetEBTC_IDNull()
        End If
        row.InsertStfpID = obj.InsertStfpID
        If obj.IsNew Then
            row.InsertDt = DateTime.UtcNow
        Else
            row.InsertDt = obj.InsertDt
        End If
        ' Like the other optional text columns below, the type code is stored as null when it is
        ' Nothing or empty.
        If Not String.IsNullOrEmpty(obj.TransTypeCd) Then
            row.TransTypeCd = obj.TransTypeCd
        Else
            row.SetTransTypeCdNull()
        End If
        If obj.TransactionDt.HasValue Then
            row.TransactionDt = obj.TransactionDt
        Else
            row.SetTransactionDtNull()
        End If
        ' An empty card-contents string is stored as null, the same as Nothing.
        If Not String.IsNullOrEmpty(obj.ReadCardContentsXML) Then
            row.ReadCardContentsXML = obj.ReadCardContentsXML
        Else
            row.SetReadCardContentsXMLNull()
        End If
        If obj.SendDt.HasValue Then
            row.SendDt = obj.SendDt
        Else
            row.SetSendDtNull()
        End If
        If Not String.IsNullOrEmpty(obj.SendFileNm) Then
            row.SendFileNm = obj.SendFileNm
        Else
            row.SetSendFileNmNull()
        End If
        If Not String.IsNullOrEmpty(obj.ManAdjReasonCd) Then
            row.ManAdjReasonCd = obj.ManAdjReasonCd
        Else
            row.SetManAdjReasonCdNull()
        End If
        If Not String.IsNullOrEmpty(obj.ManAdjReason) Then
            row.ManAdjReason = obj.ManAdjReason
        Else
            row.SetManAdjReasonNull()
        End If
        If Not String.IsNullOrEmpty(obj.InitiatingUserID) Then
            row.InitiatingUserID = obj.InitiatingUserID
        Else
            row.SetInitiatingUserIDNull()
        End If
        If Not String.IsNullOrEmpty(obj.WorkstationID) Then
            row.WorkstationID = obj.WorkstationID
        Else
            row.SetWorkstationIDNull()
        End If
    End Sub

    ''' <summary>
    ''' Deletes each listed adjustment transaction, first deleting the food rows it reaches through
    ''' its relation.
    ''' </summary>
    Private Sub DeletetableEBTAdjustmentTransactionRow(ByVal EBTAdjustmentTransactionList As ServiceList(Of EBTAdjustmentTransaction), ByVal tableEBTAdjustmentTransaction As EBTCardDataSet.EBTAdjustmentTransactionDataTable)
        For Each del As EBTAdjustmentTransaction In EBTAdjustmentTransactionList
            Dim row As EBTCardDataSet.EBTAdjustmentTransactionRow = tableEBTAdjustmentTransaction.FindByID(del.ID)
            If Not row Is Nothing Then
                Me.DeletetableEBTAdjustmentFoodRow(row.GetEBTAdjustmentFoodRows())
                row.Delete()
            End If
        Next
    End Sub
    ''' <summary>
    ''' This overload takes rows related to one card and removes each row's food lines before the
    ''' row itself.
    ''' </summary>
    Private Sub DeletetableEBTAdjustmentTransactionRow(ByVal rows As EBTCardDataSet.EBTAdjustmentTransactionRow())
        For Each row As EBTCardDataSet.EBTAdjustmentTransactionRow In rows
            Me.DeletetableEBTAdjustmentFoodRow(row.GetEBTAdjustmentFoodRows())
            row.Delete()
        Next
    End Sub
#End Region
    ''' <summary>
    ''' Handles one card's adjustment transactions and, for each one that has a row, its food lines,
    ''' then removes the adjustments in the deleted list.
    ''' </summary>
    Private Sub LoadEBTAdjustmentTransactionList(ByVal EBTAdjustmentTransactionList As ServiceList(Of EBTAdjustmentTransaction), ByVal EBTAdjustmentTransactionDeletedList As ServiceList(Of EBTAdjustmentTransaction), ByVal tableEBTAdjustmentTransaction As EBTCardDataSet.EBTAdjustmentTransactionDataTable)

        For Each obj As EBTAdjustmentTransaction In EBTAdjustmentTransactionList
            Select Case True
                Case obj.IsNew
                    ' A new adjustment whose ID already has a row updates that row rather than
                    ' adding a second row with the same key.
                    Dim row As EBTCardDataSet.EBTAdjustmentTransactionRow = tableEBTAdjustmentTransaction.FindByID(obj.id)
                    If row Is Nothing Then
                        row = tableEBTAdjustmentTransaction.NewRow()
                        Me.UpdatetableEBTAdjustmentTransactionRow(row, obj)
                        tableEBTAdjustmentTransaction.AddEBTAdjustmentTransactionRow(row)
                    Else
                        Me.UpdatetableEBTAdjustmentTransactionRow(row, obj)
                    End If
                Case obj.IsChanged
                    Dim row As EBTCardDataSet.EBTAdjustmentTransactionRow = tableEBTAdjustmentTransaction.FindByID(obj.ID)
                    If Not row Is Nothing Then
                        Me.UpdatetableEBTAdjustmentTransactionRow(row, obj)
                    End If
            End Select
            ' Food lines are written only under an adjustment that has a row, so a new adjustment
            ' is always added before its food.
            If Not tableEBTAdjustmentTransaction.FindByID(obj.ID) Is Nothing Then
                ' The food table is taken from the dataset that owns the adjustment table, so it
                ' is the same EBTCardDataSet.
                Dim tableEBTAdjustmentFood As EBTCardDataSet.EBTAdjustmentFoodDataTable = CType(tableEBTAdjustmentTransaction.DataSet, EBTCardDataSet).EBTAdjustmentFood
                LoadEBTAdjustmentFoodList(obj.EBTAdjustmentFoodList, obj.EBTAdjustmentFoodDeletedList, tableEBTAdjustmentFood)

            End If
        Next
        ' Deleted adjustments are removed after the current ones, each along with its food rows.
        Me.DeletetableEBTAdjustmentTransactionRow(EBTAdjustmentTransactionDeletedList, tableEBTAdjustmentTransaction)
    End Sub

#Region "EBTAdjustmentFood"
#Region "LazyLoadDataToTheTable"
    ''' <summary>
    ''' Reads the food lines of one adjustment. Quantity and both use dates are nullable and stay
    ''' without a value when the column is null.
    ''' </summary>
    Private Sub LoadEBTAdjustmentFood(ByVal rows As EBTCardDataSet.EBTAdjustmentFoodRow(), ByVal EBTAdjustmentFoodList As ServiceList(Of EBTAdjustmentFood))
        For Each row As EBTCardDataSet.EBTAdjustmentFoodRow In rows
            Dim obj As New EBTAdjustmentFood
            obj.id = row.ID
            If row.IsEBTA_IDNull Then
                obj.EBTA_ID = Guid.Empty
            Else
                obj.EBTA_ID = row.EBTA_ID
            End If
            If row.IsPCon_IDNull Then
                obj.PCon_ID = Guid.Empty
            Else
                obj.PCon_ID = row.PCon_ID
            End If
            obj.InsertStfpID = row.InsertStfpID
            obj.InsertDt = row.InsertDt
            If row.IsQuantityNull Then
                obj.Quantity = Nothing
            Else
                obj.Quantity = row.Quantity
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

            EBTAdjustmentFoodList.Add(obj)
        Next
    End Sub
#End Region
#Region "UpdateDatasetTable"
    ''' <summary>
    ''' Writes one food line. A Quantity of zero is a value and is written; only a missing Quantity
    ''' becomes null.
    ''' </summary>
    Private Sub UpdatetableEBTAdjustmentFoodRow(ByVal row As EBTCardDataSet.EBTAdjustmentFoodRow, ByVal obj As EBTAdjustmentFood)
        row.ID = obj.ID
        If obj.EBTA_ID.HasValue Then
            If Not obj.EBTA_ID.Equals(Guid.Empty) Then
                row.EBTA_ID = obj.EBTA_ID
            Else
                row.SetEBTA_IDNull()
            End If
        Else
            row.SetEBTA_IDNull()
        End If
        If obj.PCon_ID.HasValue Then
            If Not obj.PCon_ID.Equals(Guid.Empty) Then
                row.PCon_ID = obj.PCon_ID
            Else
                row.SetPCon_IDNull()
            End If
        Else
            row.SetPCon_IDNull()
        End If
        row.InsertStfpID = obj.InsertStfpID
        ' The insert date is set to the current UTC time only for a new food line; this table has
        ' no modify date.
        If obj.IsNew Then
            row.InsertDt = DateTime.UtcNow
        Else
            row.InsertDt = obj.InsertDt
        End If
        If obj.Quantity.HasValue Then
            row.Quantity = obj.Quantity
        Else
            row.SetQuantityNull()
        End If
        If obj.FirstUseDt.HasValue Then
            row.FirstUseDt = obj.FirstUseDt
        Else
            row.SetFirstUseDtNull()
        End If
        If obj.LastUseDt.HasValue Then
            row.LastUseDt = obj.LastUseDt
        Else
            row.SetLastUseDtNull()
        End If
    End Sub

    ''' <summary>
    ''' Deletes the food rows for the listed items; IDs with no row are ignored.
    ''' </summary>
    Private Sub DeletetableEBTAdjustmentFoodRow(ByVal EBTAdjustmentFoodList As ServiceList(Of EBTAdjustmentFood), ByVal tableEBTAdjustmentFood As EBTCardDataSet.EBTAdjustmentFoodDataTable)
        For Each del As EBTAdjustmentFood In EBTAdjustmentFoodList
            Dim row As EBTCardDataSet.EBTAdjustmentFoodRow = tableEBTAdjustmentFood.FindByID(del.ID)
            If Not row Is Nothing Then
                row.Delete()
            End If
        Next
    End Sub
    ''' <summary>
    ''' Deletes the food rows given, which the adjustment deletion methods take from one adjustment
    ''' row's relation.
    ''' </summary>
    Private Sub DeletetableEBTAdjustmentFoodRow(ByVal rows As EBTCardDataSet.EBTAdjustmentFoodRow())
        For Each row As EBTCardDataSet.EBTAdjustmentFoodRow In rows
            row.Delete()
        Next
    End Sub
#End Region
    ''' <summary>
    ''' Handles one adjustment's food lines: adds new ones, updates changed ones that have rows,
    ''' then deletes those in the deleted list.
    ''' </summary>
    Private Sub LoadEBTAdjustmentFoodList(ByVal EBTAdjustmentFoodList As ServiceList(Of EBTAdjustmentFood), ByVal EBTAdjustmentFoodDeletedList As ServiceList(Of EBTAdjustmentFood), ByVal tableEBTAdjustmentFood As EBTCardDataSet.EBTAdjustmentFoodDataTable)

        For Each obj As EBTAdjustmentFood In EBTAdjustmentFoodList
            Select Case True
                Case obj.IsNew
                    Dim row As EBTCardDataSet.EBTAdjustmentFoodRow = tableEBTAdjustmentFood.FindByID(obj.id)
                    If row Is Nothing Then
                        row = tableEBTAdjustmentFood.NewRow()
                        Me.UpdatetableEBTAdjustmentFoodRow(row, obj)
                        tableEBTAdjustmentFood.AddEBTAdjustmentFoodRow(row)
                    Else
                        Me.UpdatetableEBTAdjustmentFoodRow(row, obj)
                    End If
                Case obj.IsChanged
                    Dim row As EBTCardDataSet.EBTAdjustmentFoodRow = tableEBTAdjustmentFood.FindByID(obj.ID)
                    If Not row Is Nothing Then
                        Me.UpdatetableEBTAdjustmentFoodRow(row, obj)
                    End If
            End Select
            Dim objrow As EBTCardDataSet.EBTAdjustmentFoodRow = tableEBTAdjustmentFood.FindByID(obj.ID)
            If Not objrow Is Nothing Then

            End If
        Next

        ' Removals run last, so a food line in both lists ends up deleted.
        Me.DeletetableEBTAdjustmentFoodRow(EBTAdjustmentFoodDeletedList, tableEBTAdjustmentFood)

    End Sub
#End Region
#End Region

#Region "EBTIssuance"
#Region "LazyLoadDataToTheTable"
    ''' <summary>
    ''' Reads issuances. EBTC_ID, EBTIssueTypeCd, OfflineLoadIn and IssueDt are copied without null
    ''' checks, while the override and mailed reason codes map null to String.Empty.
    ''' </summary>
    Private Sub LoadEBTIssuance(ByVal rows As EBTCardDataSet.EBTIssuanceRow(), ByVal EBTIssuanceList As ServiceList(Of EBTIssuance))
        For Each row As EBTCardDataSet.EBTIssuanceRow In rows
            Dim obj As New EBTIssuance
            obj.id = row.ID
            obj.EBTC_ID = row.EBTC_ID
            obj.EBTIssueTypeCd = row.EBTIssueTypeCd
            If row.IsProrationOverrideCdNull Then
                obj.ProrationOverrideCd = String.Empty
            Else
                obj.ProrationOverrideCd = row.ProrationOverrideCd
            End If
            obj.InsertStfpID = row.InsertStfpID
            obj.InsertDt = row.InsertDt
            If row.IsEBTMailedReasonCdNull Then
                obj.EBTMailedReasonCd = String.Empty
            Else
                obj.EBTMailedReasonCd = row.EBTMailedReasonCd
            End If
            obj.OfflineLoadIn = row.OfflineLoadIn
            obj.IssueDt = row.IssueDt
            If row.IsProrationReissueOverrideCdNull Then
                obj.ProrationReissueOverrideCd = String.Empty
            Else
                obj.ProrationReissueOverrideCd = row.ProrationReissueOverrideCd
            End If
            If row.IsSendDtNull Then
                obj.SendDt = Nothing
            Else
                obj.SendDt = row.SendDt
            End If
            If row.IsSendFileNmNull Then
                obj.SendFileNm = Nothing
            Else
                obj.SendFileNm = row.SendFileNm
            End If
            If row.IsReadCardContentsXMLNull Then
                obj.ReadCardContentsXML = Nothing
            Else
                obj.ReadCardContentsXML = row.ReadCardContentsXML
            End If

            ' Issued food and unique issuance rows are loaded before the issuance joins the list.
            Me.LoadEBTIssuedFood(row.GetEBTIssuedFoodRows(), obj.EBTIssuedFoodList)

            Me.LoadEBTUniqueIssuance(row.GetEBTUniqueIssuanceRows(), obj.EBTUniqueIssuanceList)

            EBTIssuanceList.Add(obj)
        Next
    End Sub
#End Region
#Region "UpdateDatasetTable"
    ''' <summary>
    ''' Writes an issuance. EBTC_ID, EBTIssueTypeCd, OfflineLoadIn and IssueDt are written as they
    ''' stand, with no null translation; the optional codes and dates use the empty-to-null rule.
    ''' </summary>
    Private Sub UpdatetableEBTIssuanceRow(ByVal row As EBTCardDataSet.EBTIssuanceRow, ByVal obj As EBTIssuance)
        row.ID = obj.ID
        row.EBTC_ID = obj.EBTC_ID
        row.EBTIssueTypeCd = obj.EBTIssueTypeCd
        If Not String.IsNullOrEmpty(obj.ProrationOverrideCd) Then
            row.ProrationOverrideCd = obj.ProrationOverrideCd
        Else
            row.SetProrationOverrideCdNull()
        End If
        row.InsertStfpID = obj.InsertStfpID
        If obj.IsNew Then
            row.InsertDt = DateTime.UtcNow
        Else
            row.InsertDt = obj.InsertDt
        End If
        If Not String.IsNullOrEmpty(obj.EBTMailedReasonCd) Then
            row.EBTMailedReasonCd = obj.EBTMailedReasonCd
        Else
            row.SetEBTMailedReasonCdNull()
        End If
        row.OfflineLoadIn = obj.OfflineLoadIn
        row.IssueDt = obj.IssueDt
        If Not String.IsNullOrEmpty(obj.ProrationReissueOverrideCd) Then
            row.ProrationReissueOverrideCd = obj.ProrationReissueOverrideCd
        Else
            row.SetProrationReissueOverrideCdNull()
        End If
        If obj.SendDt.HasValue Then
            row.SendDt = obj.SendDt
        Else
            row.SetSendDtNull()
        End If
        If Not String.IsNullOrEmpty(obj.SendFileNm) Then
            row.SendFileNm = obj.SendFileNm
        Else
            row.SetSendFileNmNull()
        End If
        If Not String.IsNullOrEmpty(obj.ReadCardContentsXML) Then
            row.ReadCardContentsXML = obj.ReadCardContentsXML
        Else
            row.SetReadCardContentsXMLNull()
        End If
    End Sub

    ''' <summary>
    ''' Deleting a listed issuance first removes its unique issuance rows and then its issued food
    ''' rows.
    ''' </summary>
    Private Sub DeletetableEBTIssuanceRow(ByVal EBTIssuanceList As ServiceList(Of EBTIssuance), ByVal tableEBTIssuance As EBTCardDataSet.EBTIssuanceDataTable)
        For Each del As EBTIssuance In EBTIssuanceList
            Dim row As EBTCardDataSet.EBTIssuanceRow = tableEBTIssuance.FindByID(del.ID)
            If Not row Is Nothing Then
                Me.DeletetableEBTUniqueIssuanceRow(row.GetEBTUniqueIssuanceRows())
                Me.DeletetableEBTIssuedFoodRow(row.GetEBTIssuedFoodRows())
                row.Delete()
            End If
        Next
    End Sub
    ''' <summary>
    ''' This overload is used when a whole card is deleted, and it clears each issuance's two child
    ''' groups before the issuance row.
    ''' </summary>
    Private Sub DeletetableEBTIssuanceRow(ByVal rows As EBTCardDataSet.EBTIssuanceRow())
        For Each row As EBTCardDataSet.EBTIssuanceRow In rows
            Me.DeletetableEBTUniqueIssuanceRow(row.GetEBTUniqueIssuanceRows())
            Me.DeletetableEBTIssuedFoodRow(row.GetEBTIssuedFoodRows())
            row.Delete()
        Next
    End Sub
#End Region
    ''' <summary>
    ''' Handles one card's issuances: writes each new or changed one, then its issued food and
    ''' unique issuances, and removes the deleted issuances last.
    ''' </summary>
    Private Sub LoadEBTIssuanceList(ByVal EBTIssuanceList As ServiceList(Of EBTIssuance), ByVal EBTIssuanceDeletedList As ServiceList(Of EBTIssuance), ByVal tableEBTIssuance As EBTCardDataSet.EBTIssuanceDataTable)

        For Each obj As EBTIssuance In EBTIssuanceList
            Select Case True
                Case obj.IsNew
                    ' A new issuance whose ID already has a row updates that row instead of adding
                    ' a duplicate.
                    Dim row As EBTCardDataSet.EBTIssuanceRow = tableEBTIssuance.FindByID(obj.id)
                    If row Is Nothing Then
                        row = tableEBTIssuance.NewRow()
                        Me.UpdatetableEBTIssuanceRow(row, obj)
                        tableEBTIssuance.AddEBTIssuanceRow(row)
                    Else
                        Me.UpdatetableEBTIssuanceRow(row, obj)
                    End If
                Case obj.IsChanged
                    Dim row As EBTCardDataSet.EBTIssuanceRow = tableEBTIssuance.FindByID(obj.ID)
                    If Not row Is Nothing Then
                        Me.UpdatetableEBTIssuanceRow(row, obj)
                    End If
            End Select
            ' The children are written only when the issuance has a row, so a new issuance is
            ' added before its issued food and unique issuance rows.
            If Not tableEBTIssuance.FindByID(obj.ID) Is Nothing Then
                Dim tableEBTIssuedFood As EBTCardDataSet.EBTIssuedFoodDataTable = CType(tableEBTIssuance.DataSet, EBTCardDataSet).EBTIssuedFood
                LoadEBTIssuedFoodList(obj.EBTIssuedFoodList, obj.EBTIssuedFoodDeletedList, tableEBTIssuedFood)
                Dim tableEBTUniqueIssuance As EBTCardDataSet.EBTUniqueIssuanceDataTable = CType(tableEBTIssuance.DataSet, EBTCardDataSet).EBTUniqueIssuance
                LoadEBTUniqueIssuanceList(obj.EBTUniqueIssuanceList, obj.EBTUniqueIssuanceDeletedList, tableEBTUniqueIssuance)

            End If

        Next

        ' Deleted issuances are removed after the current ones, together with their child rows.
        Me.DeletetableEBTIssuanceRow(EBTIssuanceDeletedList, tableEBTIssuance)
    End Sub

#Region "EBTIssuedFood"
#Region "LazyLoadDataToTheTable"
    ''' <summary>
    ''' Reads issued food. Unlike adjustment food, Quantity and the use dates are copied without
    ''' null checks, and only PCon_ID maps null to Guid.Empty.
    ''' </summary>
    Private Sub LoadEBTIssuedFood(ByVal rows As EBTCardDataSet.EBTIssuedFoodRow(), ByVal EBTIssuedFoodList As ServiceList(Of EBTIssuedFood))
        For Each row As EBTCardDataSet.EBTIssuedFoodRow In rows
            Dim obj As New EBTIssuedFood
            obj.id = row.ID
            obj.EBTI_ID = row.EBTI_ID
            If row.IsPCon_IDNull Then
                obj.PCon_ID = Guid.Empty
            Else
                obj.PCon_ID = row.PCon_ID
            End If
            obj.DirectShipIn = row.DirectShipIn
            obj.InsertStfpID = row.InsertStfpID
            obj.InsertDt = row.InsertDt
            obj.Quantity = row.Quantity
            obj.FirstUseDt = row.FirstUseDt
            obj.LastUseDt = row.LastUseDt

            EBTIssuedFoodList.Add(obj)
        Next
    End Sub
#End Region
#Region "UpdateDatasetTable"
    ''' <summary>
    ''' Writes issued food; only PCon_ID goes through the empty-to-null rule, and every other column
    ''' is written as it stands.
    ''' </summary>
    Private Sub UpdatetableEBTIssuedFoodRow(ByVal row As EBTCardDataSet.EBTIssuedFoodRow, ByVal obj As EBTIssuedFood)
        row.ID = obj.ID
        row.EBTI_ID = obj.EBTI_ID
        If obj.PCon_ID.HasValue Then
            If Not obj.PCon_ID.Equals(Guid.Empty) Then
                row.PCon_ID = obj.PCon_ID
            Else
                row.SetPCon_IDNull()
            End If
        Else
            row.SetPCon_IDNull()
        End If
        row.DirectShipIn = obj.DirectShipIn
        row.InsertStfpID = obj.InsertStfpID
        If obj.IsNew Then
            row.InsertDt = DateTime.UtcNow
        Else
            row.InsertDt = obj.InsertDt
        End If
        row.Quantity = obj.Quantity
        row.FirstUseDt = obj.FirstUseDt
        row.LastUseDt = obj.LastUseDt
    End Sub

    ''' <summary>
    ''' Deletes the issued food rows for the listed items; IDs with no row are ignored.
    ''' </summary>
    Private Sub DeletetableEBTIssuedFoodRow(ByVal EBTIssuedFoodList As ServiceList(Of EBTIssuedFood), ByVal tableEBTIssuedFood As EBTCardDataSet.EBTIssuedFoodDataTable)
        For Each del As EBTIssuedFood In EBTIssuedFoodList
            Dim row As EBTCardDataSet.EBTIssuedFoodRow = tableEBTIssuedFood.FindByID(del.ID)
            If Not row Is Nothing Then
                row.Delete()
            End If
        Next
    End Sub
    ''' <summary>
    ''' Deletes the issued food rows given, which the issuance deletion methods take from one
    ''' issuance row.
    ''' </summary>
    Private Sub DeletetableEBTIssuedFoodRow(ByVal rows As EBTCardDataSet.EBTIssuedFoodRow())
        For Each row As EBTCardDataSet.EBTIssuedFoodRow In rows
            row.Delete()
        Next
    End Sub
#End Region
    ''' <summary>
    ''' Handles one issuance's food lines with the same add-or-update pass used for the other child
    ''' tables, then applies the deleted list.
    ''' </summary>
    Private Sub LoadEBTIssuedFoodList(ByVal EBTIssuedFoodList As ServiceList(Of EBTIssuedFood), ByVal EBTIssuedFoodDeletedList As ServiceList(Of EBTIssuedFood), ByVal tableEBTIssuedFood As EBTCardDataSet.EBTIssuedFoodDataTable)

        For Each obj As EBTIssuedFood In EBTIssuedFoodList
            Select Case True
                Case obj.IsNew
                    Dim row As EBTCardDataSet.EBTIssuedFoodRow = tableEBTIssuedFood.FindByID(obj.id)
                    If row Is Nothing Then
                        row = tableEBTIssuedFood.NewRow()
                        Me.UpdatetableEBTIssuedFoodRow(row, obj)
                        tableEBTIssuedFood.AddEBTIssuedFoodRow(row)
                    Else
                        Me.UpdatetableEBTIssuedFoodRow(row, obj)
                    End If
                Case obj.IsChanged
                    Dim row As EBTCardDataSet.EBTIssuedFoodRow = tableEBTIssuedFood.FindByID(obj.ID)
                    If Not row Is Nothing Then
                        Me.UpdatetableEBTIssuedFoodRow(row, obj)
                    End If
            End Select
            Dim objrow As EBTCardDataSet.EBTIssuedFoodRow = tableEBTIssuedFood.FindByID(obj.ID)
            If Not objrow Is Nothing Then

            End If
        Next
        ' Deleted items are handled after the current ones, so an item that is in both lists ends
        ' up deleted.
        Me.DeletetableEBTIssuedFoodRow(EBTIssuedFoodDeletedList, tableEBTIssuedFood)
    End Sub
#End Region

#Region "EBTUniqueIssuance"
#Region "LazyLoadDataToTheTable"
    ''' <summary>
    ''' Reads unique issuances; every column is copied as it stands, with no null handling.
    ''' </summary>
    Private Sub LoadEBTUniqueIssuance(ByVal rows As EBTCardDataSet.EBTUniqueIssuanceRow(), ByVal EBTUniqueIssuanceList As ServiceList(Of EBTUniqueIssuance))
        For Each row As EBTCardDataSet.EBTUniqueIssuanceRow In rows
            Dim obj As New EBTUniqueIssuance
            obj.id = row.ID
            obj.EBTI_ID = row.EBTI_ID
            obj.FirstUseDt = row.FirstUseDt
            obj.UniqueIssuanceNR = row.UniqueIssuanceNR
            obj.InsertStfpID = row.InsertStfpID
            obj.InsertDt = row.InsertDt

            EBTUniqueIssuanceList.Add(obj)
        Next
    End Sub
#End Region
#Region "UpdateDatasetTable"
    ''' <summary>
    ''' Writes ID, EBTI_ID, FirstUseDt and the insert audit fields onto the row; the insert date is
    ''' set to the current UTC time only for new objects.
    ''' </summary>
    Private Sub UpdatetableEBTUniqueIssuanceRow(ByVal row As EBTCardDataSet.EBTUniqueIssuanceRow, ByVal obj As EBTUniqueIssuance)
        row.ID = obj.ID
        row.EBTI_ID = obj.EBTI_ID
        row.FirstUseDt = obj.FirstUseDt
        row.InsertStfpID = obj.InsertStfpID
        If obj.IsNew Then
            row.InsertDt = DateTime.UtcNow
        Else
            row.InsertDt = obj.InsertDt
        End If
    End Sub

    ''' <summary>
    ''' Deletes the unique issuance rows for the listed items; IDs with no row are ignored.
    ''' </summary>
    Private Sub DeletetableEBTUniqueIssuanceRow(ByVal EBTUniqueIssuanceList As ServiceList(Of EBTUniqueIssuance), ByVal tableEBTUniqueIssuance As EBTCardDataSet.EBTUniqueIssuanceDataTable)
        For Each del As EBTUniqueIssuance In EBTUniqueIssuanceList
            Dim row As EBTCardDataSet.EBTUniqueIssuanceRow = tableEBTUniqueIssuance.FindByID(del.ID)
            If Not row Is Nothing Then
                row.Delete()
            End If
        Next
    End Sub
    ''' <summary>
    ''' Deletes the unique issuance rows given, which the issuance deletion methods take from one
    ''' issuance row.
    ''' </summary>
    Private Sub DeletetableEBTUniqueIssuanceRow(ByVal rows As EBTCardDataSet.EBTUniqueIssuanceRow())
        For Each row As EBTCardDataSet.EBTUniqueIssuanceRow In rows
            row.Delete()
        Next
    End Sub
#End Region
    ''' <summary>
    ''' Handles one issuance's unique issuances: adds new ones, updates changed ones that have rows,
    ''' then removes those in the deleted list.
    ''' </summary>
    Private Sub LoadEBTUniqueIssuanceList(ByVal EBTUniqueIssuanceList As ServiceList(Of EBTUniqueIssuance), ByVal EBTUniqueIssuanceDeletedList As ServiceList(Of EBTUniqueIssuance), ByVal tableEBTUniqueIssuance As EBTCardDataSet.EBTUniqueIssuanceDataTable)

        For Each obj As EBTUniqueIssuance In EBTUniqueIssuanceList
            Select Case True
                Case obj.IsNew
                    Dim row As EBTCardDataSet.EBTUniqueIssuanceRow = tableEBTUniqueIssuance.FindByID(obj.id)
                    If row Is Nothing Then
                        row = tableEBTUniqueIssuance.NewRow()
                        Me.UpdatetableEBTUniqueIssuanceRow(row, obj)
                        tableEBTUniqueIssuance.AddEBTUniqueIssuanceRow(row)
                    Else
                        Me.UpdatetableEBTUniqueIssuanceRow(row, obj)
                    End If
                Case obj.IsChanged
                    Dim row As EBTCardDataSet.EBTUniqueIssuanceRow = tableEBTUniqueIssuance.FindByID(obj.ID)
                    If Not row Is Nothing Then
                        Me.UpdatetableEBTUniqueIssuanceRow(row, obj)
                    End If
            End Select
            Dim objrow As EBTCardDataSet.EBTUniqueIssuanceRow = tableEBTUniqueIssuance.FindByID(obj.ID)
            If Not objrow Is Nothing Then

            End If
        Next

        ' Removals run after adds and updates, so an ID that is in both lists ends up deleted.
        Me.DeletetableEBTUniqueIssuanceRow(EBTUniqueIssuanceDeletedList, tableEBTUniqueIssuance)

    End Sub
#End Region
#End Region

#Region "ARFD4"
#Region "LazyLoadDataToTheTable"
    ''' <summary>
    ''' Reads the ARFD4 rows of one card. The amounts, codes, sequence number and both date-times
    ''' are copied directly; Terminal, POSCC and TraceNr become Nothing when null, and the two GUID
    ''' links become Guid.Empty.
    ''' </summary>
    Private Sub LoadARFD4(ByVal rows As EBTCardDataSet.ARFD4Row(), ByVal ARFD4List As ServiceList(Of ARFD4))
        For Each row As EBTCardDataSet.ARFD4Row In rows
            Dim obj As New ARFD4
            obj.id = row.ID
            obj.ARF_ID = row.ARF_ID
            If row.IsEBTC_IDNull Then
                obj.EBTC_ID = Guid.Empty
            Else
                obj.EBTC_ID = row.EBTC_ID
            End If
            If row.IsEBTCI_IDNull Then
                obj.EBTCI_ID = Guid.Empty
            Else
                obj.EBTCI_ID = row.EBTCI_ID
            End If
            obj.ClaimedAmt = row.ClaimedAmt
            obj.DiscountAmt = row.DiscountAmt
            obj.PaidAmt = row.PaidAmt
            obj.MRCCd = row.MRCCd
            obj.RecSeqNr = row.RecSeqNr
            If row.IsTerminalNull Then
                obj.Terminal = Nothing
            Else
                obj.Terminal = row.Terminal
            End If
            obj.InsertStfpID = row.InsertStfpID
            obj.InsertDt = row.InsertDt
            obj.TransmissionDtTime = row.TransmissionDtTime
            obj.LocalTxnDtTime = row.LocalTxnDtTime
            If row.IsPOSCCNull Then
                obj.POSCC = Nothing
            Else
                obj.POSCC = row.POSCC
            End If
            If row.IsTraceNrNull Then
                obj.TraceNr = Nothing
            Else
                obj.TraceNr = row.TraceNr
            End If

            ' Each ARFD4 record gets its ARFE2 lines from its related rows before it is added to
            ' the list.
            Me.LoadARFE2(row.GetARFE2Rows(), obj.ARFE2List)

            ARFD4List.Add(obj)
        Next
    End Sub
#End Region

#End Region

#Region "ARFE2"
#Region "LazyLoadDataToTheTable"
    ''' <summary>
    ''' Reads the ARFE2 line items of one ARFD4 record. ItemDiscountAmt and UPCPLULength become
    ''' Nothing when null, DP_ID and DPI_ID become Guid.Empty, and the other columns are copied
    ''' directly.
    ''' </summary>
    Private Sub LoadARFE2(ByVal rows As EBTCardDataSet.ARFE2Row(), ByVal ARFE2List As ServiceList(Of ARFE2))
        For Each row As EBTCardDataSet.ARFE2Row In rows
            Dim obj As New ARFE2
            obj.id = row.ID
            obj.ARFD4_ID = row.ARFD4_ID
            obj.CategoryNr = row.CategoryNr
            obj.SubCategoryNr = row.SubCategoryNr
            obj.PurchasedUnits = row.PurchasedUnits
            If row.IsDP_IDNull Then
                obj.DP_ID = Guid.Empty
            Else
                obj.DP_ID = row.DP_ID
            End If
            If row.IsDPI_IDNull Then
                obj.DPI_ID = Guid.Empty
            Else
                obj.DPI_ID = row.DPI_ID
            End If
            obj.ClaimedAmt = row.ClaimedAmt
            obj.PaidAmt = row.PaidAmt
            obj.MRCCd = row.MRCCd
            obj.OrigAddSeqNr = row.OrigAddSeqNr
            If row.IsItemDiscountAmtNull Then
                obj.ItemDiscountAmt = Nothing
            Else
                obj.ItemDiscountAmt = row.ItemDiscountAmt
            End If
            If row.IsUPCPLULengthNull Then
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
#End Region

#End Region
End Class
