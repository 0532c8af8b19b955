' Copies data in both directions between four tables of the BenefitFamilyDataset typed dataset and
' the matching business objects held in ServiceList collections. The Load methods build a new
' object for each row, turning database nulls into Guid.Empty, String.Empty or Nothing. The Update
' methods write an object onto a row, turning those same empty values back into nulls and stamping
' UTC times. The List methods walk an object list, add or update rows according to isNew and
' isChanged, and then delete the rows named in the deleted list. ParticipantRX is the parent: its
' MedicalDocumentation and ParticipantRxProdContainer children are loaded, saved and deleted
' together with it.
Imports TALMEBEX.Services.Base.BusinessObjects

Partial Public Class BenefitFamilyConvertor

#Region "Table ParticipantReferral"

#Region "Load Object"
	''' <summary>
	''' Creates one ParticipantReferral for each row and appends it to the caller's list. The list
	''' is not cleared first, so loading the same rows twice produces duplicate entries.
	''' </summary>
	Private Sub LoadParticipantReferral(ByVal rows As TALMEBEX.Services.ClinicServices.Datasets.BenefitFamilyDataset.ParticipantReferralRow(), _
							ByVal ParticipantReferralList As ServiceList(Of ParticipantReferral))

		For Each row As TALMEBEX.Services.ClinicServices.Datasets.BenefitFamilyDataset.ParticipantReferralRow In rows
			Dim obj As ParticipantReferral
			obj = New ParticipantReferral()

			obj.ID = row.ID
			obj.Part_ID = row.Part_ID
			' A typed row throws when a null column is read directly, so each nullable column is
			' checked first. A null Org_ID becomes Guid.Empty rather than Nothing, and the Update
			' method turns either one back into a null.
			If row.IsOrg_IDNull Then
				obj.Org_ID = Guid.Empty
			Else
				obj.Org_ID = row.Org_ID
			End If
			If row.IsFollowupCdNull Then
				obj.FollowupCd = String.Empty
			Else
				obj.FollowupCd = row.FollowupCd
			End If
			' TypeCd and the audit columns are read without a null check, so these columns must
			' hold values in every row loaded here.
			obj.TypeCd = row.TypeCd
			If row.IsSI_IDNull Then
				obj.SI_ID = Guid.Empty
			Else
				obj.SI_ID = row.SI_ID
			End If
			obj.InsertStfpID = row.InsertStfpID
			obj.InsertDt = row.InsertDt
			obj.ModifyStfpID = row.ModifyStfpID
			obj.ModifyDt = row.ModifyDt
			obj.RecordedDt = row.RecordedDt

			ParticipantReferralList.Add(obj)

		Next
	End Sub
#End Region 'Load Object

#Region "Update DataTable"

	''' <summary>
	''' Copies every field of the object onto the row. It serves both a freshly created detached row
	''' and an existing row, and it overwrites the ID as well.
	''' </summary>
	Private Sub UpdatetableParticipantReferralRow(ByVal row As TALMEBEX.Services.ClinicServices.Datasets.BenefitFamilyDataset.ParticipantReferralRow, _
							ByVal obj As ParticipantReferral)
		row.ID = obj.ID

		row.Part_ID = obj.Part_ID

		' There are three cases: Org_ID = Nothing gives a null, Org_ID = Guid.Empty also gives a
		' null, and any other Guid is stored. Equals on the nullable compares the wrapped value,
		' so Guid.Empty is treated like a missing value.
		If obj.Org_ID.HasValue Then
			If Not obj.Org_ID.Equals(Guid.Empty) Then
				row.Org_ID = obj.Org_ID.Value
			Else : row.SetOrg_IDNull()
			End If
		Else : row.SetOrg_IDNull()
		End If

		' Both Nothing and "" are stored as null. A FollowupCd saved as "" is therefore read back
		' by LoadParticipantReferral as String.Empty, so the round trip keeps it unchanged.
		If String.IsNullOrEmpty(obj.FollowupCd) = False Then
			row.FollowupCd = obj.FollowupCd
		Else : row.SetFollowupCdNull()
		End If

		row.TypeCd = obj.TypeCd

		If obj.SI_ID.HasValue Then
			If Not obj.SI_ID.Equals(Guid.Empty) Then
				row.SI_ID = obj.SI_ID.Value
			Else : row.SetSI_IDNull()
			End If
		Else : row.SetSI_IDNull()
		End If

		row.InsertStfpID = obj.InsertStfpID

		' A new object gets the current UTC time as its insert time. An existing object carries
		' its loaded InsertDt back, so re-saving never moves the original insert time.
		' InsertStfpID is copied as given in both cases.
		If obj.isNew Then
			row.InsertDt = DateTime.UtcNow()
		Else : row.InsertDt = obj.InsertDt
		End If

		row.ModifyStfpID = obj.ModifyStfpID

		' LoadParticipantReferralList only calls this method for new or changed objects, so on
		' that path ModifyDt is always restamped with the current UTC time. The else branch keeps
		' the loaded value for any other caller.
		If obj.isChanged Or obj.isNew Then
			row.ModifyDt = DateTime.UtcNow()
		Else : row.ModifyDt = obj.ModifyDt
		End If

		row.RecordedDt = obj.RecordedDt


	End Sub
#End Region 'Update DataTable

#Region "Delete Table Row"
	''' <summary>
	''' Marks the row of each listed object as deleted, looking it up by primary key. An object with
	''' no row in the table, for example one that was never saved, is skipped. DataRow.Delete
	''' removes a row that was only added, and flags a stored row for deletion on the next update.
	''' </summary>
	Private Sub DeletetableParticipantReferralRow(ByVal ParticipantReferralList As ServiceList(Of ParticipantReferral), _
							ByVal tableParticipantReferral As TALMEBEX.Services.ClinicServices.Datasets.BenefitFamilyDataset.ParticipantReferralDataTable)
		For Each obj As ParticipantReferral In ParticipantReferralList

			Dim row As TALMEBEX.Services.ClinicServices.Datasets.BenefitFamilyDataset.ParticipantReferralRow
			row = tableParticipantReferral.FindByID(obj.ID)
			If row Is Nothing = False Then
				row.Delete()
			End If
		Next

	End Sub

	''' <summary>
	''' Deletes every given row with no lookup. The caller passes rows it already holds, such as
	''' child rows taken from a parent row.
	''' </summary>
	Private Sub DeletetableParticipantReferralRow(ByVal rows As TALMEBEX.Services.ClinicServices.Datasets.BenefitFamilyDataset.ParticipantReferralRow())

		For Each row As TALMEBEX.Services.ClinicServices.Datasets.BenefitFamilyDataset.ParticipantReferralRow In rows

			row.Delete()
		Next

	End Sub
#End Region 'Delete Table

#Region "Load Object List"
	''' <summary>
	''' Select Case True runs only the first case whose flag is true, so isNew wins over isChanged.
	''' A new object whose ID already has a row, for example because it was saved earlier into this
	''' same dataset, updates that row instead of adding a second row with the same key. A changed
	''' object with no row is skipped. An object that is neither new nor changed leaves its row as
	''' it is.
	''' </summary>
	Private Sub LoadParticipantReferralList(ByVal ParticipantReferralList As ServiceList(Of ParticipantReferral), _
							ByVal ParticipantReferralDeletedList As ServiceList(Of ParticipantReferral), _
							ByVal tableParticipantReferral As TALMEBEX.Services.ClinicServices.Datasets.BenefitFamilyDataset.ParticipantReferralDataTable)
		For Each obj As ParticipantReferral In ParticipantReferralList
			Select Case True
				Case obj.isNew
					Dim row As TALMEBEX.Services.ClinicServices.Datasets.BenefitFamilyDataset.ParticipantReferralRow
					row = tableParticipantReferral.FindByID(obj.ID)
					If row Is Nothing Then
						' NewRow gives a detached row of the table's schema. It is filled before
						' AddParticipantReferralRow, so the key and any required columns already
						' hold values when the row joins the table.
						row = CType(tableParticipantReferral.NewRow(), TALMEBEX.Services.ClinicServices.Datasets.BenefitFamilyDataset.ParticipantReferralRow)
						UpdatetableParticipantReferralRow(row, obj)
						tableParticipantReferral.AddParticipantReferralRow(row)
					Else : UpdatetableParticipantReferralRow(row, obj)
					End If
				Case obj.isChanged
					Dim row As TALMEBEX.Services.ClinicServices.Datasets.BenefitFamilyDataset.ParticipantReferralRow
					row = tableParticipantReferral.FindByID(obj.ID)
					If row Is Nothing = False Then
						UpdatetableParticipantReferralRow(row, obj)
					End If
			End Select
			Dim objRow As TALMEBEX.Services.ClinicServices.Datasets.BenefitFamilyDataset.ParticipantReferralRow
			objRow = tableParticipantReferral.FindByID(obj.ID)
			If objRow Is Nothing = False Then
			End If
		Next

		' Deletions run after the adds and updates. An ID that appears in both the live list and
		' the deleted list therefore ends up deleted.
		DeletetableParticipantReferralRow(ParticipantReferralDeletedList, tableParticipantReferral)

	End Sub
#End Region 'Load Object List

#End Region 'Table ParticipantReferral

#Region "Table ParticipantRX"

#Region "Load Object"
	''' <summary>
	''' Builds each ParticipantRX the same way and attaches its MedicalDocumentation and
	''' ParticipantRxProdContainer children before adding it to the list. Nullable strings such as
	''' Comment become Nothing here, not String.Empty, and nullable dates become Nothing.
	''' </summary>
	Private Sub LoadParticipantRX(ByVal rows As TALMEBEX.Services.ClinicServices.Datasets.BenefitFamilyDataset.ParticipantRXRow(), _
							ByVal ParticipantRXList As ServiceList(Of ParticipantRX))

		For Each row As TALMEBEX.Services.ClinicServices.Datasets.BenefitFamilyDataset.ParticipantRXRow In rows
			Dim obj As ParticipantRX
			obj = New ParticipantRX()

			obj.ID = row.ID
			obj.Part_ID = row.Part_ID
			obj.SRx_ID = row.SRx_ID
			obj.Name = row.Name
			If row.IsPPro_IDNull Then
				obj.PPro_ID = Guid.Empty
			Else
				obj.PPro_ID = row.PPro_ID
			End If
			obj.SpecialDietIn = row.SpecialDietIn
			obj.VerifiedIn = row.VerifiedIn
			obj.DuplicateIn = row.DuplicateIn
			obj.EditableIn = row.EditableIn
			obj.LockUseofPkgIn = row.LockUseofPkgIn
			If row.IsCommentNull Then
				obj.Comment = Nothing
			Else
				obj.Comment = row.Comment
			End If
			obj.InsertStfpID = row.InsertStfpID
			obj.InsertDt = row.InsertDt
			obj.ModifyStfpID = row.ModifyStfpID
			obj.ModifyDt = row.ModifyDt
			' SRx1_ID and SRX2_ID follow the same rule as PPro_ID: a null column reads as
			' Guid.Empty, and UpdatetableParticipantRXRow writes Guid.Empty back as null.
			If row.IsSRx1_IDNull Then
				obj.SRx1_ID = Guid.Empty
			Else
				obj.SRx1_ID = row.SRx1_ID
			End If
			If row.IsSRX2_IDNull Then
				obj.SRX2_ID = Guid.Empty
			Else
				obj.SRX2_ID = row.SRX2_ID
			End If
			obj.SelfReportingIn = row.SelfReportingIn
			If row.IsSelfReportingDetailNull Then
				obj.SelfReportingDetail = Nothing
			Else
				obj.SelfReportingDetail = row.SelfReportingDetail
			End If
			If row.IsTailoredStfpIDNull Then
				obj.TailoredStfpID = Guid.Empty
			Else
				obj.TailoredStfpID = row.TailoredStfpID
			End If
			If row.IsEffectiveEndDtNull Then
				obj.EffectiveEndDt = Nothing
			Else
				obj.EffectiveEndDt = row.EffectiveEndDt
			End If
			obj.EffectiveBegDt = row.EffectiveBegDt
			If row.IsTailoredDtNull Then
				obj.TailoredDt = Nothing
			Else
				obj.TailoredDt = row.TailoredDt
			End If
			If row.IsCreateDtNull Then
				obj.CreateDt = Nothing
			Else
				obj.CreateDt = row.CreateDt
			End If
			If row.IsCreateStfpIdNull Then
				obj.CreateStfpId = Guid.Empty
			Else
				obj.CreateStfpId = row.CreateStfpId
			End If
			If row.IsUpdateDtNull Then
				obj.UpdateDt = Nothing
			Else
				obj.UpdateDt = row.UpdateDt
			End If
			If row.IsUpdateStfpIdNull Then
				obj.UpdateStfpId = Guid.Empty
			Else
				obj.UpdateStfpId = row.UpdateStfpId
			End If

			' The typed row's child accessors return only the related rows already present in this
			' dataset. Children missing from the dataset leave the lists empty, and no error is
			' raised.
			LoadMedicalDocumentation(row.GetMedicalDocumentationRows(), obj.MedicalDocumentationList)
			LoadParticipantRxProdContainer(row.GetParticipantRxProdContainerRows(), obj.ParticipantRxProdContainerList)

			ParticipantRXList.Add(obj)

		Next
	End Sub
#End Region 'Load Object

#Region "Update DataTable"

	''' <summary>
	''' Writes a ParticipantRX onto its row. Guid columns treat both Nothing and Guid.Empty as null.
	''' Date and string columns only treat Nothing (and "" for strings) as null. The child tables
	''' are not touched here; LoadParticipantRXList handles them separately.
	''' </summary>
	Private Sub UpdatetableParticipantRXRow(ByVal row As TALMEBEX.Services.ClinicServices.Datasets.BenefitFamilyDataset.ParticipantRXRow, _
							ByVal obj As ParticipantRX)
		row.ID = obj.ID

		row.Part_ID = obj.Part_ID

		row.SRx_ID = obj.SRx_ID

		row.Name = obj.Name

		If obj.PPro_ID.HasValue Then
			If Not obj.PPro_ID.Equals(Guid.Empty) Then
				row.PPro_ID = obj.PPro_ID.Value
			Else : row.SetPPro_IDNull()
			End If
		Else : row.SetPPro_IDNull()
		End If

		row.SpecialDietIn = obj.SpecialDietIn

		row.VerifiedIn = obj.VerifiedIn

		row.DuplicateIn = obj.DuplicateIn

		row.EditableIn = obj.EditableIn

		row.LockUseofPkgIn = obj.LockUseofPkgIn

		If String.IsNullOrEmpty(obj.Comment) = False Then
			row.Comment = obj.Comment
		Else : row.SetCommentNull()
		End If

		row.InsertStfpID = obj.InsertStfpID

		If obj.isNew Then
			row.InsertDt = DateTime.UtcNow()
		Else : row.InsertDt = obj.InsertDt
		End If

		row.ModifyStfpID = obj.ModifyStfpID

		If obj.isChanged Or obj.isNew Then
			row.ModifyDt = DateTime.UtcNow()
		Else : row.ModifyDt = obj.ModifyDt
		End If

		If obj.SRx1_ID.HasValue Then
			If Not obj.SRx1_ID.Equals(Guid.Empty) Then
				row.SRx1_ID = obj.SRx1_ID.Value
			Else : row.SetSRx1_IDNull()
			End If
		Else : row.SetSRx1_IDNull()
		End If

		If obj.SRX2_ID.HasValue Then
			If Not obj.SRX2_ID.Equals(Guid.Empty) Then
				row.SRX2_ID = obj.SRX2_ID.Value
			Else : row.SetSRX2_IDNull()
			End If
		Else : row.SetSRX2_IDNull()
		End If

		row.SelfReportingIn = obj.SelfReportingIn

		If String.IsNullOrEmpty(obj.SelfReportingDetail) = False Then
			row.SelfReportingDetail = obj.SelfReportingDetail
		Else : row.SetSelfReportingDetailNull()
		End If

		If obj.TailoredStfpID.HasValue Then
			If Not obj.TailoredStfpID.Equals(Guid.Empty) Then
				row.TailoredStfpID = obj.TailoredStfpID.Value
			Else : row.SetTailoredStfpIDNull()
			End If
		Else : row.SetTailoredStfpIDNull()
		End If

		' Nullable dates have no sentinel value. EffectiveEndDt = Nothing stores a null, and any
		' date, even DateTime.MinValue, is stored as given.
		If obj.EffectiveEndDt.HasValue Then
			row.EffectiveEndDt = obj.EffectiveEndDt.Value
		Else : row.SetEffectiveEndDtNull()
		End If

		row.EffectiveBegDt = obj.EffectiveBegDt

		If obj.TailoredDt.HasValue Then
			row.TailoredDt = obj.TailoredDt.Value
		Else : row.SetTailoredDtNull()
		End If

		If obj.CreateDt.HasValue Then
			row.CreateDt = obj.CreateDt.Value
		Else : row.SetCreateDtNull()
		End If

		If obj.CreateStfpId.HasValue Then
			If Not obj.CreateStfpId.Equals(Guid.Empty) Then
				row.CreateStfpId = obj.CreateStfpId.Value
			Else : row.SetCreateStfpIdNull()
			End If
		Else : row.SetCreateStfpIdNull()
		End If

		If obj.UpdateDt.HasValue Then
			row.UpdateDt = obj.UpdateDt.Value
		Else : row.SetUpdateDtNull()
		End If

		If obj.UpdateStfpId.HasValue Then
			If Not obj.UpdateStfpId.Equals(Guid.Empty) Then
				row.UpdateStfpId = obj.UpdateStfpId.Value
			Else : row.SetUpdateStfpIdNull()
			End If
		Else : row.SetUpdateStfpIdNull()
		End If


	End Sub
#End Region 'Update DataTable

#Region "Delete Table Row"
	''' <summary>
	''' For each listed RX that has a row, deletes its ParticipantRxProdContainer and
	''' MedicalDocumentation rows before the parent row, so no child row is left referring to a
	''' removed parent.
	''' </summary>
	Private Sub DeletetableParticipantRXRow(ByVal ParticipantRXList As ServiceList(Of ParticipantRX), _
							ByVal tableParticipantRX As TALMEBEX.Services.ClinicServices.Datasets.BenefitFamilyDataset.ParticipantRXDataTable)
		For Each obj As ParticipantRX In ParticipantRXList

			Dim row As TALMEBEX.Services.ClinicServices.Datasets.BenefitFamilyDataset.ParticipantRXRow
			row = tableParticipantRX.FindByID(obj.ID)
			If row Is Nothing = False Then
				' The child rows are collected while the parent row is still intact, before the
				' row.Delete() below changes its state.
				DeletetableParticipantRxProdContainerRow(row.GetParticipantRxProdContainerRows)
				DeletetableMedicalDocumentationRow(row.GetMedicalDocumentationRows)
				row.Delete()
			End If
		Next

	End Sub

	''' <summary>
	''' Deletes each given RX row together with its children, in the same child-first order as the
	''' list overload.
	''' </summary>
	Private Sub DeletetableParticipantRXRow(ByVal rows As TALMEBEX.Services.ClinicServices.Datasets.BenefitFamilyDataset.ParticipantRXRow())

		For Each row As TALMEBEX.Services.ClinicServices.Datasets.BenefitFamilyDataset.ParticipantRXRow In rows

			DeletetableParticipantRxProdContainerRow(row.GetParticipantRxProdContainerRows)
			DeletetableMedicalDocumentationRow(row.GetMedicalDocumentationRows)
			row.Delete()
		Next

	End Sub
#End Region 'Delete Table

#Region "Load Object List"
	''' <summary>
	''' Saves each parent row first and then the object's children into sibling tables of the same
	''' dataset. The parent row therefore exists in the table before any child row that carries its
	''' ID in PRx_ID is added. Deleted parents are handled last and take their children with them.
	''' </summary>
	Private Sub LoadParticipantRXList(ByVal ParticipantRXList As ServiceList(Of ParticipantRX), _
							ByVal ParticipantRXDeletedList As ServiceList(Of ParticipantRX), _
							ByVal tableParticipantRX As TALMEBEX.Services.ClinicServices.Datasets.BenefitFamilyDataset.ParticipantRXDataTable)
		For Each obj As ParticipantRX In ParticipantRXList
			Select Case True
				Case obj.isNew
					Dim row As TALMEBEX.Services.ClinicServices.Datasets.BenefitFamilyDataset.ParticipantRXRow
					row = tableParticipantRX.FindByID(obj.ID)
					If row Is Nothing Then
						row = CType(tableParticipantRX.NewRow(), TALMEBEX.Services.ClinicServices.Datasets.BenefitFamilyDataset.ParticipantRXRow)
						UpdatetableParticipantRXRow(row, obj)
						tableParticipantRX.AddParticipantRXRow(row)
					Else : UpdatetableParticipantRXRow(row, obj)
					End If
				Case obj.isChanged
					Dim row As TALMEBEX.Services.ClinicServices.Datasets.BenefitFamilyDataset.ParticipantRXRow
					row = tableParticipantRX.FindByID(obj.ID)
					If row Is Nothing = False Then
						UpdatetableParticipantRXRow(row, obj)
					End If
			End Select
			' Children are synced whenever the parent row exists, even if the parent itself is
			' neither new nor changed. An edit to only a child is therefore still saved. A changed
			' parent whose row is missing has all of its child lists ignored.
			Dim objRow As TALMEBEX.Services.ClinicServices.Datasets.BenefitFamilyDataset.ParticipantRXRow
			objRow = tableParticipantRX.FindByID(obj.ID)
			If objRow Is Nothing = False Then
				' The child tables are reached through the parent table's DataSet. The RX table
				' must belong to a BenefitFamilyDataset, because otherwise DataSet is Nothing and
				' the member access fails.
				Dim recMedicalDocumentation As TALMEBEX.Services.ClinicServices.Datasets.BenefitFamilyDataset.MedicalDocumentationDataTable = CType(tableParticipantRX.DataSet, TALMEBEX.Services.ClinicServices.Datasets.BenefitFamilyDataset).MedicalDocumentation
				LoadMedicalDocumentationList(obj.MedicalDocumentationList, obj.MedicalDocumentationDeletedList, recMedicalDocumentation)
				Dim recParticipantRxProdContainer As TALMEBEX.Services.ClinicServices.Datasets.BenefitFamilyDataset.ParticipantRxProdContainerDataTable = CType(tableParticipantRX.DataSet, TALMEBEX.Services.ClinicServices.Datasets.BenefitFamilyDataset).ParticipantRxProdContainer
				LoadParticipantRxProdContainerList(obj.ParticipantRxProdContainerList, obj.ParticipantRxProdContainerDeletedList, recParticipantRxProdContainer)
			End If
		Next

		' Deleted parents go through the list overload, which removes their child rows first.
		DeletetableParticipantRXRow(ParticipantRXDeletedList, tableParticipantRX)

	End Sub
#End Region 'Load Object List

#End Region 'Table ParticipantRX

#Region "Table MedicalDocumentation"

#Region "Load Object"
	''' <summary>
	''' Turns MedicalDocumentation rows into objects. A null DocumentationIDNr or SpclForRenewDt
	''' becomes Nothing. A null MedicalDiagCd becomes String.Empty, while the other nullable strings
	''' become Nothing.
	''' </summary>
	Private Sub LoadMedicalDocumentation(ByVal rows As TALMEBEX.Services.ClinicServices.Datasets.BenefitFamilyDataset.MedicalDocumentationRow(), _
							ByVal MedicalDocumentationList As ServiceList(Of MedicalDocumentation))

		For Each row As TALMEBEX.Services.ClinicServices.Datasets.BenefitFamilyDataset.MedicalDocumentationRow In rows
			Dim obj As MedicalDocumentation
			obj = New MedicalDocumentation()

			obj.ID = row.ID
			If row.IsDocumentationIDNrNull Then
				obj.DocumentationIDNr = Nothing
			Else
				obj.DocumentationIDNr = row.DocumentationIDNr
			End If
			obj.PRx_ID = row.PRx_ID
			obj.ReligiousNeedIn = row.ReligiousNeedIn
			obj.MedicalDocumentationIn = row.MedicalDocumentationIn
			If row.IsMedicalDiagCdNull Then
				obj.MedicalDiagCd = String.Empty
			Else
				obj.MedicalDiagCd = row.MedicalDiagCd
			End If
			If row.IsMedicalDetailNull Then
				obj.MedicalDetail = Nothing
			Else
				obj.MedicalDetail = row.MedicalDetail
			End If
			If row.IsApprovedByNmNull Then
				obj.ApprovedByNm = Nothing
			Else
				obj.ApprovedByNm = row.ApprovedByNm
			End If
			If row.IsPrescribingAuthNmNull Then
				obj.PrescribingAuthNm = Nothing
			Else
				obj.PrescribingAuthNm = row.PrescribingAuthNm
			End If
			obj.InsertStfpID = row.InsertStfpID
			obj.InsertDt = row.InsertDt
			obj.ModifyStfpID = row.ModifyStfpID
			obj.ModifyDt = row.ModifyDt
			obj.EffectiveDt = row.EffectiveDt
			If row.IsSpclForRenewDtNull Then
				obj.SpclForRenewDt = Nothing
			Else
				obj.SpclForRenewDt = row.SpclForRenewDt
			End If

			MedicalDocumentationList.Add(obj)

		Next
	End Sub
#End Region 'Load Object

#Region "Update DataTable"

	''' <summary>
	''' Writes a MedicalDocumentation object onto its row, using the same null, insert-time and
	''' modify-time rules as the other Update methods.
	''' </summary>
	Private Sub UpdatetableMedicalDocumentationRow(ByVal row As TALMEBEX.Services.ClinicServices.Datasets.BenefitFamilyDataset.MedicalDocumentationRow, _
							ByVal obj As MedicalDocumentation)
		row.ID = obj.ID

		' DocumentationIDNr has no sentinel value, so only Nothing becomes a null and any number,
		' including 0, is stored.
		If obj.DocumentationIDNr.HasValue Then
			row.DocumentationIDNr = obj.DocumentationIDNr.Value
		Else : row.SetDocumentationIDNrNull()
		End If

		row.PRx_ID = obj.PRx_ID

		row.ReligiousNeedIn = obj.ReligiousNeedIn

		row.MedicalDocumentationIn = obj.MedicalDocumentationIn

		' Both "" and Nothing become null. The Load method reads the column back as String.Empty,
		' so an empty code keeps its value across a save and reload.
		If String.IsNullOrEmpty(obj.MedicalDiagCd) = False Then
			row.MedicalDiagCd = obj.MedicalDiagCd
		Else : row.SetMedicalDiagCdNull()
		End If

		If String.IsNullOrEmpty(obj.MedicalDetail) = False Then
			row.MedicalDetail = obj.MedicalDetail
		Else : row.SetMedicalDetailNull()
		End If

		If String.IsNullOrEmpty(obj.ApprovedByNm) = False Then
			row.ApprovedByNm = obj.ApprovedByNm
		Else : row.SetApprovedByNmNull()
		End If

		If String.IsNullOrEmpty(obj.PrescribingAuthNm) = False Then
			row.PrescribingAuthNm = obj.PrescribingAuthNm
		Else : row.SetPrescribingAuthNmNull()
		End If

		row.InsertStfpID = obj.InsertStfpID

		If obj.isNew Then
			row.InsertDt = DateTime.UtcNow()
		Else : row.InsertDt = obj.InsertDt
		End If

		row.ModifyStfpID = obj.ModifyStfpID

		If obj.isChanged Or obj.isNew Then
			row.ModifyDt = DateTime.UtcNow()
		Else : row.ModifyDt = obj.ModifyDt
		End If

		row.EffectiveDt = obj.EffectiveDt

		If obj.SpclForRenewDt.HasValue Then
			row.SpclForRenewDt = obj.SpclForRenewDt.Value
		Else : row.SetSpclForRenewDtNull()
		End If


	End Sub
#End Region 'Update DataTable

#Region "Delete Table Row"
	''' <summary>
	''' Marks the row of each listed MedicalDocumentation as deleted, found by ID. Objects without a
	''' row are ignored.
	''' </summary>
	Private Sub DeletetableMedicalDocumentationRow(ByVal MedicalDocumentationList As ServiceList(Of MedicalDocumentation), _
							ByVal tableMedicalDocumentation As TALMEBEX.Services.ClinicServices.Datasets.BenefitFamilyDataset.MedicalDocumentationDataTable)
		For Each obj As MedicalDocumentation In MedicalDocumentationList

			Dim row As TALMEBEX.Services.ClinicServices.Datasets.BenefitFamilyDataset.MedicalDocumentationRow
			row = tableMedicalDocumentation.FindByID(obj.ID)
			If row Is Nothing = False Then
				row.Delete()
			End If
		Next

	End Sub

	''' <summary>
	''' Deletes the given rows directly. DeletetableParticipantRXRow calls this with a parent's
	''' child rows.
	''' </summary>
	Private Sub DeletetableMedicalDocumentationRow(ByVal rows As TALMEBEX.Services.ClinicServices.Datasets.BenefitFamilyDataset.MedicalDocumentationRow())

		For Each row As TALMEBEX.Services.ClinicServices.Datasets.BenefitFamilyDataset.MedicalDocumentationRow In rows

			row.Delete()
		Next

	End Sub
#End Region 'Delete Table

#Region "Load Object List"
	''' <summary>
	''' Runs once per ParticipantRX with that parent's own child lists. New objects are added or
	''' update an existing row with the same ID, changed objects update their row if it exists, and
	''' objects in the deleted list are removed last.
	''' </summary>
	Private Sub LoadMedicalDocumentationList(ByVal MedicalDocumentationList As ServiceList(Of MedicalDocumentation), _
							ByVal MedicalDocumentationDeletedList As ServiceList(Of MedicalDocumentation), _
							ByVal tableMedicalDocumentation As TALMEBEX.Services.ClinicServices.Datasets.BenefitFamilyDataset.MedicalDocumentationDataTable)
		For Each obj As MedicalDocumentation In MedicalDocumentationList
			Select Case True
				Case obj.isNew
					Dim row As TALMEBEX.Services.ClinicServices.Datasets.BenefitFamilyDataset.MedicalDocumentationRow
					row = tableMedicalDocumentation.FindByID(obj.ID)
					If row Is Nothing Then
						row = CType(tableMedicalDocumentation.NewRow(), TALMEBEX.Services.ClinicServices.Datasets.BenefitFamilyDataset.MedicalDocumentationRow)
						UpdatetableMedicalDocumentationRow(row, obj)
						tableMedicalDocumentation.AddMedicalDocumentationRow(row)
					Else : UpdatetableMedicalDocumentationRow(row, obj)
					End If
				Case obj.isChanged
					Dim row As TALMEBEX.Services.ClinicServices.Datasets.BenefitFamilyDataset.MedicalDocumentationRow
					row = tableMedicalDocumentation.FindByID(obj.ID)
					If row Is Nothing = False Then
						UpdatetableMedicalDocumentationRow(row, obj)
					End If
			End Select
			Dim objRow As TALMEBEX.Services.ClinicServices.Datasets.BenefitFamilyDataset.MedicalDocumentationRow
			objRow = tableMedicalDocumentation.FindByID(obj.ID)
			If objRow Is Nothing = False Then
			End If
		Next

		DeletetableMedicalDocumentationRow(MedicalDocumentationDeletedList, tableMedicalDocumentation)

	End Sub
#End Region 'Load Object List

#End Region 'Table MedicalDocumentation

#Region "Table ParticipantRxProdContainer"

#Region "Load Object"
	''' <summary>
	''' Turns ParticipantRxProdContainer rows into objects. MedDoc_ID maps null to Guid.Empty,
	''' OddEvenCd maps null to String.Empty, and DirectShipIn and ContainerDuplicationNr map null to
	''' Nothing.
	''' </summary>
	Private Sub LoadParticipantRxProdContainer(ByVal rows As TALMEBEX.Services.ClinicServices.Datasets.BenefitFamilyDataset.ParticipantRxProdContainerRow(), _
							ByVal ParticipantRxProdContainerList As ServiceList(Of ParticipantRxProdContainer))

		For Each row As TALMEBEX.Services.ClinicServices.Datasets.BenefitFamilyDataset.ParticipantRxProdContainerRow In rows
			Dim obj As ParticipantRxProdContainer
			obj = New ParticipantRxProdContainer()

			obj.ID = row.ID
			obj.PRx_ID = row.PRx_ID
			obj.PCon_ID = row.PCon_ID
			If row.IsMedDoc_IDNull Then
				obj.MedDoc_ID = Guid.Empty
			Else
				obj.MedDoc_ID = row.MedDoc_ID
			End If
			If row.IsOddEvenCdNull Then
				obj.OddEvenCd = String.Empty
			Else
				obj.OddEvenCd = row.OddEvenCd
			End If
			If row.IsDirectShipInNull Then
				obj.DirectShipIn = Nothing
			Else
				obj.DirectShipIn = row.DirectShipIn
			End If
			If row.IsContainerDuplicationNrNull Then
				obj.ContainerDuplicationNr = Nothing
			Else
				obj.ContainerDuplicationNr = row.ContainerDuplicationNr
			End If
			obj.InsertStfpID = row.InsertStfpID
			obj.InsertDt = row.InsertDt
			obj.ModifyStfpID = row.ModifyStfpID
			obj.ModifyDt = row.ModifyDt


			ParticipantRxProdContainerList.Add(obj)

		Next
	End Sub
#End Region 'Load Object

#Region "Update DataTable"

	''' <summary>
	''' Writes a ParticipantRxProdContainer object onto its row. A null MedDoc_ID is stored when the
	''' object holds either Nothing or Guid.Empty.
	''' </summary>
	Private Sub UpdatetableParticipantRxProdContainerRow(ByVal row As TALMEBEX.Services.ClinicServices.Datasets.BenefitFamilyDataset.ParticipantRxProdContainerRow, _
							ByVal obj As ParticipantRxProdContainer)
		row.ID = obj.ID

		row.PRx_ID = obj.PRx_ID

		row.PCon_ID = obj.PCon_ID

		If obj.MedDoc_ID.HasValue Then
			If Not obj.MedDoc_ID.Equals(Guid.Empty) Then
				row.MedDoc_ID = obj.MedDoc_ID.Value
			Else : row.SetMedDoc_IDNull()
			End If
		Else : row.SetMedDoc_IDNull()
		End If

		If String.IsNullOrEmpty(obj.OddEvenCd) = False Then
			row.OddEvenCd = obj.OddEvenCd
		Else : row.SetOddEvenCdNull()
		End If

		' DirectShipIn keeps three states: Nothing stores a null, and True and False are stored as
		' given.
		If obj.DirectShipIn.HasValue Then
			row.DirectShipIn = obj.DirectShipIn.Value
		Else : row.SetDirectShipInNull()
		End If

		' Only Nothing becomes a null. ContainerDuplicationNr = 0 is stored as 0, unlike the ID
		' columns, where Guid.Empty also turns into a null.
		If obj.ContainerDuplicationNr.HasValue Then
			row.ContainerDuplicationNr = obj.ContainerDuplicationNr.Value
		Else : row.SetContainerDuplicationNrNull()
		End If

		row.InsertStfpID = obj.InsertStfpID

		' InsertDt is stamped only for new objects and copied back otherwise, which keeps the
		' original insert time of saved containers.
		If obj.isNew Then
			row.InsertDt = DateTime.UtcNow()
		Else : row.InsertDt = obj.InsertDt
		End If

		row.ModifyStfpID = obj.ModifyStfpID

		If obj.isChanged Or obj.isNew Then
			row.ModifyDt = DateTime.UtcNow()
		Else : row.ModifyDt = obj.ModifyDt
		End If


	End Sub
#End Region 'Update DataTable

#Region "Delete Table Row"
	''' <summary>
	''' Marks the row of each listed container as deleted, looking it up by ID. Objects that have no
	''' row in the table are skipped.
	''' </summary>
	Private Sub DeletetableParticipantRxProdContainerRow(ByVal ParticipantRxProdContainerList As ServiceList(Of ParticipantRxProdContainer), _
							ByVal tableParticipantRxProdContainer As TALMEBEX.Services.ClinicServices.Datasets.BenefitFamilyDataset.ParticipantRxProdContainerDataTable)
		For Each obj As ParticipantRxProdContainer In ParticipantRxProdContainerList

			Dim row As TALMEBEX.Services.ClinicServices.Datasets.BenefitFamilyDataset.ParticipantRxProdContainerRow
			row = tableParticipantRxProdContainer.FindByID(obj.ID)
			If row Is Nothing = False Then
				row.Delete()
			End If
		Next

	End Sub


#End Region 'Delete Table

#End Region 'Table ParticipantRxProdContainer

End Class 'BenefitFamilyConvertor
