' Copies nutrition-education, benefit-restriction and hearing records between service-layer
' ServiceList collections and typed BenefitFamilyDataset tables, in both directions. Each Load
' method that takes a rows array builds new business objects from dataset rows and appends them to
' a list. Each Load...List method goes the other way: new objects are added to the table, or
' merged into a row already found by ID, and changed objects overwrite their existing row. After
' that, every entry of the matching deleted list is marked deleted. The Updatetable...Row helpers
' copy the fields, turn empty strings and empty nullables into DBNull, and stamp UTC insert and
' modify times.
Imports TALMEBEX.Services.Base.BusinessObjects
Imports TALMEBEX.Services.TALMEBEXServices.BussinessObjects
Imports Application = TALMEBEX.Services.Base.BusinessObjects.Application


Partial Public Class BenefitFamilyConvertor

    ''' <summary>
    ''' Writes completed nutrition-education objects into their table and cascades each one's
    ''' counseling points and pamphlets into the sibling tables of the same dataset. Parent rows are
    ''' written before children for each object, and parent deletions are applied only after the
    ''' whole list, including every child list, has been processed.
    ''' </summary>
    Private Sub LoadCompletedNtrEdList(ByVal CompletedNtrEdList As ServiceList(Of CompletedNtrEd), ByVal CompletedNtrEdDeletedList As ServiceList(Of CompletedNtrEd), _
                 ByVal tableCompletedNtrEd As Datasets.BenefitFamilyDataset.CompletedNtrEdDataTable)

        For Each obj As CompletedNtrEd In CompletedNtrEdList
            ' Select Case True runs the first branch whose flag is set, so an object that is both
            ' new and changed takes the new branch. An object with neither flag writes nothing
            ' here but still reaches the child step below.
            Select Case True
                Case obj.isNew 'new 
                    Dim row As Datasets.BenefitFamilyDataset.CompletedNtrEdRow
                    row = tableCompletedNtrEd.FindByID(obj.ID)
                    ' A new object whose ID already has a row, for example one saved again before
                    ' its flags were reset, is merged into that row instead of being added a
                    ' second time under the same key.
                    If row Is Nothing Then
                        ' The row is filled before it is added, so its ID key is already set when
                        ' the table indexes it.
                        row = tableCompletedNtrEd.NewRow
                        UpdatetableCompletedNtrEdRow(row, obj)
                        tableCompletedNtrEd.AddCompletedNtrEdRow(row)
                    Else
                        UpdatetableCompletedNtrEdRow(row, obj)
                    End If
                Case obj.isChanged
                    Dim row As Datasets.BenefitFamilyDataset.CompletedNtrEdRow
                    ' A changed object with no matching row is skipped rather than inserted, and
                    ' its children are then skipped as well.
                    row = tableCompletedNtrEd.FindByID(obj.ID)
                    If row IsNot Nothing Then
                        UpdatetableCompletedNtrEdRow(row, obj)
                    End If
            End Select
            ' Because this check comes after the write, a new object always passes it, while a
            ' changed object whose ID is not in the table fails it. For example, a changed object
            ' with ID 7 and no row 7 has its counseling points and pamphlets left unwritten.
            If tableCompletedNtrEd.FindByID(obj.ID) IsNot Nothing Then  'only add to child table when parent table updated successfully
                'list the method to add child object table and dictionary table
                Dim tableParticipantCounselingPoint As Datasets.BenefitFamilyDataset.ParticipantCounselingPointDataTable = CType(tableCompletedNtrEd.DataSet, Datasets.BenefitFamilyDataset).ParticipantCounselingPoint
                ' Each parent supplies its own child list and child deleted list, so child
                ' deletions are applied per parent and not in one batch.
                LoadParticipantCounselingPointList(obj.ParticipantCounselingPointList, obj.ParticipantCounselingPointDeletedList, tableParticipantCounselingPoint)
                Dim tableParticipantPamphlet As Datasets.BenefitFamilyDataset.ParticipantPamphletDataTable = CType(tableCompletedNtrEd.DataSet, Datasets.BenefitFamilyDataset).ParticipantPamphlet
                LoadParticipantPamphletList(obj.ParticipantPamphletList, obj.ParticipantPamphletDeletedList, tableParticipantPamphlet)
            End If

        Next
        'Deleted

        DeletetableCompletedNtrEdRow(CompletedNtrEdDeletedList, tableCompletedNtrEd)

    End Sub
    ''' <summary>
    ''' Appends one new ParticipantCounselingPoint per row without clearing the list first, so
    ''' calling it twice with the same rows produces duplicates. An empty array leaves the list
    ''' unchanged.
    ''' </summary>
    Private Sub LoadParticipantCounselingPoint(ByVal rows() As Datasets.BenefitFamilyDataset.ParticipantCounselingPointRow, ByVal ParticipantCounselingPointList As ServiceList(Of ParticipantCounselingPoint))
        For Each row As Datasets.BenefitFamilyDataset.ParticipantCounselingPointRow In rows
            Dim obj As New ParticipantCounselingPoint
            obj.ID = row.ID
            obj.CNE_ID = row.CNE_ID
            obj.NECP_ID = row.NECP_ID
            obj.InsertStfpID = row.InsertStfpID
            obj.InsertDt = row.InsertDt
            ParticipantCounselingPointList.Add(obj)
        Next
    End Sub
    ''' <summary>
    ''' Copies a counseling point onto a row. The row's ID and parent CNE_ID are overwritten as
    ''' well, so an existing row found by ID receives the same key again. This table keeps only
    ''' insert stamps and has no modify columns.
    ''' </summary>
    Private Sub UpdatetableParticipantCounselingPointRow(ByVal row As Datasets.BenefitFamilyDataset.ParticipantCounselingPointRow, ByVal obj As ParticipantCounselingPoint)

        'Save ID and parent ID
        row.ID = obj.ID
        row.CNE_ID = obj.CNE_ID

        'Save details
        row.NECP_ID = obj.NECP_ID
        row.InsertStfpID = obj.InsertStfpID
        ' A new object always gets the current UTC time, and any InsertDt it already carries is
        ' ignored. An existing object keeps the InsertDt it was loaded with.
        If obj.isNew Then
            row.InsertDt = DateTime.UtcNow
        Else
            row.InsertDt = obj.InsertDt
        End If

    End Sub
    ''' <summary>
    ''' Marks the row for each listed object as deleted. IDs with no row are skipped silently, so
    ''' deleting an object that was never saved does nothing.
    ''' </summary>
    Private Sub DeletetableParticipantCounselingPointRow(ByVal ParticipantCounselingPointList As ServiceList(Of ParticipantCounselingPoint), ByVal tableParticipantCounselingPoint As Datasets.BenefitFamilyDataset.ParticipantCounselingPointDataTable)
        For Each obj As ParticipantCounselingPoint In ParticipantCounselingPointList
            Dim row As Datasets.BenefitFamilyDataset.ParticipantCounselingPointRow
            row = tableParticipantCounselingPoint.FindByID(obj.ID)
            If row IsNot Nothing Then
                row.Delete()
            End If
        Next
    End Sub
    ''' <summary>
    ''' This overload deletes exactly the rows it is given, with no lookup by ID.
    ''' </summary>
    Private Sub DeletetableParticipantCounselingPointRow(ByVal rows() As Datasets.BenefitFamilyDataset.ParticipantCounselingPointRow)
        For Each row As Datasets.BenefitFamilyDataset.ParticipantCounselingPointRow In rows
            row.Delete()
        Next
    End Sub
    ''' <summary>
    ''' Pushes counseling points into their table using the same new/changed rules as the parent
    ''' list, then applies the deleted list. Deletions therefore run after the adds and updates for
    ''' the same call.
    ''' </summary>
    Private Sub LoadParticipantCounselingPointList(ByVal ParticipantCounselingPointList As ServiceList(Of ParticipantCounselingPoint), ByVal ParticipantCounselingPointDeletedList As ServiceList(Of ParticipantCounselingPoint), ByVal tableParticipantCounselingPoint As Datasets.BenefitFamilyDataset.ParticipantCounselingPointDataTable)
        For Each obj As ParticipantCounselingPoint In ParticipantCounselingPointList
            Select Case True
                Case obj.isNew 'new 
                    Dim row As Datasets.BenefitFamilyDataset.ParticipantCounselingPointRow
                    row = tableParticipantCounselingPoint.FindByID(obj.ID)
                    If row Is Nothing Then
                        ' The new row is filled before AddParticipantCounselingPointRow, so its ID
                        ' and CNE_ID are already set when it enters the table.
                        row = tableParticipantCounselingPoint.NewRow
                        UpdatetableParticipantCounselingPointRow(row, obj)
                        tableParticipantCounselingPoint.AddParticipantCounselingPointRow(row)
                    Else
                        ' If a row with this ID already exists, it is updated instead of being
                        ' added again.
                        UpdatetableParticipantCounselingPointRow(row, obj)
                    End If
                Case obj.isChanged
                    Dim row As Datasets.BenefitFamilyDataset.ParticipantCounselingPointRow
                    ' A changed point without a row is ignored rather than re-created.
                    row = tableParticipantCounselingPoint.FindByID(obj.ID)
                    If row IsNot Nothing Then
                        UpdatetableParticipantCounselingPointRow(row, obj)
                    End If
            End Select
            If tableParticipantCounselingPoint.FindByID(obj.ID) IsNot Nothing Then
            End If
        Next
        'Deleted
        DeletetableParticipantCounselingPointRow(ParticipantCounselingPointDeletedList, tableParticipantCounselingPoint)
    End Sub
    ''' <summary>
    ''' Appends one ParticipantPamphlet per row in array order, without clearing the list. An empty
    ''' array adds nothing.
    ''' </summary>
    Private Sub LoadParticipantPamphlet(ByVal rows() As Datasets.BenefitFamilyDataset.ParticipantPamphletRow, ByVal ParticipantPamphletList As ServiceList(Of ParticipantPamphlet))
        For Each row As Datasets.BenefitFamilyDataset.ParticipantPamphletRow In rows
            Dim obj As New ParticipantPamphlet
            obj.ID = row.ID
            obj.CNE_ID = row.CNE_ID
            obj.NEP_ID = row.NEP_ID
            obj.InsertStfpID = row.InsertStfpID
            obj.InsertDt = row.InsertDt
            ParticipantPamphletList.Add(obj)
        Next
    End Sub
    ''' <summary>
    ''' Same copy rules as the counseling-point helper, with NEP_ID in place of NECP_ID. New objects
    ''' get InsertDt stamped with the current UTC time, and existing objects keep theirs.
    ''' </summary>
    Private Sub UpdatetableParticipantPamphletRow(ByVal row As Datasets.BenefitFamilyDataset.ParticipantPamphletRow, ByVal obj As ParticipantPamphlet)

        'Save ID and parent ID
        row.ID = obj.ID
        row.CNE_ID = obj.CNE_ID

        'Save details
        row.NEP_ID = obj.NEP_ID
        row.InsertStfpID = obj.InsertStfpID
        If obj.isNew Then
            row.InsertDt = DateTime.UtcNow
        Else
            row.InsertDt = obj.InsertDt
        End If

    End Sub
    ''' <summary>
    ''' Rows are looked up by the object's ID. Objects without a row are skipped, and each row found
    ''' is only marked deleted.
    ''' </summary>
    Private Sub DeletetableParticipantPamphletRow(ByVal ParticipantPamphletList As ServiceList(Of ParticipantPamphlet), ByVal tableParticipantPamphlet As Datasets.BenefitFamilyDataset.ParticipantPamphletDataTable)
        For Each obj As ParticipantPamphlet In ParticipantPamphletList
            Dim row As Datasets.BenefitFamilyDataset.ParticipantPamphletRow
            row = tableParticipantPamphlet.FindByID(obj.ID)
            If row IsNot Nothing Then
                row.Delete()
            End If
        Next
    End Sub
    ''' <summary>
    ''' Deletes each given row directly, with no ID lookup.
    ''' </summary>
    Private Sub DeletetableParticipantPamphletRow(ByVal rows() As Datasets.BenefitFamilyDataset.ParticipantPamphletRow)
        For Each row As Datasets.BenefitFamilyDataset.ParticipantPamphletRow In rows
            row.Delete()
        Next
    End Sub
    ''' <summary>
    ''' Writes pamphlets into their table with the new/changed merge logic, then deletes the rows
    ''' named in the pamphlet deleted list.
    ''' </summary>
    Private Sub LoadParticipantPamphletList(ByVal ParticipantPamphletList As ServiceList(Of ParticipantPamphlet), ByVal ParticipantPamphletDeletedList As ServiceList(Of ParticipantPamphlet), ByVal tableParticipantPamphlet As Datasets.BenefitFamilyDataset.ParticipantPamphletDataTable)
        For Each obj As ParticipantPamphlet In ParticipantPamphletList
            Select Case True
                Case obj.isNew 'new 
                    Dim row As Datasets.BenefitFamilyDataset.ParticipantPamphletRow
                    row = tableParticipantPamphlet.FindByID(obj.ID)
                    If row Is Nothing Then
                        ' The row is populated before it is added, so its key is already present
                        ' when it joins the table.
                        row = tableParticipantPamphlet.NewRow
                        UpdatetableParticipantPamphletRow(row, obj)
                        tableParticipantPamphlet.AddParticipantPamphletRow(row)
                    Else
                        UpdatetableParticipantPamphletRow(row, obj)
                    End If
                Case obj.isChanged
                    Dim row As Datasets.BenefitFamilyDataset.ParticipantPamphletRow
                    ' A changed pamphlet with no existing row is not inserted.
                    row = tableParticipantPamphlet.FindByID(obj.ID)
                    If row IsNot Nothing Then
                        UpdatetableParticipantPamphletRow(row, obj)
                    End If
            End Select
            If tableParticipantPamphlet.FindByID(obj.ID) IsNot Nothing Then
            End If
        Next
        'Deleted
        DeletetableParticipantPamphletRow(ParticipantPamphletDeletedList, tableParticipantPamphlet)
    End Sub
    ''' <summary>
    ''' Builds FCPNutritionEducation objects from rows. A null ParticipantTypeCd is read as
    ''' String.Empty, so callers never see Nothing for that code.
    ''' </summary>
    Private Sub LoadFCPNutritionEducation(ByVal rows() As Datasets.BenefitFamilyDataset.FCPNutritionEducationRow, ByVal FCPNutritionEducationList As ServiceList(Of FCPNutritionEducation))
        For Each row As Datasets.BenefitFamilyDataset.FCPNutritionEducationRow In rows
            Dim obj As New FCPNutritionEducation
            obj.ID = row.ID
            obj.FCP_ID = row.FCP_ID
            obj.Part_ID = row.Part_ID
            ' This read pairs with the writer below: DBNull is read as "", and "" is written back
            ' as DBNull. A round trip through both therefore leaves the column null.
            If row.IsParticipantTypeCdNull Then
                obj.ParticipantTypeCd = String.Empty
            Else
                obj.ParticipantTypeCd = row.ParticipantTypeCd
            End If
            obj.InsertDt = row.InsertDt
            obj.InsertStfpID = row.InsertStfpID
            obj.ModifyStfpID = row.ModifyStfpID
            obj.ModifyDt = row.ModifyDt
            FCPNutritionEducationList.Add(obj)
        Next
    End Sub
    ''' <summary>
    ''' Copies an FCP nutrition-education object onto its row and keeps both insert and modify
    ''' stamps.
    ''' </summary>
    Private Sub UpdatetableFCPNutritionEducationRow(ByVal row As Datasets.BenefitFamilyDataset.FCPNutritionEducationRow, ByVal obj As FCPNutritionEducation)

        'Save ID and parent ID
        row.ID = obj.ID
        row.FCP_ID = obj.FCP_ID

        'Save details
        row.Part_ID = obj.Part_ID
        ' An empty or Nothing code is stored as DBNull, so an empty string is never written to
        ' ParticipantTypeCd.
        If Not String.IsNullOrEmpty(obj.ParticipantTypeCd) Then
            row.ParticipantTypeCd = obj.ParticipantTypeCd
        Else
            row.SetParticipantTypeCdNull()
        End If
        ' InsertDt is set to the current UTC time only for new objects. Any other object keeps its
        ' stored value.
        If obj.isNew Then
            row.InsertDt = DateTime.UtcNow
        Else
            row.InsertDt = obj.InsertDt
        End If
        row.InsertStfpID = obj.InsertStfpID
        row.ModifyStfpID = obj.ModifyStfpID
        ' ModifyDt is refreshed for new and changed objects alike. For example, a changed object
        ' gets ModifyDt set to the current UTC time while its InsertDt is kept, and an untouched
        ' object keeps both of its times. ModifyStfpID, by contrast, is copied as given.
        If obj.isChanged Or obj.isNew Then
            row.ModifyDt = DateTime.UtcNow
        Else
            row.ModifyDt = obj.ModifyDt
        End If

    End Sub
    ''' <summary>
    ''' Marks the row of each listed object deleted. IDs that have no row are ignored.
    ''' </summary>
    Private Sub DeletetableFCPNutritionEducationRow(ByVal FCPNutritionEducationList As ServiceList(Of FCPNutritionEducation), ByVal tableFCPNutritionEducation As Datasets.BenefitFamilyDataset.FCPNutritionEducationDataTable)
        For Each obj As FCPNutritionEducation In FCPNutritionEducationList
            Dim row As Datasets.BenefitFamilyDataset.FCPNutritionEducationRow
            row = tableFCPNutritionEducation.FindByID(obj.ID)
            If row IsNot Nothing Then
                row.Delete()
            End If
        Next
    End Sub
    ''' <summary>
    ''' Deletes every row in the array without checking its ID.
    ''' </summary>
    Private Sub DeletetableFCPNutritionEducationRow(ByVal rows() As Datasets.BenefitFamilyDataset.FCPNutritionEducationRow)
        For Each row As Datasets.BenefitFamilyDataset.FCPNutritionEducationRow In rows
            row.Delete()
        Next
    End Sub
    ''' <summary>
    ''' Writes FCP nutrition-education objects into their table, first merging new objects by ID and
    ''' updating changed ones, then deleting the rows of the deleted list.
    ''' </summary>
    Private Sub LoadFCPNutritionEducationList(ByVal FCPNutritionEducationList As ServiceList(Of FCPNutritionEducation), ByVal FCPNutritionEducationDeletedList As ServiceList(Of FCPNutritionEducation), ByVal tableFCPNutritionEducation As Datasets.BenefitFamilyDataset.FCPNutritionEducationDataTable)
        For Each obj As FCPNutritionEducation In FCPNutritionEducationList
            Select Case True
                Case obj.isNew 'new 
                    Dim row As Datasets.BenefitFamilyDataset.FCPNutritionEducationRow
                    row = tableFCPNutritionEducation.FindByID(obj.ID)
                    If row Is Nothing Then
                        ' The row is filled before it is added, so its key is set when it enters
                        ' the table.
                        row = tableFCPNutritionEducation.NewRow
                        UpdatetableFCPNutritionEducationRow(row, obj)
                        tableFCPNutritionEducation.AddFCPNutritionEducationRow(row)
                    Else
                        UpdatetableFCPNutritionEducationRow(row, obj)
                    End If
                Case obj.isChanged
                    Dim row As Datasets.BenefitFamilyDataset.FCPNutritionEducationRow
                    ' A changed object is applied only when its row exists, and no row is created
                    ' for it.
                    row = tableFCPNutritionEducation.FindByID(obj.ID)
                    If row IsNot Nothing Then
                        UpdatetableFCPNutritionEducationRow(row, obj)
                    End If
            End Select
            If tableFCPNutritionEducation.FindByID(obj.ID) IsNot Nothing Then
            End If
        Next
        'Deleted
        DeletetableFCPNutritionEducationRow(FCPNutritionEducationDeletedList, tableFCPNutritionEducation)
    End Sub
    ''' <summary>
    ''' Builds benefit-restriction objects from rows. A null Comment becomes Nothing here, while the
    ''' nutrition-education type code above becomes String.Empty.
    ''' </summary>
    Private Sub LoadParticipantBenefitRestriction(ByVal rows() As Datasets.BenefitFamilyDataset.ParticipantBenefitRestrictionRow, ByVal ParticipantBenefitRestrictionList As ServiceList(Of ParticipantBenefitRestriction))
        For Each row As Datasets.BenefitFamilyDataset.ParticipantBenefitRestrictionRow In rows
            Dim obj As New ParticipantBenefitRestriction
            obj.ID = row.ID
            obj.Part_ID = row.Part_ID
            obj.NoFoodIn = row.NoFoodIn
            ' On write, both Nothing and "" go back as DBNull, so a null Comment survives a round
            ' trip unchanged.
            If row.IsCommentNull Then
                obj.Comment = Nothing
            Else
                obj.Comment = row.Comment
            End If
            obj.InsertStfpID = row.InsertStfpID
            obj.InsertDt = row.InsertDt
            obj.ModifyStfpID = row.ModifyStfpID
            obj.ModifyDt = row.ModifyDt
            ParticipantBenefitRestrictionList.Add(obj)
        Next
    End Sub
    ''' <summary>
    ''' Copies a benefit restriction onto its row. This record has no parent-ID column to set, only
    ''' Part_ID.
    ''' </summary>
    Private Sub UpdatetableParticipantBenefitRestrictionRow(ByVal row As Datasets.BenefitFamilyDataset.ParticipantBenefitRestrictionRow, ByVal obj As ParticipantBenefitRestriction)

        'Save ID and parent ID
        row.ID = obj.ID

        'Save details
        row.Part_ID = obj.Part_ID
        row.NoFoodIn = obj.NoFoodIn
        ' An empty Comment is written as DBNull rather than as an empty string.
        If Not String.IsNullOrEmpty(obj.Comment) Then
            row.Comment = obj.Comment
        Else
            row.SetCommentNull()
        End If
        row.InsertStfpID = obj.InsertStfpID
        ' New objects are stamped with the current UTC time, and others keep their loaded
        ' InsertDt.
        If obj.isNew Then
            row.InsertDt = DateTime.UtcNow
        Else
            row.InsertDt = obj.InsertDt
        End If
        row.ModifyStfpID = obj.ModifyStfpID
        ' ModifyDt becomes the current UTC time for new or changed objects. Otherwise it keeps the
        ' object's value.
        If obj.isChanged Or obj.isNew Then
            row.ModifyDt = DateTime.UtcNow
        Else
            row.ModifyDt = obj.ModifyDt
        End If

    End Sub
    ''' <summary>
    ''' Rows are found by the object's ID and marked deleted, and missing IDs are skipped.
    ''' </summary>
    Private Sub DeletetableParticipantBenefitRestrictionRow(ByVal ParticipantBenefitRestrictionList As ServiceList(Of ParticipantBenefitRestriction), ByVal tableParticipantBenefitRestriction As Datasets.BenefitFamilyDataset.ParticipantBenefitRestrictionDataTable)
        For Each obj As ParticipantBenefitRestriction In ParticipantBenefitRestrictionList
            Dim row As Datasets.BenefitFamilyDataset.ParticipantBenefitRestrictionRow
            row = tableParticipantBenefitRestriction.FindByID(obj.ID)
            If row IsNot Nothing Then
                row.Delete()
            End If
        Next
    End Sub
    ''' <summary>
    ''' Deletes each row in the array directly.
    ''' </summary>
    Private Sub DeletetableParticipantBenefitRestrictionRow(ByVal rows() As Datasets.BenefitFamilyDataset.ParticipantBenefitRestrictionRow)
        For Each row As Datasets.BenefitFamilyDataset.ParticipantBenefitRestrictionRow In rows
            row.Delete()
        Next
    End Sub
    ''' <summary>
    ''' Merges new restrictions by ID, updates changed ones that already have a row, then applies
    ''' the deleted list.
    ''' </summary>
    Private Sub LoadParticipantBenefitRestrictionList(ByVal ParticipantBenefitRestrictionList As ServiceList(Of ParticipantBenefitRestriction), ByVal ParticipantBenefitRestrictionDeletedList As ServiceList(Of ParticipantBenefitRestriction), ByVal tableParticipantBenefitRestriction As Datasets.BenefitFamilyDataset.ParticipantBenefitRestrictionDataTable)
        For Each obj As ParticipantBenefitRestriction In ParticipantBenefitRestrictionList
            Select Case True
                Case obj.isNew 'new 
                    Dim row As Datasets.BenefitFamilyDataset.ParticipantBenefitRestrictionRow
                    row = tableParticipantBenefitRestriction.FindByID(obj.ID)
                    If row Is Nothing Then
                        ' The row is populated first and then added, so its ID is in place when
                        ' the table indexes it.
                        row = tableParticipantBenefitRestriction.NewRow
                        UpdatetableParticipantBenefitRestrictionRow(row, obj)
                        tableParticipantBenefitRestriction.AddParticipantBenefitRestrictionRow(row)
                    Else
                        UpdatetableParticipantBenefitRestrictionRow(row, obj)
                    End If
                Case obj.isChanged
                    Dim row As Datasets.BenefitFamilyDataset.ParticipantBenefitRestrictionRow
                    ' A changed restriction with no row is left out.
                    row = tableParticipantBenefitRestriction.FindByID(obj.ID)
                    If row IsNot Nothing Then
                        UpdatetableParticipantBenefitRestrictionRow(row, obj)
                    End If
            End Select
            If tableParticipantBenefitRestriction.FindByID(obj.ID) IsNot Nothing Then
            End If
        Next
        'Deleted
        DeletetableParticipantBenefitRestrictionRow(ParticipantBenefitRestrictionDeletedList, tableParticipantBenefitRestriction)
    End Sub
    ''' <summary>
    ''' Builds hearing objects from rows. Description and AppealDt are read directly, while the type
    ''' codes, outcome text and the other three dates are null-checked.
    ''' </summary>
    Private Sub LoadParticipantHearing(ByVal rows() As Datasets.BenefitFamilyDataset.ParticipantHearingRow, ByVal ParticipantHearingList As ServiceList(Of ParticipantHearing))
        For Each row As Datasets.BenefitFamilyDataset.ParticipantHearingRow In rows
            Dim obj As New ParticipantHearing
            obj.ID = row.ID
            obj.Part_ID = row.Part_ID
            obj.Description = row.Description
            ' Null type codes become String.Empty, but a null OutcomeDescription becomes Nothing.
            ' Both cases are written back as DBNull.
            If row.IsHearingTypeCdNull Then
                obj.HearingTypeCd = String.Empty
            Else
                obj.HearingTypeCd = row.HearingTypeCd
            End If
            If row.IsOutcomeTypeCdNull Then
                obj.OutcomeTypeCd = String.Empty
            Else
                obj.OutcomeTypeCd = row.OutcomeTypeCd
            End If
            If row.IsOutcomeDescriptionNull Then
                obj.OutcomeDescription = Nothing
            Else
                obj.OutcomeDescription = row.OutcomeDescription
            End If
            obj.InsertStfpID = row.InsertStfpID
            obj.InsertDt = row.InsertDt
            obj.ModifyStfpID = row.ModifyStfpID
            obj.ModifyDt = row.ModifyDt
            obj.AppealDt = row.AppealDt
            ' HearingDt, ClosedDt and OutcomeDt are nullable on the object, so a null column gives
            ' an object date with no value rather than a default date.
            If row.IsHearingDtNull Then
                obj.HearingDt = Nothing
            Else
                obj.HearingDt = row.HearingDt
            End If
            If row.IsClosedDtNull Then
                obj.ClosedDt = Nothing
            Else
                obj.ClosedDt = row.ClosedDt
            End If
            If row.IsOutcomeDtNull Then
                obj.OutcomeDt = Nothing
            Else
                obj.OutcomeDt = row.OutcomeDt
            End If
            ParticipantHearingList.Add(obj)
        Next
    End Sub
    ''' <summary>
    ''' Copies a hearing onto its row. Empty strings and date nullables without a value are stored
    ''' as DBNull.
    ''' </summary>
    Private Sub UpdatetableParticipantHearingRow(ByVal row As Datasets.BenefitFamilyDataset.ParticipantHearingRow, ByVal obj As ParticipantHearing)

        'Save ID and parent ID
        row.ID = obj.ID

        'Save details
        row.Part_ID = obj.Part_ID
        row.Description = obj.Description
        ' HearingTypeCd, OutcomeTypeCd and OutcomeDescription each use the same rule: any
        ' non-empty text is copied, and empty or Nothing becomes DBNull.
        If Not String.IsNullOrEmpty(obj.HearingTypeCd) Then
            row.HearingTypeCd = obj.HearingTypeCd
        Else
            row.SetHearingTypeCdNull()
        End If
        If Not String.IsNullOrEmpty(obj.OutcomeTypeCd) Then
            row.OutcomeTypeCd = obj.OutcomeTypeCd
        Else
            row.SetOutcomeTypeCdNull()
        End If
        If Not String.IsNullOrEmpty(obj.OutcomeDescription) Then
            row.OutcomeDescription = obj.OutcomeDescription
        Else
            row.SetOutcomeDescriptionNull()
        End If
        row.InsertStfpID = obj.InsertStfpID
        ' InsertDt takes the current UTC time only for new hearings.
        If obj.isNew Then
            row.InsertDt = DateTime.UtcNow
        Else
            row.InsertDt = obj.InsertDt
        End If
        row.ModifyStfpID = obj.ModifyStfpID
        ' ModifyDt is refreshed to the current UTC time for new or changed hearings, and is
        ' otherwise copied from the object.
        If obj.isChanged Or obj.isNew Then
            row.ModifyDt = DateTime.UtcNow
        Else
            row.ModifyDt = obj.ModifyDt
        End If
        ' AppealDt is copied unconditionally, unlike the three optional dates that follow.
        row.AppealDt = obj.AppealDt
        ' HasValue decides between storing the date and storing DBNull. For example, a hearing
        ' with no ClosedDt leaves that column null, which the reader above turns back into an
        ' empty nullable.
        If obj.HearingDt.HasValue Then
            row.HearingDt = obj.HearingDt.Value
        Else
            row.SetHearingDtNull()
        End If
        If obj.ClosedDt.HasValue Then
            row.ClosedDt = obj.ClosedDt.Value
        Else
            row.SetClosedDtNull()
        End If
        If obj.OutcomeDt.HasValue Then
            row.OutcomeDt = obj.OutcomeDt.Value
        Else
            row.SetOutcomeDtNull()
        End If
    End Sub
    ''' <summary>
    ''' Marks the row of each listed hearing as deleted when a row with its ID is found.
    ''' </summary>
    Private Sub DeletetableParticipantHearingRow(ByVal ParticipantHearingList As ServiceList(Of ParticipantHearing), ByVal tableParticipantHearing As Datasets.BenefitFamilyDataset.ParticipantHearingDataTable)
        For Each obj As ParticipantHearing In ParticipantHearingList
            Dim row As Datasets.BenefitFamilyDataset.ParticipantHearingRow
            row = tableParticipantHearing.FindByID(obj.ID)
            If row IsNot Nothing Then
                row.Delete()
            End If
        Next
    End Sub
    ''' <summary>
    ''' Deletes all the given hearing rows, with no lookup.
    ''' </summary>
    Private Sub DeletetableParticipantHearingRow(ByVal rows() As Datasets.BenefitFamilyDataset.ParticipantHearingRow)
        For Each row As Datasets.BenefitFamilyDataset.ParticipantHearingRow In rows
            row.Delete()
        Next
    End Sub
    ''' <summary>
    ''' Writes hearings into their table using the same new/changed merge rules, then deletes the
    ''' rows named in the deleted list.
    ''' </summary>
    Private Sub LoadParticipantHearingList(ByVal ParticipantHearingList As ServiceList(Of ParticipantHearing), ByVal ParticipantHearingDeletedList As ServiceList(Of ParticipantHearing), ByVal tableParticipantHearing As Datasets.BenefitFamilyDataset.ParticipantHearingDataTable)
        For Each obj As ParticipantHearing In ParticipantHearingList
            Select Case True
                Case obj.isNew 'new 
                    Dim row As Datasets.BenefitFamilyDataset.ParticipantHearingRow
                    row = tableParticipantHearing.FindByID(obj.ID)
                    If row Is Nothing Then
                        ' The row is filled before it is added, so its ID key is set when it
                        ' enters the table.
                        row = tableParticipantHearing.NewRow
                        UpdatetableParticipantHearingRow(row, obj)
                        tableParticipantHearing.AddParticipantHearingRow(row)
                    Else
                        UpdatetableParticipantHearingRow(row, obj)
                    End If
                Case obj.isChanged
                    Dim row As Datasets.BenefitFamilyDataset.ParticipantHearingRow
                    ' A changed hearing is written only if its row is already in the table.
                    row = tableParticipantHearing.FindByID(obj.ID)
                    If row IsNot Nothing Then
                        UpdatetableParticipantHearingRow(row, obj)
                    End If
            End Select
            If tableParticipantHearing.FindByID(obj.ID) IsNot Nothing Then
            End If
        Next
        'Deleted
        DeletetableParticipantHearingRow(ParticipantHearingDeletedList, tableParticipantHearing)
    End Sub

End Class
