' Moves benefit-family records between typed DataSet tables and ServiceList collections of
' business objects, for the EBTRemoteIssuedFood, EUIssuanceRemoved, EBTUndistributedFood,
' MotorVoter, Residency and SignatureImage tables. Load methods read rows into new objects,
' turning database nulls into Guid.Empty, Nothing or String.Empty. The Updatetable...Row methods
' do the reverse: they write those empty values back as nulls and stamp audit dates. The
' Load...List methods push a list into its table, adding or updating rows by ID according to each
' object's isNew and isChanged flags. They then delete the rows named by a separate deleted list.
Imports TALMEBEX.Services.Base.BusinessObjects

Partial Public Class BenefitFamilyConvertor

#Region " Variables "
#End Region

#Region " Properties "
#End Region

#Region " Constructors "
#End Region

#Region " Methods "

#Region " table EBTRemoteIssuedFood"
    ''' <summary>
    ''' Marks each given row through DataRow.Delete. Rows still in the Added state leave the table
    ''' at once. Other rows stay as Deleted until changes are accepted, so a later save can issue
    ''' deletes for them. The loop walks the passed array rather than the table's Rows collection,
    ''' so it stays valid while rows change state.
    ''' </summary>
    Private Sub DeletetableEBTRemoteIssuedFoodRow(ByVal rows As TALMEBEX.Services.ClinicServices.Datasets.BenefitFamilyDataset.EBTRemoteIssuedFoodRow())
        For Each row In rows
            row.Delete()
        Next
    End Sub
    ''' <summary>
    ''' Pushes the in-memory EBTRemoteIssuedFood list into its table and then removes rows for the
    ''' deleted list. Objects flagged neither new nor changed are skipped, so their rows keep
    ''' whatever values the table already holds.
    ''' </summary>
    Private Sub LoadEBTRemoteIssuedFoodList(ByVal EBTRemoteIssuedFoodList As ServiceList(Of EBTRemoteIssuedFood), ByVal EBTRemoteIssuedFoodDeletedList As ServiceList(Of EBTRemoteIssuedFood), ByVal tableEBTRemoteIssuedFood As TALMEBEX.Services.ClinicServices.Datasets.BenefitFamilyDataset.EBTRemoteIssuedFoodDataTable)
        Dim row As TALMEBEX.Services.ClinicServices.Datasets.BenefitFamilyDataset.EBTRemoteIssuedFoodRow
        For Each obj In EBTRemoteIssuedFoodList
            ' Select Case True runs only the first case whose condition is True. An object flagged
            ' both new and changed therefore takes the new path, which also writes every column.
            Select Case True
                Case obj.isNew
                    ' A new object may already have a row with the same ID, for example if the
                    ' same list is pushed twice before changes are accepted. Updating that row in
                    ' place avoids adding a second row with that ID.
                    row = tableEBTRemoteIssuedFood.FindByID(obj.ID)
                    If row Is Nothing Then
                        ' NewRow gives a detached row. Its fields are filled before the typed Add
                        ' call attaches it, so columns that disallow nulls are already set when
                        ' the row joins the table.
                        row = tableEBTRemoteIssuedFood.NewRow()
                        Me.UpdatetableEBTRemoteIssuedFoodRow(row, obj)
                        tableEBTRemoteIssuedFood.AddEBTRemoteIssuedFoodRow(row)
                    Else
                        UpdatetableEBTRemoteIssuedFoodRow(row, obj)
                    End If
                ' A changed object whose ID has no row in the table is passed over rather than
                ' added.
                Case obj.isChanged
                    row = tableEBTRemoteIssuedFood.FindByID(obj.ID)
                    If Not row Is Nothing Then
                        UpdatetableEBTRemoteIssuedFoodRow(row, obj)
                    End If
            End Select
            row = tableEBTRemoteIssuedFood.FindByID(obj.ID) 'update identity column.
        Next
        ' Deletion runs only after every listed object has been written to the table.
        DeletetableEBTRemoteIssuedFoodRow(EBTRemoteIssuedFoodDeletedList, tableEBTRemoteIssuedFood)
    End Sub

#End Region

#Region " table EUIssuanceRemoved"
    ''' <summary>
    ''' Builds one EUIssuanceRemoved object per row and appends it to the given list with Add; the
    ''' list is not cleared here. Nullable GUID columns become Guid.Empty and nullable dates become
    ''' Nothing, and UpdatetableEUIssuanceRemovedRow turns both back into nulls.
    ''' </summary>
    Private Sub LoadEUIssuanceRemoved(ByVal rows() As TALMEBEX.Services.ClinicServices.Datasets.BenefitFamilyDataset.EUIssuanceRemovedRow, ByVal EUIssuanceRemovedList As ServiceList(Of EUIssuanceRemoved))
        Dim obj As EUIssuanceRemoved
        For Each row In rows
            obj = New EUIssuanceRemoved
            obj.ID = row.ID
            obj.IncF_ID = row.IncF_ID
            obj.SFI_ID = row.SFI_ID
            ' Reading a null column through a typed DataSet property throws StrongTypingException.
            ' Each nullable column is therefore tested with its Is...Null method before it is
            ' read.
            If row.IsPart_IDNull Then
                obj.Part_ID = Guid.Empty
            Else
                obj.Part_ID = row.Part_ID
            End If
            If row.IsPRx_IDNull Then
                obj.PRx_ID = Guid.Empty
            Else
                obj.PRx_ID = row.PRx_ID
            End If
            ' Assigning Nothing to a nullable Date leaves it without a value, so HasValue is False
            ' and the column is written back as null.
            If row.IsCreateDtNull Then
                obj.CreateDt = Nothing
            Else
                obj.CreateDt = row.CreateDt
            End If
            If row.IsFirstUseDtNull Then
                obj.FirstUseDt = Nothing
            Else
                obj.FirstUseDt = row.FirstUseDt
            End If
            If row.IsLastUseDtNull Then
                obj.LastUseDt = Nothing
            Else
                obj.LastUseDt = row.LastUseDt
            End If
            ' InsertStfpID and InsertDt are read without a null test. A DBNull in either would
            ' make the typed getter throw.
            obj.InsertStfpID = row.InsertStfpID
            obj.InsertDt = row.InsertDt
            EUIssuanceRemovedList.Add(obj)
        Next
    End Sub
    ''' <summary>
    ''' Copies every field of the object onto the row, turning a missing or Guid.Empty GUID and a
    ''' missing date into database nulls. For example, a row with a null Part_ID loads as
    ''' Guid.Empty, then comes back here and is written as null rather than as Guid.Empty.
    ''' </summary>
    Private Sub UpdatetableEUIssuanceRemovedRow(ByVal row As TALMEBEX.Services.ClinicServices.Datasets.BenefitFamilyDataset.EUIssuanceRemovedRow, ByVal obj As EUIssuanceRemoved)
        row.ID = obj.ID
        row.IncF_ID = obj.IncF_ID
        row.SFI_ID = obj.SFI_ID
        ' Both a missing value and Guid.Empty count as no reference, so Guid.Empty itself can
        ' never be stored in Part_ID.
        If obj.Part_ID.HasValue AndAlso Not obj.Part_ID.Equals(Guid.Empty) Then
            row.Part_ID = obj.Part_ID
        Else
            row.SetPart_IDNull()
        End If
        If obj.PRx_ID.HasValue AndAlso Not obj.PRx_ID.Equals(Guid.Empty) Then
            row.PRx_ID = obj.PRx_ID
        Else
            row.SetPRx_IDNull()
        End If
        If obj.CreateDt.HasValue Then
            row.CreateDt = obj.CreateDt
        Else
            row.SetCreateDtNull()
        End If
        If obj.FirstUseDt.HasValue Then
            row.FirstUseDt = obj.FirstUseDt
        Else
            row.SetFirstUseDtNull()
        End If
        If obj.LastUseDt.HasValue Then
            row.LastUseDt = obj.LastUseDt
        Else
            row.SetLastUseDtNull()
        End If
        row.InsertStfpID = obj.InsertStfpID
        ' Only new objects get the current UTC time in InsertDt. Existing objects keep their
        ' loaded value, so repeated saves do not move it. No modify-audit columns are written for
        ' this table.
        If obj.isNew Then
            row.InsertDt = Date.UtcNow
        Else
            row.InsertDt = obj.InsertDt
        End If
    End Sub
    ''' <summary>
    ''' Deletes the row that matches each object's ID. IDs with no row in the table are skipped, so
    ''' objects that never reached the table need no special handling.
    ''' </summary>
    Private Sub DeletetableEUIssuanceRemovedRow(ByVal EUIssuanceRemovedList As ServiceList(Of EUIssuanceRemoved), ByVal tableEUIssuanceRemoved As TALMEBEX.Services.ClinicServices.Datasets.BenefitFamilyDataset.EUIssuanceRemovedDataTable)
        For Each obj In EUIssuanceRemovedList
            Dim row As TALMEBEX.Services.ClinicServices.Datasets.BenefitFamilyDataset.EUIssuanceRemovedRow = tableEUIssuanceRemoved.FindByID(obj.ID)
            If Not row Is Nothing Then
                row.Delete()
            End If
        Next
    End Sub
    ''' <summary>
    ''' Needs no table argument because each DataRow already belongs to its table. It works on rows
    ''' the caller has already selected, with no ID lookup.
    ''' </summary>
    Private Sub DeletetableEUIssuanceRemovedRow(ByVal rows() As TALMEBEX.Services.ClinicServices.Datasets.BenefitFamilyDataset.EUIssuanceRemovedRow)
        For Each row In rows
            row.Delete()
        Next
    End Sub
    ''' <summary>
    ''' After the add/update pass, the deleted list is applied, and because that runs last, an ID
    ''' present in both lists ends with its row deleted. Example: object X is new and also in the
    ''' deleted list. Its row is added, then found by ID and deleted, and since the row was still
    ''' Added, the DataTable drops it entirely.
    ''' </summary>
    Private Sub LoadEUIssuanceRemovedList(ByVal EUIssuanceRemovedList As ServiceList(Of EUIssuanceRemoved), ByVal EUIssuanceRemovedDeletedList As ServiceList(Of EUIssuanceRemoved), ByVal tableEUIssuanceRemoved As TALMEBEX.Services.ClinicServices.Datasets.BenefitFamilyDataset.EUIssuanceRemovedDataTable)
        Dim row As TALMEBEX.Services.ClinicServices.Datasets.BenefitFamilyDataset.EUIssuanceRemovedRow
        For Each obj In EUIssuanceRemovedList
            Select Case True
                Case obj.isNew
                    row = tableEUIssuanceRemoved.FindByID(obj.ID)
                    If row Is Nothing Then
                        row = tableEUIssuanceRemoved.NewRow()
                        Me.UpdatetableEUIssuanceRemovedRow(row, obj)
                        tableEUIssuanceRemoved.AddEUIssuanceRemovedRow(row)
                    Else
                        UpdatetableEUIssuanceRemovedRow(row, obj)
                    End If
                ' Changed objects never create rows here; only a row already present under their
                ' ID is rewritten.
                Case obj.isChanged
                    row = tableEUIssuanceRemoved.FindByID(obj.ID)
                    If Not row Is Nothing Then
                        UpdatetableEUIssuanceRemovedRow(row, obj)
                    End If
            End Select
            row = tableEUIssuanceRemoved.FindByID(obj.ID) 'update identity column.
        Next
        DeletetableEUIssuanceRemovedRow(EUIssuanceRemovedDeletedList, tableEUIssuanceRemoved)
    End Sub

#End Region

#Region " table EBTUndistributedFood"
    ''' <summary>
    ''' Unlike the other Load methods, this one copies every column directly with no Is...Null test.
    ''' A null in any of these columns would make its typed getter throw.
    ''' </summary>
    Private Sub LoadEBTUndistributedFood(ByVal rows() As TALMEBEX.Services.ClinicServices.Datasets.BenefitFamilyDataset.EBTUndistributedFoodRow, ByVal EBTUndistributedFoodList As ServiceList(Of EBTUndistributedFood))
        Dim obj As EBTUndistributedFood
        For Each row In rows
            obj = New EBTUndistributedFood
            obj.ID = row.ID
            obj.IncF_ID = row.IncF_ID
            obj.PCon_ID = row.PCon_ID
            obj.Quantity = row.Quantity
            obj.FirstUseDt = row.FirstUseDt
            obj.InsertDt = row.InsertDt
            obj.InsertStfpID = row.InsertStfpID
            obj.ModifyDt = row.ModifyDt
            obj.ModifyStfpID = row.ModifyStfpID
            obj.ReturnedQty = row.ReturnedQty
            EBTUndistributedFoodList.Add(obj)
        Next
    End Sub
    ''' <summary>
    ''' Writes the object onto the row and stamps audit times. InsertDt gets the current UTC time
    ''' only for new objects, while ModifyDt gets it for both new and changed objects. Example: an
    ''' object loaded earlier and then edited keeps its stored InsertDt but receives a fresh
    ''' ModifyDt. One that is neither new nor changed keeps both stored values.
    ''' </summary>
    Private Sub UpdatetableEBTUndistributedFoodRow(ByVal row As TALMEBEX.Services.ClinicServices.Datasets.BenefitFamilyDataset.EBTUndistributedFoodRow, ByVal obj As EBTUndistributedFood)
        row.ID = obj.ID
        row.IncF_ID = obj.IncF_ID
        row.PCon_ID = obj.PCon_ID
        row.Quantity = obj.Quantity
        row.FirstUseDt = obj.FirstUseDt
        If obj.isNew Then
            row.InsertDt = Date.UtcNow
        Else
            row.InsertDt = obj.InsertDt
        End If
        row.InsertStfpID = obj.InsertStfpID
        If obj.isChanged Or obj.isNew Then
            row.ModifyDt = Date.UtcNow
        Else
            row.ModifyDt = obj.ModifyDt
        End If
        row.ModifyStfpID = obj.ModifyStfpID
        row.ReturnedQty = obj.ReturnedQty
    End Sub
    ''' <summary>
    ''' Removes the row for each deleted object found by ID. Objects with no matching row are
    ''' skipped.
    ''' </summary>
    Private Sub DeletetableEBTUndistributedFoodRow(ByVal EBTUndistributedFoodList As ServiceList(Of EBTUndistributedFood), ByVal tableEBTUndistributedFood As TALMEBEX.Services.ClinicServices.Datasets.BenefitFamilyDataset.EBTUndistributedFoodDataTable)
        For Each obj In EBTUndistributedFoodList
            Dim row As TALMEBEX.Services.ClinicServices.Datasets.BenefitFamilyDataset.EBTUndistributedFoodRow = tableEBTUndistributedFood.FindByID(obj.ID)
            If Not row Is Nothing Then
                row.Delete()
            End If
        Next
    End Sub
    ''' <summary>
    ''' Marks every given row deleted. Added rows vanish at once and the others wait for a save.
    ''' </summary>
    Private Sub DeletetableEBTUndistributedFoodRow(ByVal rows() As TALMEBEX.Services.ClinicServices.Datasets.BenefitFamilyDataset.EBTUndistributedFoodRow)
        For Each row In rows
            row.Delete()
        Next
    End Sub
    ''' <summary>
    ''' Runs the same add-or-update-then-delete sequence as the other list loaders through
    ''' UpdatetableEBTUndistributedFoodRow. New and changed rows therefore both get a fresh
    ''' ModifyDt.
    ''' </summary>
    Private Sub LoadEBTUndistributedFoodList(ByVal EBTUndistributedFoodList As ServiceList(Of EBTUndistributedFood), ByVal EBTUndistributedFoodDeletedList As ServiceList(Of EBTUndistributedFood), ByVal tableEBTUndistributedFood As TALMEBEX.Services.ClinicServices.Datasets.BenefitFamilyDataset.EBTUndistributedFoodDataTable)
        Dim row As TALMEBEX.Services.ClinicServices.Datasets.BenefitFamilyDataset.EBTUndistributedFoodRow
        For Each obj In EBTUndistributedFoodList
            Select Case True
                Case obj.isNew
                    row = tableEBTUndistributedFood.FindByID(obj.ID)
                    If row Is Nothing Then
                        row = tableEBTUndistributedFood.NewRow()
                        Me.UpdatetableEBTUndistributedFoodRow(row, obj)
                        tableEBTUndistributedFood.AddEBTUndistributedFoodRow(row)
                    Else
                        UpdatetableEBTUndistributedFoodRow(row, obj)
                    End If
                Case obj.isChanged
                    row = tableEBTUndistributedFood.FindByID(obj.ID)
                    If Not row Is Nothing Then
                        UpdatetableEBTUndistributedFoodRow(row, obj)
                    End If
            End Select
            row = tableEBTUndistributedFood.FindByID(obj.ID) 'update identity column.
        Next
        DeletetableEBTUndistributedFoodRow(EBTUndistributedFoodDeletedList, tableEBTUndistributedFood)
    End Sub

#End Region

#Region " table MotorVoter"
    ''' <summary>
    ''' RegisteredIn and FormCompletedIn are the only columns tested for null. A null one becomes
    ''' Nothing on the object; the remaining columns are read directly.
    ''' </summary>
    Private Sub LoadMotorVoter(ByVal rows() As TALMEBEX.Services.ClinicServices.Datasets.BenefitFamilyDataset.MotorVoterRow, ByVal MotorVoterList As ServiceList(Of MotorVoter))
        Dim obj As MotorVoter
        For Each row In rows
            obj = New MotorVoter
            obj.ID = row.ID
            obj.BFam_ID = row.BFam_ID
            If row.IsRegisteredInNull Then
                obj.RegisteredIn = Nothing
            Else
                obj.RegisteredIn = row.RegisteredIn
            End If
            If row.IsFormCompletedInNull Then
                obj.FormCompletedIn = Nothing
            Else
                obj.FormCompletedIn = row.FormCompletedIn
            End If
            obj.InsertStfpID = row.InsertStfpID
            obj.InsertDt = row.InsertDt
            obj.ModifyStfpID = row.ModifyStfpID
            obj.ModifyDt = row.ModifyDt
            obj.RecordedDt = row.RecordedDt
            MotorVoterList.Add(obj)
        Next
    End Sub
    ''' <summary>
    ''' RegisteredIn and FormCompletedIn become null only when the object holds no value; unlike the
    ''' GUID fields, no sentinel value stands for empty. InsertDt and ModifyDt follow the same
    ''' stamping rule as EBTUndistributedFood. RecordedDt is copied as given and never stamped.
    ''' </summary>
    Private Sub UpdatetableMotorVoterRow(ByVal row As TALMEBEX.Services.ClinicServices.Datasets.BenefitFamilyDataset.MotorVoterRow, ByVal obj As MotorVoter)
        row.ID = obj.ID
        row.BFam_ID = obj.BFam_ID
        If obj.RegisteredIn.HasValue Then
            row.RegisteredIn = obj.RegisteredIn
        Else
            row.SetRegisteredInNull()
        End If
        If obj.FormCompletedIn.HasValue Then
            row.FormCompletedIn = obj.FormCompletedIn
        Else
            row.SetFormCompletedInNull()
        End If
        row.InsertStfpID = obj.InsertStfpID
        If obj.isNew Then
            row.InsertDt = Date.UtcNow
        Else
            row.InsertDt = obj.InsertDt
        End If
        row.ModifyStfpID = obj.ModifyStfpID
        If obj.isChanged Or obj.isNew Then
            row.ModifyDt = Date.UtcNow
        Else
            row.ModifyDt = obj.ModifyDt
        End If
        row.RecordedDt = obj.RecordedDt
    End Sub
    ''' <summary>
    ''' Deletes by ID for each object in the deleted list, ignoring IDs the table does not hold.
    ''' </summary>
    Private Sub DeletetableMotorVoterRow(ByVal MotorVoterList As ServiceList(Of MotorVoter), ByVal tableMotorVoter As TALMEBEX.Services.ClinicServices.Datasets.BenefitFamilyDataset.MotorVoterDataTable)
        For Each obj In MotorVoterList
            Dim row As TALMEBEX.Services.ClinicServices.Datasets.BenefitFamilyDataset.MotorVoterRow = tableMotorVoter.FindByID(obj.ID)
            If Not row Is Nothing Then
                row.Delete()
            End If
        Next
    End Sub
    Private Sub DeletetableMotorVoterRow(ByVal rows() As TALMEBEX.Services.ClinicServices.Datasets.BenefitFamilyDataset.MotorVoterRow)
        For Each row In rows
            row.Delete()
        Next
    End Sub
    ''' <summary>
    ''' Adds or updates MotorVoter rows by ID, then deletes rows for the deleted list. Because
    ''' deletion runs last, an ID in both lists ends deleted.
    ''' </summary>
    Private Sub LoadMotorVoterList(ByVal MotorVoterList As ServiceList(Of MotorVoter), ByVal MotorVoterDeletedList As ServiceList(Of MotorVoter), ByVal tableMotorVoter As TALMEBEX.Services.ClinicServices.Datasets.BenefitFamilyDataset.MotorVoterDataTable)
        Dim row As TALMEBEX.Services.ClinicServices.Datasets.BenefitFamilyDataset.MotorVoterRow
        For Each obj In MotorVoterList
            Select Case True
                Case obj.isNew
                    row = tableMotorVoter.FindByID(obj.ID)
                    If row Is Nothing Then
                        row = tableMotorVoter.NewRow()
                        Me.UpdatetableMotorVoterRow(row, obj)
                        tableMotorVoter.AddMotorVoterRow(row)
                    Else
                        UpdatetableMotorVoterRow(row, obj)
                    End If
                Case obj.isChanged
                    row = tableMotorVoter.FindByID(obj.ID)
                    If Not row Is Nothing Then
                        UpdatetableMotorVoterRow(row, obj)
                    End If
            End Select
            row = tableMotorVoter.FindByID(obj.ID) 'update identity column.
        Next
        DeletetableMotorVoterRow(MotorVoterDeletedList, tableMotorVoter)
    End Sub

#End Region

#Region " table Residency"
    ''' <summary>
    ''' A null AffidavitReasonCd becomes String.Empty and a null SI_ID becomes Guid.Empty.
    ''' ProofOfAddressCd is read without a null test, so that column must hold a value.
    ''' </summary>
    Private Sub LoadResidency(ByVal rows() As TALMEBEX.Services.ClinicServices.Datasets.BenefitFamilyDataset.ResidencyRow, ByVal ResidencyList As ServiceList(Of Residency))
        Dim obj As Residency
        For Each row In rows
            obj = New Residency
            obj.ID = row.ID
            obj.BFam_ID = row.BFam_ID
            obj.ProofOfAddressCd = row.ProofOfAddressCd
            If row.IsAffidavitReasonCdNull Then
                obj.AffidavitReasonCd = String.Empty
            Else
                obj.AffidavitReasonCd = row.AffidavitReasonCd
            End If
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
            ResidencyList.Add(obj)
        Next
    End Sub
    ''' <summary>
    ''' Mirrors LoadResidency. The empty values it produced are written back as nulls, and audit
    ''' dates follow the same rule as MotorVoter.
    ''' </summary>
    Private Sub UpdatetableResidencyRow(ByVal row As TALMEBEX.Services.ClinicServices.Datasets.BenefitFamilyDataset.ResidencyRow, ByVal obj As Residency)
        row.ID = obj.ID
        row.BFam_ID = obj.BFam_ID
        row.ProofOfAddressCd = obj.ProofOfAddressCd
        ' IsNullOrEmpty treats Nothing and "" alike. String.Empty, which is what LoadResidency
        ' gives for a null column, is therefore written back as null, and a blank reason cannot be
        ' stored as an empty string.
        If Not String.IsNullOrEmpty(obj.AffidavitReasonCd) Then
            row.AffidavitReasonCd = obj.AffidavitReasonCd
        Else
            row.SetAffidavitReasonCdNull()
        End If
        ' As with Part_ID, a missing SI_ID or Guid.Empty both become a null column.
        If obj.SI_ID.HasValue AndAlso Not obj.SI_ID.Equals(Guid.Empty) Then
            row.SI_ID = obj.SI_ID
        Else
            row.SetSI_IDNull()
        End If
        row.InsertStfpID = obj.InsertStfpID
        If obj.isNew Then
            row.InsertDt = Date.UtcNow
        Else
            row.InsertDt = obj.InsertDt
        End If
        row.ModifyStfpID = obj.ModifyStfpID
        If obj.isChanged Or obj.isNew Then
            row.ModifyDt = Date.UtcNow
        Else
            row.ModifyDt = obj.ModifyDt
        End If
        row.RecordedDt = obj.RecordedDt
    End Sub
    ''' <summary>
    ''' Deletes the Residency row for each listed ID that is found, skipping the rest.
    ''' </summary>
    Private Sub DeletetableResidencyRow(ByVal ResidencyList As ServiceList(Of Residency), ByVal tableResidency As TALMEBEX.Services.ClinicServices.Datasets.BenefitFamilyDataset.ResidencyDataTable)
        For Each obj In ResidencyList
            Dim row As TALMEBEX.Services.ClinicServices.Datasets.BenefitFamilyDataset.ResidencyRow = tableResidency.FindByID(obj.ID)
            If Not row Is Nothing Then
                row.Delete()
            End If
        Next
    End Sub
    Private Sub DeletetableResidencyRow(ByVal rows() As TALMEBEX.Services.ClinicServices.Datasets.BenefitFamilyDataset.ResidencyRow)
        For Each row In rows
            row.Delete()
        Next
    End Sub
    ''' <summary>
    ''' Same sequence as the other list loaders. Existing rows for new objects are updated rather
    ''' than duplicated, and the deleted list is applied last.
    ''' </summary>
    Private Sub LoadResidencyList(ByVal ResidencyList As ServiceList(Of Residency), ByVal ResidencyDeletedList As ServiceList(Of Residency), ByVal tableResidency As TALMEBEX.Services.ClinicServices.Datasets.BenefitFamilyDataset.ResidencyDataTable)
        Dim row As TALMEBEX.Services.ClinicServices.Datasets.BenefitFamilyDataset.ResidencyRow
        For Each obj In ResidencyList
            Select Case True
                Case obj.isNew
                    row = tableResidency.FindByID(obj.ID)
                    If row Is Nothing Then
                        row = tableResidency.NewRow()
                        Me.UpdatetableResidencyRow(row, obj)
                        tableResidency.AddResidencyRow(row)
                    Else
                        UpdatetableResidencyRow(row, obj)
                    End If
                Case obj.isChanged
                    row = tableResidency.FindByID(obj.ID)
                    If Not row Is Nothing Then
                        UpdatetableResidencyRow(row, obj)
                    End If
            End Select
            row = tableResidency.FindByID(obj.ID) 'update identity column.
        Next
        DeletetableResidencyRow(ResidencyDeletedList, tableResidency)
    End Sub

#End Region

#Region " table SignatureImage"
    ''' <summary>
    ''' Maps nulls by field kind. CapturedImage, UserText, PersonType and CaptureDt become Nothing.
    ''' The two code fields become String.Empty, and SPP_ID and FMem_ID become Guid.Empty.
    ''' InsertStfpId and InsertDt are read directly.
    ''' </summary>
    Private Sub LoadSignatureImage(ByVal rows() As TALMEBEX.Services.ClinicServices.Datasets.BenefitFamilyDataset.SignatureImageRow, ByVal SignatureImageList As ServiceList(Of SignatureImage))
        Dim obj As SignatureImage
        For Each row In rows
            obj = New SignatureImage
            obj.ID = row.ID
            obj.BFam_ID = row.BFam_ID
            If row.IsCapturedImageNull Then
                obj.CapturedImage = Nothing
            Else
                obj.CapturedImage = row.CapturedImage
            End If
            If row.IsSPP_IDNull Then
                obj.SPP_ID = Guid.Empty
            Else
                obj.SPP_ID = row.SPP_ID
            End If
            If row.IsUserTextNull Then
                obj.UserText = Nothing
            Else
                obj.UserText = row.UserText
            End If
            If row.IsNoSignatureReasonCdNull Then
                obj.NoSignatureReasonCd = String.Empty
            Else
                obj.NoSignatureReasonCd = row.NoSignatureReasonCd
            End If
            If row.IsPersonTypeNull Then
                obj.PersonType = Nothing
            Else
                obj.PersonType = row.PersonType
            End If
            If row.IsFMem_IDNull Then
                obj.FMem_ID = Guid.Empty
            Else
                obj.FMem_ID = row.FMem_ID
            End If
            If row.IsProofofIdentityCdNull Then
                obj.ProofofIdentityCd = String.Empty
            Else
                obj.ProofofIdentityCd = row.ProofofIdentityCd
            End If
            obj.InsertStfpId = row.InsertStfpId
            obj.InsertDt = row.InsertDt
            If row.IsCaptureDtNull Then
                obj.CaptureDt = Nothing
            Else
                obj.CaptureDt = row.CaptureDt
            End If
            SignatureImageList.Add(obj)
        Next
    End Sub
    Private Sub UpdatetableSignatureImageRow(ByVal row As TALMEBEX.Services.ClinicServices.Datasets.BenefitFamilyDataset.SignatureImageRow, ByVal obj As SignatureImage)
        row.ID = obj.ID
        row.BFam_ID = obj.BFam_ID
        ' Only Nothing becomes null here. Unlike the string fields below, no emptiness check is
        ' made, so any non-Nothing value is stored as is.
        If obj.CapturedImage IsNot Nothing Then
            row.CapturedImage = obj.CapturedImage
        Else
            row.SetCapturedImageNull()
        End If
        If obj.SPP_ID.HasValue AndAlso Not obj.SPP_ID.Equals(Guid.Empty) Then
            row.SPP_ID = obj.SPP_ID
        Else
            row.SetSPP_IDNull()
        End If
        ' UserText and PersonType load as Nothing but are written through IsNullOrEmpty. Both
        ' Nothing and an empty string therefore end up as a null column.
        If Not String.IsNullOrEmpty(obj.UserText) Then
            row.UserText = obj.UserText
        Else
            row.SetUserTextNull()
        End If
        If Not String.IsNullOrEmpty(obj.NoSignatureReasonCd) Then
            row.NoSignatureReasonCd = obj.NoSignatureReasonCd
        Else
            row.SetNoSignatureReasonCdNull()
        End If
        If Not String.IsNullOrEmpty(obj.PersonType) Then
            row.PersonType = obj.PersonType
        Else
            row.SetPersonTypeNull()
        End If
        ' FMem_ID follows the GUID rule: a missing value or Guid.Empty is stored as null.
        If obj.FMem_ID.HasValue AndAlso Not obj.FMem_ID.Equals(Guid.Empty) Then
            row.FMem_ID = obj.FMem_ID
        Else
            row.SetFMem_IDNull()
        End If
        If Not String.IsNullOrEmpty(obj.ProofofIdentityCd) Then
            row.ProofofIdentityCd = obj.ProofofIdentityCd
        Else
            row.SetProofofIdentityCdNull()
        End If
        row.InsertStfpId = obj.InsertStfpId
        ' InsertDt is stamped only for new objects. This table has no modify columns, so editing
        ' an existing signature leaves its audit values as loaded.
        If obj.isNew Then
            row.InsertDt = Date.UtcNow
        Else
            row.InsertDt = obj.InsertDt
        End If
        ' CaptureDt is never stamped here. It takes the object's value, and a missing value is
        ' stored as null.
        If obj.CaptureDt.HasValue Then
            row.CaptureDt = obj.CaptureDt
        Else
            row.SetCaptureDtNull()
        End If
    End Sub
    ''' <summary>
    ''' Removes the SignatureImage row for each listed object whose ID the table holds. IDs not
    ''' found are skipped.
    ''' </summary>
    Private Sub DeletetableSignatureImageRow(ByVal SignatureImageList As ServiceList(Of SignatureImage), ByVal tableSignatureImage As TALMEBEX.Services.ClinicServices.Datasets.BenefitFamilyDataset.SignatureImageDataTable)
        For Each obj In SignatureImageList
            Dim row As TALMEBEX.Services.ClinicServices.Datasets.BenefitFamilyDataset.SignatureImageRow = tableSignatureImage.FindByID(obj.ID)
            If Not row Is Nothing Then
                row.Delete()
            End If
        Next
    End Sub

#End Region

#End Region

End Class
