' Copies clinic roster family records between the typed FamilyRosterDataset table and a
' FamilyRosterDatasetEntity. Reading builds a fresh entity with one ClinicRosterFamily per row.
' Writing adds or updates rows by ID from the entity's list, then deletes rows named in its
' deleted list. Both directions keep the entity in m_entity, which the private helpers use instead
' of a parameter, so Entity reflects the latest call and one instance should not serve concurrent
' calls.
Imports TALMEBEX.Services.Base.BusinessObjects
Imports TALMEBEX.Services.ClinicServices.Datasets

Public Class FamilyRosterConvertor
    Private m_entity As FamilyRosterDatasetEntity
    Public Overridable Property Entity() As FamilyRosterDatasetEntity
        Get
            Return Me.m_entity
        End Get
        Set(ByVal Value As FamilyRosterDatasetEntity)
            Me.m_entity = Value
        End Set
    End Property


    ''' <summary>
    '''  LoadDatasetIntoCollection()
    ''' 
    ''' Load the Dataset into the entity
    ''' </summary>
    ''' <param name="thisDataset">FamilyRosterDataset</param>
    ''' <returns>FamilyRosterDatasetEntity</returns>
    Public Overridable Function LoadDatasetIntoCollection(ByVal thisDataset As FamilyRosterDataset) As FamilyRosterDatasetEntity
        'Create the Entity
        Me.m_entity = New FamilyRosterDatasetEntity

        'Load the Dataset

        Dim tableClinicRosterFamily As FamilyRosterDataset.ClinicRosterFamilyDataTable = thisDataset.ClinicRosterFamily
        ' m_entity was just replaced, so the list filled here holds only this dataset's rows, and
        ' the result is the same object Entity now returns.
        LoadClinicRosterFamily(tableClinicRosterFamily)

        'Now that the entity has everything from the dataset, we can return it
        Return Me.m_entity
    End Function

    ''' <summary>
    '''  LoadCollectionIntoDataset()
    ''' </summary>
    ''' <param name="thisDataset">FamilyRosterDataset</param>
    ''' <param name="entity">FamilyRosterDatasetEntity</param>
    Public Overridable Sub LoadCollectionIntoDataset(ByVal thisDataset As FamilyRosterDataset, ByVal entity As FamilyRosterDatasetEntity)
        Me.m_entity = entity

        'load the dataset with the lists from the entity
        Dim tableClinicRosterFamily As FamilyRosterDataset.ClinicRosterFamilyDataTable = thisDataset.ClinicRosterFamily

        LoadClinicRosterFamilyList(tableClinicRosterFamily)

    End Sub

    Private Sub LoadClinicRosterFamily(ByVal tableClinicRosterFamily As FamilyRosterDataset.ClinicRosterFamilyDataTable)
        'Grab the rows from the table
        Dim rows As System.Data.DataRowCollection = tableClinicRosterFamily.Rows

        For Each row As FamilyRosterDataset.ClinicRosterFamilyRow In rows
            Dim obj As New ClinicRosterFamily
            obj.ID = row.ID
            obj.Cln_ID = row.Cln_ID
            ' A null column leaves the nullable property empty, and
            ' UpdatetableClinicRosterFamilyRow writes an empty value back as null, so null
            ' survives a round trip.
            If row.IsFFFamilyIDNull Then
                obj.FFFamilyID = Nothing
            Else
                obj.FFFamilyID = row.FFFamilyID
            End If
            obj.InsertStfpID = row.InsertStfpID
            obj.InsertDt = row.InsertDt
            Me.m_entity.ClinicRosterFamilyList.Add(obj)
        Next

    End Sub

    Private Sub UpdatetableClinicRosterFamilyRow(ByVal row As FamilyRosterDataset.ClinicRosterFamilyRow, ByVal obj As ClinicRosterFamily)
        row.ID = obj.ID
        row.Cln_ID = obj.Cln_ID
        If obj.FFFamilyID.HasValue Then
            row.FFFamilyID = obj.FFFamilyID.Value
        Else
            row.SetFFFamilyIDNull()
        End If

        row.InsertStfpID = obj.InsertStfpID
        ' New objects get the current UTC time as the row's insert date, whatever obj.InsertDt
        ' holds, and obj keeps its old value; other objects copy their own date.
        If obj.isNew Then
            row.InsertDt = DateTime.UtcNow
        Else
            row.InsertDt = obj.InsertDt
        End If
    End Sub

    Private Sub DeletetableClinicRosterFamilyRow(ByVal ClinicRosterFamilyList As ServiceList(Of ClinicRosterFamily), ByVal tableClinicRosterFamily As FamilyRosterDataset.ClinicRosterFamilyDataTable)
        For Each obj As ClinicRosterFamily In ClinicRosterFamilyList
            Dim row As FamilyRosterDataset.ClinicRosterFamilyRow = tableClinicRosterFamily.FindByID(obj.ID)
            If Not (row Is Nothing) Then
                ' IDs with no row are skipped above. Delete marks an existing row as Deleted, so
                ' it stays until changes are accepted, while a row added in this same pass is
                ' removed at once.
                row.Delete()
            End If
        Next
    End Sub
    Private Sub DeletetableClinicRosterFamilyRow(ByVal rows() As FamilyRosterDataset.ClinicRosterFamilyRow)
        For Each row As FamilyRosterDataset.ClinicRosterFamilyRow In rows
            row.Delete()
        Next
    End Sub
#Region "Load Method(s) for List(s)"

    Private Sub LoadClinicRosterFamilyList(ByVal tableClinicRosterFamily As FamilyRosterDataset.ClinicRosterFamilyDataTable)
        'iterate through your .Entity collection and add/update the rows in your Dataset tables

        For Each obj As ClinicRosterFamily In Me.m_entity.ClinicRosterFamilyList
            ' Only the first matching case runs: an object that is both new and changed is handled
            ' as new, and one that is neither is not written.
            Select Case True
                Case obj.isNew
                    ' A new object whose ID already has a row updates that row rather than adding
                    ' a second row under the same key.
                    Dim row As FamilyRosterDataset.ClinicRosterFamilyRow = tableClinicRosterFamily.FindByID(obj.ID)
                    If (row Is Nothing) Then
                        row = tableClinicRosterFamily.NewRow
                        'Update the entity properties to the DataRow
                        UpdatetableClinicRosterFamilyRow(row, obj)
                        tableClinicRosterFamily.AddClinicRosterFamilyRow(row)
                    Else
                        'Update the entity properties to the DataRow
                        UpdatetableClinicRosterFamilyRow(row, obj)
                    End If
                Case obj.isChanged
                    Dim row As FamilyRosterDataset.ClinicRosterFamilyRow = tableClinicRosterFamily.FindByID(obj.ID)
                    ' A changed object with no matching row gets no row created for it.
                    If Not (row Is Nothing) Then
                        'Update the entity properties to the DataRow
                        UpdatetableClinicRosterFamilyRow(row, obj)
                    End If
            End Select
            tableClinicRosterFamily.FindByID(obj.ID)
        Next

            ' Deletions follow all adds and updates, so an object in both lists ends up deleted;
            ' for example, a new object also in the deleted list is added and then removed.
            DeletetableClinicRosterFamilyRow(Me.m_entity.ClinicRosterFamilyDeletedList, tableClinicRosterFamily)
    End Sub

#End Region
End Class
