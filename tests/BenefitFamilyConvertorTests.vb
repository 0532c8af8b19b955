' Checks BenefitFamilyConvertor in both directions: loading a BenefitFamilyDataset builds families
' with their member and participant lists, and saving the entity writes rows back. Load and Save
' each create a new convertor, so only the entity passes between a load and a save. RowsEach fills
' every table and links the n-th child row to the n-th parent row, and Flag sets both flags on
' every reachable object. Differences and LoadDifferences return an empty string when nothing
' differs.
Imports System.Data
Imports TALMEBEX.Services.ClinicServices.BusinessObjects
Imports TALMEBEX.Services.ClinicServices.Datasets
Imports Xunit

Public Class BenefitFamilyConvertorTests

    Private Shared Function Load(ds As BenefitFamilyDataset) As BenefitFamilyDatasetEntity
        Return New BenefitFamilyConvertor().LoadDatasetIntoCollection(ds)
    End Function

    Private Shared Sub Save(ds As BenefitFamilyDataset, entity As BenefitFamilyDatasetEntity)
        Call New BenefitFamilyConvertor().LoadCollectionIntoDataset(ds, entity)
    End Sub

    <Fact>
    Public Sub LoadsTheWholeFamilyWithEveryChildRecord()
        ' With one row per table, the extra member also belongs to the only family. The family
        ' therefore has two members, and each member has one participant.
        Dim ds = RowsEach(Of BenefitFamilyDataset)(1)
        Dim member = AddRow(ds.FamilyMember, "BFam_ID", ds.BenefitFamily(0).ID)
        AddRow(ds.Participant, "FMem_ID", member("ID"))

        Dim entity = Load(ds)

        Dim family = Assert.Single(entity.BenefitFamilyList)
        Assert.Equal(2, family.FamilyMemberList.Count)
        For Each m In family.FamilyMemberList
            Assert.Equal(m.ID, Assert.Single(m.ParticipantList).FMem_ID)
        Next
        Assert.Equal("", LoadDifferences(ds, entity))
    End Sub

    <Fact>
    Public Sub SavesNewRecordsAtEveryLevelIntoTheirRows()
        Dim ds = RowsEach(Of BenefitFamilyDataset)(1)
        Dim entity = Load(ds)
        Flag(entity, True, False)
        Dim saved As New BenefitFamilyDataset()

        Save(saved, entity)

        Assert.Equal("", Differences(ds, saved))
        ' Loaded InsertDt values are Stamp plus the column's ordinal in minutes, so a value more
        ' than a day past Stamp shows that the save wrote a new time.
        Assert.True(saved.BenefitFamily(0).InsertDt > Stamp.UtcDateTime.AddDays(1), "a new row gets the time of the save")
    End Sub

    <Fact>
    Public Sub DeletingAParticipantOrItsMemberDeletesItsBreastfeedingRows()
        ' Two rows per table give two chains. The first chain is cut at its participant and the
        ' second at its member, so every Breastfeeding row is deleted only if deletion reaches it
        ' from both levels; the save never writes that table otherwise.
        Dim ds = RowsEach(Of BenefitFamilyDataset)(2)
        Dim entity = Load(ds)
        Dim member = entity.BenefitFamilyList(0).FamilyMemberList(0)
        member.ParticipantDeletedList.AddRange(member.ParticipantList)
        member.ParticipantList.Clear()
        Dim family = entity.BenefitFamilyList(1)
        family.FamilyMemberDeletedList.AddRange(family.FamilyMemberList)
        family.FamilyMemberList.Clear()

        Save(ds, entity)

        Assert.All(ds.Breastfeeding.Rows.Cast(Of DataRow)(), Sub(row) Assert.Equal(DataRowState.Deleted, row.RowState))
    End Sub

    <Fact>
    Public Sub NullColumnsLoadAsTheCommentsSayAndSaveBackAsNull()
        Dim ds As New BenefitFamilyDataset()
        ' A Nothing value in AddRow's pairs stores DBNull, so these columns start out null.
        Dim family = AddRow(ds.BenefitFamily, "HomePhoneAreaCd", Nothing, "HomePhoneNr", Nothing, "Educator_ID", Nothing, "DoNotCallIn", Nothing)
        Dim member = AddRow(ds.FamilyMember, "BFam_ID", family("ID"))
        AddRow(ds.Participant, "FMem_ID", member("ID"), "SexCd", Nothing, "MomPart_ID", Nothing, "MomFullName", Nothing, "FosterChildDt", Nothing)
        ds.AcceptChanges()

        Dim entity = Load(ds)

        Dim loaded = entity.BenefitFamilyList(0)
        Assert.Equal(String.Empty, loaded.HomePhoneAreaCd)
        Assert.Null(loaded.HomePhoneNr)
        Assert.Equal(Guid.Empty, loaded.Educator_ID)
        Assert.Null(loaded.DoNotCallIn)
        Dim participant = loaded.FamilyMemberList(0).ParticipantList(0)
        Assert.Equal(String.Empty, participant.SexCd)
        Assert.Equal(Guid.Empty, participant.MomPart_ID)
        Assert.Null(participant.MomFullName)
        Assert.Null(participant.FosterChildDt)

        Flag(entity, False, True)
        ' Altered puts other values in every column except ID and the relation keys. A match with
        ' ds therefore shows that the save overwrote each column, for example turning
        ' HomePhoneAreaCd's String.Empty back into DBNull.
        Dim target = CType(Altered(ds), BenefitFamilyDataset)
        Save(target, entity)
        Assert.Equal("", Differences(ds, target))
    End Sub

End Class
