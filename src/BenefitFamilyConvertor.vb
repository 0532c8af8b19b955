' Converts between the typed BenefitFamilyDataset and the BenefitFamilyDatasetEntity object graph,
' in both directions. LoadDatasetIntoCollection builds a fresh entity by reading each top-level
' table, and each BenefitFamily row pulls its own child rows through the dataset relations.
' LoadCollectionIntoDataset walks the entity's lists and adds or updates rows according to each
' object's isNew and isChanged flags, then turns each deleted list into row deletions, removing
' child rows before their parent. Both directions share the _entity field, which each public entry
' point sets before the private loaders read or fill it, so calls on one instance must not
' overlap.
Imports TALMEBEX.Services.Base.BusinessObjects

Partial Public Class BenefitFamilyConvertor


#Region " Properties - Public "

    ''' <summary>
    ''' Exposes the same _entity field that both public methods replace, so after
    ''' LoadDatasetIntoCollection it returns the graph that was just built, and after
    ''' LoadCollectionIntoDataset it returns the entity that was written.
    ''' </summary>
    Public Overridable Property Entity As BenefitFamilyDatasetEntity
        Get
            Return Me._entity
        End Get
        Set(value As BenefitFamilyDatasetEntity)
            Me._entity = value
        End Set
    End Property
#End Region

#Region "Methods - Public"
    ''' <summary>
    ''' A new entity is created on every call, so repeated reads never add duplicates to earlier
    ''' results. Each table is then loaded in a fixed order, and the same instance is returned and
    ''' left in Entity. The BenefitFamily child tables are not read here; LoadBenefitFamily reaches
    ''' them through each family row's relation getters.
    ''' </summary>
    Public Overridable Function LoadDatasetIntoCollection(ByVal thisDataset As Datasets.BenefitFamilyDataset) As BenefitFamilyDatasetEntity
        '   Description:   Calls all the internal Fill functions
        Me._entity = New BenefitFamilyDatasetEntity

        Dim benefitFamilyTable = thisDataset.BenefitFamily
        LoadBenefitFamily(benefitFamilyTable)

        Dim stateRxTable = thisDataset.StateRx
        LoadStateRx(stateRxTable)

        Dim stateFITable = thisDataset.StateFI
        LoadStateFI(stateFITable)

        Dim certificationSnapshotTable = thisDataset.CertificationSnapshot
        LoadCertificationSnapshot(certificationSnapshotTable)

        Dim fIFoodItemTable = thisDataset.FIFoodItem
        LoadFIFoodItem(fIFoodItemTable)

        Dim appointmentTable = thisDataset.Appointment
        LoadAppointment(appointmentTable)

        Dim sFIFoodItemTable = thisDataset.SFIFoodItem
        LoadSFIFoodItem(sFIFoodItemTable)

        ' This is the same object held in _entity, so it also stays reachable through the Entity
        ' property.
        Return (_entity)
    End Function

    ''' <summary>
    ''' Stores the caller's entity in _entity, and the private list writers read from that field. It
    ''' writes the BenefitFamily, StateRx, StateFI, CertificationSnapshot and Appointment tables in
    ''' that order. The dataset passed in must already hold any existing rows, because updates and
    ''' deletions find their rows by ID in it.
    ''' </summary>
    Public Overridable Sub LoadCollectionIntoDataset(ByVal thisDataset As Datasets.BenefitFamilyDataset, ByVal entity As BenefitFamilyDatasetEntity)
        '   Description:   Calls all the internal Load (collection into db) functions
        Me._entity = entity

        Dim benefitFamilyTable = thisDataset.BenefitFamily
        ' Besides the family rows, this call also writes every BenefitFamily child table and
        ' applies the family deleted list.
        LoadBenefitFamilyList(benefitFamilyTable)

        Dim stateRxTable = thisDataset.StateRx
        LoadStateRxList(stateRxTable)

        Dim stateFITable = thisDataset.StateFI
        LoadStateFIList(stateFITable)

        Dim certificationSnapshotTable = thisDataset.CertificationSnapshot
        LoadCertificationSnapshotList(certificationSnapshotTable)

        Dim appointmentTable = thisDataset.Appointment
        LoadAppointmentList(appointmentTable)

    End Sub

#End Region

#Region "Methods - Private"

    ''' <summary>
    ''' Creates one BenefitFamily per row and appends it to _entity.BenefitFamilyList, so _entity
    ''' must already be set. An empty table adds nothing. Nullable text code columns map to
    ''' String.Empty, other nullable text and flags map to Nothing, and nullable link IDs map to
    ''' Guid.Empty. Columns read without an Is...Null check must hold a value, because a typed row
    ''' accessor throws StrongTypingException on DBNull.
    ''' </summary>
    Private Sub LoadBenefitFamily(ByVal tableBenefitFamily As Datasets.BenefitFamilyDataset.BenefitFamilyDataTable)
        '   Description:   Row by row, fills the Collection from the DB table using the Row procedure
        Dim Rows As DataRowCollection = tableBenefitFamily.Rows
        For Each benefitFamilyRow As Datasets.BenefitFamilyDataset.BenefitFamilyRow In Rows
            Dim benefitFamily As New BenefitFamily
            benefitFamily.ID = benefitFamilyRow.ID
            benefitFamily.FFFamilyID = benefitFamilyRow.FFFamilyID
            ' String.Empty here still round-trips to null, because UpdatetableBenefitFamilyRow
            ' tests with IsNullOrEmpty. For example, a null area code is read as String.Empty and
            ' then written back through SetHomePhoneAreaCdNull. A stored empty string also comes
            ' back as null after a save.
            If benefitFamilyRow.IsHomePhoneAreaCdNull Then
                benefitFamily.HomePhoneAreaCd = String.Empty
            Else
                benefitFamily.HomePhoneAreaCd = benefitFamilyRow.HomePhoneAreaCd
            End If
            If benefitFamilyRow.IsHomePhoneNrNull Then
                benefitFamily.HomePhoneNr = Nothing
            Else
                benefitFamily.HomePhoneNr = benefitFamilyRow.HomePhoneNr
            End If
            If benefitFamilyRow.IsEmailAddressNull Then
                benefitFamily.EmailAddress = Nothing
            Else
                benefitFamily.EmailAddress = benefitFamilyRow.EmailAddress
            End If
            ' The write side tests HasValue on this property, so Nothing here means no value. That
            ' no-value state is written back as a null column, not as False.
            If benefitFamilyRow.IsDoNotCallInNull Then
                benefitFamily.DoNotCallIn = Nothing
            Else
                benefitFamily.DoNotCallIn = benefitFamilyRow.DoNotCallIn
            End If
            If benefitFamilyRow.IsDoNotMailInNull Then
                benefitFamily.DoNotMailIn = Nothing
            Else
                benefitFamily.DoNotMailIn = benefitFamilyRow.DoNotMailIn
            End If
            If benefitFamilyRow.IsAltPhoneAreaCdNull Then
                benefitFamily.AltPhoneAreaCd = String.Empty
            Else
                benefitFamily.AltPhoneAreaCd = benefitFamilyRow.AltPhoneAreaCd
            End If
            If benefitFamilyRow.IsAltPhoneNrNull Then
                benefitFamily.AltPhoneNr = Nothing
            Else
                benefitFamily.AltPhoneNr = benefitFamilyRow.AltPhoneNr
            End If
            If benefitFamilyRow.IsAltPhoneOwnerCdNull Then
                benefitFamily.AltPhoneOwnerCd = String.Empty
            Else
                benefitFamily.AltPhoneOwnerCd = benefitFamilyRow.AltPhoneOwnerCd
            End If
            If benefitFamilyRow.IsInvestigatorCdNull Then
                benefitFamily.InvestigatorCd = String.Empty
            Else
                benefitFamily.InvestigatorCd = benefitFamilyRow.InvestigatorCd
            End If
            If benefitFamilyRow.IsOutputLanguageCdNull Then
                benefitFamily.OutputLanguageCd = String.Empty
            Else
                benefitFamily.OutputLanguageCd = benefitFamilyRow.OutputLanguageCd
            End If
            If benefitFamilyRow.IsMotherEducationCdNull Then
                benefitFamily.MotherEducationCd = String.Empty
            Else
                benefitFamily.MotherEducationCd = benefitFamilyRow.MotherEducationCd
            End If
            If benefitFamilyRow.IsSpokenLanguageCdNull Then
                benefitFamily.SpokenLanguageCd = String.Empty
            Else
                benefitFamily.SpokenLanguageCd = benefitFamilyRow.SpokenLanguageCd
            End If
            If benefitFamilyRow.IsEducator_IDNull Then
                ' Guid.Empty marks a missing link. UpdatetableBenefitFamilyRow treats both no
                ' value and Guid.Empty as null, so a missing educator survives a read and save as
                ' a null column.
                benefitFamily.Educator_ID = Guid.Empty
            Else
                benefitFamily.Educator_ID = benefitFamilyRow.Educator_ID
            End If
            If benefitFamilyRow.IsBFPC_IDNull Then
                benefitFamily.BFPC_ID = Guid.Empty
            Else
                benefitFamily.BFPC_ID = benefitFamilyRow.BFPC_ID
            End If
            ' This column has no null check on the read side or the write side, so every row must
            ' carry a value.
            benefitFamily.NeedInterpreterIn = benefitFamilyRow.NeedInterpreterIn
            If benefitFamilyRow.IsRefOrg_IDNull Then
                benefitFamily.RefOrg_ID = Guid.Empty
            Else
                benefitFamily.RefOrg_ID = benefitFamilyRow.RefOrg_ID
            End If
            If benefitFamilyRow.IsReferralOtherNull Then
                benefitFamily.ReferralOther = Nothing
            Else
                benefitFamily.ReferralOther = benefitFamilyRow.ReferralOther
            End If
            If benefitFamilyRow.IsPreferredAppointmentTimeCdNull Then
                benefitFamily.PreferredAppointmentTimeCd = String.Empty
            Else
                benefitFamily.PreferredAppointmentTimeCd = benefitFamilyRow.PreferredAppointmentTimeCd
            End If
            If benefitFamilyRow.IsPreferredAppointmentDayCdNull Then
                benefitFamily.PreferredAppointmentDayCd = String.Empty
            Else
                benefitFamily.PreferredAppointmentDayCd = benefitFamilyRow.PreferredAppointmentDayCd
            End If
            If benefitFamilyRow.IsPreferredStaffPersonNull Then
                benefitFamily.PreferredStaffPerson = Nothing
            Else
                benefitFamily.PreferredStaffPerson = benefitFamilyRow.PreferredStaffPerson
            End If
            ' The audit values are copied as stored. On save, UpdatetableBenefitFamilyRow replaces
            ' the dates for new or changed objects.
            benefitFamily.InsertStfpID = benefitFamilyRow.InsertStfpID
            benefitFamily.InsertDt = benefitFamilyRow.InsertDt
            benefitFamily.ModifyStfpID = benefitFamilyRow.ModifyStfpID
            benefitFamily.ModifyDt = benefitFamilyRow.ModifyDt
            benefitFamily.ReferredToWICCd = benefitFamilyRow.ReferredToWICCd
            If benefitFamilyRow.IsOrganizationTypeCdNull Then
                benefitFamily.OrganizationTypeCd = String.Empty
            Else
                benefitFamily.OrganizationTypeCd = benefitFamilyRow.OrganizationTypeCd
            End If
            If benefitFamilyRow.IsHomePhoneTypeInNull Then
                benefitFamily.HomePhoneTypeIn = Nothing
            Else
                benefitFamily.HomePhoneTypeIn = benefitFamilyRow.HomePhoneTypeIn
            End If
            If benefitFamilyRow.IsDoNotTextHomeInNull Then
                benefitFamily.DoNotTextHomeIn = Nothing
            Else
                benefitFamily.DoNotTextHomeIn = benefitFamilyRow.DoNotTextHomeIn
            End If
            If benefitFamilyRow.IsAltPhoneTypeInNull Then
                benefitFamily.AltPhoneTypeIn = Nothing
            Else
                benefitFamily.AltPhoneTypeIn = benefitFamilyRow.AltPhoneTypeIn
            End If
            If benefitFamilyRow.IsDoNotCallAlternateInNull Then
                benefitFamily.DoNotCallAlternateIn = Nothing
            Else
                benefitFamily.DoNotCallAlternateIn = benefitFamilyRow.DoNotCallAlternateIn
            End If
            If benefitFamilyRow.IsDoNotTextAlternateInNull Then
                benefitFamily.DoNotTextAlternateIn = Nothing
            Else
                benefitFamily.DoNotTextAlternateIn = benefitFamilyRow.DoNotTextAlternateIn
            End If
            ' Each relation getter returns only the child rows of this family row, so each child
            ' list holds just this family's records. Each loader appends to the list it is given
            ' and does not clear it.
            LoadFamilyClinic(benefitFamilyRow.GetFamilyClinicRows, benefitFamily.FamilyClinicList)
            LoadFamilyReferral(benefitFamilyRow.GetFamilyReferralRows, benefitFamily.FamilyReferralList)
            LoadFamilyAddress(benefitFamilyRow.GetFamilyAddressRows, benefitFamily.FamilyAddressList)
            LoadFamilyCarePlan(benefitFamilyRow.GetFamilyCarePlanRows, benefitFamily.FamilyCarePlanList)
            LoadFamilyMember(benefitFamilyRow.GetFamilyMemberRows, benefitFamily.FamilyMemberList)
            LoadCustomerService(benefitFamilyRow.GetCustomerServiceRows, benefitFamily.CustomerServiceList)
            LoadIncomeFamily(benefitFamilyRow.GetIncomeFamilyRows, benefitFamily.IncomeFamilyList)
            LoadMotorVoter(benefitFamilyRow.GetMotorVoterRows, benefitFamily.MotorVoterList)
            LoadResidency(benefitFamilyRow.GetResidencyRows, benefitFamily.ResidencyList)
            LoadSignatureImage(benefitFamilyRow.GetSignatureImageRows, benefitFamily.SignatureImageList)
            LoadAppointmentHistoryReadOnly(benefitFamilyRow.GetAppointmentHistoryReadOnlyRows, benefitFamily.AppointmentHistoryReadOnlyList)
            LoadScannedDocument(benefitFamilyRow.GetScannedDocumentRows, benefitFamily.ScannedDocumentList)
            ' The family is added only after all its child lists are filled, so no half-loaded
            ' family can be found in the list.
            Me._entity.BenefitFamilyList.Add(benefitFamily)
        Next
    End Sub

    ''' <summary>
    ''' Copies every field from the object into the row, whether the row is newly created or already
    ''' exists. Nullable columns are set to null when the object holds an empty string, no value, or
    ''' Guid.Empty. The two dates are derived from the isNew and isChanged flags instead of being
    ''' copied.
    ''' </summary>
    Private Sub UpdatetableBenefitFamilyRow(ByVal row As Datasets.BenefitFamilyDataset.BenefitFamilyRow, ByVal obj As BenefitFamily)
        '   Description:   Loads a datarow row with data taken from item in collection, and calculates missing values
        row.ID = obj.ID
        row.FFFamilyID = obj.FFFamilyID
        ' IsNullOrEmpty sends both Nothing and String.Empty to a null column, which matches the
        ' String.Empty that LoadBenefitFamily uses for null codes.
        If Not String.IsNullOrEmpty(obj.HomePhoneAreaCd) Then row.HomePhoneAreaCd = obj.HomePhoneAreaCd Else row.SetHomePhoneAreaCdNull()
        If Not String.IsNullOrEmpty(obj.HomePhoneNr) Then row.HomePhoneNr = obj.HomePhoneNr Else row.SetHomePhoneNrNull()
        If Not String.IsNullOrEmpty(obj.EmailAddress) Then row.EmailAddress = obj.EmailAddress Else row.SetEmailAddressNull()
        If obj.DoNotCallIn.HasValue Then row.DoNotCallIn = obj.DoNotCallIn Else row.SetDoNotCallInNull()
        If obj.DoNotMailIn.HasValue Then row.DoNotMailIn = obj.DoNotMailIn Else row.SetDoNotMailInNull()
        If Not String.IsNullOrEmpty(obj.AltPhoneAreaCd) Then row.AltPhoneAreaCd = obj.AltPhoneAreaCd Else row.SetAltPhoneAreaCdNull()
        If Not String.IsNullOrEmpty(obj.AltPhoneNr) Then row.AltPhoneNr = obj.AltPhoneNr Else row.SetAltPhoneNrNull()
        If Not String.IsNullOrEmpty(obj.AltPhoneOwnerCd) Then row.AltPhoneOwnerCd = obj.AltPhoneOwnerCd Else row.SetAltPhoneOwnerCdNull()
        If Not String.IsNullOrEmpty(obj.InvestigatorCd) Then row.InvestigatorCd = obj.InvestigatorCd Else row.SetInvestigatorCdNull()
        If Not String.IsNullOrEmpty(obj.OutputLanguageCd) Then row.OutputLanguageCd = obj.OutputLanguageCd Else row.SetOutputLanguageCdNull()
        If Not String.IsNullOrEmpty(obj.MotherEducationCd) Then row.MotherEducationCd = obj.MotherEducationCd Else row.SetMotherEducationCdNull()
        If Not String.IsNullOrEmpty(obj.SpokenLanguageCd) Then row.SpokenLanguageCd = obj.SpokenLanguageCd Else row.SetSpokenLanguageCdNull()
        ' A link is written only when it has a value that is not Guid.Empty. Both other cases set
        ' the column to null, which undoes the Guid.Empty mapping used on read.
        If obj.Educator_ID.HasValue AndAlso Not obj.Educator_ID.Equals(Guid.Empty) Then row.Educator_ID = obj.Educator_ID Else row.SetEducator_IDNull()
        If obj.BFPC_ID.HasValue AndAlso Not obj.BFPC_ID.Equals(Guid.Empty) Then row.BFPC_ID = obj.BFPC_ID Else row.SetBFPC_IDNull()
        row.NeedInterpreterIn = obj.NeedInterpreterIn
        If obj.RefOrg_ID.HasValue AndAlso Not obj.RefOrg_ID.Equals(Guid.Empty) Then row.RefOrg_ID = obj.RefOrg_ID Else row.SetRefOrg_IDNull()
        If Not String.IsNullOrEmpty(obj.ReferralOther) Then row.ReferralOther = obj.ReferralOther Else row.SetReferralOtherNull()
        If Not String.IsNullOrEmpty(obj.PreferredAppointmentTimeCd) Then row.PreferredAppointmentTimeCd = obj.PreferredAppointmentTimeCd Else row.SetPreferredAppointmentTimeCdNull()
        If Not String.IsNullOrEmpty(obj.PreferredAppointmentDayCd) Then row.PreferredAppointmentDayCd = obj.PreferredAppointmentDayCd Else row.SetPreferredAppointmentDayCdNull()
        If Not String.IsNullOrEmpty(obj.PreferredStaffPerson) Then row.PreferredStaffPerson = obj.PreferredStaffPerson Else row.SetPreferredStaffPersonNull()
        row.InsertStfpID = obj.InsertStfpID
        ' A new object always gets the current UTC time as InsertDt, and any InsertDt it carries
        ' is ignored. For example, a family created in memory gets its insert time stamped at
        ' save.
        If obj.isNew Then row.InsertDt = Date.UtcNow Else row.InsertDt = obj.InsertDt
        row.ModifyStfpID = obj.ModifyStfpID
        ' Or evaluates both flags, and either one stamps the current UTC time. With isNew = False
        ' and isChanged = False, the loaded ModifyDt is written back unchanged. The staff ID
        ' fields are copied as given on every path.
        If (obj.isChanged Or obj.isNew = True) Then row.ModifyDt = DateTime.UtcNow Else row.ModifyDt = obj.ModifyDt
        row.ReferredToWICCd = obj.ReferredToWICCd
        If Not String.IsNullOrEmpty(obj.OrganizationTypeCd) Then row.OrganizationTypeCd = obj.OrganizationTypeCd Else row.SetOrganizationTypeCdNull()
        If obj.HomePhoneTypeIn.HasValue Then row.HomePhoneTypeIn = obj.HomePhoneTypeIn Else row.SetHomePhoneTypeInNull()
        If obj.DoNotTextHomeIn.HasValue Then row.DoNotTextHomeIn = obj.DoNotTextHomeIn Else row.SetDoNotTextHomeInNull()
        If obj.AltPhoneTypeIn.HasValue Then row.AltPhoneTypeIn = obj.AltPhoneTypeIn Else row.SetAltPhoneTypeInNull()
        If obj.DoNotCallAlternateIn.HasValue Then row.DoNotCallAlternateIn = obj.DoNotCallAlternateIn Else row.SetDoNotCallAlternateInNull()
        If obj.DoNotTextAlternateIn.HasValue Then row.DoNotTextAlternateIn = obj.DoNotTextAlternateIn Else row.SetDoNotTextAlternateInNull()
    End Sub

    ''' <summary>
    ''' For each deleted object, the row is found by ID, and an object with no row in the table is
    ''' skipped. The child rows are deleted before the family row so that no child row is left
    ''' pointing at a deleted parent. Calling DataRow.Delete on a row added in this session removes
    ''' it outright, while on an existing row it marks the row Deleted for the later update.
    ''' </summary>
    Private Sub DeletetableBenefitFamilyRow(ByVal BenefitFamilyList As ServiceList(Of BenefitFamily), ByVal tableBenefitFamily As Datasets.BenefitFamilyDataset.BenefitFamilyDataTable)
        '   Description:   Deletes from the dataset all items existing only in deleted collection
        For Each obj As BenefitFamily In BenefitFamilyList
            Dim row As Datasets.BenefitFamilyDataset.BenefitFamilyRow = tableBenefitFamily.FindByID(obj.ID)
            If Not row Is Nothing Then
                Me.DeletetableScannedDocumentRow(row.GetScannedDocumentRows)
                Me.DeletetableSignatureImageRow(row.GetSignatureImageRows)
                Me.DeletetableResidencyRow(row.GetResidencyRows)
                Me.DeletetableMotorVoterRow(row.GetMotorVoterRows)
                Me.DeletetableIncomeFamilyRow(row.GetIncomeFamilyRows)
                Me.DeletetableCustomerServiceRow(row.GetCustomerServiceRows)
                Me.DeletetableFamilyMemberRow(row.GetFamilyMemberRows)
                Me.DeletetableFamilyCarePlanRow(row.GetFamilyCarePlanRows)
                Me.DeletetableFamilyAddressRow(row.GetFamilyAddressRows)
                Me.DeletetableFamilyReferralRow(row.GetFamilyReferralRows)
                Me.DeletetableFamilyClinicRow(row.GetFamilyClinicRows)
                row.Delete()
            End If
        Next
    End Sub
    ''' <summary>
    ''' Works the same way as the list overload but takes the rows directly, so there is no lookup
    ''' by ID. Each row's children are deleted before the row itself.
    ''' </summary>
    Private Sub DeletetableBenefitFamilyRow(ByVal rows As Datasets.BenefitFamilyDataset.BenefitFamilyRow())
        '   Description:   Deletes from the dataset all items passed
        For Each row As Datasets.BenefitFamilyDataset.BenefitFamilyRow In rows
            Me.DeletetableScannedDocumentRow(row.GetScannedDocumentRows)
            Me.DeletetableSignatureImageRow(row.GetSignatureImageRows)
            Me.DeletetableResidencyRow(row.GetResidencyRows)
            Me.DeletetableMotorVoterRow(row.GetMotorVoterRows)
            Me.DeletetableIncomeFamilyRow(row.GetIncomeFamilyRows)
            Me.DeletetableCustomerServiceRow(row.GetCustomerServiceRows)
            Me.DeletetableFamilyMemberRow(row.GetFamilyMemberRows)
            Me.DeletetableFamilyCarePlanRow(row.GetFamilyCarePlanRows)
            Me.DeletetableFamilyAddressRow(row.GetFamilyAddressRows)
            Me.DeletetableFamilyReferralRow(row.GetFamilyReferralRows)
            Me.DeletetableFamilyClinicRow(row.GetFamilyClinicRows)
            row.Delete()
        Next
    End Sub

    ''' <summary>
    ''' Select Case True runs only the first matching case, so isNew takes priority over isChanged.
    ''' A new object whose ID already has a row updates that row in place and does not add a second
    ''' one. A changed object with no row is skipped, and an unchanged object writes nothing.
    ''' Deletions run last.
    ''' </summary>
    Private Sub LoadBenefitFamilyList(ByVal tableBenefitFamily As Datasets.BenefitFamilyDataset.BenefitFamilyDataTable)
        '   Description:   Row by row, fills the DB tables from Collection using the Updaterow procedure
        For Each obj As BenefitFamily In _entity.BenefitFamilyList
            Select Case True
                Case obj.isNew
                    Dim row As Datasets.BenefitFamilyDataset.BenefitFamilyRow = tableBenefitFamily.FindByID(obj.ID)
                    If row Is Nothing Then
                        ' The row is filled before AddBenefitFamilyRow, so the table's key and
                        ' other constraints are checked against complete values when the row is
                        ' added.
                        row = tableBenefitFamily.NewRow
                        UpdatetableBenefitFamilyRow(row, obj)
                        tableBenefitFamily.AddBenefitFamilyRow(row)
                    Else
                        UpdatetableBenefitFamilyRow(row, obj)
                    End If
                Case obj.isChanged
                    Dim row As Datasets.BenefitFamilyDataset.BenefitFamilyRow = tableBenefitFamily.FindByID(obj.ID)
                    If Not row Is Nothing Then
                        UpdatetableBenefitFamilyRow(row, obj)
                    End If
            End Select
            ' Child lists are processed whenever a family row now exists, including for unchanged
            ' families, so child edits are saved even when the parent has not changed. For
            ' example, an unchanged family with a new address still gets that address written. A
            ' changed family with no row is skipped, along with all of its children.
            If Not tableBenefitFamily.FindByID(obj.ID) Is Nothing Then
                ' Each child table is reached through the owning DataSet of the family table, so
                ' that table must belong to a BenefitFamilyDataset or the CType fails.
                Dim tableFamilyClinic = CType(tableBenefitFamily.DataSet, Datasets.BenefitFamilyDataset).FamilyClinic
                ' Each child writer receives both the live list and the deleted list for its
                ' table, and writes its inserts and updates before its deletions.
                LoadFamilyClinicList(obj.FamilyClinicList, obj.FamilyClinicDeletedList, tableFamilyClinic)
                Dim tableFamilyReferral = CType(tableBenefitFamily.DataSet, Datasets.BenefitFamilyDataset).FamilyReferral
                LoadFamilyReferralList(obj.FamilyReferralList, obj.FamilyReferralDeletedList, tableFamilyReferral)
                Dim tableFamilyAddress = CType(tableBenefitFamily.DataSet, Datasets.BenefitFamilyDataset).FamilyAddress
                LoadFamilyAddressList(obj.FamilyAddressList, obj.FamilyAddressDeletedList, tableFamilyAddress)
                Dim tableFamilyCarePlan = CType(tableBenefitFamily.DataSet, Datasets.BenefitFamilyDataset).FamilyCarePlan
                LoadFamilyCarePlanList(obj.FamilyCarePlanList, obj.FamilyCarePlanDeletedList, tableFamilyCarePlan)
                Dim tableIncomeFamily = CType(tableBenefitFamily.DataSet, Datasets.BenefitFamilyDataset).IncomeFamily
                LoadIncomeFamilyList(obj.IncomeFamilyList, obj.IncomeFamilyDeletedList, tableIncomeFamily)
                Dim tableFamilyMember = CType(tableBenefitFamily.DataSet, Datasets.BenefitFamilyDataset).FamilyMember
                LoadFamilyMemberList(obj.FamilyMemberList, obj.FamilyMemberDeletedList, tableFamilyMember)
                Dim tableCustomerService = CType(tableBenefitFamily.DataSet, Datasets.BenefitFamilyDataset).CustomerService
                LoadCustomerServiceList(obj.CustomerServiceList, obj.CustomerServiceDeletedList, tableCustomerService)
                Dim tableMotorVoter = CType(tableBenefitFamily.DataSet, Datasets.BenefitFamilyDataset).MotorVoter
                LoadMotorVoterList(obj.MotorVoterList, obj.MotorVoterDeletedList, tableMotorVoter)
                Dim tableResidency = CType(tableBenefitFamily.DataSet, Datasets.BenefitFamilyDataset).Residency
                LoadResidencyList(obj.ResidencyList, obj.ResidencyDeletedList, tableResidency)
                Dim tableSignatureImage = CType(tableBenefitFamily.DataSet, Datasets.BenefitFamilyDataset).SignatureImage
                LoadSignatureImageList(obj.SignatureImageList, obj.SignatureImageDeletedList, tableSignatureImage)
                Dim tableScannedDocument = CType(tableBenefitFamily.DataSet, Datasets.BenefitFamilyDataset).ScannedDocument
                LoadScannedDocumentList(obj.ScannedDocumentList, obj.ScannedDocumentDeletedList, tableScannedDocument)
            End If

        Next
        ' Family deletions run after every insert and update. A family in the deleted list
        ' therefore loses its row and all its child rows, even if some of them were written
        ' earlier in this same call.
        DeletetableBenefitFamilyRow(_entity.BenefitFamilyDeletedList, tableBenefitFamily)
    End Sub


#End Region

#Region " Methods - Constituents Tables "


    ''' <summary>
    ''' Builds one FamilyClinic per related row and appends it to the list owned by the parent
    ''' family. EndDt is the only column checked for null, so all other columns must hold values.
    ''' </summary>
    Private Sub LoadFamilyClinic(ByVal rows As Datasets.BenefitFamilyDataset.FamilyClinicRow(), ByVal FamilyClinicList As ServiceList(Of FamilyClinic))
        '   Description:   Row by row, fills the Collection from the DB table using the Row procedure
        For Each FamilyClinicRow As Datasets.BenefitFamilyDataset.FamilyClinicRow In rows
            Dim FamilyClinic As New FamilyClinic
            FamilyClinic.ID = FamilyClinicRow.ID
            FamilyClinic.Cln_ID = FamilyClinicRow.Cln_ID
            FamilyClinic.BFam_ID = FamilyClinicRow.BFam_ID
            FamilyClinic.InsertStfpID = FamilyClinicRow.InsertStfpID
            FamilyClinic.InsertDt = FamilyClinicRow.InsertDt
            FamilyClinic.ModifyStfpID = FamilyClinicRow.ModifyStfpID
            FamilyClinic.ModifyDt = FamilyClinicRow.ModifyDt
            FamilyClinic.EffectiveDt = FamilyClinicRow.EffectiveDt
            If FamilyClinicRow.IsEndDtNull Then
                FamilyClinic.EndDt = Nothing
            Else
                FamilyClinic.EndDt = FamilyClinicRow.EndDt
            End If
            FamilyClinicList.Add(FamilyClinic)
        Next
    End Sub

    ''' <summary>
    ''' Applies the same insert and modify timestamp rules as UpdatetableBenefitFamilyRow: a new
    ''' object gets the current UTC InsertDt, and a new or changed object gets the current UTC
    ''' ModifyDt.
    ''' </summary>
    Private Sub UpdatetableFamilyClinicRow(ByVal row As Datasets.BenefitFamilyDataset.FamilyClinicRow, ByVal obj As FamilyClinic)
        '   Description:   Loads a datarow row with data taken from item in collection, and calculates missing values
        row.ID = obj.ID
        row.Cln_ID = obj.Cln_ID
        row.BFam_ID = obj.BFam_ID
        row.InsertStfpID = obj.InsertStfpID
        If obj.isNew Then row.InsertDt = Date.UtcNow Else row.InsertDt = obj.InsertDt
        row.ModifyStfpID = obj.ModifyStfpID
        If (obj.isChanged Or obj.isNew = True) Then row.ModifyDt = DateTime.UtcNow Else row.ModifyDt = obj.ModifyDt
        row.EffectiveDt = obj.EffectiveDt
        ' When EndDt is Nothing the column is set to null, which mirrors the Nothing that
        ' LoadFamilyClinic uses for a null EndDt.
        If Not obj.EndDt Is Nothing Then row.EndDt = obj.EndDt Else row.SetEndDtNull()
    End Sub

    ''' <summary>
    ''' Finds each deleted clinic by ID and skips any that have no row. A clinic row has no child
    ''' rows, so it is deleted directly.
    ''' </summary>
    Private Sub DeletetableFamilyClinicRow(ByVal FamilyClinicList As ServiceList(Of FamilyClinic), ByVal tableFamilyClinic As Datasets.BenefitFamilyDataset.FamilyClinicDataTable)
        '   Description:   Deletes from the dataset all items existing only in deleted collection
        For Each obj As FamilyClinic In FamilyClinicList
            Dim row As Datasets.BenefitFamilyDataset.FamilyClinicRow = tableFamilyClinic.FindByID(obj.ID)
            If Not row Is Nothing Then
                row.Delete()
            End If
        Next
    End Sub
    ''' <summary>
    ''' Deletes every row passed in. The family delete paths call this overload with the rows
    ''' returned by GetFamilyClinicRows.
    ''' </summary>
    Private Sub DeletetableFamilyClinicRow(ByVal rows As Datasets.BenefitFamilyDataset.FamilyClinicRow())
        '   Description:   Deletes from the dataset all items passed
        For Each row As Datasets.BenefitFamilyDataset.FamilyClinicRow In rows
            row.Delete()
        Next
    End Sub

    ''' <summary>
    ''' Follows the same pattern as LoadBenefitFamilyList: isNew adds a row or updates an existing
    ''' one, isChanged updates only an existing row, and unchanged objects are left alone. The
    ''' deleted list is applied after all inserts and updates.
    ''' </summary>
    Private Sub LoadFamilyClinicList(ByVal FamilyClinicList As ServiceList(Of FamilyClinic), ByVal FamilyClinicDeletedList As ServiceList(Of FamilyClinic), ByVal tableFamilyClinic As Datasets.BenefitFamilyDataset.FamilyClinicDataTable)
        '   Description:   Row by row, fills the DB tables from Collection using the Updaterow procedure
        For Each obj As FamilyClinic In FamilyClinicList
            Select Case True
                Case obj.isNew
                    Dim row As Datasets.BenefitFamilyDataset.FamilyClinicRow = tableFamilyClinic.FindByID(obj.ID)
                    If row Is Nothing Then
                        row = tableFamilyClinic.NewRow
                        UpdatetableFamilyClinicRow(row, obj)
                        tableFamilyClinic.AddFamilyClinicRow(row)
                    Else
                        UpdatetableFamilyClinicRow(row, obj)
                    End If
                Case obj.isChanged
                    Dim row As Datasets.BenefitFamilyDataset.FamilyClinicRow = tableFamilyClinic.FindByID(obj.ID)
                    If Not row Is Nothing Then
                        UpdatetableFamilyClinicRow(row, obj)
                    End If
            End Select
            If Not tableFamilyClinic.FindByID(obj.ID) Is Nothing Then
            End If

        Next
        ' The deleted list is processed last, so a clinic that appears in both lists ends up
        ' deleted.
        DeletetableFamilyClinicRow(FamilyClinicDeletedList, tableFamilyClinic)
    End Sub


#End Region

End Class
