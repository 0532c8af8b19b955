' Runs each listed convertor through a load and a save on a DataSet with two linked rows in every
' table. The load is compared column by column with the loaded objects. The save goes into an
' empty DataSet of the same type after every object is marked new, and the convertor must keep the
' given entity in its Entity property. For convertors that write rows, the saved DataSet must
' match the source apart from the NotWritten tables and columns; for the others it must have no
' changes at all.
Imports System.Data
Imports TALMEBEX.Services.ClinicServices.BusinessObjects
Imports TALMEBEX.Services.ClinicServices.Datasets
Imports Xunit

''' <summary>Jobs 3 to 9: the convertors of one typed DataSet each, called as a service calls them.</summary>
Public Class ConvertorTests

    ''' <summary>
    ''' Each row loads into its object. A convertor that writes rows saves new objects back into
    ''' them; the others only keep the entity they are given, as written.
    ''' </summary>
    <Theory>
    <InlineData(GetType(EBTCardConvertor), GetType(EBTCardDataSet), True)>
    <InlineData(GetType(CertificationSnapshotConvertor), GetType(CertificationSnapshotDataSet), True)>
    <InlineData(GetType(ManualFIConvertor), GetType(ManualFIDataSet), False)>
    <InlineData(GetType(ScannedDocumentConvertor), GetType(ScannedDocumentDataset), False)>
    <InlineData(GetType(LightBenefitFamilyConvertor), GetType(LightBenefitFamilyDataset), False)>
    <InlineData(GetType(FamilyRosterConvertor), GetType(FamilyRosterDataset), True)>
    <InlineData(GetType(MemberRosterConvertor), GetType(MemberRosterDataset), True)>
    <InlineData(GetType(BFPCAssignmentSearchConvertor), GetType(BFPCAssignmentSearchDataset), False)>
    <InlineData(GetType(DualParticipantSearchConvertor), GetType(DualParticipantSearchDataset), False)>
    <InlineData(GetType(FamilySearchConvertor), GetType(FamilySearchDataset), False)>
    <InlineData(GetType(FamilySearchNonSimpleConvertor), GetType(FamilySearchNonSimpleDataset), False)>
    <InlineData(GetType(InvestigatorFamilySearchConvertor), GetType(InvestigatorFamilySearchDataset), False)>
    <InlineData(GetType(RetParticipantSimpleSearchConvertor), GetType(RetParticipantSimpleSearchDataset), False)>
    <InlineData(GetType(RetParticipantAdvancedSearchConvertor), GetType(RetParticipantAdvSearchDataset), False)>
    <InlineData(GetType(WaitingListSearchDatasetConvertor), GetType(WaitingListSearchDataset), False)>
    <InlineData(GetType(StatewideListConvertor), GetType(StatewideListDataSet), False)>
    <InlineData(GetType(BenefitsAvailableConvertor), GetType(BenefitsAvailableDataSet), False)>
    Public Sub LoadsEveryRowAndSavesAsWritten(convertorType As Type, datasetType As Type, writesRows As Boolean)
        Dim ds = RowsEach(datasetType, 2)
        ' The convertor is held as Object, so its methods are bound late by name. A renamed or
        ' retyped method fails only when the test runs.
        Dim convertor As Object = Activator.CreateInstance(convertorType)

        Dim entity As Object = convertor.LoadDatasetIntoCollection(ds)
        ' When a DataSet has only one table, LoadDifferences matches every loaded object to that
        ' table, whatever the object's class name.
        Assert.Equal("", LoadDifferences(ds, entity))

        Flag(entity, True, False)
        Dim saved = CType(Activator.CreateInstance(datasetType), DataSet)
        convertor.LoadCollectionIntoDataset(saved, entity)
        ' Assert.Same requires the very instance the test passed in, not an equal copy.
        Assert.Same(entity, convertor.Entity)
        If writesRows Then
            Assert.Equal("", Differences(ds, saved))
        Else
            ' HasChanges is false only if no row in the fresh DataSet was added, changed or
            ' deleted.
            Assert.False(saved.HasChanges())
        End If
    End Sub

End Class
