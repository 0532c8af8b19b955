' Copies rows of the LightFamilyMember table from a LightBenefitFamilyDataset into
' LightFamilyMember objects inside a new LightBenefitFamilyDatasetEntity.
' LoadDatasetIntoCollection sets _entity first, and only then does the row loader append to it.
Imports TALMEBEX.Services.Base.BusinessObjects
Imports TALMEBEX.Services.ClinicServices.Datasets


Public Class LightBenefitFamilyConvertor

	Private _entity As LightBenefitFamilyDatasetEntity

	Public Sub New()
	End Sub

	Public Overridable Property Entity() As LightBenefitFamilyDatasetEntity
		Get
			Return _entity
		End Get
		Set(ByVal value As LightBenefitFamilyDatasetEntity)
			_entity = value
		End Set
	End Property

	Public Overridable Function LoadDatasetIntoCollection(ByVal thisDataset As LightBenefitFamilyDataset) As LightBenefitFamilyDatasetEntity

		_entity = New LightBenefitFamilyDatasetEntity()

		'NOTE:  This is protected dataset.  May not be edited unless ClinicServicesFamilyDAL is regenerated.
		'Load LightFamilyMember Table
		Dim tableLightFamilyMember As Datasets.LightBenefitFamilyDataset.LightFamilyMemberDataTable = thisDataset.LightFamilyMember
		LoadLightFamilyMember(tableLightFamilyMember)

		Return _entity

	End Function

	Public Overridable Sub LoadCollectionIntoDataset(ByVal thisDataset As LightBenefitFamilyDataset, ByVal entity As LightBenefitFamilyDatasetEntity)

		_entity = entity

	End Sub

	Private Sub LoadLightFamilyMember(ByVal tableLightFamilyMember As Datasets.LightBenefitFamilyDataset.LightFamilyMemberDataTable)

		For Each rowLightFamilyMember As Datasets.LightBenefitFamilyDataset.LightFamilyMemberRow In tableLightFamilyMember.Rows

			Dim data As LightFamilyMember = New LightFamilyMember()

			' Name is the only column checked for null. The proxyin and parent-guardian flags and
			' ID are read directly, so DBNull in any of them raises StrongTypingException on the
			' typed row.
			If (rowLightFamilyMember.IsNameNull()) Then
				data.Name = Nothing
			Else
				data.Name = rowLightFamilyMember.Name
			End If
			data.proxyin = rowLightFamilyMember.proxyin
			data.parentguardianIn = rowLightFamilyMember.parentguardianIn
			data.parentguardian2In = rowLightFamilyMember.parentguardian2In
			data.ID = rowLightFamilyMember.ID

			' Appended in row order; an empty table yields an empty list.
			_entity.LightFamilyMemberList.Add(data)
		Next
	End Sub

End Class
