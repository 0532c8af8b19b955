' Checks how IsInfant and CurrentParticipantType read a participant built by WithTypes from a
' ChildCertificationIn value and a list of type codes.
Imports TALMEBEX.Services.ClinicServices.BusinessObjects
Imports Xunit

''' <summary>Job 11: the participant rules.</summary>
Public Class ParticipantTests

    Private Shared Function WithTypes(childCertificationIn As Boolean?, ParamArray codes() As String) As Participant
        Dim participant As New Participant With {.ChildCertificationIn = childCertificationIn}
        For Each code In codes
            participant.ParticipantTypeList.Add(New ParticipantType With {.ParticipantTypeCD = code})
        Next
        Return participant
    End Function

    <Theory>
    <InlineData("I", Nothing, True)>
    <InlineData(" i ", False, True)>
    <InlineData("I", True, False)>
    <InlineData("C", Nothing, False)>
    Public Sub IsInfantFollowsTheFirstTypeUnlessCertifiedAsAChild(code As String, childCertificationIn As Boolean?, expected As Boolean)
        ' Each case adds C as a second type, so only the first code decides the result. The second
        ' case expects the code to match after trimming and without regard to case, and a False
        ' ChildCertificationIn to count like Nothing.
        Assert.Equal(expected, CBool(WithTypes(childCertificationIn, code, "C").IsInfant()))
    End Sub

    <Fact>
    Public Sub CurrentParticipantTypeIsTheFirstOfTheList()
        Dim participant = WithTypes(Nothing, "C", "I")
        Assert.Same(participant.ParticipantTypeList(0), participant.CurrentParticipantType)
        Assert.False(CBool(participant.IsInfant()))
        ' An empty type list is expected to throw ArgumentOutOfRangeException rather than return
        ' Nothing.
        Assert.Throws(Of ArgumentOutOfRangeException)(Function() WithTypes(Nothing).CurrentParticipantType)
    End Sub

End Class
