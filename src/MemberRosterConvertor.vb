' Copies ClinicRosterMember data between a typed MemberRosterDataset and a
' MemberRosterDatasetEntity in both directions. Loading builds a fresh entity from the table rows;
' saving applies the entity's live list as inserts or updates, then its deleted list as row
' deletions. Both public methods store the entity in _entity for the helpers, replacing whatever
' the previous call left there.
Imports System.Exception
Imports System.Data
Imports TALMEBEX.Services.Base
Imports TALMEBEX.Services.Base.BusinessObjects
Imports TALMEBEX.Services.ClinicServices.Datasets

Public Class MemberRosterConvertor

    Private _entity As MemberRosterDatasetEntity
    Public Overridable Property Entity() As MemberRosterDatasetEntity
        Get
            Return _entity
        End Get
        Set(ByVal value As MemberRosterDatasetEntity)
            _entity = value
        End Set
    End Property

    ''' <summary>
    ''' Throws if thisDataset is Nothing; an empty table yields an entity with an empty
    ''' ClinicRosterMemberList.
    ''' </summary>
    Public Overridable Function LoadDatasetIntoCollection(ByVal thisDataset As MemberRosterDataset) As MemberRosterDatasetEntity
        _entity = New MemberRosterDatasetEntity
        Dim tableClinicRosterMember As MemberRosterDataset.ClinicRosterMemberDataTable = thisDataset.ClinicRosterMember
        Call LoadClinicRosterMember(tableClinicRosterMember)
        Return _entity
    End Function

    Public Overridable Sub LoadCollectionIntoDataset(ByVal thisDataset As MemberRosterDataset, ByVal entity As MemberRosterDatasetEntity)
        _entity = entity
        Dim tableClinicRosterMember As MemberRosterDataset.ClinicRosterMemberDataTable = thisDataset.ClinicRosterMember
        Call LoadClinicRosterMemberList(tableClinicRosterMember)
    End Sub

    ''' <summary>
    ''' Rows are copied in table order; a typed row getter throws if its column holds DBNull, which
    ''' aborts the load and leaves _entity partly filled.
    ''' </summary>
    Private Sub LoadClinicRosterMember(ByVal tableClinicRosterMember As MemberRosterDataset.ClinicRosterMemberDataTable)
        Dim rowsClinicRosterMember As DataRowCollection = tableClinicRosterMember.Rows
        Dim rowClinicRosterMember As MemberRosterDataset.ClinicRosterMemberRow
        For Each rowClinicRosterMember In rowsClinicRosterMember
            Dim o As New ClinicRosterMember
            o.ID = rowClinicRosterMember.ID
            o.Cln_ID = rowClinicRosterMember.Cln_ID
            o.FFMemberID = rowClinicRosterMember.FFMemberID
            o.InsertStfpID = rowClinicRosterMember.InsertStfpID
            o.InsertDt = rowClinicRosterMember.InsertDt

            _entity.ClinicRosterMemberList.Add(o)
        Next
    End Sub

    ''' <summary>
    ''' New objects get InsertDt stamped with UtcNow, ignoring any value they carry; existing
    ''' objects keep their own InsertDt, so an updated row keeps its original stamp.
    ''' </summary>
    Private Sub UpdatetableClinicRosterMemberRow(ByVal row As MemberRosterDataset.ClinicRosterMemberRow, ByVal obj As ClinicRosterMember)
        row.ID = obj.ID
        row.Cln_ID = obj.Cln_ID
        row.FFMemberID = obj.FFMemberID
        row.InsertStfpID = obj.InsertStfpID
        If obj.isNew Then
            row.InsertDt = System.DateTime.UtcNow
        Else
            row.InsertDt = obj.InsertDt
        End If
    End Sub

    Private Sub DeletetableClinicRosterMemberRow(ByVal ClinicRosterMemberList As ServiceList(Of ClinicRosterMember), ByVal tableClinicRosterMember As MemberRosterDataset.ClinicRosterMemberDataTable)
        For Each p As ClinicRosterMember In ClinicRosterMemberList
            Dim rowClinicRosterMember As MemberRosterDataset.ClinicRosterMemberRow = CType(tableClinicRosterMember.FindByID(p.ID), MemberRosterDataset.ClinicRosterMemberRow)
            If Not (rowClinicRosterMember Is Nothing) Then
                rowClinicRosterMember.Delete()
            End If
        Next
    End Sub
    ''' <summary>
    ''' Deletes every row in the array directly, without any lookup by ID.
    ''' </summary>
    Private Sub DeletetableClinicRosterMemberRow(ByVal rows As MemberRosterDataset.ClinicRosterMemberRow())
        Dim p As MemberRosterDataset.ClinicRosterMemberRow
        For Each p In rows
            p.Delete()
        Next
    End Sub

    Private Sub LoadClinicRosterMemberList(ByVal tableClinicRosterMember As MemberRosterDataset.ClinicRosterMemberDataTable)
        Dim p As ClinicRosterMember
        For Each p In _entity.ClinicRosterMemberList
            Dim add As Boolean = True
            ' Select Case on True runs the first case whose flag is True, so an object both new
            ' and changed takes the insert path, and one that is neither leaves its row untouched.
            Select Case add
                Case p.isNew
                    ' A new object whose ID already has a row is updated in place, since adding a
                    ' second row with the same primary key would raise a constraint error.
                    Dim rowClinicRosterMember As MemberRosterDataset.ClinicRosterMemberRow = tableClinicRosterMember.FindByID(p.ID)
                    If rowClinicRosterMember Is Nothing Then
                        rowClinicRosterMember = CType(tableClinicRosterMember.NewRow(), MemberRosterDataset.ClinicRosterMemberRow)
                        Call UpdatetableClinicRosterMemberRow(rowClinicRosterMember, p)
                        tableClinicRosterMember.AddClinicRosterMemberRow(rowClinicRosterMember)
                    Else
                        Call UpdatetableClinicRosterMemberRow(rowClinicRosterMember, p)
                    End If
                Case p.isChanged
                    ' A changed object with no matching row is skipped silently rather than added.
                    Dim rowClinicRosterMember As MemberRosterDataset.ClinicRosterMemberRow = tableClinicRosterMember.FindByID(p.ID)
                    If Not (rowClinicRosterMember Is Nothing) Then
                        Call UpdatetableClinicRosterMemberRow(rowClinicRosterMember, p)
                    End If
            End Select
            Dim p1 As MemberRosterDataset.ClinicRosterMemberRow = tableClinicRosterMember.FindByID(p.ID)
        Next
        ' Deletions run last, so an ID in both lists ends deleted; Delete removes an Added row
        ' outright, marks other rows Deleted, and IDs without a row are ignored.
        Call DeletetableClinicRosterMemberRow(_entity.ClinicRosterMemberDeletedList, tableClinicRosterMember)
    End Sub

End Class
