' Converts between the BenefitFamilyDatasetEntity object graph and the typed BenefitFamilyDataset.
' Going from objects to tables, LoadAppointmentList inserts or updates one row per appointment by
' ID. It then pushes each appointment's participants through LoadAppointmentParticipantList and
' finally marks rows for objects in the deleted lists as deleted. Going from tables to objects,
' LoadAppointmentParticipant and LoadSFIFoodItem build new business objects from rows and append
' them to lists. Work on the entity goes through the shared _entity field, and the entity carries
' each collection as a live list paired with a deleted list.
Imports System.Runtime.Serialization
Imports TALMEBEX.Services.Base.BusinessObjects
Imports TALMEBEX.Services.Base
Imports TALMEBEX.Services.ClinicServices.Datasets

Partial Public Class BenefitFamilyConvertor
    ''' <summary>
    ''' Entity that LoadAppointmentList reads and LoadSFIFoodItem fills; both dereference it
    ''' directly, so it must hold an instance before they run.
    ''' </summary>
    Private _entity As BenefitFamilyDatasetEntity

    Private Sub LoadAppointmentList(ByVal tableAppointment As BenefitFamilyDataset.AppointmentDataTable)
        'loop through each object in the collection
        For Each obj As Appointment In _entity.AppointmentList
            ' Select Case True runs the first case that is True, so an object flagged both new and
            ' changed takes the isNew branch, and an object flagged neither writes no row here.
            Select Case True
                Case obj.isNew
                    'Create a new row and update it
                    Dim newrow As BenefitFamilyDataset.AppointmentRow = Nothing
                    ' A new object may already have a row with its ID, for example when the same
                    ' entity is loaded into the dataset twice; looking it up first turns that into
                    ' an update instead of adding a second row with the same key.
                    newrow = tableAppointment.FindByID(obj.ID)
                    If newrow Is Nothing Then
                        newrow = tableAppointment.NewRow
                        UpdatetableAppointmentRow(newrow, obj)
                        tableAppointment.AddAppointmentRow(newrow)
                    Else
                        UpdatetableAppointmentRow(newrow, obj)
                    End If
                ' A changed object whose ID has no row is skipped, not inserted.
                Case obj.isChanged
                    'Find and Update the row
                    Dim updateRow As BenefitFamilyDataset.AppointmentRow = tableAppointment.FindByID(obj.ID)

                    If Not updateRow Is Nothing Then
                        UpdatetableAppointmentRow(updateRow, obj)
                    End If

            End Select
            ' Add Chld Collection and Child Entities 
            If Not tableAppointment.FindByID(obj.ID) Is Nothing Then
                ' Participants load whenever the appointment's row exists after the step above,
                ' including unchanged appointments already in the table. The participant table is
                ' reached through the appointment table's owning DataSet, so both tables belong to
                ' the same dataset.
                Dim AppointmentParticipantTable As BenefitFamilyDataset.AppointmentParticipantDataTable = _
                    CType(tableAppointment.DataSet, BenefitFamilyDataset).AppointmentParticipant
                LoadAppointmentParticipantList(obj.AppointmentParticipantList, obj.AppointmentParticipantDeletedList, AppointmentParticipantTable)
            End If
        Next
        'For deleted objects just tag it as Delete
        DeletetableAppointmentRow(_entity.AppointmentDeletedList, tableAppointment)
    End Sub

    ''' <summary>
    ''' Builds one AppointmentParticipant per given row and appends it, leaving existing list items
    ''' in place. Null codes become String.Empty and a null ExceedProcStandardIn becomes Nothing.
    ''' UpdatetableAppointmentParticipantRow maps both back to database nulls, so an empty code
    ''' round-trips as null.
    ''' </summary>
    Private Sub LoadAppointmentParticipant(ByVal rows() As BenefitFamilyDataset.AppointmentParticipantRow, _
        ByVal AppointmentParticipantList As ServiceList(Of AppointmentParticipant))

        For Each row As BenefitFamilyDataset.AppointmentParticipantRow In rows
            Dim newobj As New AppointmentParticipant
            newobj.ID = row.ID
            newobj.APT_Id = row.APT_Id
            newobj.Part_ID = row.Part_ID
            If row.IsAppointmentTypeCdNull Then
                newobj.AppointmentTypeCd = String.Empty
            Else
                newobj.AppointmentTypeCd = row.AppointmentTypeCd
            End If
            If row.IsAppointmentStatusCdNull Then
                newobj.AppointmentStatusCd = String.Empty
            Else
                newobj.AppointmentStatusCd = row.AppointmentStatusCd
            End If
            If row.IsExceedProcStandardInNull Then
                newobj.ExceedProcStandardIn = Nothing
            Else
                newobj.ExceedProcStandardIn = row.ExceedProcStandardIn
            End If
            newobj.InsertStfpID = row.InsertStfpID
            newobj.InsertDt = row.InsertDt
            newobj.ModifyDt = row.ModifyDt
            newobj.ModifyStfpId = row.ModifyStfpId
            'Add New Object to the list
            AppointmentParticipantList.Add(newobj)
        Next
    End Sub

    ''' <summary>
    ''' Copies an AppointmentParticipant onto a row, writing an empty or Nothing code as a database
    ''' null rather than an empty string, and a missing ExceedProcStandardIn as null.
    ''' </summary>
    Private Sub UpdatetableAppointmentParticipantRow(ByVal row As BenefitFamilyDataset.AppointmentParticipantRow, ByVal obj As AppointmentParticipant)
        row.ID = obj.ID
        row.APT_Id = obj.APT_Id
        row.Part_ID = obj.Part_ID
        If Not String.IsNullOrEmpty(obj.AppointmentTypeCd) Then
            row.AppointmentTypeCd = obj.AppointmentTypeCd
        Else
            row.SetAppointmentTypeCdNull()
        End If
        If Not String.IsNullOrEmpty(obj.AppointmentStatusCd) Then
            row.AppointmentStatusCd = obj.AppointmentStatusCd
        Else
            row.SetAppointmentStatusCdNull()
        End If
        If obj.ExceedProcStandardIn.HasValue Then
            row.ExceedProcStandardIn = obj.ExceedProcStandardIn.Value
        Else
            row.SetExceedProcStandardInNull()
        End If
        row.InsertStfpID = obj.InsertStfpID
        ' On insert the time comes from the clock, not the object: a new object gets InsertDt set
        ' to the current UTC time, so any InsertDt it carried is ignored.
        If obj.isNew Then
            row.InsertDt = DateTime.UtcNow
        Else
            row.InsertDt = obj.InsertDt
        End If
        ' A new or changed object gets ModifyDt set to now; an unchanged one keeps its own
        ' ModifyDt, so rewriting a merely loaded row leaves its modify time as it was.
        If obj.isChanged Or obj.isNew Then
            row.ModifyDt = DateTime.UtcNow
        Else
            row.ModifyDt = obj.ModifyDt
        End If
        row.ModifyStfpId = obj.ModifyStfpId
    End Sub


    ''' <summary>
    ''' Deletes the row of each listed object, found by ID; objects with no row are skipped. Per
    ''' DataRow.Delete, a row still in the Added state is removed outright, while an existing row
    ''' stays in the table as Deleted until changes are accepted.
    ''' </summary>
    Private Sub DeletetableAppointmentParticipantRow(ByVal AppointmentParticipantList As ServiceList(Of AppointmentParticipant), ByVal tableAppointmentParticipant As BenefitFamilyDataset.AppointmentParticipantDataTable)
        For Each obj As AppointmentParticipant In AppointmentParticipantList
            Dim updateRow As BenefitFamilyDataset.AppointmentParticipantRow = tableAppointmentParticipant.FindByID(obj.ID)

            If Not updateRow Is Nothing Then
                updateRow.Delete()
            End If
        Next
    End Sub
    ''' <summary>
    ''' Overload for rows the caller already holds, deleting them without any ID lookup.
    ''' </summary>
    Private Sub DeletetableAppointmentParticipantRow(ByVal rows() As BenefitFamilyDataset.AppointmentParticipantRow)
        For Each row As BenefitFamilyDataset.AppointmentParticipantRow In rows
            row.Delete()
        Next
    End Sub

    ''' <summary>
    ''' Same insert-or-update-then-delete pass as LoadAppointmentList, but for one appointment's
    ''' participants, with the live and deleted lists passed in instead of read from _entity.
    ''' </summary>
    Private Sub LoadAppointmentParticipantList(ByVal AppointmentParticipantList As ServiceList(Of AppointmentParticipant), _
      ByVal AppointmentParticipantDeletedList As ServiceList(Of AppointmentParticipant), _
      ByVal tableAppointmentParticipant As BenefitFamilyDataset.AppointmentParticipantDataTable)
        'loop through each object in the collection
        For Each obj As AppointmentParticipant In AppointmentParticipantList
            Select Case True
                Case obj.isNew
                    'Create a new row and update it
                    Dim newrow As BenefitFamilyDataset.AppointmentParticipantRow = Nothing
                    newrow = tableAppointmentParticipant.FindByID(obj.ID)
                    If newrow Is Nothing Then
                        newrow = tableAppointmentParticipant.NewRow
                        UpdatetableAppointmentParticipantRow(newrow, obj)
                        tableAppointmentParticipant.AddAppointmentParticipantRow(newrow)
                    Else
                        UpdatetableAppointmentParticipantRow(newrow, obj)
                    End If
                Case obj.isChanged
                    'Find and Update the row
                    Dim updateRow As BenefitFamilyDataset.AppointmentParticipantRow = tableAppointmentParticipant.FindByID(obj.ID)

                    If Not updateRow Is Nothing Then
                        UpdatetableAppointmentParticipantRow(updateRow, obj)
                    End If

            End Select
            Dim Part As BenefitFamilyDataset.AppointmentParticipantRow = tableAppointmentParticipant.FindByID(obj.ID)
        Next
        'For deleted objects just tag it as Delete
        DeletetableAppointmentParticipantRow(AppointmentParticipantDeletedList, tableAppointmentParticipant)
    End Sub

    ''' <summary>
    ''' Turns every SFIFoodItem row into an object appended to _entity.SFIFoodItemList, reading ID,
    ''' PCon_ID and ItemQt without null checks.
    ''' </summary>
    Private Sub LoadSFIFoodItem(ByVal tableSFIFoodItem As BenefitFamilyDataset.SFIFoodItemDataTable)
        For Each row As BenefitFamilyDataset.SFIFoodItemRow In tableSFIFoodItem.Rows
            Dim newobj As New SFIFoodItem
            newobj.ID = row.ID
            newobj.PCon_ID = row.PCon_ID
            newobj.ItemQt = row.ItemQt
            _entity.SFIFoodItemList.Add(newobj)
        Next
    End Sub

End Class

''' <summary>
''' Data contract carrying one family's benefit data across the service boundary; only members
''' marked DataMember are serialized. The converter turns each list into inserts or updates and its
''' DeletedList into row deletions, as done for appointments and participants.
''' </summary>
<DataContract()>
Public Class BenefitFamilyDatasetEntity

    <DataMember()>
    Public Property FamilyId As Guid
    <DataMember()>
    Public Property StfpId As Guid
    <DataMember()>
    Public Property FFMemberIds As String
    <DataMember()>
    Public Property Version As String

    ''' <summary>
    ''' Lacks DataMember, so DataContractSerializer leaves it out of the serialized form.
    ''' </summary>
    Public Property CertSnapshotIds As ServiceList(Of Guid) = New ServiceList(Of Guid)

    <DataMember()>
    Public Overridable Property Disconnected As Boolean
    <DataMember()>
    Public Overridable Property SessionID As Guid
    ''' <summary>
    ''' Each list starts as an empty ServiceList when the entity is constructed, so a freshly
    ''' created entity can be added to without a null check.
    ''' </summary>
    <DataMember()>
    Public Overridable Property ServiceMessages As ServiceList(Of String) = New ServiceList(Of String)
    <DataMember()>
    Public Overridable Property BenefitFamilyList As ServiceList(Of BenefitFamily) = New ServiceList(Of BenefitFamily)
    <DataMember()>
    Public Overridable Property BenefitFamilyDeletedList As ServiceList(Of BenefitFamily) = New ServiceList(Of BenefitFamily)

    <DataMember()>
    Public Overridable Property StateRxList As ServiceList(Of StateRx) = New ServiceList(Of StateRx)
    <DataMember()>
    Public Overridable Property StateRxDeletedList As ServiceList(Of StateRx) = New ServiceList(Of StateRx)

    <DataMember()>
    Public Overridable Property StateFIList As ServiceList(Of StateFI) = New ServiceList(Of StateFI)
    <DataMember()>
    Public Overridable Property StateFIDeletedList As ServiceList(Of StateFI) = New ServiceList(Of StateFI)


    <DataMember()>
    Public Overridable Property CertificationSnapshotList As ServiceList(Of CertificationSnapshot) = New ServiceList(Of CertificationSnapshot)
    <DataMember()>
    Public Overridable Property CertificationSnapshotDeletedList As ServiceList(Of CertificationSnapshot) = New ServiceList(Of CertificationSnapshot)

    <DataMember()>
    Public Overridable Property FIFoodItemList As ServiceList(Of FIFoodItem) = New ServiceList(Of FIFoodItem)
    <DataMember()>
    Public Overridable Property FIFoodItemDeletedList As ServiceList(Of FIFoodItem) = New ServiceList(Of FIFoodItem)
    <DataMember()>
    Public Overridable Property AppointmentList As ServiceList(Of Appointment) = New ServiceList(Of Appointment)
    <DataMember()>
    Public Overridable Property AppointmentDeletedList As ServiceList(Of Appointment) = New ServiceList(Of Appointment)
    <DataMember()>
    Public Overridable Property SFIFoodItemList As ServiceList(Of SFIFoodItem) = New ServiceList(Of SFIFoodItem)
    <DataMember()>
    Public Overridable Property SFIFoodItemDeletedList As ServiceList(Of SFIFoodItem) = New ServiceList(Of SFIFoodItem)
End Class
