' Moves data between typed BenefitFamilyDataset tables and ServiceList collections of service
' objects, one record kind per region. Load methods create an object for every row and append it
' to a caller's list. Updatetable…Row methods copy an object's fields back onto a row, map null
' and empty values to database nulls, and stamp UTC insert and modify times. Load…List methods
' apply a list of objects to a table: they add or update rows by ID according to the isNew and
' isChanged flags, and only then remove the rows named in a separate deleted list. The code keeps
' no state of its own; it reads and changes only the tables and lists passed in.
Imports TALMEBEX.Services.Base.BusinessObjects
Imports TALMEBEX.Services.Interfaces
Imports TALMEBEX.Services.ClinicServices.Datasets
Imports TALMEBEX.Services.Base.ServiceLocator
Imports TALMEBEX.Services.Base.BusinessObjects.ServiceBO

Partial Public Class BenefitFamilyConvertor


#Region "RiskDet"

    ''' <summary>
    ''' Applies the RiskDet objects to the table. A new object gets a row added, or overwrites the
    ''' row that already has its ID. A changed object updates its row only if one exists. An object
    ''' that is neither new nor changed is left untouched. Rows for objects in the deleted list are
    ''' removed last.
    ''' </summary>
    Private Sub LoadRiskDetList(ByVal RiskDetList As ServiceList(Of RiskDet), ByVal RiskDetDeletedList As ServiceList(Of RiskDet), ByVal tableRiskDet As BenefitFamilyDataset.RiskDetDataTable)

        For Each obj In RiskDetList

            ' Select Case True takes the first case that is true, and isNew is tested first. An
            ' object flagged both new and changed therefore goes through the new branch.
            Select Case True
                Case obj.isNew
                    ' The ID is looked up even for new objects. If a row with that ID is already
                    ' present, for example after an earlier call on the same table, it is
                    ' overwritten instead of adding a second row with a duplicate key.
                    Dim row As BenefitFamilyDataset.RiskDetRow = tableRiskDet.FindByID(obj.ID)
                    If row Is Nothing Then
                        ' NewRow only creates a detached row with the table's schema. It is
                        ' filled, including its ID, before AddRiskDetRow attaches it, so the key
                        ' column is set when the row joins the table.
                        row = tableRiskDet.NewRow
                        UpdatetableRiskDetRow(row, obj)
                        tableRiskDet.AddRiskDetRow(row)
                    Else
                        UpdatetableRiskDetRow(row, obj)
                    End If
                Case obj.isChanged
                    Dim row As BenefitFamilyDataset.RiskDetRow = tableRiskDet.FindByID(obj.ID)
                    ' A changed object that has no matching row is skipped without error; no row
                    ' is created for it.
                    If Not row Is Nothing Then
                        UpdatetableRiskDetRow(row, obj)
                    End If
            End Select
            Dim drRiskDet As BenefitFamilyDataset.RiskDetRow = tableRiskDet.FindByID(obj.ID)

        Next

        ' Deletions run after the add/update loop, so they act on the table as the loop left it.
        DeletetableRiskDetRow(RiskDetDeletedList, tableRiskDet)

    End Sub

#End Region

#Region "ParticipantViolation"

    ''' <summary>
    ''' Creates one ParticipantViolation per row and appends it to the list without clearing the
    ''' list first. Nullable columns are read only after their Is…Null check, because a typed row
    ''' property throws when the column holds DBNull.
    ''' </summary>
    Private Sub LoadParticipantViolation(ByVal rows() As BenefitFamilyDataset.ParticipantViolationRow, ByVal ParticipantViolationList As ServiceList(Of ParticipantViolation))
        For Each dr As BenefitFamilyDataset.ParticipantViolationRow In rows
            Dim obj As New ParticipantViolation

            obj.ID = dr.ID
            obj.Part_ID = dr.Part_ID
            obj.ViolationTypeCd = dr.ViolationTypeCd
            If Not dr.IsDetailsNull Then
                obj.Details = dr.Details
            Else
                obj.Details = Nothing
            End If
            obj.InsertStfpID = dr.InsertStfpID
            obj.InsertDt = dr.InsertDt
            obj.ModifyStfpID = dr.ModifyStfpID
            obj.ModifyDt = dr.ModifyDt
            If Not dr.IsSI_IDNull Then
                obj.SI_ID = dr.SI_ID
            Else
                ' A null SI_ID is loaded as Guid.Empty. UpdatetableParticipantViolationRow writes
                ' both Guid.Empty and a missing value back as null, so a load and save round trip
                ' keeps the column null.
                obj.SI_ID = Guid.Empty
            End If
            obj.ViolationDt = dr.ViolationDt

            ParticipantViolationList.Add(obj)
        Next
    End Sub

    ''' <summary>
    ''' Copies an object onto a row, overwriting every mapped column. The timestamps do not come
    ''' from the object when it is new or changed. InsertDt becomes the current UTC time for a new
    ''' object, and ModifyDt becomes the current UTC time for a new or changed object. Otherwise the
    ''' object's stored values are written back. Example: an object loaded from the table and then
    ''' flagged changed keeps its original InsertDt but gets a fresh ModifyDt.
    ''' </summary>
    Private Sub UpdatetableParticipantViolationRow(ByVal row As BenefitFamilyDataset.ParticipantViolationRow, ByVal obj As ParticipantViolation)
        row.ID = obj.ID
        row.Part_ID = obj.Part_ID
        row.ViolationTypeCd = obj.ViolationTypeCd
        ' Nothing and an empty string both become DB null. An empty Details value is therefore
        ' reloaded as Nothing, not as an empty string.
        If Not String.IsNullOrEmpty(obj.Details) Then
            row.Details = obj.Details
        Else
            row.SetDetailsNull()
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
        ' Both a missing SI_ID and Guid.Empty are stored as DB null. This mirrors the load side,
        ' which turns a null column into Guid.Empty.
        If obj.SI_ID.HasValue Then
            If Not obj.SI_ID.Equals(Guid.Empty) Then
                row.SI_ID = obj.SI_ID.Value
            Else
                row.SetSI_IDNull()
            End If
        Else
            row.SetSI_IDNull()
        End If
        row.ViolationDt = obj.ViolationDt
    End Sub

    ''' <summary>
    ''' Finds rows by the IDs of the given objects and deletes them; an ID with no row is skipped.
    ''' DataRow.Delete removes a row outright if it was added since the last AcceptChanges.
    ''' Otherwise it marks the row Deleted, so a later data adapter update can delete it in the
    ''' database.
    ''' </summary>
    Private Sub DeletetableParticipantViolationRow(ByVal ParticipantViolationList As ServiceList(Of ParticipantViolation), ByVal tableParticipantViolation As BenefitFamilyDataset.ParticipantViolationDataTable)
        For Each obj In ParticipantViolationList
            Dim row As BenefitFamilyDataset.ParticipantViolationRow
            row = tableParticipantViolation.FindByID(obj.ID)

            If Not row Is Nothing Then
                row.Delete()
            End If

        Next
    End Sub

    ''' <summary>
    ''' Deletes the given rows directly, with no ID lookup. The rows arrive as a separate array, so
    ''' deleting them does not disturb the loop even when Delete removes a row from the table's own
    ''' collection.
    ''' </summary>
    Private Sub DeletetableParticipantViolationRow(ByVal rows() As BenefitFamilyDataset.ParticipantViolationRow)
        For Each dr As BenefitFamilyDataset.ParticipantViolationRow In rows
            dr.Delete()
        Next
    End Sub

    ''' <summary>
    ''' Applies the ParticipantViolation objects to the table. New objects add or overwrite the row
    ''' with their ID; changed objects update only an existing row; unflagged objects are skipped.
    ''' Deletions follow.
    ''' </summary>
    Private Sub LoadParticipantViolationList(ByVal ParticipantViolationList As ServiceList(Of ParticipantViolation), ByVal ParticipantViolationDeletedList As ServiceList(Of ParticipantViolation), ByVal tableParticipantViolation As BenefitFamilyDataset.ParticipantViolationDataTable)

        For Each obj In ParticipantViolationList

            Select Case True
                Case obj.isNew
                    Dim row As BenefitFamilyDataset.ParticipantViolationRow = tableParticipantViolation.FindByID(obj.ID)
                    If row Is Nothing Then
                        row = tableParticipantViolation.NewRow
                        UpdatetableParticipantViolationRow(row, obj)
                        tableParticipantViolation.AddParticipantViolationRow(row)
                    Else
                        UpdatetableParticipantViolationRow(row, obj)
                    End If
                Case obj.isChanged
                    Dim row As BenefitFamilyDataset.ParticipantViolationRow = tableParticipantViolation.FindByID(obj.ID)
                    If Not row Is Nothing Then
                        UpdatetableParticipantViolationRow(row, obj)
                    End If
            End Select
            Dim drParticipantViolation As BenefitFamilyDataset.ParticipantViolationRow = tableParticipantViolation.FindByID(obj.ID)

        Next

        ' Deletion runs last. Take an object that is in both the main list and the deleted list.
        ' If it is new, its freshly added row is removed entirely. If its row was already in the
        ' table, the row is updated and then marked Deleted.
        DeletetableParticipantViolationRow(ParticipantViolationDeletedList, tableParticipantViolation)

    End Sub

#End Region

#Region "ParticipantType"

    ''' <summary>
    ''' Creates one ParticipantType per row and appends it to the list. No column here gets a null
    ''' check, so a DB null in any mapped column would make the typed accessor throw.
    ''' </summary>
    Private Sub LoadParticipantType(ByVal rows() As BenefitFamilyDataset.ParticipantTypeRow, ByVal ParticipantTypeList As ServiceList(Of ParticipantType))
        For Each dr As BenefitFamilyDataset.ParticipantTypeRow In rows
            Dim obj As New ParticipantType

            obj.ID = dr.ID
            obj.Part_ID = dr.Part_ID
            obj.ParticipantTypeCD = dr.ParticipantTypeCD
            obj.InsertStfpID = dr.InsertStfpID
            obj.InsertDt = dr.InsertDt
            obj.RecordedDt = dr.RecordedDt

            ParticipantTypeList.Add(obj)
        Next
    End Sub

    ''' <summary>
    ''' Only InsertDt is stamped here, with the current UTC time for new objects; there are no
    ''' modify columns. A changed object just has its other fields overwritten.
    ''' </summary>
    Private Sub UpdatetableParticipantTypeRow(ByVal row As BenefitFamilyDataset.ParticipantTypeRow, ByVal obj As ParticipantType)
        row.ID = obj.ID
        row.Part_ID = obj.Part_ID
        row.ParticipantTypeCD = obj.ParticipantTypeCD
        row.InsertStfpID = obj.InsertStfpID
        If obj.isNew Then
            row.InsertDt = Date.UtcNow
        Else
            row.InsertDt = obj.InsertDt
        End If
        row.RecordedDt = obj.RecordedDt
    End Sub

    ''' <summary>
    ''' Deletes the rows whose IDs match the given objects, skipping IDs that have no row.
    ''' </summary>
    Private Sub DeletetableParticipantTypeRow(ByVal ParticipantTypeList As ServiceList(Of ParticipantType), ByVal tableParticipantType As BenefitFamilyDataset.ParticipantTypeDataTable)
        For Each obj In ParticipantTypeList
            Dim row As BenefitFamilyDataset.ParticipantTypeRow
            row = tableParticipantType.FindByID(obj.ID)

            If Not row Is Nothing Then
                row.Delete()
            End If

        Next
    End Sub

    Private Sub DeletetableParticipantTypeRow(ByVal rows() As BenefitFamilyDataset.ParticipantTypeRow)
        For Each dr As BenefitFamilyDataset.ParticipantTypeRow In rows
            dr.Delete()
        Next
    End Sub

    ''' <summary>
    ''' Applies the ParticipantType objects to the table. New objects add or overwrite a row,
    ''' changed objects update an existing row, and rows for the deleted list are then removed.
    ''' </summary>
    Private Sub LoadParticipantTypeList(ByVal ParticipantTypeList As ServiceList(Of ParticipantType), ByVal ParticipantTypeDeletedList As ServiceList(Of ParticipantType), ByVal tableParticipantType As BenefitFamilyDataset.ParticipantTypeDataTable)

        For Each obj In ParticipantTypeList

            Select Case True
                Case obj.isNew
                    Dim row As BenefitFamilyDataset.ParticipantTypeRow = tableParticipantType.FindByID(obj.ID)
                    If row Is Nothing Then
                        row = tableParticipantType.NewRow
                        UpdatetableParticipantTypeRow(row, obj)
                        tableParticipantType.AddParticipantTypeRow(row)
                    Else
                        UpdatetableParticipantTypeRow(row, obj)
                    End If
                Case obj.isChanged
                    Dim row As BenefitFamilyDataset.ParticipantTypeRow = tableParticipantType.FindByID(obj.ID)
                    If Not row Is Nothing Then
                        UpdatetableParticipantTypeRow(row, obj)
                    End If
            End Select
            Dim drParticipantType As BenefitFamilyDataset.ParticipantTypeRow = tableParticipantType.FindByID(obj.ID)

        Next

        DeletetableParticipantTypeRow(ParticipantTypeDeletedList, tableParticipantType)

    End Sub

#End Region

#Region "Comment"

    ''' <summary>
    ''' Creates one Comment per row and appends it to the list. StaffFullNm and AlertExpireDt are
    ''' the only columns checked for null before reading. StaffFullNm maps to Nothing and
    ''' AlertExpireDt to a Nullable with no value.
    ''' </summary>
    Private Sub LoadComment(ByVal rows() As BenefitFamilyDataset.CommentRow, ByVal CommentList As ServiceList(Of Comment))
        For Each dr As BenefitFamilyDataset.CommentRow In rows
            Dim obj As New Comment

            obj.ID = dr.ID
            obj.Part_ID = dr.Part_ID
            obj.CommentText = dr.CommentText
            obj.AlertIn = dr.AlertIn
            obj.EffectiveDt = dr.EffectiveDt
            If Not dr.IsStaffFullNmNull Then
                obj.StaffFullNm = dr.StaffFullNm
            Else
                obj.StaffFullNm = Nothing
            End If
            obj.InsertStfpID = dr.InsertStfpID
            obj.InsertDt = dr.InsertDt
            obj.ModifyStfpID = dr.ModifyStfpID
            obj.ModifyDt = dr.ModifyDt
            If Not dr.IsAlertExpireDtNull Then
                obj.AlertExpireDt = dr.AlertExpireDt
            Else
                obj.AlertExpireDt = Nothing
            End If

            CommentList.Add(obj)
        Next
    End Sub

    ''' <summary>
    ''' Copies a Comment onto a row and stamps InsertDt and ModifyDt in the same way as the
    ''' violation rows. An empty or Nothing StaffFullNm is stored as DB null.
    ''' </summary>
    Private Sub UpdatetableCommentRow(ByVal row As BenefitFamilyDataset.CommentRow, ByVal obj As Comment)
        row.ID = obj.ID
        row.Part_ID = obj.Part_ID
        row.CommentText = obj.CommentText
        row.AlertIn = obj.AlertIn
        row.EffectiveDt = obj.EffectiveDt
        If Not String.IsNullOrEmpty(obj.StaffFullNm) Then
            row.StaffFullNm = obj.StaffFullNm
        Else
            row.SetStaffFullNmNull()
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
        ' AlertExpireDt has no sentinel value. Only a missing value becomes DB null, so any real
        ' date, including Date.MinValue, is written as given.
        If obj.AlertExpireDt.HasValue Then
            row.AlertExpireDt = obj.AlertExpireDt.Value
        Else
            row.SetAlertExpireDtNull()
        End If
    End Sub

    ''' <summary>
    ''' Deletes the rows whose IDs match the given comments, skipping IDs that have no row.
    ''' </summary>
    Private Sub DeletetableCommentRow(ByVal CommentList As ServiceList(Of Comment), ByVal tableComment As BenefitFamilyDataset.CommentDataTable)
        For Each obj In CommentList
            Dim row As BenefitFamilyDataset.CommentRow
            row = tableComment.FindByID(obj.ID)

            If Not row Is Nothing Then
                row.Delete()
            End If

        Next
    End Sub

    Private Sub DeletetableCommentRow(ByVal rows() As BenefitFamilyDataset.CommentRow)
        For Each dr As BenefitFamilyDataset.CommentRow In rows
            dr.Delete()
        Next
    End Sub

    ''' <summary>
    ''' Applies the Comment objects to the table. Adds and updates come first; rows for the deleted
    ''' list are removed afterwards.
    ''' </summary>
    Private Sub LoadCommentList(ByVal CommentList As ServiceList(Of Comment), ByVal CommentDeletedList As ServiceList(Of Comment), ByVal tableComment As BenefitFamilyDataset.CommentDataTable)

        For Each obj In CommentList

            Select Case True
                Case obj.isNew
                    Dim row As BenefitFamilyDataset.CommentRow = tableComment.FindByID(obj.ID)
                    If row Is Nothing Then
                        row = tableComment.NewRow
                        UpdatetableCommentRow(row, obj)
                        tableComment.AddCommentRow(row)
                    Else
                        UpdatetableCommentRow(row, obj)
                    End If
                Case obj.isChanged
                    Dim row As BenefitFamilyDataset.CommentRow = tableComment.FindByID(obj.ID)
                    If Not row Is Nothing Then
                        UpdatetableCommentRow(row, obj)
                    End If
            End Select
            Dim drComment As BenefitFamilyDataset.CommentRow = tableComment.FindByID(obj.ID)

        Next

        DeletetableCommentRow(CommentDeletedList, tableComment)

    End Sub

#End Region

#Region "ParticipantRetrieval"

    ''' <summary>
    ''' Creates one ParticipantRetrieval per row and appends it to the list. Only EBTCardNr is
    ''' checked for null. The other columns, including the name and EndDt, are read directly and
    ''' must not be null.
    ''' </summary>
    Private Sub LoadParticipantRetrieval(ByVal rows() As BenefitFamilyDataset.ParticipantRetrievalRow, ByVal ParticipantRetrievalList As ServiceList(Of ParticipantRetrieval))
        For Each dr As BenefitFamilyDataset.ParticipantRetrievalRow In rows
            Dim obj As New ParticipantRetrieval

            obj.ID = dr.ID
            obj.Part_ID = dr.Part_ID
            obj.FFFamilyID = dr.FFFamilyID
            obj.FFClinicID = dr.FFClinicID
            obj.FFLocalAgencyID = dr.FFLocalAgencyID
            obj.PGFullName = dr.PGFullName
            obj.InsertStfpID = dr.InsertStfpID
            obj.InsertDt = dr.InsertDt
            obj.ModifyStfpID = dr.ModifyStfpID
            obj.ModifyDt = dr.ModifyDt
            If Not dr.IsEBTCardNrNull Then
                obj.EBTCardNr = dr.EBTCardNr
            Else
                obj.EBTCardNr = Nothing
            End If
            obj.EndDt = dr.EndDt

            ParticipantRetrievalList.Add(obj)
        Next
    End Sub

    ''' <summary>
    ''' Copies a ParticipantRetrieval onto a row. InsertDt and ModifyDt are stamped with the current
    ''' UTC time for new or changed objects; otherwise the object's stored times are kept.
    ''' </summary>
    Private Sub UpdatetableParticipantRetrievalRow(ByVal row As BenefitFamilyDataset.ParticipantRetrievalRow, ByVal obj As ParticipantRetrieval)
        row.ID = obj.ID
        row.Part_ID = obj.Part_ID
        row.FFFamilyID = obj.FFFamilyID
        row.FFClinicID = obj.FFClinicID
        row.FFLocalAgencyID = obj.FFLocalAgencyID
        row.PGFullName = obj.PGFullName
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
        ' A Nullable EBTCardNr with no value is written as DB null, matching the load side, which
        ' leaves it as Nothing when the column is null.
        If obj.EBTCardNr.HasValue Then
            row.EBTCardNr = obj.EBTCardNr.Value
        Else
            row.SetEBTCardNrNull()
        End If
        row.EndDt = obj.EndDt
    End Sub

    ''' <summary>
    ''' Deletes the rows whose IDs match the given objects, skipping IDs that have no row.
    ''' </summary>
    Private Sub DeletetableParticipantRetrievalRow(ByVal ParticipantRetrievalList As ServiceList(Of ParticipantRetrieval), ByVal tableParticipantRetrieval As BenefitFamilyDataset.ParticipantRetrievalDataTable)
        For Each obj In ParticipantRetrievalList
            Dim row As BenefitFamilyDataset.ParticipantRetrievalRow
            row = tableParticipantRetrieval.FindByID(obj.ID)

            If Not row Is Nothing Then
                row.Delete()
            End If

        Next
    End Sub

    Private Sub DeletetableParticipantRetrievalRow(ByVal rows() As BenefitFamilyDataset.ParticipantRetrievalRow)
        For Each dr As BenefitFamilyDataset.ParticipantRetrievalRow In rows
            dr.Delete()
        Next
    End Sub

    ''' <summary>
    ''' Applies the ParticipantRetrieval objects to the table. New objects add or overwrite a row,
    ''' changed objects update only an existing row, and deletions are applied afterwards.
    ''' </summary>
    Private Sub LoadParticipantRetrievalList(ByVal ParticipantRetrievalList As ServiceList(Of ParticipantRetrieval), ByVal ParticipantRetrievalDeletedList As ServiceList(Of ParticipantRetrieval), ByVal tableParticipantRetrieval As BenefitFamilyDataset.ParticipantRetrievalDataTable)

        For Each obj In ParticipantRetrievalList

            Select Case True
                Case obj.isNew
                    Dim row As BenefitFamilyDataset.ParticipantRetrievalRow = tableParticipantRetrieval.FindByID(obj.ID)
                    If row Is Nothing Then
                        row = tableParticipantRetrieval.NewRow
                        UpdatetableParticipantRetrievalRow(row, obj)
                        tableParticipantRetrieval.AddParticipantRetrievalRow(row)
                    Else
                        UpdatetableParticipantRetrievalRow(row, obj)
                    End If
                Case obj.isChanged
                    Dim row As BenefitFamilyDataset.ParticipantRetrievalRow = tableParticipantRetrieval.FindByID(obj.ID)
                    If Not row Is Nothing Then
                        UpdatetableParticipantRetrievalRow(row, obj)
                    End If
            End Select
            Dim drParticipantRetrieval As BenefitFamilyDataset.ParticipantRetrievalRow = tableParticipantRetrieval.FindByID(obj.ID)

        Next

        DeletetableParticipantRetrievalRow(ParticipantRetrievalDeletedList, tableParticipantRetrieval)

    End Sub

#End Region

#Region "ParticipantRace"

    ''' <summary>
    ''' Creates one ParticipantRace per row and appends it to the list. A null RaceCd is loaded as
    ''' String.Empty rather than Nothing.
    ''' </summary>
    Private Sub LoadParticipantRace(ByVal rows() As BenefitFamilyDataset.ParticipantRaceRow, ByVal ParticipantRaceList As ServiceList(Of ParticipantRace))
        For Each dr As BenefitFamilyDataset.ParticipantRaceRow In rows
            Dim obj As New ParticipantRace

            obj.ID = dr.ID
            obj.Part_ID = dr.Part_ID
            If Not dr.IsRaceCdNull Then
                obj.RaceCd = dr.RaceCd
            Else
                obj.RaceCd = String.Empty
            End If
            obj.InsertStfpID = dr.InsertStfpID
            obj.InsertDt = dr.InsertDt

            ParticipantRaceList.Add(obj)
        Next
    End Sub

    ''' <summary>
    ''' An empty RaceCd is written back as DB null, so a null column survives a load and save round
    ''' trip. InsertDt is stamped only for new objects, since there are no modify columns.
    ''' </summary>
    Private Sub UpdatetableParticipantRaceRow(ByVal row As BenefitFamilyDataset.ParticipantRaceRow, ByVal obj As ParticipantRace)
        row.ID = obj.ID
        row.Part_ID = obj.Part_ID
        If Not String.IsNullOrEmpty(obj.RaceCd) Then
            row.RaceCd = obj.RaceCd
        Else
            row.SetRaceCdNull()
        End If
        row.InsertStfpID = obj.InsertStfpID
        If obj.isNew Then
            row.InsertDt = Date.UtcNow
        Else
            row.InsertDt = obj.InsertDt
        End If
    End Sub

    ''' <summary>
    ''' Deletes the rows whose IDs match the given objects, skipping IDs that have no row.
    ''' </summary>
    Private Sub DeletetableParticipantRaceRow(ByVal ParticipantRaceList As ServiceList(Of ParticipantRace), ByVal tableParticipantRace As BenefitFamilyDataset.ParticipantRaceDataTable)
        For Each obj In ParticipantRaceList
            Dim row As BenefitFamilyDataset.ParticipantRaceRow
            row = tableParticipantRace.FindByID(obj.ID)

            If Not row Is Nothing Then
                row.Delete()
            End If

        Next
    End Sub

    Private Sub DeletetableParticipantRaceRow(ByVal rows() As BenefitFamilyDataset.ParticipantRaceRow)
        For Each dr As BenefitFamilyDataset.ParticipantRaceRow In rows
            dr.Delete()
        Next
    End Sub

    ''' <summary>
    ''' Applies the ParticipantRace objects to the table. Rows are added or updated first, then the
    ''' rows for the deleted list are removed.
    ''' </summary>
    Private Sub LoadParticipantRaceList(ByVal ParticipantRaceList As ServiceList(Of ParticipantRace), ByVal ParticipantRaceDeletedList As ServiceList(Of ParticipantRace), ByVal tableParticipantRace As BenefitFamilyDataset.ParticipantRaceDataTable)

        For Each obj In ParticipantRaceList

            Select Case True
                Case obj.isNew
                    Dim row As BenefitFamilyDataset.ParticipantRaceRow = tableParticipantRace.FindByID(obj.ID)
                    If row Is Nothing Then
                        row = tableParticipantRace.NewRow
                        UpdatetableParticipantRaceRow(row, obj)
                        tableParticipantRace.AddParticipantRaceRow(row)
                    Else
                        UpdatetableParticipantRaceRow(row, obj)
                    End If
                Case obj.isChanged
                    Dim row As BenefitFamilyDataset.ParticipantRaceRow = tableParticipantRace.FindByID(obj.ID)
                    If Not row Is Nothing Then
                        UpdatetableParticipantRaceRow(row, obj)
                    End If
            End Select

            Dim drParticipantRace As BenefitFamilyDataset.ParticipantRaceRow = tableParticipantRace.FindByID(obj.ID)

        Next

        DeletetableParticipantRaceRow(ParticipantRaceDeletedList, tableParticipantRace)

    End Sub

#End Region

#Region "ParticipantWaitlist"

    ''' <summary>
    ''' Creates one ParticipantWaitlist per row and appends it to the list. No null checks are made,
    ''' so every mapped column must hold a value.
    ''' </summary>
    Private Sub LoadParticipantWaitlist(ByVal rows() As BenefitFamilyDataset.ParticipantWaitlistRow, ByVal ParticipantWaitlistList As ServiceList(Of ParticipantWaitlist))
        For Each dr As BenefitFamilyDataset.ParticipantWaitlistRow In rows
            Dim obj As New ParticipantWaitlist

            obj.ID = dr.ID
            obj.Part_ID = dr.Part_ID
            obj.ExpectedPriorityNr = dr.ExpectedPriorityNr
            obj.InsertStfpID = dr.InsertStfpID
            obj.InsertDt = dr.InsertDt
            obj.ModifyStfpID = dr.ModifyStfpID
            obj.ModifyDt = dr.ModifyDt
            obj.EffectiveDt = dr.EffectiveDt

            ParticipantWaitlistList.Add(obj)
        Next
    End Sub

    ''' <summary>
    ''' Copies a ParticipantWaitlist onto a row. InsertDt is stamped with the current UTC time for
    ''' new objects, and ModifyDt for new or changed objects; otherwise the stored times are copied.
    ''' </summary>
    Private Sub UpdatetableParticipantWaitlistRow(ByVal row As BenefitFamilyDataset.ParticipantWaitlistRow, ByVal obj As ParticipantWaitlist)
        row.ID = obj.ID
        row.Part_ID = obj.Part_ID
        row.ExpectedPriorityNr = obj.ExpectedPriorityNr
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
        row.EffectiveDt = obj.EffectiveDt
    End Sub

    ''' <summary>
    ''' Deletes the rows whose IDs match the given objects, skipping IDs that have no row.
    ''' </summary>
    Private Sub DeletetableParticipantWaitlistRow(ByVal ParticipantWaitlistList As ServiceList(Of ParticipantWaitlist), ByVal tableParticipantWaitlist As BenefitFamilyDataset.ParticipantWaitlistDataTable)
        For Each obj In ParticipantWaitlistList
            Dim row As BenefitFamilyDataset.ParticipantWaitlistRow
            row = tableParticipantWaitlist.FindByID(obj.ID)

            If Not row Is Nothing Then
                row.Delete()
            End If

        Next
    End Sub

    ''' <summary>
    ''' Deletes the given rows directly. The array is independent of the table's row collection, so
    ''' deleting rows does not affect the loop.
    ''' </summary>
    Private Sub DeletetableParticipantWaitlistRow(ByVal rows() As BenefitFamilyDataset.ParticipantWaitlistRow)
        For Each dr As BenefitFamilyDataset.ParticipantWaitlistRow In rows
            dr.Delete()
        Next
    End Sub
#End Region

 
End Class
