' Applies each save rule to every convertor in Writers, calling it late-bound through Object. Each
' test starts from RowsEach with one row per table, loads a fresh entity and sets the same flags
' on every reachable object with Flag. Altered supplies targets whose IDs and relation keys match
' the source while every other column differs. A match with the source after the save therefore
' shows which columns the save overwrote.
Imports System.Data
Imports TALMEBEX.Services.ClinicServices.BusinessObjects
Imports TALMEBEX.Services.ClinicServices.Datasets
Imports Xunit

''' <summary>
''' The save rules of every convertor that writes rows: a new object adds its row or updates the
''' row with its ID, a changed one updates only an existing row, one with neither flag leaves its
''' row alone, and the deleted lists delete rows, at every level.
''' </summary>
Public Class SaveRuleTests

    Public Shared ReadOnly Property Writers As TheoryData(Of Type, Type)
        Get
            Return New TheoryData(Of Type, Type) From {
                {GetType(BenefitFamilyConvertor), GetType(BenefitFamilyDataset)},
                {GetType(EBTCardConvertor), GetType(EBTCardDataSet)},
                {GetType(CertificationSnapshotConvertor), GetType(CertificationSnapshotDataSet)},
                {GetType(FamilyRosterConvertor), GetType(FamilyRosterDataset)},
                {GetType(MemberRosterConvertor), GetType(MemberRosterDataset)}}
        End Get
    End Property

    <Theory, MemberData(NameOf(Writers))>
    Public Sub NewOrChangedObjectsUpdateTheRowsThatHoldTheirIDs(convertorType As Type, datasetType As Type)
        Dim ds = RowsEach(datasetType, 1)
        ' Each pass creates its own convertor and entity, so the new pass and the changed pass
        ' never share objects.
        For Each isNew In {True, False}
            Dim convertor As Object = Activator.CreateInstance(convertorType)
            Dim entity As Object = convertor.LoadDatasetIntoCollection(ds)
            Flag(entity, isNew, Not isNew)
            Dim target = Altered(ds)

            convertor.LoadCollectionIntoDataset(target, entity)

            Assert.Equal("", Differences(ds, target))
            Dim table = ds.Tables(0)
            ' On the changed pass, the first table's InsertDt in the target must come back equal
            ' to the source's. This holds even though Altered changed that column and Differences
            ' skips it.
            If Not isNew AndAlso table.Columns.Contains("InsertDt") Then Assert.Equal(table.Rows(0)("InsertDt"), target.Tables(0).Rows(0)("InsertDt"))
        Next
    End Sub

    <Theory, MemberData(NameOf(Writers))>
    Public Sub ChangedObjectsWithoutRowsAndUnflaggedObjectsWriteNothing(convertorType As Type, datasetType As Type)
        Dim ds = RowsEach(datasetType, 1)
        Dim convertor As Object = Activator.CreateInstance(convertorType)
        Dim entity As Object = convertor.LoadDatasetIntoCollection(ds)
        ' Saving a fresh load back into its own DataSet must leave every row untouched under the
        ' flags the load gave.
        convertor.LoadCollectionIntoDataset(ds, entity)
        Assert.False(ds.HasChanges())

        Flag(entity, False, True)
        Dim empty = CType(Activator.CreateInstance(datasetType), DataSet)
        convertor.LoadCollectionIntoDataset(empty, entity)
        ' A changed object only updates a row that already exists, so every table of the empty
        ' DataSet must stay empty.
        Assert.Equal(0, empty.Tables.Cast(Of DataTable)().Sum(Function(t) t.Rows.Count))
    End Sub

    <Theory, MemberData(NameOf(Writers))>
    Public Sub DeletedListsDeleteTheirRowsAtEveryLevel(convertorType As Type, datasetType As Type)
        Dim depth = 1
        ' depth counts list levels, with the entity's own lists at 1. Each pass reloads, moves
        ' every item of the lists at that depth that have a DeletedList, and saves; the loop stops
        ' at the first depth with no such list.
        Do
            Dim ds = RowsEach(datasetType, 1)
            Dim convertor As Object = Activator.CreateInstance(convertorType)
            Dim entity As Object = convertor.LoadDatasetIntoCollection(ds)
            Dim all = Lists(entity)
            Dim moved = all.Where(Function(l) l.Depth = depth AndAlso l.Deleted IsNot Nothing).ToList()
            If moved.Count = 0 Then Exit Do
            ' kept takes objects from shallower lists only. With one row per table, each of them
            ' maps to row 0 of the table named after its class.
            Dim kept = all.Where(Function(l) l.Depth < depth).SelectMany(Function(l) l.Items.Cast(Of Object)()).ToList()
            Dim deleted As New List(Of Object)
            For Each l In moved
                For Each item In l.Items : l.Deleted.Add(item) : deleted.Add(item) : Next
                l.Items.Clear()
            Next

            convertor.LoadCollectionIntoDataset(ds, entity)

            ' Deleted objects whose class is in NotWritten, such as Breastfeeding, are skipped
            ' here.
            For Each o In deleted.Where(Function(d) Not IsNotWritten(d.GetType().Name))
                Assert.Equal(DataRowState.Deleted, ds.Tables(o.GetType().Name).Rows(0).RowState)
            Next
            For Each o In kept
                Assert.NotEqual(DataRowState.Deleted, ds.Tables(o.GetType().Name).Rows(0).RowState)
            Next
            depth += 1
        Loop
        ' At least one level must have had a DeletedList, so a convertor without any cannot pass
        ' without checking.
        Assert.True(depth > 1)
    End Sub

End Class
