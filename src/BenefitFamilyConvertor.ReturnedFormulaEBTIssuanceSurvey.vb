' Maps between the typed BenefitFamilyDataset tables and business-object lists for participant
' programs, returned formula, EBT issuances with their food lines, and participant surveys with
' their responses. Reading goes from rows to objects: each Load method turns an array of rows into
' new objects and appends them to a list, descending into related child rows for issuances and
' surveys. Saving goes the other way: each Load...List method walks an object list and adds or
' updates rows by ID according to the object's isNew and isChanged flags. It then recurses into
' child lists, and only after that marks rows from the matching deleted list for deletion. The
' Update...Row methods do the field copying for both the add path and the update path, and stamp
' insert times in UTC.
Imports System.Data.SqlClient
Imports TALMEBEX.Services.ClinicServices.Datasets

Partial Public Class BenefitFamilyConvertor

    ''' <summary>
    ''' Copies each ParticipantProgram row into a new object and appends it to the caller's list.
    ''' Existing entries are not cleared, and an empty array leaves the list as it was.
    ''' </summary>
    Private Sub LoadParticipantProgram(ByVal rows() As BenefitFamilyDataset.ParticipantProgramRow, _
                                                            ByVal ParticipantProgramList As Base.BusinessObjects.ServiceList(Of ParticipantProgram))

        For Each DBObj In rows
            Dim obj As New ParticipantProgram()
            obj.ID = DBObj.ID
            obj.PI_ID = DBObj.PI_ID
            obj.Prog_ID = DBObj.Prog_ID
            obj.InsertStfpID = DBObj.InsertStfpID
            obj.InsertDt = DBObj.InsertDt
            obj.ModifyStfpID = DBObj.ModifyStfpID
            obj.ModifyDt = DBObj.ModifyDt
            ParticipantProgramList.Add(obj)
        Next
    End Sub

    ''' <summary>
    ''' Writes every object field onto the row and serves both freshly created and existing rows.
    ''' For a new object, InsertDt becomes the current UTC time and the object's own InsertDt is
    ''' ignored. For an existing object the stored InsertDt is copied back, so rewriting a row keeps
    ''' its original insert time.
    ''' </summary>
    Private Sub UpdatetableParticipantProgramRow(ByVal row As BenefitFamilyDataset.ParticipantProgramRow, _
                                               ByVal obj As ParticipantProgram)
        row.ID = obj.ID
        row.PI_ID = obj.PI_ID
        row.Prog_ID = obj.Prog_ID
        row.InsertStfpID = obj.InsertStfpID
        If obj.isNew Then
            row.InsertDt = Date.UtcNow
        Else
            row.InsertDt = obj.InsertDt
        End If
        row.ModifyStfpID = obj.ModifyStfpID
        ' Or evaluates both flags. A new or changed object gets a fresh UTC ModifyDt, while an
        ' untouched existing object keeps its stored ModifyDt.
        If obj.isChanged Or obj.isNew Then
            row.ModifyDt = Date.UtcNow
        Else
            row.ModifyDt = obj.ModifyDt
        End If
    End Sub

    ''' <summary>
    ''' Looks up each object of the deleted list by ID and marks its row deleted. An ID with no row
    ''' in the table is skipped without error. Per ADO.NET, Delete removes a row added since the
    ''' last AcceptChanges outright and otherwise leaves it with RowState Deleted.
    ''' </summary>
    Private Sub DeletetableParticipantProgramRow(ByVal ParticipantProgramList As Base.BusinessObjects.ServiceList(Of ParticipantProgram), _
                                     ByVal tableParticipantProgram As BenefitFamilyDataset.ParticipantProgramDataTable)
        For Each obj As ParticipantProgram In ParticipantProgramList
            Dim DBObj As BenefitFamilyDataset.ParticipantProgramRow
            DBObj = tableParticipantProgram.FindByID(obj.ID)
            If DBObj IsNot Nothing Then
                DBObj.Delete()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Deletes every row in the array directly, with no lookup by ID. An empty array does nothing.
    ''' </summary>
    Private Sub DeletetableParticipantProgramRow(ByVal rows() As BenefitFamilyDataset.ParticipantProgramRow)

        For Each DBObj In rows

            DBObj.Delete()
        Next
    End Sub

    ''' <summary>
    ''' Saves the object list into the table and then applies the deleted list. The caller owns both
    ''' lists and the table; only rows are changed here, never the lists.
    ''' </summary>
    Private Sub LoadParticipantProgramList(ByVal ParticipantProgramList As Base.BusinessObjects.ServiceList(Of ParticipantProgram), _
                                           ByVal ParticipantProgramDeletedList As Base.BusinessObjects.ServiceList(Of ParticipantProgram), _
                                           ByVal tableParticipantProgram As BenefitFamilyDataset.ParticipantProgramDataTable)
        ' RecordState is the constant True, so Select Case True runs the first Case whose flag is
        ' True. Because isNew is tested before isChanged, an object that is both is handled as
        ' new, and an object that is neither leaves its row untouched.
        Dim RecordState As Boolean = True
        For Each obj As ParticipantProgram In ParticipantProgramList
            Select Case RecordState
                Case obj.isNew
                    Dim DBObj As BenefitFamilyDataset.ParticipantProgramRow
                    ' A new object may already have a row if it was written to this table earlier.
                    ' Updating that row in place keeps the ID unique instead of adding a second
                    ' row with the same key.
                    DBObj = tableParticipantProgram.FindByID(obj.ID)
                    If DBObj Is Nothing Then
                        ' The row is filled before AddParticipantProgramRow, so it joins the table
                        ' with its ID and other fields already set.
                        DBObj = tableParticipantProgram.NewRow
                        UpdatetableParticipantProgramRow(DBObj, obj)
                        tableParticipantProgram.AddParticipantProgramRow(DBObj)
                    Else
                        UpdatetableParticipantProgramRow(DBObj, obj)
                    End If
                Case obj.isChanged
                    Dim DBObj As BenefitFamilyDataset.ParticipantProgramRow
                    ' A changed object with no matching row is not inserted; its edits are simply
                    ' not written to this table.
                    DBObj = tableParticipantProgram.FindByID(obj.ID)
                    If DBObj IsNot Nothing Then
                        UpdatetableParticipantProgramRow(DBObj, obj)
                    End If
            End Select

            Dim tr As BenefitFamilyDataset.ParticipantProgramRow
            tr = tableParticipantProgram.FindByID(obj.ID)

        Next
        ' Deletions run after all adds and updates, so an object present in both lists ends with
        ' its row marked deleted.
        DeletetableParticipantProgramRow(ParticipantProgramDeletedList, tableParticipantProgram)
    End Sub

    ''' <summary>
    ''' Copies each returned-formula row into a new object and appends it to the list. Every column,
    ''' including ReturnDt and the use dates, is read directly.
    ''' </summary>
    Private Sub LoadReturnedFormula(ByVal rows() As BenefitFamilyDataset.ReturnedFormulaRow, _
                                                            ByVal ReturnedFormulaList As Base.BusinessObjects.ServiceList(Of ReturnedFormula))

        For Each DBObj In rows
            Dim obj As New ReturnedFormula()
            obj.ID = DBObj.ID
            obj.Part_ID = DBObj.Part_ID
            obj.PCon_ID = DBObj.PCon_ID
            obj.Quantity = DBObj.Quantity
            obj.Stfp_ID = DBObj.Stfp_ID
            obj.InsertStfpID = DBObj.InsertStfpID
            obj.InsertDt = DBObj.InsertDt
            obj.ReturnDt = DBObj.ReturnDt
            obj.FirstUseDt = DBObj.FirstUseDt
            obj.LastUseDt = DBObj.LastUseDt
            ReturnedFormulaList.Add(obj)
        Next
    End Sub

    ''' <summary>
    ''' Uses the same mapping pattern as participant programs, but there is no modify stamp. Only
    ''' InsertDt is replaced with the current UTC time for new objects, and the return and use dates
    ''' are copied straight across.
    ''' </summary>
    Private Sub UpdatetableReturnedFormulaRow(ByVal row As BenefitFamilyDataset.ReturnedFormulaRow, _
                                               ByVal obj As ReturnedFormula)
        row.ID = obj.ID
        row.Part_ID = obj.Part_ID
        row.PCon_ID = obj.PCon_ID
        row.Quantity = obj.Quantity
        row.Stfp_ID = obj.Stfp_ID
        row.InsertStfpID = obj.InsertStfpID
        If obj.isNew Then
            row.InsertDt = Date.UtcNow
        Else
            row.InsertDt = obj.InsertDt
        End If
        row.ReturnDt = obj.ReturnDt
        row.FirstUseDt = obj.FirstUseDt
        row.LastUseDt = obj.LastUseDt
    End Sub

    ''' <summary>
    ''' Marks the row of each listed object deleted when its ID is found. IDs without a row are
    ''' ignored.
    ''' </summary>
    Private Sub DeletetableReturnedFormulaRow(ByVal ReturnedFormulaList As Base.BusinessObjects.ServiceList(Of ReturnedFormula), _
                                     ByVal tableReturnedFormula As BenefitFamilyDataset.ReturnedFormulaDataTable)
        For Each obj As ReturnedFormula In ReturnedFormulaList
            Dim DBObj As BenefitFamilyDataset.ReturnedFormulaRow
            DBObj = tableReturnedFormula.FindByID(obj.ID)
            If DBObj IsNot Nothing Then
                DBObj.Delete()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Deletes every row in the array, with no lookup by ID.
    ''' </summary>
    Private Sub DeletetableReturnedFormulaRow(ByVal rows() As BenefitFamilyDataset.ReturnedFormulaRow)

        For Each DBObj In rows

            DBObj.Delete()
        Next
    End Sub

    ''' <summary>
    ''' Runs the same add-or-update pass as LoadParticipantProgramList over returned-formula
    ''' objects: new objects take precedence over changed ones, and changed objects without a row
    ''' are skipped.
    ''' </summary>
    Private Sub LoadReturnedFormulaList(ByVal ReturnedFormulaList As Base.BusinessObjects.ServiceList(Of ReturnedFormula), _
                                           ByVal ReturnedFormulaDeletedList As Base.BusinessObjects.ServiceList(Of ReturnedFormula), _
                                           ByVal tableReturnedFormula As BenefitFamilyDataset.ReturnedFormulaDataTable)
        Dim RecordState As Boolean = True
        For Each obj As ReturnedFormula In ReturnedFormulaList
            Select Case RecordState
                Case obj.isNew
                    Dim DBObj As BenefitFamilyDataset.ReturnedFormulaRow
                    DBObj = tableReturnedFormula.FindByID(obj.ID)
                    If DBObj Is Nothing Then
                        DBObj = tableReturnedFormula.NewRow
                        UpdatetableReturnedFormulaRow(DBObj, obj)
                        tableReturnedFormula.AddReturnedFormulaRow(DBObj)
                    Else
                        UpdatetableReturnedFormulaRow(DBObj, obj)
                    End If
                Case obj.isChanged
                    Dim DBObj As BenefitFamilyDataset.ReturnedFormulaRow
                    DBObj = tableReturnedFormula.FindByID(obj.ID)
                    If DBObj IsNot Nothing Then
                        UpdatetableReturnedFormulaRow(DBObj, obj)
                    End If
            End Select

            Dim tr As BenefitFamilyDataset.ReturnedFormulaRow
            tr = tableReturnedFormula.FindByID(obj.ID)

        Next
        ' Rows for deleted objects are marked only after the whole list has been written.
        DeletetableReturnedFormulaRow(ReturnedFormulaDeletedList, tableReturnedFormula)
    End Sub

    ''' <summary>
    ''' Nullable columns are read through the generated Is...Null checks because reading a null
    ''' column from a typed row throws. A null Part_ID becomes Guid.Empty, and null CreateDt,
    ''' FirstUseDt or LastUseDt become Nothing.
    ''' </summary>
    Private Sub LoadParticipantEBTIssuance(ByVal rows() As BenefitFamilyDataset.ParticipantEBTIssuanceRow, _
                                           ByVal ParticipantEBTIssuanceList As Base.BusinessObjects.ServiceList(Of ParticipantEBTIssuance))

        For Each DBObj In rows
            Dim obj As New ParticipantEBTIssuance()
            obj.ID = DBObj.ID
            obj.Cln_ID = DBObj.Cln_ID
            obj.SFI_ID = DBObj.SFI_ID
            If DBObj.IsPart_IDNull Then
                obj.Part_ID = Guid.Empty
            Else
                obj.Part_ID = DBObj.Part_ID
            End If
            obj.PRx_ID = DBObj.PRx_ID
            obj.InsertStfpID = DBObj.InsertStfpID
            obj.InsertDt = DBObj.InsertDt
            obj.ProrationCd = DBObj.ProrationCd
            If DBObj.IsCreateDtNull Then
                obj.CreateDt = Nothing
            Else
                obj.CreateDt = DBObj.CreateDt
            End If
            If DBObj.IsFirstUseDtNull Then
                obj.FirstUseDt = Nothing
            Else
                obj.FirstUseDt = DBObj.FirstUseDt
            End If
            If DBObj.IsLastUseDtNull Then
                obj.LastUseDt = Nothing
            Else
                obj.LastUseDt = DBObj.LastUseDt
            End If
            obj.EBTIssueTypeCd = DBObj.EBTIssueTypeCd

            ' Food lines come from the row's relation to ParticipantEBTIssueFood, so each issuance
            ' object carries only its own food list.
            LoadParticipantEBTIssueFood(DBObj.GetParticipantEBTIssueFoodRows, obj.ParticipantEBTIssueFoodList)
            ParticipantEBTIssuanceList.Add(obj)
        Next
    End Sub

    ''' <summary>
    ''' Copies an issuance object onto its row and converts empty values back into database nulls.
    ''' </summary>
    Private Sub UpdatetableParticipantEBTIssuanceRow(ByVal row As BenefitFamilyDataset.ParticipantEBTIssuanceRow, _
                                               ByVal obj As ParticipantEBTIssuance)
        row.ID = obj.ID
        row.Cln_ID = obj.Cln_ID
        row.SFI_ID = obj.SFI_ID
        ' Both Nothing and Guid.Empty are stored as a null Part_ID, which mirrors the load side. A
        ' row read with a null Part_ID becomes Guid.Empty and is written back as null, so a round
        ' trip keeps the column null.
        If obj.Part_ID.HasValue AndAlso Not obj.Part_ID.Equals(Guid.Empty) Then
            row.Part_ID = obj.Part_ID
        Else
            row.SetPart_IDNull()
        End If
        row.PRx_ID = obj.PRx_ID
        row.InsertStfpID = obj.InsertStfpID
        ' New objects get the current UTC insert time. Existing ones keep the stored value.
        If obj.isNew Then
            row.InsertDt = Date.UtcNow
        Else
            row.InsertDt = obj.InsertDt
        End If
        row.ProrationCd = obj.ProrationCd
        ' Each date is written or nulled on its own. For example, an object with FirstUseDt set
        ' and LastUseDt Nothing yields a row with only FirstUseDt filled.
        If obj.CreateDt.HasValue Then
            row.CreateDt = obj.CreateDt
        Else
            row.SetCreateDtNull()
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

        row.EBTIssueTypeCd = obj.EBTIssueTypeCd

    End Sub

    ''' <summary>
    ''' The issuance's food rows are deleted before the issuance row itself, so no food row stays
    ''' attached to an issuance that is marked deleted.
    ''' </summary>
    Private Sub DeletetableParticipantEBTIssuanceRow(ByVal ParticipantEBTIssuanceList As Base.BusinessObjects.ServiceList(Of ParticipantEBTIssuance), _
                                                     ByVal tableParticipantEBTIssuance As BenefitFamilyDataset.ParticipantEBTIssuanceDataTable)
        For Each obj As ParticipantEBTIssuance In ParticipantEBTIssuanceList
            Dim DBObj As BenefitFamilyDataset.ParticipantEBTIssuanceRow
            DBObj = tableParticipantEBTIssuance.FindByID(obj.ID)
            If DBObj IsNot Nothing Then
                DeletetableParticipantEBTIssueFoodRow(DBObj.GetParticipantEBTIssueFoodRows)
                DBObj.Delete()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Uses the same child-first order as the list overload, but for rows the caller already holds.
    ''' </summary>
    Private Sub DeletetableParticipantEBTIssuanceRow(ByVal rows() As BenefitFamilyDataset.ParticipantEBTIssuanceRow)

        For Each DBObj In rows
            DeletetableParticipantEBTIssueFoodRow(DBObj.GetParticipantEBTIssueFoodRows)
            DBObj.Delete()
        Next
    End Sub
    ''' <summary>
    ''' Saves issuances the same way as the other lists, and also saves each issuance's food lines.
    ''' </summary>
    Private Sub LoadParticipantEBTIssuanceList(ByVal ParticipantEBTIssuanceList As Base.BusinessObjects.ServiceList(Of ParticipantEBTIssuance), _
                                           ByVal ParticipantEBTIssuanceDeletedList As Base.BusinessObjects.ServiceList(Of ParticipantEBTIssuance), _
                                           ByVal tableParticipantEBTIssuance As BenefitFamilyDataset.ParticipantEBTIssuanceDataTable)
        Dim RecordState As Boolean = True
        For Each obj As ParticipantEBTIssuance In ParticipantEBTIssuanceList
            ' Because isNew is tested before isChanged, a new object is always routed to the
            ' add-or-update branch.
            Select Case RecordState
                Case obj.isNew
                    Dim DBObj As BenefitFamilyDataset.ParticipantEBTIssuanceRow
                    DBObj = tableParticipantEBTIssuance.FindByID(obj.ID)
                    If DBObj Is Nothing Then
                        DBObj = tableParticipantEBTIssuance.NewRow
                        UpdatetableParticipantEBTIssuanceRow(DBObj, obj)
                        tableParticipantEBTIssuance.AddParticipantEBTIssuanceRow(DBObj)
                    Else
                        UpdatetableParticipantEBTIssuanceRow(DBObj, obj)
                    End If
                Case obj.isChanged
                    Dim DBObj As BenefitFamilyDataset.ParticipantEBTIssuanceRow
                    DBObj = tableParticipantEBTIssuance.FindByID(obj.ID)
                    If DBObj IsNot Nothing Then
                        UpdatetableParticipantEBTIssuanceRow(DBObj, obj)
                    End If
            End Select

            Dim tr As BenefitFamilyDataset.ParticipantEBTIssuanceRow
            tr = tableParticipantEBTIssuance.FindByID(obj.ID)
            ' Food lines are saved only when the issuance now has a row. A changed issuance whose
            ' row is missing was not written above, so its food lines are skipped as well.
            If tr IsNot Nothing Then
                Dim tableParticipantEBTIssueFood As BenefitFamilyDataset.ParticipantEBTIssueFoodDataTable
                ' The food table is taken from the issuance table's own DataSet, so parent and
                ' child rows land in the same dataset.
                tableParticipantEBTIssueFood = CType(tableParticipantEBTIssuance.DataSet, BenefitFamilyDataset).ParticipantEBTIssueFood
                LoadParticipantEBTIssueFoodList(obj.ParticipantEBTIssueFoodList, obj.ParticipantEBTIssueFoodDeletedList, tableParticipantEBTIssueFood)
            End If

        Next
        ' Deleted issuances are handled last, each taking its food rows with it.
        DeletetableParticipantEBTIssuanceRow(ParticipantEBTIssuanceDeletedList, tableParticipantEBTIssuance)
    End Sub

    ''' <summary>
    ''' Applies the same null conversions as the issuance load: a null PCon_ID becomes Guid.Empty
    ''' and null use dates become Nothing. Quantity, DirectShipIn and the insert fields are copied
    ''' as they are.
    ''' </summary>
    Private Sub LoadParticipantEBTIssueFood(ByVal rows() As BenefitFamilyDataset.ParticipantEBTIssueFoodRow, _
                                           ByVal ParticipantEBTIssueFoodList As Base.BusinessObjects.ServiceList(Of ParticipantEBTIssueFood))

        For Each DBObj In rows
            Dim obj As New ParticipantEBTIssueFood()
            obj.ID = DBObj.ID
            obj.PEBTI_ID = DBObj.PEBTI_ID
            obj.Quantity = DBObj.Quantity
            If DBObj.IsPCon_IDNull Then
                obj.PCon_ID = Guid.Empty
            Else
                obj.PCon_ID = DBObj.PCon_ID
            End If
            If DBObj.IsFirstUseDtNull Then
                obj.FirstUseDt = Nothing
            Else
                obj.FirstUseDt = DBObj.FirstUseDt
            End If
            If DBObj.IsLastUseDtNull Then
                obj.LastUseDt = Nothing
            Else
                obj.LastUseDt = DBObj.LastUseDt
            End If
            obj.DirectShipIn = DBObj.DirectShipIn
            obj.InsertStfpID = DBObj.InsertStfpID
            obj.InsertDt = DBObj.InsertDt

            ParticipantEBTIssueFoodList.Add(obj)
        Next
    End Sub

    ''' <summary>
    ''' Copies a food line onto its row and turns Nothing or Guid.Empty in PCon_ID into a database
    ''' null, so an empty container reference read from a null column is stored as null again.
    ''' </summary>
    Private Sub UpdatetableParticipantEBTIssueFoodRow(ByVal row As BenefitFamilyDataset.ParticipantEBTIssueFoodRow, _
                                               ByVal obj As ParticipantEBTIssueFood)
        row.ID = obj.ID
        row.PEBTI_ID = obj.PEBTI_ID
        row.Quantity = obj.Quantity
        If obj.PCon_ID.HasValue AndAlso Not obj.PCon_ID.Equals(Guid.Empty) Then
            row.PCon_ID = obj.PCon_ID
        Else
            row.SetPCon_IDNull()
        End If
        ' Each use date is written when present and set to null otherwise.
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

        row.DirectShipIn = obj.DirectShipIn

        row.InsertStfpID = obj.InsertStfpID
        ' Only new food lines are stamped with the current UTC insert time.
        If obj.isNew Then
            row.InsertDt = Date.UtcNow
        Else
            row.InsertDt = obj.InsertDt
        End If

    End Sub

    ''' <summary>
    ''' Marks the row of each listed food line deleted if it exists in the table.
    ''' </summary>
    Private Sub DeletetableParticipantEBTIssueFoodRow(ByVal ParticipantEBTIssueFoodList As Base.BusinessObjects.ServiceList(Of ParticipantEBTIssueFood), _
                                                      ByVal tableParticipantEBTIssueFood As BenefitFamilyDataset.ParticipantEBTIssueFoodDataTable)
        For Each obj As ParticipantEBTIssueFood In ParticipantEBTIssueFoodList
            Dim DBObj As BenefitFamilyDataset.ParticipantEBTIssueFoodRow
            DBObj = tableParticipantEBTIssueFood.FindByID(obj.ID)
            If DBObj IsNot Nothing Then
                DBObj.Delete()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Deletes every food row in the array. This is the overload the issuance deletes use, feeding
    ''' in the rows related to the parent.
    ''' </summary>
    Private Sub DeletetableParticipantEBTIssueFoodRow(ByVal rows() As BenefitFamilyDataset.ParticipantEBTIssueFoodRow)

        For Each DBObj In rows

            DBObj.Delete()
        Next
    End Sub
    ''' <summary>
    ''' Saves food lines for one issuance. The caller passes that issuance's lists and the food
    ''' table from the same dataset.
    ''' </summary>
    Private Sub LoadParticipantEBTIssueFoodList(ByVal ParticipantEBTIssueFoodList As Base.BusinessObjects.ServiceList(Of ParticipantEBTIssueFood), _
                                           ByVal ParticipantEBTIssueFoodDeletedList As Base.BusinessObjects.ServiceList(Of ParticipantEBTIssueFood), _
                                           ByVal tableParticipantEBTIssueFood As BenefitFamilyDataset.ParticipantEBTIssueFoodDataTable)
        ' As elsewhere, Select Case True gives isNew priority over isChanged, and objects with
        ' neither flag leave their rows untouched.
        Dim RecordState As Boolean = True
        For Each obj As ParticipantEBTIssueFood In ParticipantEBTIssueFoodList
            Select Case RecordState
                Case obj.isNew
                    Dim DBObj As BenefitFamilyDataset.ParticipantEBTIssueFoodRow
                    DBObj = tableParticipantEBTIssueFood.FindByID(obj.ID)
                    If DBObj Is Nothing Then
                        DBObj = tableParticipantEBTIssueFood.NewRow
                        UpdatetableParticipantEBTIssueFoodRow(DBObj, obj)
                        tableParticipantEBTIssueFood.AddParticipantEBTIssueFoodRow(DBObj)
                    Else
                        UpdatetableParticipantEBTIssueFoodRow(DBObj, obj)
                    End If
                Case obj.isChanged
                    Dim DBObj As BenefitFamilyDataset.ParticipantEBTIssueFoodRow
                    DBObj = tableParticipantEBTIssueFood.FindByID(obj.ID)
                    If DBObj IsNot Nothing Then
                        UpdatetableParticipantEBTIssueFoodRow(DBObj, obj)
                    End If
            End Select

            Dim tr As BenefitFamilyDataset.ParticipantEBTIssueFoodRow
            tr = tableParticipantEBTIssueFood.FindByID(obj.ID)

        Next
        ' Deleted food lines are applied after the issuance's current lines have been written.
        DeletetableParticipantEBTIssueFoodRow(ParticipantEBTIssueFoodDeletedList, tableParticipantEBTIssueFood)
    End Sub

    ''' <summary>
    ''' Copies each survey row into a new object. A null CollectedDt becomes Nothing, and the
    ''' responses related to the row fill the object's ParticipantResponseList.
    ''' </summary>
    Private Sub LoadParticipantSurvey(ByVal rows() As BenefitFamilyDataset.ParticipantSurveyRow, _
                                           ByVal ParticipantSurveyList As Base.BusinessObjects.ServiceList(Of ParticipantSurvey))

        For Each DBObj In rows
            Dim obj As New ParticipantSurvey()
            obj.ID = DBObj.ID
            obj.Sur_ID = DBObj.Sur_ID
            obj.Part_ID = DBObj.Part_ID
            obj.DeclinedIn = DBObj.DeclinedIn
            obj.InsertStfpID = DBObj.InsertStfpID
            obj.InsertDt = DBObj.InsertDt
            ' CollectedDt is checked for null first because reading a null column from the typed
            ' row would throw.
            If DBObj.IsCollectedDtNull Then
                obj.CollectedDt = Nothing
            Else
                obj.CollectedDt = DBObj.CollectedDt
            End If

            LoadParticipantResponse(DBObj.GetParticipantResponseRows, obj.ParticipantResponseList)
            ParticipantSurveyList.Add(obj)
        Next
    End Sub

    ''' <summary>
    ''' Copies a survey object onto its row. InsertDt is freshly stamped in UTC only for new
    ''' objects, and a CollectedDt of Nothing is stored as a database null.
    ''' </summary>
    Private Sub UpdatetableParticipantSurveyRow(ByVal row As BenefitFamilyDataset.ParticipantSurveyRow, _
                                               ByVal obj As ParticipantSurvey)
        row.ID = obj.ID
        row.Sur_ID = obj.Sur_ID
        row.Part_ID = obj.Part_ID
        row.DeclinedIn = obj.DeclinedIn
        row.InsertStfpID = obj.InsertStfpID
        If obj.isNew Then
            row.InsertDt = Date.UtcNow
        Else
            row.InsertDt = obj.InsertDt
        End If
        If obj.CollectedDt.HasValue Then
            row.CollectedDt = obj.CollectedDt
        Else
            row.SetCollectedDtNull()
        End If

    End Sub

    ''' <summary>
    ''' The survey's response rows are deleted before the survey row, which keeps the same
    ''' child-first order used for issuances.
    ''' </summary>
    Private Sub DeletetableParticipantSurveyRow(ByVal ParticipantSurveyList As Base.BusinessObjects.ServiceList(Of ParticipantSurvey), _
                                                ByVal tableParticipantSurvey As BenefitFamilyDataset.ParticipantSurveyDataTable)
        For Each obj As ParticipantSurvey In ParticipantSurveyList
            Dim DBObj As BenefitFamilyDataset.ParticipantSurveyRow
            DBObj = tableParticipantSurvey.FindByID(obj.ID)
            If DBObj IsNot Nothing Then
                DeletetableParticipantResponseRow(DBObj.GetParticipantResponseRows)
                DBObj.Delete()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Removes each given survey row along with its related response rows.
    ''' </summary>
    Private Sub DeletetableParticipantSurveyRow(ByVal rows() As BenefitFamilyDataset.ParticipantSurveyRow)

        For Each DBObj In rows
            DeletetableParticipantResponseRow(DBObj.GetParticipantResponseRows)
            DBObj.Delete()
        Next
    End Sub

    ''' <summary>
    ''' Saves surveys with the add-or-update pass and then saves each saved survey's responses.
    ''' </summary>
    Private Sub LoadParticipantSurveyList(ByVal ParticipantSurveyList As Base.BusinessObjects.ServiceList(Of ParticipantSurvey), _
                                          ByVal ParticipantSurveyDeletedList As Base.BusinessObjects.ServiceList(Of ParticipantSurvey), _
                                          ByVal tableParticipantSurvey As BenefitFamilyDataset.ParticipantSurveyDataTable)
        Dim RecordState As Boolean = True
        For Each obj As ParticipantSurvey In ParticipantSurveyList
            Select Case RecordState
                Case obj.isNew
                    Dim DBObj As BenefitFamilyDataset.ParticipantSurveyRow
                    DBObj = tableParticipantSurvey.FindByID(obj.ID)
                    If DBObj Is Nothing Then
                        DBObj = tableParticipantSurvey.NewRow
                        UpdatetableParticipantSurveyRow(DBObj, obj)
                        tableParticipantSurvey.AddParticipantSurveyRow(DBObj)
                    Else
                        UpdatetableParticipantSurveyRow(DBObj, obj)
                    End If
                Case obj.isChanged
                    Dim DBObj As BenefitFamilyDataset.ParticipantSurveyRow
                    DBObj = tableParticipantSurvey.FindByID(obj.ID)
                    If DBObj IsNot Nothing Then
                        UpdatetableParticipantSurveyRow(DBObj, obj)
                    End If
            End Select

            Dim tr As BenefitFamilyDataset.ParticipantSurveyRow
            tr = tableParticipantSurvey.FindByID(obj.ID)
            ' Responses are written only when the survey has a row, using the response table of
            ' the survey table's DataSet.
            If tr IsNot Nothing Then
                Dim tableParticipantResponse As BenefitFamilyDataset.ParticipantResponseDataTable
                tableParticipantResponse = CType(tableParticipantSurvey.DataSet, BenefitFamilyDataset).ParticipantResponse
                LoadParticipantResponseList(obj.ParticipantResponseList, obj.ParticipantResponseDeletedList, tableParticipantResponse)
            End If

        Next
        ' Survey deletions come last, after all surveys and their responses have been written.
        DeletetableParticipantSurveyRow(ParticipantSurveyDeletedList, tableParticipantSurvey)
    End Sub


End Class
