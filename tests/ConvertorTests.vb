Imports System.Data
Imports TALMEBEX.Services.ClinicServices.BusinessObjects
Imports TALMEBEX.Services.ClinicServices.Datasets
Imports Xunit

''' <summary>The convertors of one typed DataSet each, called as a service calls them.</summary>
Public Class ConvertorTests

    ''' <summary>Jobs 3 to 8: each row loads into its object, and the save writes new objects back into rows.</summary>
    <Theory>
    <InlineData(GetType(EBTCardConvertor), GetType(EBTCardDataSet))>
    <InlineData(GetType(CertificationSnapshotConvertor), GetType(CertificationSnapshotDataSet))>
    <InlineData(GetType(FamilyRosterConvertor), GetType(FamilyRosterDataset))>
    <InlineData(GetType(MemberRosterConvertor), GetType(MemberRosterDataset))>
    Public Sub LoadsAndSavesEveryRecord(convertorType As Type, datasetType As Type)
        Dim ds = RowsEach(datasetType, 2)
        Dim convertor As Object = Activator.CreateInstance(convertorType)

        Dim entity As Object = convertor.LoadDatasetIntoCollection(ds)
        Assert.Equal("", LoadDifferences(ds, entity))

        Flag(entity, True, False)
        Dim saved = CType(Activator.CreateInstance(datasetType), DataSet)
        convertor.LoadCollectionIntoDataset(saved, entity)
        Assert.Equal("", Differences(ds, saved))
    End Sub

    ''' <summary>Jobs 5, 6, 7 and 9: each row loads into its object; the save only keeps the entity, as written.</summary>
    <Theory>
    <InlineData(GetType(ManualFIConvertor), GetType(ManualFIDataSet))>
    <InlineData(GetType(ScannedDocumentConvertor), GetType(ScannedDocumentDataset))>
    <InlineData(GetType(LightBenefitFamilyConvertor), GetType(LightBenefitFamilyDataset))>
    <InlineData(GetType(BFPCAssignmentSearchConvertor), GetType(BFPCAssignmentSearchDataset))>
    <InlineData(GetType(DualParticipantSearchConvertor), GetType(DualParticipantSearchDataset))>
    <InlineData(GetType(FamilySearchConvertor), GetType(FamilySearchDataset))>
    <InlineData(GetType(FamilySearchNonSimpleConvertor), GetType(FamilySearchNonSimpleDataset))>
    <InlineData(GetType(InvestigatorFamilySearchConvertor), GetType(InvestigatorFamilySearchDataset))>
    <InlineData(GetType(RetParticipantSimpleSearchConvertor), GetType(RetParticipantSimpleSearchDataset))>
    <InlineData(GetType(RetParticipantAdvancedSearchConvertor), GetType(RetParticipantAdvSearchDataset))>
    <InlineData(GetType(WaitingListSearchDatasetConvertor), GetType(WaitingListSearchDataset))>
    <InlineData(GetType(StatewideListConvertor), GetType(StatewideListDataSet))>
    <InlineData(GetType(BenefitsAvailableConvertor), GetType(BenefitsAvailableDataSet))>
    Public Sub LoadsEveryRowAndKeepsTheSavedEntity(convertorType As Type, datasetType As Type)
        Dim ds = RowsEach(datasetType, 2)
        Dim convertor As Object = Activator.CreateInstance(convertorType)

        Dim entity As Object = convertor.LoadDatasetIntoCollection(ds)
        Assert.Equal("", LoadDifferences(ds, entity))

        Dim other As Object = Activator.CreateInstance(entity.GetType())
        convertor.LoadCollectionIntoDataset(ds, other)
        Assert.Same(other, convertor.Entity)
        Assert.False(ds.HasChanges())
    End Sub

End Class
