' Converts between the typed BenefitFamilyDataset tables and business-object lists for participant
' responses, check books with their detail rows, and Anthro records. Each entity has the same set
' of methods. Load* builds objects from rows. Updatetable*Row copies one object onto one row.
' Load*List pushes an object list back into a table by inserting or updating according to isNew
' and isChanged, then deletes the rows named in a separate deleted list. Check books own their
' detail rows: loading, saving and deleting a check book also loads, saves or deletes its details
' through the dataset relation. Nullable columns map to Nothing or String.Empty on load, and
' Nothing or empty values map back to DBNull on save.
Partial Public Class BenefitFamilyConvertor

#Region "ParticipantResponse"
    ''' <summary>
    ''' Builds one ParticipantResponse per row and appends it to the given list. The list is not
    ''' cleared here, and an empty array leaves it unchanged.
    ''' </summary>
    Private Sub LoadParticipantResponse(ByVal rows() As Datasets.BenefitFamilyDataset.ParticipantResponseRow, _
ByVal ParticipantResponseList As Base.BusinessObjects.ServiceList(Of ParticipantResponse))
        For Each row As Datasets.BenefitFamilyDataset.ParticipantResponseRow In rows
            Dim ParticipantResponseChild As New ParticipantResponse

            ' Copying the key keeps the object tied to its row, because the save path finds rows
            ' again with FindByID on this ID.
            ParticipantResponseChild.ID = row.ID
            ParticipantResponseChild.PSur_ID = row.PSur_ID
            ParticipantResponseChild.Ans_ID = row.Ans_ID

            ParticipantResponseChild.InsertStfpID = row.InsertStfpID
            ParticipantResponseChild.InsertDt = row.InsertDt

            ParticipantResponseList.Add(ParticipantResponseChild)
        Next
    End Sub

    ''' <summary>
    ''' Copies every field of the object onto the row. The caller decides whether the row is new or
    ''' existing, and only InsertDt is not a straight copy.
    ''' </summary>
    Private Sub UpdatetableParticipantResponseRow(ByVal row As Datasets.BenefitFamilyDataset.ParticipantResponseRow, ByVal obj As ParticipantResponse)
        row.ID = obj.ID
        row.PSur_ID = obj.PSur_ID
        row.Ans_ID = obj.Ans_ID

        row.InsertStfpID = obj.InsertStfpID
        ' New objects get the current UTC time as InsertDt whatever the object holds, so the stamp
        ' reflects the save moment. Existing objects keep their original stamp.
        If obj.isNew Then
            row.InsertDt = DateTime.UtcNow
        Else
            row.InsertDt = obj.InsertDt
        End If

    End Sub

    ''' <summary>
    ''' Removes the row matching each object in a deleted list. An object with no row in the table,
    ''' for example one added and removed before any save, is skipped.
    ''' </summary>
    Private Sub DeletetableParticipantResponseRow(ByVal ParticipantResponseList As Base.BusinessObjects.ServiceList(Of ParticipantResponse), ByVal tableParticipantResponse As Datasets.BenefitFamilyDataset.ParticipantResponseDataTable)
        For Each obj As ParticipantResponse In ParticipantResponseList
            Dim row As Datasets.BenefitFamilyDataset.ParticipantResponseRow
            row = tableParticipantResponse.FindByID(obj.ID)
            If row IsNot Nothing Then
                ' Delete on a row in the Added state drops it from the table outright. An
                ' Unchanged or Modified row is only marked Deleted, so a later adapter update can
                ' issue the delete.
                row.Delete()
            End If
        Next
    End Sub
    ''' <summary>
    ''' Deletes every row passed in with no lookup by ID. This suits child rows already gathered
    ''' through a relation.
    ''' </summary>
    Private Sub DeletetableParticipantResponseRow(ByVal rows() As Datasets.BenefitFamilyDataset.ParticipantResponseRow)
        For Each row As Datasets.BenefitFamilyDataset.ParticipantResponseRow In rows
            row.Delete()
        Next
    End Sub

    ''' <summary>
    ''' Writes the object list into the table, then applies the deleted list. Select Case True takes
    ''' the first Case that is True, so an object flagged both new and changed goes down the isNew
    ''' branch.
    ''' </summary>
    Private Sub LoadParticipantResponseList(ByVal ParticipantResponseList As Base.BusinessObjects.ServiceList(Of ParticipantResponse), _
    ByVal ParticipantResponseDeletedList As Base.BusinessObjects.ServiceList(Of ParticipantResponse), ByVal tableParticipantResponse As Datasets.BenefitFamilyDataset.ParticipantResponseDataTable)
        For Each obj As ParticipantResponse In ParticipantResponseList
            Select Case True
                Case obj.isNew
                    Dim row As Datasets.BenefitFamilyDataset.ParticipantResponseRow
                    ' A new object can already have a row, for example when this runs twice before
                    ' the object's flags change. Updating that row, instead of adding another,
                    ' avoids a second row with the same ID, which the table's key would reject.
                    row = tableParticipantResponse.FindByID(obj.ID)
                    If row Is Nothing Then
                        row = tableParticipantResponse.NewRow
                        UpdatetableParticipantResponseRow(row, obj)
                        tableParticipantResponse.AddParticipantResponseRow(row)
                    Else
                        UpdatetableParticipantResponseRow(row, obj)
                    End If
                ' Changed objects only touch an existing row. If none is found, the change is
                ' dropped without error.
                Case obj.isChanged
                    Dim row As Datasets.BenefitFamilyDataset.ParticipantResponseRow
                    row = tableParticipantResponse.FindByID(obj.ID)
                    If row IsNot Nothing Then
                        UpdatetableParticipantResponseRow(row, obj)
                    End If
                ' Objects that are neither new nor changed leave their row as it is.
                Case Else
            End Select

            tableParticipantResponse.FindByID(obj.ID)
        Next

        ' Deletions run after inserts and updates, so an object present in both lists ends with
        ' its row deleted.
        DeletetableParticipantResponseRow(ParticipantResponseDeletedList, tableParticipantResponse)

    End Sub

#End Region

#Region "FMCheckBook"
    ''' <summary>
    ''' Builds check book objects from rows and fills each one's detail list from its related detail
    ''' rows before adding it to the list.
    ''' </summary>
    Private Sub LoadFMCheckBook(ByVal rows() As Datasets.BenefitFamilyDataset.FMCheckBookRow, _
ByVal FMCheckBookList As Base.BusinessObjects.ServiceList(Of FMCheckBook))
        For Each row As Datasets.BenefitFamilyDataset.FMCheckBookRow In rows
            Dim FMCheckBookChild As New FMCheckBook

            FMCheckBookChild.ID = row.ID
            FMCheckBookChild.Part_ID = row.Part_ID
            FMCheckBookChild.FMGS_ID = row.FMGS_ID
            FMCheckBookChild.DeclinedIn = row.DeclinedIn
            ' A null reason code becomes String.Empty, while the null numeric columns below become
            ' Nothing. On save, both an empty string and Nothing turn back into DBNull.
            If row.IsDeclinedRsnCdNull Then
                FMCheckBookChild.DeclinedRsnCd = String.Empty
            Else
                FMCheckBookChild.DeclinedRsnCd = row.DeclinedRsnCd
            End If
            If row.IsFirstCheckNrNull Then
                FMCheckBookChild.FirstCheckNr = Nothing
            Else
                FMCheckBookChild.FirstCheckNr = row.FirstCheckNr
            End If
            If row.IsLastCheckNrNull Then
                FMCheckBookChild.LastCheckNr = Nothing
            Else
                FMCheckBookChild.LastCheckNr = row.LastCheckNr
            End If
            If row.IsTotalAmtNull Then
                FMCheckBookChild.TotalAmt = Nothing
            Else
                FMCheckBookChild.TotalAmt = row.TotalAmt
            End If
            ' DBSource maps null to Nothing rather than String.Empty. UpdatetableFMCheckBookRow
            ' treats both the same way, so either one is written back as null.
            If row.IsDBSourceNull Then
                FMCheckBookChild.DBSource = Nothing
            Else
                FMCheckBookChild.DBSource = row.DBSource
            End If
            FMCheckBookChild.InsertStfpID = row.InsertStfpID
            FMCheckBookChild.InsertDt = row.InsertDt
            FMCheckBookChild.ModifyStfpID = row.ModifyStfpID
            FMCheckBookChild.ModifyDt = row.ModifyDt
            FMCheckBookChild.RecordedDt = row.RecordedDt

            ' Details come through the dataset relation, so each check book's list holds only the
            ' detail rows related to that row. The detail list must already exist on the newly
            ' created object.
            LoadFMCheckBookDetail(row.GetFMCheckBookDetailRows, FMCheckBookChild.FMCheckBookDetailList)

            FMCheckBookList.Add(FMCheckBookChild)
        Next
    End Sub

    ''' <summary>
    ''' Copies a check book onto its row. Nullable numbers without a value and strings that are
    ''' Nothing or empty are written as DBNull, so a column holding a non-null empty string becomes
    ''' null after a save.
    ''' </summary>
    Private Sub UpdatetableFMCheckBookRow(ByVal row As Datasets.BenefitFamilyDataset.FMCheckBookRow, ByVal obj As FMCheckBook)
        row.ID = obj.ID
        row.Part_ID = obj.Part_ID
        row.FMGS_ID = obj.FMGS_ID
        row.DeclinedIn = obj.DeclinedIn
        If Not String.IsNullOrEmpty(obj.DeclinedRsnCd) Then
            row.DeclinedRsnCd = obj.DeclinedRsnCd
        Else
            row.SetDeclinedRsnCdNull()
        End If
        If obj.FirstCheckNr.HasValue Then
            row.FirstCheckNr = obj.FirstCheckNr.Value
        Else
            row.SetFirstCheckNrNull()
        End If
        If obj.LastCheckNr.HasValue Then
            row.LastCheckNr = obj.LastCheckNr.Value
        Else
            row.SetLastCheckNrNull()
        End If
        If obj.TotalAmt.HasValue Then
            row.TotalAmt = obj.TotalAmt.Value
        Else
            row.SetTotalAmtNull()
        End If
        If Not String.IsNullOrEmpty(obj.DBSource) Then
            row.DBSource = obj.DBSource
        Else
            row.SetDBSourceNull()
        End If
        row.InsertStfpID = obj.InsertStfpID
        ' InsertDt is taken from the clock only for new objects. Existing rows keep the object's
        ' original value.
        If obj.isNew Then
            row.InsertDt = DateTime.UtcNow
        Else
            row.InsertDt = obj.InsertDt
        End If
        row.ModifyStfpID = obj.ModifyStfpID
        ' New and changed objects both get a fresh ModifyDt. For a new object it comes from a
        ' separate UtcNow call than InsertDt, so the two can differ by a few ticks. From
        ' LoadFMCheckBookList this always takes the first branch, because that method calls here
        ' only for new or changed objects.
        If obj.isChanged Or obj.isNew Then
            row.ModifyDt = DateTime.UtcNow
        Else
            row.ModifyDt = obj.ModifyDt
        End If
        row.RecordedDt = obj.RecordedDt
    End Sub

    ''' <summary>
    ''' Deletes each listed check book's row together with its detail rows. The details are read
    ''' through the relation and deleted while the parent row is still current.
    ''' </summary>
    Private Sub DeletetableFMCheckBookRow(ByVal FMCheckBookList As Base.BusinessObjects.ServiceList(Of FMCheckBook), ByVal tableFMCheckBook As Datasets.BenefitFamilyDataset.FMCheckBookDataTable)
        For Each obj As FMCheckBook In FMCheckBookList
            Dim row As Datasets.BenefitFamilyDataset.FMCheckBookRow
            row = tableFMCheckBook.FindByID(obj.ID)
            If row IsNot Nothing Then
                DeletetableFMCheckBookDetailRow(row.GetFMCheckBookDetailRows)
                row.Delete()
            End If
        Next
    End Sub
    ''' <summary>
    ''' Deletes the given check book rows and their related detail rows, children first, with no
    ''' lookup by ID.
    ''' </summary>
    Private Sub DeletetableFMCheckBookRow(ByVal rows() As Datasets.BenefitFamilyDataset.FMCheckBookRow)
        For Each row As Datasets.BenefitFamilyDataset.FMCheckBookRow In rows
            DeletetableFMCheckBookDetailRow(row.GetFMCheckBookDetailRows)
            row.Delete()
        Next
    End Sub

    ''' <summary>
    ''' Saves check books and then each book's own detail list, then deletes the check books named
    ''' in the deleted list.
    ''' </summary>
    Private Sub LoadFMCheckBookList(ByVal FMCheckBookList As Base.BusinessObjects.ServiceList(Of FMCheckBook), _
    ByVal FMCheckBookDeletedList As Base.BusinessObjects.ServiceList(Of FMCheckBook), ByVal tableFMCheckBook As Datasets.BenefitFamilyDataset.FMCheckBookDataTable)
        For Each obj As FMCheckBook In FMCheckBookList
            Select Case True
                Case obj.isNew
                    Dim row As Datasets.BenefitFamilyDataset.FMCheckBookRow
                    row = tableFMCheckBook.FindByID(obj.ID)
                    If row Is Nothing Then
                        row = tableFMCheckBook.NewRow
                        UpdatetableFMCheckBookRow(row, obj)
                        tableFMCheckBook.AddFMCheckBookRow(row)
                    Else
                        UpdatetableFMCheckBookRow(row, obj)
                    End If
                Case obj.isChanged
                    Dim row As Datasets.BenefitFamilyDataset.FMCheckBookRow
                    row = tableFMCheckBook.FindByID(obj.ID)
                    If row IsNot Nothing Then
                        UpdatetableFMCheckBookRow(row, obj)
                    End If
                Case Else
            End Select

            ' Details are saved whenever the parent row exists after the Select, including
            ' unchanged check books loaded earlier. For example, an unchanged book with one edited
            ' detail still gets that detail saved, while a changed book whose row was never found
            ' has its details skipped.
            If tableFMCheckBook.FindByID(obj.ID) IsNot Nothing Then
                Dim tableFMCheckBookDetail As Datasets.BenefitFamilyDataset.FMCheckBookDetailDataTable = _
                    CType(tableFMCheckBook.DataSet, Datasets.BenefitFamilyDataset).FMCheckBookDetail
                LoadFMCheckBookDetailList(obj.FMCheckBookDetailList, obj.FMCheckBookDetailDeletedList, tableFMCheckBookDetail)
            End If
        Next

        ' Deleted check books are removed after all saves, and DeletetableFMCheckBookRow takes
        ' their detail rows with them.
        DeletetableFMCheckBookRow(FMCheckBookDeletedList, tableFMCheckBook)

    End Sub

#End Region

#Region "FMCheckBookDetail"
    ''' <summary>
    ''' Builds detail objects from rows. It is called per check book from LoadFMCheckBook with that
    ''' book's related rows only.
    ''' </summary>
    Private Sub LoadFMCheckBookDetail(ByVal rows() As Datasets.BenefitFamilyDataset.FMCheckBookDetailRow, _
ByVal FMCheckBookDetailList As Base.BusinessObjects.ServiceList(Of FMCheckBookDetail))
        For Each row As Datasets.BenefitFamilyDataset.FMCheckBookDetailRow In rows
            Dim FMCheckBookDetailChild As New FMCheckBookDetail

            FMCheckBookDetailChild.ID = row.ID
            FMCheckBookDetailChild.FMCB_ID = row.FMCB_ID
            FMCheckBookDetailChild.CheckNr = row.CheckNr
            ' A null redemption amount becomes Nothing. UpdatetableFMCheckBookDetailRow writes it
            ' back as DBNull when it has no value.
            If row.IsRedemptionAmNull Then
                FMCheckBookDetailChild.RedemptionAm = Nothing
            Else
                FMCheckBookDetailChild.RedemptionAm = row.RedemptionAm
            End If
            FMCheckBookDetailChild.BankExtractIn = row.BankExtractIn
            FMCheckBookDetailChild.BankExtractCtr = row.BankExtractCtr
            If row.IsBankRejectCdNull Then
                FMCheckBookDetailChild.BankRejectCd = String.Empty
            Else
                FMCheckBookDetailChild.BankRejectCd = row.BankRejectCd
            End If
            If row.IsBankRejectAmtNull Then
                FMCheckBookDetailChild.BankRejectAmt = Nothing
            Else
                FMCheckBookDetailChild.BankRejectAmt = row.BankRejectAmt
            End If
            ' A null vendor ID becomes Nothing, while a null reject code above becomes
            ' String.Empty. On save, both Nothing and empty strings go back to DBNull.
            If row.IsFMVendorIDNull Then
                FMCheckBookDetailChild.FMVendorID = Nothing
            Else
                FMCheckBookDetailChild.FMVendorID = row.FMVendorID
            End If
            FMCheckBookDetailChild.LostStolenIn = row.LostStolenIn
            FMCheckBookDetailChild.VoidIn = row.VoidIn
            FMCheckBookDetailChild.InsertStfpID = row.InsertStfpID
            FMCheckBookDetailChild.InsertDt = row.InsertDt
            ' The three dates are nullable and stay without a value when their column is null.
            If row.IsRedemptionDtNull Then
                FMCheckBookDetailChild.RedemptionDt = Nothing
            Else
                FMCheckBookDetailChild.RedemptionDt = row.RedemptionDt
            End If
            If row.IsBankExtractDtNull Then
                FMCheckBookDetailChild.BankExtractDt = Nothing
            Else
                FMCheckBookDetailChild.BankExtractDt = row.BankExtractDt
            End If
            If row.IsBankRejectDtNull Then
                FMCheckBookDetailChild.BankRejectDt = Nothing
            Else
                FMCheckBookDetailChild.BankRejectDt = row.BankRejectDt
            End If

            FMCheckBookDetailList.Add(FMCheckBookDetailChild)
        Next
    End Sub

    ''' <summary>
    ''' Copies a detail object onto its row. Only InsertDt is stamped from the clock for new
    ''' objects, and no modify stamp is kept for details. The parent link is copied from the
    ''' object's FMCB_ID.
    ''' </summary>
    Private Sub UpdatetableFMCheckBookDetailRow(ByVal row As Datasets.BenefitFamilyDataset.FMCheckBookDetailRow, ByVal obj As FMCheckBookDetail)
        row.ID = obj.ID
        row.FMCB_ID = obj.FMCB_ID
        row.CheckNr = obj.CheckNr
        If obj.RedemptionAm.HasValue Then
            row.RedemptionAm = obj.RedemptionAm.Value
        Else
            row.SetRedemptionAmNull()
        End If
        row.BankExtractIn = obj.BankExtractIn
        row.BankExtractCtr = obj.BankExtractCtr
        ' Both Nothing and an empty string write DBNull, so a reject code is either a non-empty
        ' value or null in the table.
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
        ' FMVendorID loads as Nothing when null. Here Nothing or empty writes DBNull.
        If Not String.IsNullOrEmpty(obj.FMVendorID) Then
            row.FMVendorID = obj.FMVendorID
        Else
            row.SetFMVendorIDNull()
        End If
        row.LostStolenIn = obj.LostStolenIn
        row.VoidIn = obj.VoidIn
        row.InsertStfpID = obj.InsertStfpID
        ' New details are stamped with the current UTC time. Existing ones keep their loaded
        ' InsertDt.
        If obj.isNew Then
            row.InsertDt = DateTime.UtcNow
        Else
            row.InsertDt = obj.InsertDt
        End If
        If obj.RedemptionDt.HasValue Then
            row.RedemptionDt = obj.RedemptionDt.Value
        Else
            row.SetRedemptionDtNull()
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
    End Sub

    ''' <summary>
    ''' Deletes the rows for one check book's deleted detail list. A detail with no row in the table
    ''' is skipped.
    ''' </summary>
    Private Sub DeletetableFMCheckBookDetailRow(ByVal FMCheckBookDetailList As Base.BusinessObjects.ServiceList(Of FMCheckBookDetail), ByVal tableFMCheckBookDetail As Datasets.BenefitFamilyDataset.FMCheckBookDetailDataTable)
        For Each obj As FMCheckBookDetail In FMCheckBookDetailList
            Dim row As Datasets.BenefitFamilyDataset.FMCheckBookDetailRow
            row = tableFMCheckBookDetail.FindByID(obj.ID)
            If row IsNot Nothing Then
                row.Delete()
            End If
        Next
    End Sub
    ''' <summary>
    ''' Used when a check book is removed, to delete every related detail row without checking IDs.
    ''' </summary>
    Private Sub DeletetableFMCheckBookDetailRow(ByVal rows() As Datasets.BenefitFamilyDataset.FMCheckBookDetailRow)
        For Each row As Datasets.BenefitFamilyDataset.FMCheckBookDetailRow In rows
            row.Delete()
        Next
    End Sub

    ''' <summary>
    ''' Saves one check book's details into the shared detail table, then applies its deleted
    ''' details. The link to the parent row comes only from each object's FMCB_ID, which this method
    ''' does not set.
    ''' </summary>
    Private Sub LoadFMCheckBookDetailList(ByVal FMCheckBookDetailList As Base.BusinessObjects.ServiceList(Of FMCheckBookDetail), _
    ByVal FMCheckBookDetailDeletedList As Base.BusinessObjects.ServiceList(Of FMCheckBookDetail), ByVal tableFMCheckBookDetail As Datasets.BenefitFamilyDataset.FMCheckBookDetailDataTable)
        For Each obj As FMCheckBookDetail In FMCheckBookDetailList
            Select Case True
                ' As with check books, an object that is both new and changed follows the isNew
                ' branch, and an existing row is updated rather than duplicated.
                Case obj.isNew
                    Dim row As Datasets.BenefitFamilyDataset.FMCheckBookDetailRow
                    row = tableFMCheckBookDetail.FindByID(obj.ID)
                    If row Is Nothing Then
                        row = tableFMCheckBookDetail.NewRow
                        UpdatetableFMCheckBookDetailRow(row, obj)
                        tableFMCheckBookDetail.AddFMCheckBookDetailRow(row)
                    Else
                        UpdatetableFMCheckBookDetailRow(row, obj)
                    End If
                ' A changed detail with no row is skipped without error.
                Case obj.isChanged
                    Dim row As Datasets.BenefitFamilyDataset.FMCheckBookDetailRow
                    row = tableFMCheckBookDetail.FindByID(obj.ID)
                    If row IsNot Nothing Then
                        UpdatetableFMCheckBookDetailRow(row, obj)
                    End If
                Case Else
            End Select

            tableFMCheckBookDetail.FindByID(obj.ID)
        Next

        ' Deleted details are handled per check book, after that book's inserts and updates.
        DeletetableFMCheckBookDetailRow(FMCheckBookDetailDeletedList, tableFMCheckBookDetail)

    End Sub

#End Region

#Region "Anthro"
    ''' <summary>
    ''' Builds Anthro objects from rows. Nullable measures and flags become Nothing when their
    ''' column is null, and reason codes become String.Empty.
    ''' </summary>
    Private Sub LoadAnthro(ByVal rows() As Datasets.BenefitFamilyDataset.AnthroRow, _
ByVal AnthroList As Base.BusinessObjects.ServiceList(Of Anthro))
        For Each row As Datasets.BenefitFamilyDataset.AnthroRow In rows
            Dim AnthroChild As New Anthro

            AnthroChild.ID = row.ID
            AnthroChild.Part_ID = row.Part_ID
            If row.IsHeightInchesNull Then
                AnthroChild.HeightInches = Nothing
            Else
                AnthroChild.HeightInches = row.HeightInches
            End If
            If row.IsWeightLBSNull Then
                AnthroChild.WeightLBS = Nothing
            Else
                AnthroChild.WeightLBS = row.WeightLBS
            End If
            If row.IsCircumferenceInchesNull Then
                AnthroChild.CircumferenceInches = Nothing
            Else
                AnthroChild.CircumferenceInches = row.CircumferenceInches
            End If
            ' BirthMeasureIn and BirthMeasureUnknIn are copied directly, without a null check,
            ' unlike the nullable flags below.
            AnthroChild.BirthMeasureIn = row.BirthMeasureIn
            If row.IsInaccurateHeightRsnCdNull Then
                AnthroChild.InaccurateHeightRsnCd = String.Empty
            Else
                AnthroChild.InaccurateHeightRsnCd = row.InaccurateHeightRsnCd
            End If
            If row.IsInaccurateWeightRsnCdNull Then
                AnthroChild.InaccurateWeightRsnCd = String.Empty
            Else
                AnthroChild.InaccurateWeightRsnCd = row.InaccurateWeightRsnCd
            End If
            AnthroChild.BirthMeasureUnknIn = row.BirthMeasureUnknIn
            ' The indicator flags are nullable on the object, so a null column stays distinct from
            ' a False value rather than collapsing into it.
            If row.IsPrematureInNull Then
                AnthroChild.PrematureIn = Nothing
            Else
                AnthroChild.PrematureIn = row.PrematureIn
            End If
            If row.IsLGAInNull Then
                AnthroChild.LGAIn = Nothing
            Else
                AnthroChild.LGAIn = row.LGAIn
            End If
            If row.IsInadequateWeightGainInNull Then
                AnthroChild.InadequateWeightGainIn = Nothing
            Else
                AnthroChild.InadequateWeightGainIn = row.InadequateWeightGainIn
            End If
            If row.IsExcessiveWeightGainInNull Then
                AnthroChild.ExcessiveWeightGainIn = Nothing
            Else
                AnthroChild.ExcessiveWeightGainIn = row.ExcessiveWeightGainIn
            End If
            AnthroChild.InsertStfpID = row.InsertStfpID
            AnthroChild.InsertDt = row.InsertDt
            AnthroChild.ModifyStfpID = row.ModifyStfpID
            AnthroChild.ModifyDt = row.ModifyDt
            AnthroChild.RecordedDt = row.RecordedDt
            ' CollectedDt is nullable, while RecordedDt above is always copied.
            If row.IsCollectedDtNull Then
                AnthroChild.CollectedDt = Nothing
            Else
                AnthroChild.CollectedDt = row.CollectedDt
            End If
            If row.IsWeeksGestationNrNull Then
                AnthroChild.WeeksGestationNr = Nothing
            Else
                AnthroChild.WeeksGestationNr = row.WeeksGestationNr
            End If
            If row.IsDiagnosedWeeksGestationNrNull Then
                AnthroChild.DiagnosedWeeksGestationNr = Nothing
            Else
                AnthroChild.DiagnosedWeeksGestationNr = row.DiagnosedWeeksGestationNr
            End If

            AnthroList.Add(AnthroChild)
        Next
    End Sub

    ''' <summary>
    ''' Copies an Anthro object onto its row. Measures and flags without a value, and reason codes
    ''' that are Nothing or empty, are written as DBNull.
    ''' </summary>
    Private Sub UpdatetableAnthroRow(ByVal row As Datasets.BenefitFamilyDataset.AnthroRow, ByVal obj As Anthro)
        row.ID = obj.ID
        row.Part_ID = obj.Part_ID
        If obj.HeightInches.HasValue Then
            row.HeightInches = obj.HeightInches.Value
        Else
            row.SetHeightInchesNull()
        End If
        If obj.WeightLBS.HasValue Then
            row.WeightLBS = obj.WeightLBS.Value
        Else
            row.SetWeightLBSNull()
        End If
        If obj.CircumferenceInches.HasValue Then
            row.CircumferenceInches = obj.CircumferenceInches.Value
        Else
            row.SetCircumferenceInchesNull()
        End If
        row.BirthMeasureIn = obj.BirthMeasureIn
        If Not String.IsNullOrEmpty(obj.InaccurateHeightRsnCd) Then
            row.InaccurateHeightRsnCd = obj.InaccurateHeightRsnCd
        Else
            row.SetInaccurateHeightRsnCdNull()
        End If
        If Not String.IsNullOrEmpty(obj.InaccurateWeightRsnCd) Then
            row.InaccurateWeightRsnCd = obj.InaccurateWeightRsnCd
        Else
            row.SetInaccurateWeightRsnCdNull()
        End If
        row.BirthMeasureUnknIn = obj.BirthMeasureUnknIn
        If obj.PrematureIn.HasValue Then
            row.PrematureIn = obj.PrematureIn.Value
        Else
            row.SetPrematureInNull()
        End If
        If obj.LGAIn.HasValue Then
            row.LGAIn = obj.LGAIn.Value
        Else
            row.SetLGAInNull()
        End If
        If obj.InadequateWeightGainIn.HasValue Then
            row.InadequateWeightGainIn = obj.InadequateWeightGainIn.Value
        Else
            row.SetInadequateWeightGainInNull()
        End If
        If obj.ExcessiveWeightGainIn.HasValue Then
            row.ExcessiveWeightGainIn = obj.ExcessiveWeightGainIn.Value
        Else
            row.SetExcessiveWeightGainInNull()
        End If
        row.InsertStfpID = obj.InsertStfpID
        ' New objects are stamped with the current UTC InsertDt. Existing ones keep the loaded
        ' value.
        If obj.isNew Then
            row.InsertDt = DateTime.UtcNow
        Else
            row.InsertDt = obj.InsertDt
        End If
        row.ModifyStfpID = obj.ModifyStfpID
        ' ModifyDt is refreshed for new and changed objects. From LoadAnthroList this always takes
        ' the first branch, because that method calls here only for those objects.
        If obj.isChanged Or obj.isNew Then
            row.ModifyDt = DateTime.UtcNow
        Else
            row.ModifyDt = obj.ModifyDt
        End If
        row.RecordedDt = obj.RecordedDt
        ' The collection date and gestation counts are written as DBNull when they have no value,
        ' matching how LoadAnthro maps null to Nothing.
        If obj.CollectedDt.HasValue Then
            row.CollectedDt = obj.CollectedDt.Value
        Else
            row.SetCollectedDtNull()
        End If
        If obj.WeeksGestationNr.HasValue Then
            row.WeeksGestationNr = obj.WeeksGestationNr.Value
        Else
            row.SetWeeksGestationNrNull()
        End If
        If obj.DiagnosedWeeksGestationNr.HasValue Then
            row.DiagnosedWeeksGestationNr = obj.DiagnosedWeeksGestationNr.Value
        Else
            row.SetDiagnosedWeeksGestationNrNull()
        End If
    End Sub

    ''' <summary>
    ''' Deletes the row for each object in a deleted list and skips objects that have no row in the
    ''' table.
    ''' </summary>
    Private Sub DeletetableAnthroRow(ByVal AnthroList As Base.BusinessObjects.ServiceList(Of Anthro), ByVal tableAnthro As Datasets.BenefitFamilyDataset.AnthroDataTable)
        For Each obj As Anthro In AnthroList
            Dim row As Datasets.BenefitFamilyDataset.AnthroRow
            row = tableAnthro.FindByID(obj.ID)
            If row IsNot Nothing Then
                row.Delete()
            End If
        Next
    End Sub
    ''' <summary>
    ''' Deletes every row passed in with no lookup by ID.
    ''' </summary>
    Private Sub DeletetableAnthroRow(ByVal rows() As Datasets.BenefitFamilyDataset.AnthroRow)
        For Each row As Datasets.BenefitFamilyDataset.AnthroRow In rows
            row.Delete()
        Next
    End Sub

    ''' <summary>
    ''' Inserts or updates Anthro rows according to each object's flags, then deletes rows for the
    ''' deleted list. An object flagged both new and changed follows the isNew branch.
    ''' </summary>
    Private Sub LoadAnthroList(ByVal AnthroList As Base.BusinessObjects.ServiceList(Of Anthro), _
    ByVal AnthroDeletedList As Base.BusinessObjects.ServiceList(Of Anthro), ByVal tableAnthro As Datasets.BenefitFamilyDataset.AnthroDataTable)
        For Each obj As Anthro In AnthroList
            Select Case True
                Case obj.isNew
                    Dim row As Datasets.BenefitFamilyDataset.AnthroRow
                    row = tableAnthro.FindByID(obj.ID)
                    If row Is Nothing Then
                        row = tableAnthro.NewRow
                        UpdatetableAnthroRow(row, obj)
                        tableAnthro.AddAnthroRow(row)
                    Else
                        UpdatetableAnthroRow(row, obj)
                    End If
                ' A changed object whose row is missing is skipped without error.
                Case obj.isChanged
                    Dim row As Datasets.BenefitFamilyDataset.AnthroRow
                    row = tableAnthro.FindByID(obj.ID)
                    If row IsNot Nothing Then
                        UpdatetableAnthroRow(row, obj)
                    End If
                Case Else
            End Select

            tableAnthro.FindByID(obj.ID)
        Next

        ' Deletions run last, so an object in both lists ends with its row deleted.
        DeletetableAnthroRow(AnthroDeletedList, tableAnthro)

    End Sub

#End Region

End Class
