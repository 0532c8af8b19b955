' Converts benefit-family business objects to and from typed dataset rows for four kinds of
' record: referrals, addresses, care plans and family members. For each kind, a Load method turns
' an array of rows into objects appended to a ServiceList, and an Update method copies one
' object's fields onto a row. Two Delete overloads mark rows deleted, and for every kind except
' members a LoadList method writes a whole list back into its table, adding or updating rows
' before deleting those named in a separate deleted list. Nulls are translated both ways: null
' columns load as Nothing, String.Empty or Guid.Empty, and empty or missing optional values are
' written back as null columns. Insert and modify timestamps are restamped with the current UTC
' time when a new or changed object is written.
Imports TALMEBEX.Services.ClinicServices.Datasets
Imports TALMEBEX.Services.Base.BusinessObjects

''' <summary>
''' Encapsulation of Conversion between Business object to Dataset.
''' </summary>
Partial Public Class BenefitFamilyConvertor

#Region "Methods -- family referrals"

#Region "family referrals conversions"

#Region "Referrals Detail"

    ''' <summary>
    ''' Builds one FamilyReferral per row, in array order, and appends each to the given list
    ''' without clearing it first, so objects already in the list stay ahead of the new ones. An
    ''' empty array leaves the list unchanged.
    ''' </summary>
    Private Sub LoadFamilyReferral(ByVal rows() As BenefitFamilyDataset.FamilyReferralRow, ByVal FamilyReferralList As ServiceList(Of FamilyReferral))
        Dim row As BenefitFamilyDataset.FamilyReferralRow
        For i As Integer = 0 To rows.Length - 1
            row = rows(i)
            Dim obj As New FamilyReferral
            obj.ID = row.ID
            obj.BFam_ID = row.BFam_ID
            ' A null organization column becomes Guid.Empty rather than an empty nullable.
            ' UpdatetableFamilyReferralRow treats Guid.Empty the same as no value, so a row with a
            ' null Org_ID written back unchanged still gets a null column, not an all-zero Guid.
            If row.IsOrg_IDNull Then
                obj.Org_ID = System.Guid.Empty
            Else
                obj.Org_ID = row.Org_ID
            End If
            ' A null follow-up code loads as String.Empty, while most other optional strings in
            ' this class load as Nothing. The write path tests with IsNullOrEmpty, so either form
            ' goes back to the table as null.
            If row.IsFollowupCdNull Then
                obj.FollowupCd = String.Empty
            Else
                obj.FollowupCd = row.FollowupCd
            End If
            obj.TypeCd = row.TypeCd
            If row.IsSI_IDNull Then
                obj.SI_ID = System.Guid.Empty
            Else
                obj.SI_ID = row.SI_ID
            End If
            obj.InsertStfpID = row.InsertStfpID
            obj.InsertDt = row.InsertDt
            obj.ModifyStfpID = row.ModifyStfpID
            obj.ModifyDt = row.ModifyDt
            obj.RecordedDt = row.RecordedDt
            FamilyReferralList.Add(obj)
        Next
    End Sub

    ''' <summary>
    ''' Copies every field of the object onto the row, overwriting what is there. The row may be
    ''' freshly made by NewRow or already in the table. Optional values are tested field by field so
    ''' that an absent value becomes a null column instead of an empty or default value.
    ''' </summary>
    Private Sub UpdatetableFamilyReferralRow(ByVal row As BenefitFamilyDataset.FamilyReferralRow, ByVal obj As FamilyReferral)
        row.ID = obj.ID
        row.BFam_ID = obj.BFam_ID
        ' Two cases lead to a null column: the nullable has no value, or it holds Guid.Empty. For
        ' example, an Org_ID of Guid.Empty fails the inner test and SetOrg_IDNull runs, matching
        ' how LoadFamilyReferral turns a null column into Guid.Empty.
        If obj.Org_ID.HasValue = True Then
            If obj.Org_ID.Equals(System.Guid.Empty) = False Then
                row.Org_ID = obj.Org_ID
            Else
                row.SetOrg_IDNull()
            End If
        Else
            row.SetOrg_IDNull()
        End If
        If String.IsNullOrEmpty(obj.FollowupCd) = False Then
            row.FollowupCd = obj.FollowupCd
        Else
            row.SetFollowupCdNull()
        End If
        row.TypeCd = obj.TypeCd
        If obj.SI_ID.HasValue = True Then
            If obj.SI_ID.Equals(System.Guid.Empty) = False Then
                row.SI_ID = obj.SI_ID
            Else
                row.SetSI_IDNull()
            End If
        Else
            row.SetSI_IDNull()
        End If
        row.InsertStfpID = obj.InsertStfpID
        ' For a new object, the insert time is the current UTC time and whatever InsertDt the
        ' object carried is ignored. Existing objects keep their original insert time.
        If obj.isNew Then
            row.InsertDt = Date.UtcNow
        Else
            row.InsertDt = obj.InsertDt
        End If
        row.ModifyStfpID = obj.ModifyStfpID
        ' New or changed objects get the current UTC time as modify time. Only an object that is
        ' neither keeps its loaded ModifyDt.
        If obj.isChanged = True Or obj.isNew = True Then
            row.ModifyDt = Date.UtcNow
        Else
            row.ModifyDt = obj.ModifyDt
        End If
        row.RecordedDt = obj.RecordedDt
    End Sub

    ''' <summary>
    ''' Deletes rows by matching each object's ID against the table's primary key. IDs with no row
    ''' in the table are skipped quietly, so the list may hold objects that were never saved.
    ''' </summary>
    Private Sub DeletetableFamilyReferralRow(ByVal FamilyReferralList As ServiceList(Of FamilyReferral), ByVal tableFamilyReferral As BenefitFamilyDataset.FamilyReferralDataTable)
        For Each obj As FamilyReferral In FamilyReferralList
            Dim row As BenefitFamilyDataset.FamilyReferralRow = tableFamilyReferral.FindByID(obj.ID)
            If row IsNot Nothing Then
                row.Delete()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Deletes every row passed in, with no lookup. Callers use this to remove rows already in
    ''' hand, such as the child rows of a parent.
    ''' </summary>
    Private Sub DeletetableFamilyReferralRow(ByVal rows() As BenefitFamilyDataset.FamilyReferralRow)
        For Each row As BenefitFamilyDataset.FamilyReferralRow In rows
            row.Delete()
        Next
    End Sub

    ''' <summary>
    ''' Writes a list of referral objects back into the table and then removes the rows for the
    ''' deleted list. Objects that are neither new nor changed are left as they are, so their rows
    ''' keep whatever values the table already holds.
    ''' </summary>
    Private Sub LoadFamilyReferralList(ByVal FamilyReferralList As ServiceList(Of FamilyReferral), ByVal FamilyReferralDeletedList As ServiceList(Of FamilyReferral), ByVal tableFamilyReferral As BenefitFamilyDataset.FamilyReferralDataTable)
        For Each obj As FamilyReferral In FamilyReferralList
            ' Select Case True runs only the first case whose flag is True, so an object marked
            ' both new and changed is handled as new.
            Select Case True
                Case obj.isNew
                    Dim row As BenefitFamilyDataset.FamilyReferralRow = tableFamilyReferral.FindByID(obj.ID)
                    ' A new object whose ID is already in the table updates that row instead of
                    ' adding a second one. Adding a row with a primary key that already exists
                    ' would raise a constraint error.
                    If row Is Nothing Then
                        row = tableFamilyReferral.NewRow
                        UpdatetableFamilyReferralRow(row, obj)
                        tableFamilyReferral.AddFamilyReferralRow(row)
                    Else
                        UpdatetableFamilyReferralRow(row, obj)
                    End If
                ' A changed object with no matching row is skipped; no row is created for it.
                Case obj.isChanged
                    Dim row As BenefitFamilyDataset.FamilyReferralRow = tableFamilyReferral.FindByID(obj.ID)

                    If row IsNot Nothing Then
                        UpdatetableFamilyReferralRow(row, obj)
                    End If
            End Select
            Dim objRow = tableFamilyReferral.FindByID(obj.ID)

        Next
        ' Deletion runs after all adds and updates. If the deleted list holds an ID that was also
        ' added or updated in the loop above, the row ends up deleted.
        DeletetableFamilyReferralRow(FamilyReferralDeletedList, tableFamilyReferral)

    End Sub

#End Region

#End Region

#End Region

#Region "Methods -- family Address"

#Region "family address conversions"

#Region "Address"


    ''' <summary>
    ''' Builds one FamilyAddress per row and appends it to the list in array order. Optional text
    ''' columns that are null load as Nothing, and the address type code loads as String.Empty.
    ''' </summary>
    Private Sub LoadFamilyAddress(ByVal rows() As BenefitFamilyDataset.FamilyAddressRow, ByVal FamilyAddressList As ServiceList(Of FamilyAddress))
        Dim row As BenefitFamilyDataset.FamilyAddressRow
        For i As Integer = 0 To rows.Length - 1
            row = rows(i)
            Dim obj As New FamilyAddress
            obj.ID = row.ID
            If row.IsAttentionNmNull Then
                obj.AttentionNm = Nothing
            Else
                obj.AttentionNm = row.AttentionNm
            End If
            If row.IsStreetAddrLine1Null Then
                obj.StreetAddrLine1 = Nothing
            Else
                obj.StreetAddrLine1 = row.StreetAddrLine1
            End If
            If row.IsStreetAddrLine2Null Then
                obj.StreetAddrLine2 = Nothing
            Else
                obj.StreetAddrLine2 = row.StreetAddrLine2
            End If
            If row.IsApartmentNull Then
                obj.Apartment = Nothing
            Else
                obj.Apartment = row.Apartment
            End If
            If row.IsPOBoxNull Then
                obj.POBox = Nothing
            Else
                obj.POBox = row.POBox
            End If
            ' City, state, zip code and county are copied without a null test, unlike the optional
            ' columns around them, so these columns are treated as always present.
            obj.City = row.City
            obj.State = row.State
            obj.ZipCode = row.ZipCode
            If row.IsZipPlus4Null Then
                obj.ZipPlus4 = Nothing
            Else
                obj.ZipPlus4 = row.ZipPlus4
            End If
            obj.CountyNm = row.CountyNm
            obj.BFam_ID = row.BFam_ID
            ' The address type code loads as String.Empty when null, unlike the other optional
            ' strings here. UpdatetableFamilyAddressRow still writes it back as null.
            If row.IsAddressTypeCdNull Then
                obj.AddressTypeCd = String.Empty
            Else
                obj.AddressTypeCd = row.AddressTypeCd
            End If
            obj.HomelessIn = row.HomelessIn
            obj.MigrantIn = row.MigrantIn
            obj.InsertStfpID = row.InsertStfpID
            obj.InsertDt = row.InsertDt
            obj.ModifyStfpID = row.ModifyStfpID
            obj.ModifyDt = row.ModifyDt
            obj.RefugeeIn = row.RefugeeIn
            obj.EffectiveDt = row.EffectiveDt
            ' A null end date leaves EndDt without a value, which this code treats as an address
            ' with no end. UpdatetableFamilyAddressRow turns a missing value back into a null
            ' column.
            If row.IsEndDtNull = True Then
                obj.EndDt = Nothing
            Else
                obj.EndDt = row.EndDt
            End If
            FamilyAddressList.Add(obj)
        Next
    End Sub

    ''' <summary>
    ''' Copies an address object onto a row. Each optional string goes through IsNullOrEmpty, so an
    ''' empty string and Nothing both become a null column. Timestamps follow the same new/changed
    ''' rules as the referral update.
    ''' </summary>
    Private Sub UpdatetableFamilyAddressRow(ByVal row As BenefitFamilyDataset.FamilyAddressRow, ByVal obj As FamilyAddress)
        row.ID = obj.ID
        If String.IsNullOrEmpty(obj.AttentionNm) = False Then
            row.AttentionNm = obj.AttentionNm
        Else
            row.SetAttentionNmNull()
        End If
        If String.IsNullOrEmpty(obj.StreetAddrLine1) = False Then
            row.StreetAddrLine1 = obj.StreetAddrLine1
        Else
            row.SetStreetAddrLine1Null()
        End If
        If String.IsNullOrEmpty(obj.StreetAddrLine2) = False Then
            row.StreetAddrLine2 = obj.StreetAddrLine2
        Else
            row.SetStreetAddrLine2Null()
        End If
        If String.IsNullOrEmpty(obj.Apartment) = False Then
            row.Apartment = obj.Apartment
        Else
            row.SetApartmentNull()
        End If
        If String.IsNullOrEmpty(obj.POBox) = False Then
            row.POBox = obj.POBox
        Else
            row.SetPOBoxNull()
        End If
        ' These columns are written straight from the object with no empty-to-null mapping, so an
        ' empty string here is stored as an empty string.
        row.City = obj.City
        row.State = obj.State
        row.ZipCode = obj.ZipCode
        If String.IsNullOrEmpty(obj.ZipPlus4) = False Then
            row.ZipPlus4 = obj.ZipPlus4
        Else
            row.SetZipPlus4Null()
        End If
        row.CountyNm = obj.CountyNm
        row.BFam_ID = obj.BFam_ID
        If String.IsNullOrEmpty(obj.AddressTypeCd) = False Then
            row.AddressTypeCd = obj.AddressTypeCd
        Else
            row.SetAddressTypeCdNull()
        End If
        row.HomelessIn = obj.HomelessIn
        row.MigrantIn = obj.MigrantIn
        row.InsertStfpID = obj.InsertStfpID
        If obj.isNew Then
            row.InsertDt = Date.UtcNow
        Else
            row.InsertDt = obj.InsertDt
        End If
        row.ModifyStfpID = obj.ModifyStfpID
        If obj.isChanged = True Or obj.isNew = True Then
            row.ModifyDt = Date.UtcNow
        Else
            row.ModifyDt = obj.ModifyDt
        End If
        row.RefugeeIn = obj.RefugeeIn
        row.EffectiveDt = obj.EffectiveDt
        ' EndDt is nullable. When it has no value, the column is set to null instead of a default
        ' date.
        If obj.EndDt.HasValue Then
            row.EndDt = obj.EndDt
        Else
            row.SetEndDtNull()
        End If
    End Sub

    ''' <summary>
    ''' Deletes the address rows whose IDs match objects in the list. IDs with no row are ignored.
    ''' </summary>
    Private Sub DeletetableFamilyAddressRow(ByVal FamilyAddressList As ServiceList(Of FamilyAddress), ByVal tableFamilyAddress As BenefitFamilyDataset.FamilyAddressDataTable)
        For Each obj As FamilyAddress In FamilyAddressList
            Dim row As BenefitFamilyDataset.FamilyAddressRow = tableFamilyAddress.FindByID(obj.ID)
            If row IsNot Nothing Then
                row.Delete()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Deletes each row passed in directly, without a key lookup.
    ''' </summary>
    Private Sub DeletetableFamilyAddressRow(ByVal rows() As BenefitFamilyDataset.FamilyAddressRow)
        For Each row As BenefitFamilyDataset.FamilyAddressRow In rows
            row.Delete()
        Next
    End Sub

    ''' <summary>
    ''' Applies the add-or-update rules to each address and then deletes the rows for the deleted
    ''' list, in the same order as LoadFamilyReferralList.
    ''' </summary>
    Private Sub LoadFamilyAddressList(ByVal FamilyAddressList As ServiceList(Of FamilyAddress), ByVal FamilyAddressDeletedList As ServiceList(Of FamilyAddress), ByVal tableFamilyAddress As BenefitFamilyDataset.FamilyAddressDataTable)
        For Each obj As FamilyAddress In FamilyAddressList
            ' Only the first True case runs. A new address whose ID already has a row is updated
            ' in place, and a changed address with no row is skipped.
            Select Case True
                Case obj.isNew
                    Dim row As BenefitFamilyDataset.FamilyAddressRow = tableFamilyAddress.FindByID(obj.ID)
                    If row Is Nothing Then
                        row = tableFamilyAddress.NewRow
                        UpdatetableFamilyAddressRow(row, obj)
                        tableFamilyAddress.AddFamilyAddressRow(row)
                    Else
                        UpdatetableFamilyAddressRow(row, obj)
                    End If
                Case obj.isChanged
                    Dim row As BenefitFamilyDataset.FamilyAddressRow = tableFamilyAddress.FindByID(obj.ID)
                    If row IsNot Nothing Then
                        UpdatetableFamilyAddressRow(row, obj)
                    End If
            End Select
            Dim objRow = tableFamilyAddress.FindByID(obj.ID)

        Next
        ' Runs after the loop, so an ID that is both in the main list and in the deleted list ends
        ' with its row deleted.
        DeletetableFamilyAddressRow(FamilyAddressDeletedList, tableFamilyAddress)

    End Sub

#End Region

#End Region

#End Region

#Region "Methods -- family carePlan"

#Region "family carePlan conversions"

#Region "CarePlan"


    ''' <summary>
    ''' Builds one FamilyCarePlan per row and appends it to the list. Every free-text column is
    ''' optional and loads as Nothing when null; the IDs, audit fields and recorded date are copied
    ''' as they are.
    ''' </summary>
    Private Sub LoadFamilyCarePlan(ByVal rows() As BenefitFamilyDataset.FamilyCarePlanRow, ByVal FamilyCarePlanList As ServiceList(Of FamilyCarePlan))
        Dim row As BenefitFamilyDataset.FamilyCarePlanRow
        For i As Integer = 0 To rows.Length - 1
            row = rows(i)
            Dim obj As New FamilyCarePlan
            obj.ID = row.ID
            obj.BFam_ID = row.BFam_ID
            If row.IsSubjectiveNull Then
                obj.Subjective = Nothing
            Else
                obj.Subjective = row.Subjective
            End If
            If row.IsObjectiveNull Then
                obj.Objective = Nothing
            Else
                obj.Objective = row.Objective
            End If
            If row.IsAssessmentNull Then
                obj.Assessment = Nothing
            Else
                obj.Assessment = row.Assessment
            End If
            If row.IsTopicsNull Then
                obj.Topics = Nothing
            Else
                obj.Topics = row.Topics
            End If
            If row.IsPamphletsNull Then
                obj.Pamphlets = Nothing
            Else
                obj.Pamphlets = row.Pamphlets
            End If
            If row.IsGoal1Null Then
                obj.Goal1 = Nothing
            Else
                obj.Goal1 = row.Goal1
            End If
            If row.IsGoal2Null Then
                obj.Goal2 = Nothing
            Else
                obj.Goal2 = row.Goal2
            End If
            If row.IsGoal3Null Then
                obj.Goal3 = Nothing
            Else
                obj.Goal3 = row.Goal3
            End If
            If row.IsPlanTxNull Then
                obj.PlanTx = Nothing
            Else
                obj.PlanTx = row.PlanTx
            End If
            obj.InsertStfpID = row.InsertStfpID
            obj.InsertDt = row.InsertDt
            obj.ModifyStfpID = row.ModifyStfpID
            obj.ModifyDt = row.ModifyDt
            If row.IsReferralsNull Then
                obj.Referrals = Nothing
            Else
                obj.Referrals = row.Referrals
            End If
            obj.RecordedDt = row.RecordedDt
            ' CEUserSupplied loads as Nothing when null, like the other optional text here, and is
            ' written back as null when empty.
            If row.IsCEUserSuppliedNull Then
                obj.CEUserSupplied = Nothing
            Else
                obj.CEUserSupplied = row.CEUserSupplied
            End If
            FamilyCarePlanList.Add(obj)
        Next
    End Sub

    ''' <summary>
    ''' Copies a care plan object onto a row. Every text field goes through IsNullOrEmpty, so blank
    ''' text is stored as null. Insert and modify times are restamped for new or changed objects, in
    ''' the same way as the other Update methods.
    ''' </summary>
    Private Sub UpdatetableFamilyCarePlanRow(ByVal row As BenefitFamilyDataset.FamilyCarePlanRow, ByVal obj As FamilyCarePlan)
        row.ID = obj.ID
        row.BFam_ID = obj.BFam_ID
        If String.IsNullOrEmpty(obj.Subjective) = False Then
            row.Subjective = obj.Subjective
        Else
            row.SetSubjectiveNull()
        End If
        If String.IsNullOrEmpty(obj.Objective) = False Then
            row.Objective = obj.Objective
        Else
            row.SetObjectiveNull()
        End If
        If String.IsNullOrEmpty(obj.Assessment) = False Then
            row.Assessment = obj.Assessment
        Else
            row.SetAssessmentNull()
        End If
        If String.IsNullOrEmpty(obj.Topics) = False Then
            row.Topics = obj.Topics
        Else
            row.SetTopicsNull()
        End If
        If String.IsNullOrEmpty(obj.Pamphlets) = False Then
            row.Pamphlets = obj.Pamphlets
        Else
            row.SetPamphletsNull()
        End If
        If String.IsNullOrEmpty(obj.Goal1) = False Then
            row.Goal1 = obj.Goal1
        Else
            row.SetGoal1Null()
        End If
        If String.IsNullOrEmpty(obj.Goal2) = False Then
            row.Goal2 = obj.Goal2
        Else
            row.SetGoal2Null()
        End If
        If String.IsNullOrEmpty(obj.Goal3) = False Then
            row.Goal3 = obj.Goal3
        Else
            row.SetGoal3Null()
        End If
        If String.IsNullOrEmpty(obj.PlanTx) = False Then
            row.PlanTx = obj.PlanTx
        Else
            row.SetPlanTxNull()
        End If
        row.InsertStfpID = obj.InsertStfpID
        If obj.isNew Then
            row.InsertDt = Date.UtcNow
        Else
            row.InsertDt = obj.InsertDt
        End If
        row.ModifyStfpID = obj.ModifyStfpID
        If obj.isChanged = True Or obj.isNew = True Then
            row.ModifyDt = Date.UtcNow
        Else
            row.ModifyDt = obj.ModifyDt
        End If
        ' Referrals is plain text on the care plan row and is written like the other optional
        ' strings. It is not linked to the FamilyReferral table in this code.
        If String.IsNullOrEmpty(obj.Referrals) = False Then
            row.Referrals = obj.Referrals
        Else
            row.SetReferralsNull()
        End If
        row.RecordedDt = obj.RecordedDt
        If String.IsNullOrEmpty(obj.CEUserSupplied) = False Then
            row.CEUserSupplied = obj.CEUserSupplied
        Else
            row.SetCEUserSuppliedNull()
        End If
    End Sub

    ''' <summary>
    ''' Deletes the care plan rows whose IDs match objects in the list. Objects with no row are
    ''' skipped.
    ''' </summary>
    Private Sub DeletetableFamilyCarePlanRow(ByVal FamilyCarePlanList As ServiceList(Of FamilyCarePlan), ByVal tableFamilyCarePlan As BenefitFamilyDataset.FamilyCarePlanDataTable)
        For Each obj As FamilyCarePlan In FamilyCarePlanList
            Dim row As BenefitFamilyDataset.FamilyCarePlanRow = tableFamilyCarePlan.FindByID(obj.ID)
            If row IsNot Nothing Then
                row.Delete()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Deletes every care plan row in the array as it stands.
    ''' </summary>
    Private Sub DeletetableFamilyCarePlanRow(ByVal rows() As BenefitFamilyDataset.FamilyCarePlanRow)
        For Each row As BenefitFamilyDataset.FamilyCarePlanRow In rows
            row.Delete()
        Next
    End Sub

    ''' <summary>
    ''' Adds or updates rows for new and changed care plans, then deletes rows for the deleted list,
    ''' following the same rules as the referral and address versions.
    ''' </summary>
    Private Sub LoadFamilyCarePlanList(ByVal FamilyCarePlanList As ServiceList(Of FamilyCarePlan), ByVal FamilyCarePlanDeletedList As ServiceList(Of FamilyCarePlan), ByVal tableFamilyCarePlan As BenefitFamilyDataset.FamilyCarePlanDataTable)
        For Each obj As FamilyCarePlan In FamilyCarePlanList
            Select Case True
                Case obj.isNew
                    Dim row As BenefitFamilyDataset.FamilyCarePlanRow = tableFamilyCarePlan.FindByID(obj.ID)
                    If row Is Nothing Then
                        row = tableFamilyCarePlan.NewRow
                        UpdatetableFamilyCarePlanRow(row, obj)
                        tableFamilyCarePlan.AddFamilyCarePlanRow(row)
                    Else
                        UpdatetableFamilyCarePlanRow(row, obj)
                    End If
                Case obj.isChanged
                    Dim row As BenefitFamilyDataset.FamilyCarePlanRow = tableFamilyCarePlan.FindByID(obj.ID)
                    If row IsNot Nothing Then
                        UpdatetableFamilyCarePlanRow(row, obj)
                    End If
            End Select
            Dim objRow = tableFamilyCarePlan.FindByID(obj.ID)

        Next
        ' Deletions come last, so a care plan in both lists ends with its row deleted.
        DeletetableFamilyCarePlanRow(FamilyCarePlanDeletedList, tableFamilyCarePlan)

    End Sub

#End Region

#End Region

#End Region

#Region "Methods -- family Member"

#Region "family Member conversions"

#Region "Member"


    ''' <summary>
    ''' Builds one FamilyMember per row. For each member it also passes the row's participant, alias
    ''' and proxy endorser approval child rows, taken through the dataset's relations, to their own
    ''' loaders, which fill the matching lists on the member.
    ''' </summary>
    Private Sub LoadFamilyMember(ByVal rows() As BenefitFamilyDataset.FamilyMemberRow, ByVal FamilyMemberList As ServiceList(Of FamilyMember))
        Dim row As BenefitFamilyDataset.FamilyMemberRow
        For i As Integer = 0 To rows.Length - 1
            row = rows(i)
            Dim obj As New FamilyMember
            obj.ID = row.ID
            obj.FFMemberID = row.FFMemberID
            obj.FirstName = row.FirstName
            If row.IsMiddleNameNull Then
                obj.MiddleName = Nothing
            Else
                obj.MiddleName = row.MiddleName
            End If
            obj.LastName = row.LastName
            If row.IsLastNameSuffixNull Then
                obj.LastNameSuffix = Nothing
            Else
                obj.LastNameSuffix = row.LastNameSuffix
            End If
            obj.ParentGuardianIn = row.ParentGuardianIn
            obj.ParentGuardian2In = row.ParentGuardian2In
            obj.ProxyIn = row.ProxyIn
            If row.IsSpecialNeedsNull Then
                obj.SpecialNeeds = Nothing
            Else
                obj.SpecialNeeds = row.SpecialNeeds
            End If
            obj.BFam_ID = row.BFam_ID
            If row.IsOldMemberIDNull Then
                obj.OldMemberID = Nothing
            Else
                obj.OldMemberID = row.OldMemberID
            End If
            obj.InsertStfpID = row.InsertStfpID
            obj.InsertDt = row.InsertDt
            obj.ModifyStfpID = row.ModifyStfpID
            obj.ModifyDt = row.ModifyDt
            ' A null birth date leaves BirthDt without a value. Written back, that becomes a null
            ' column again.
            If row.IsBirthDtNull = True Then
                obj.BirthDt = Nothing
            Else
                obj.BirthDt = row.BirthDt
            End If
            ' HideReasonCd loads as String.Empty when null, while the member's other optional
            ' strings load as Nothing. Both forms are written back as null.
            If row.IsHideReasonCdNull Then
                obj.HideReasonCd = String.Empty
            Else
                obj.HideReasonCd = row.HideReasonCd
            End If
            If row.IsHIEIDNull Then
                obj.HIEID = Nothing
            Else
                obj.HIEID = row.HIEID
            End If
            ' The child lists are filled from this row's related rows, so each member carries its
            ' own participants, aliases and approvals.
            LoadParticipant(row.GetParticipantRows, obj.ParticipantList)
            LoadFMAlias(row.GetFMAliasRows, obj.FMAliasList)
            LoadProxyEndorserApproval(row.GetProxyEndorserApprovalRows, obj.ProxyEndorserApprovalList)
            FamilyMemberList.Add(obj)
        Next
    End Sub

    ''' <summary>
    ''' Copies only the member's own columns onto the row. The participant, alias and approval lists
    ''' on the object are not written here. Optional strings become null when empty, and the
    ''' timestamps follow the same new/changed rules as the other Update methods.
    ''' </summary>
    Private Sub UpdatetableFamilyMemberRow(ByVal row As BenefitFamilyDataset.FamilyMemberRow, ByVal obj As FamilyMember)
        row.ID = obj.ID
        row.FFMemberID = obj.FFMemberID
        row.FirstName = obj.FirstName
        If String.IsNullOrEmpty(obj.MiddleName) = False Then
            row.MiddleName = obj.MiddleName
        Else
            row.SetMiddleNameNull()
        End If
        row.LastName = obj.LastName
        If String.IsNullOrEmpty(obj.LastNameSuffix) = False Then
            row.LastNameSuffix = obj.LastNameSuffix
        Else
            row.SetLastNameSuffixNull()
        End If
        row.ParentGuardianIn = obj.ParentGuardianIn
        row.ParentGuardian2In = obj.ParentGuardian2In
        row.ProxyIn = obj.ProxyIn
        If String.IsNullOrEmpty(obj.SpecialNeeds) = False Then
            row.SpecialNeeds = obj.SpecialNeeds
        Else
            row.SetSpecialNeedsNull()
        End If
        row.BFam_ID = obj.BFam_ID
        If String.IsNullOrEmpty(obj.OldMemberID) = False Then
            row.OldMemberID = obj.OldMemberID
        Else
            row.SetOldMemberIDNull()
        End If
        row.InsertStfpID = obj.InsertStfpID
        If obj.isNew Then
            row.InsertDt = Date.UtcNow
        Else
            row.InsertDt = obj.InsertDt
        End If
        row.ModifyStfpID = obj.ModifyStfpID
        If obj.isChanged = True Or obj.isNew = True Then
            row.ModifyDt = Date.UtcNow
        Else
            row.ModifyDt = obj.ModifyDt
        End If
        ' When BirthDt has no value, the column is set to null instead of a default date.
        If obj.BirthDt.HasValue Then
            row.BirthDt = obj.BirthDt
        Else
            row.SetBirthDtNull()
        End If
        If String.IsNullOrEmpty(obj.HideReasonCd) = False Then
            row.HideReasonCd = obj.HideReasonCd
        Else
            row.SetHideReasonCdNull()
        End If
        If String.IsNullOrEmpty(obj.HIEID) = False Then
            row.HIEID = obj.HIEID
        Else
            row.SetHIEIDNull()
        End If
    End Sub

    ''' <summary>
    ''' Deletes each listed member's row along with its approval, alias and participant child rows.
    ''' Members whose IDs have no row are skipped.
    ''' </summary>
    Private Sub DeletetableFamilyMemberRow(ByVal FamilyMemberList As ServiceList(Of FamilyMember), ByVal tableFamilyMember As BenefitFamilyDataset.FamilyMemberDataTable)
        For Each obj As FamilyMember In FamilyMemberList
            Dim row As BenefitFamilyDataset.FamilyMemberRow = tableFamilyMember.FindByID(obj.ID)
            If row IsNot Nothing Then
                ' Child rows are looked up and deleted before the parent, because the relations
                ' are read from the parent's current values, and those values can no longer be
                ' read once the parent row is deleted.
                DeletetableProxyEndorserApprovalRow(row.GetProxyEndorserApprovalRows)
                DeletetableFMAliasRow(row.GetFMAliasRows)
                DeletetableParticipantRow(row.GetParticipantRows)
                row.Delete()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Deletes the given member rows together with each one's approval, alias and participant child
    ''' rows, in the same child-first order as the list overload.
    ''' </summary>
    Private Sub DeletetableFamilyMemberRow(ByVal rows() As BenefitFamilyDataset.FamilyMemberRow)
        For Each row As BenefitFamilyDataset.FamilyMemberRow In rows

            DeletetableProxyEndorserApprovalRow(row.GetProxyEndorserApprovalRows)
            DeletetableFMAliasRow(row.GetFMAliasRows)
            DeletetableParticipantRow(row.GetParticipantRows)
            row.Delete()
        Next
    End Sub

#End Region

#End Region

#End Region

End Class
