' Simulates one round trip of the family data. It fills a BenefitFamilyDataset with a family, two
' members and a participant, converts the dataset into a BenefitFamilyDatasetEntity, and
' serializes and deserializes that entity with DataContractSerializer. It then edits the copy and
' converts it back into the same dataset. The dataset is accepted before the first conversion, so
' the final GetChanges reports only what the write-back changed.
Imports System.Data
Imports System.IO
Imports System.Runtime.Serialization
Imports TALMEBEX.Services.ClinicServices.BusinessObjects
Imports TALMEBEX.Services.ClinicServices.Datasets

''' <summary>
''' Plays the calling service: fills a BenefitFamilyDataset as its database would, loads it into
''' an entity, sends the entity over the wire, and saves the changes that come back.
''' </summary>
Module Program

    ''' <summary>
    ''' Created once per run, so every row and object built here carries the same staff ID in both
    ''' its insert and modify stamps.
    ''' </summary>
    ReadOnly Staff As Guid = Guid.NewGuid()

    Function AddMember(ds As BenefitFamilyDataset, familyID As Guid, memberID As Integer, firstName As String) As BenefitFamilyDataset.FamilyMemberRow
        Dim row = ds.FamilyMember.NewFamilyMemberRow()
        row.ID = Guid.NewGuid() : row.BFam_ID = familyID : row.FFMemberID = memberID
        row.FirstName = firstName : row.LastName = "Rivera"
        ' The second = is a comparison, so ParentGuardianIn is True for "Ana" and False for
        ' "Luis".
        row.ParentGuardianIn = firstName = "Ana" : row.ParentGuardian2In = False : row.ProxyIn = False
        row.InsertStfpID = Staff : row.InsertDt = Date.UtcNow : row.ModifyStfpID = Staff : row.ModifyDt = Date.UtcNow
        ds.FamilyMember.AddFamilyMemberRow(row)
        Return row
    End Function

    Sub Main()
        ' The rows a database query would return: a family, two members and one participant.
        Dim ds As New BenefitFamilyDataset()
        Dim family = ds.BenefitFamily.NewBenefitFamilyRow()
        family.ID = Guid.NewGuid() : family.FFFamilyID = 1001 : family.NeedInterpreterIn = False : family.ReferredToWICCd = "SELF"
        family.InsertStfpID = Staff : family.InsertDt = Date.UtcNow : family.ModifyStfpID = Staff : family.ModifyDt = Date.UtcNow
        ds.BenefitFamily.AddBenefitFamilyRow(family)
        AddMember(ds, family.ID, 1, "Ana")
        Dim child = AddMember(ds, family.ID, 2, "Luis")
        Dim participant = ds.Participant.NewParticipantRow()
        ' Links the participant to the second member's row, which is why AddMember returns the row
        ' it adds.
        participant.ID = Guid.NewGuid() : participant.FMem_ID = child.ID : participant.SexCd = "M"
        participant.FosterChildIn = False : participant.FMEligibleIn = True
        participant.InsertStfpID = Staff : participant.InsertDt = Date.UtcNow : participant.ModifyStfpID = Staff : participant.ModifyDt = Date.UtcNow
        ds.Participant.AddParticipantRow(participant)
        ' Marks every row Unchanged. Without this, all four rows stay Added and GetChanges would
        ' also list the members loaded here.
        ds.AcceptChanges()

        Dim entity = New BenefitFamilyConvertor().LoadDatasetIntoCollection(ds)
        For Each member In entity.BenefitFamilyList(0).FamilyMemberList
            Console.WriteLine("loaded member {0} {1} with {2} participant(s)", member.FFMemberID, member.FirstName, member.ParticipantList.Count)
        Next

        ' Over the wire and back, as the service's client would send it.
        Dim serializer As New DataContractSerializer(GetType(BenefitFamilyDatasetEntity))
        Using stream As New MemoryStream()
            serializer.WriteObject(stream, entity)
            Console.WriteLine("sent the entity as {0} bytes of XML", stream.Length)
            ' WriteObject leaves the stream at its end, so it is rewound before ReadObject reads
            ' it back.
            stream.Position = 0
            ' From here on, entity is the deserialized copy, so the edits below touch that copy
            ' and not the object the convertor built.
            entity = CType(serializer.ReadObject(stream), BenefitFamilyDatasetEntity)
        End Using

        ' The client renames one member and adds another.
        Dim members = entity.BenefitFamilyList(0).FamilyMemberList
        ' Index 1 is the second member in the loaded list. The rename is paired with isChanged,
        ' the flag the convertor's update branch tests.
        members(1).FirstName = "Luisa" : members(1).isChanged = True
        members.Add(New FamilyMember With {.ID = Guid.NewGuid(), .BFam_ID = family.ID, .FFMemberID = 3, .FirstName = "Sofia",
                                           .LastName = "Rivera", .InsertStfpID = Staff, .ModifyStfpID = Staff, .isNew = True})

        Call New BenefitFamilyConvertor().LoadCollectionIntoDataset(ds, entity)
        ' GetChanges returns Nothing when no row has changed, so this loop relies on the
        ' write-back changing at least one member row.
        For Each row As BenefitFamilyDataset.FamilyMemberRow In ds.FamilyMember.GetChanges().Rows
            Console.WriteLine("saved member {0} {1}: {2}", row.FFMemberID, row.FirstName, row.RowState)
        Next
    End Sub

End Module
