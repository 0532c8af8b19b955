' Converts benefit-family child records between service business objects and rows of the typed
' BenefitFamilyDataset. In the row-to-object direction, each Load method takes an array of rows,
' builds one new object per row and appends it to the caller's ServiceList. In that direction, DB
' nulls become String.Empty, Nothing or an empty Nullable. In the object-to-row direction, each
' Load...List method upserts rows by ID through the matching Updatetable...Row method, which also
' stamps the audit dates. It then deletes the rows named in a separate deleted-object list. The
' IncomeFamily loader also fills four child lists from related rows, so those child tables must
' already be populated in the same dataset.
Option Strict On

Imports TALMEBEX.Services.Base.Utilities
Imports TALMEBEX.Services.Base.BusinessObjects

Partial Public Class BenefitFamilyConvertor

#Region " Aggregations "
#Region " ParticipantScannedDocument "
 ''' <summary>
 ''' Copies every field of obj onto row, turning absent optional values into DB nulls. It is called
 ''' both for detached rows before they are added and for rows already in the table.
 ''' </summary>
 Private Sub UpdatetableParticipantScannedDocumentRow( _
         ByVal row As Datasets.BenefitFamilyDataset.ParticipantScannedDocumentRow, _
         ByVal obj As ParticipantScannedDocument)

   ' ID is the key that FindByID searches on, so it must equal the object's ID or later upserts
   ' and deletes for this object will not find the row.
   row.ID = obj.ID

   ' A missing value and Guid.Empty are treated alike, so the column holds either a real guid or
   ' DB null and never an empty guid.
   If obj.BFam_ID.HasValue AndAlso obj.BFam_ID.Value <> Guid.Empty Then
     row.BFam_ID = obj.BFam_ID.Value
   Else
     row.SetBFam_IDNull()
   End If
   row.Description = obj.Description
   row.ScannedDtTm = obj.ScannedDtTm

   ' A Nothing image is written as DB null rather than assigned, since a typed row cannot take
   ' Nothing for a non-string column directly.
   If Not obj.DocumentImage Is Nothing Then
     row.DocumentImage = obj.DocumentImage
   Else
     row.SetDocumentImageNull()
   End If
   row.InsertStfpID = obj.InsertStfpID
   ' New objects get the current UTC time as InsertDt, ignoring any value they carry; existing
   ' objects keep their stored insert date unchanged.
   If obj.isNew Then
     row.InsertDt = DateTime.UtcNow
   Else
     row.InsertDt = obj.InsertDt
   End If
   row.ModifyStfpID = obj.ModifyStfpID
   ' ModifyDt is refreshed for both new and changed objects. For example, a new object gets
   ' InsertDt and ModifyDt from two separate UtcNow reads, so they can differ by a few ticks.
   If obj.isChanged Or obj.isNew Then
     row.ModifyDt = DateTime.UtcNow
   Else
     row.ModifyDt = obj.ModifyDt
   End If
   ' Both Nothing and an empty extension are stored as DB null, so an empty string cannot be
   ' persisted in this column.
   If Not String.IsNullOrEmpty(obj.FileExtension) Then
     row.FileExtension = obj.FileExtension
   Else
     row.SetFileExtensionNull()
   End If
   If obj.Part_Id.HasValue AndAlso obj.Part_Id.Value <> Guid.Empty Then
     row.Part_Id = obj.Part_Id.Value
   Else
     row.SetPart_IdNull()
   End If
   If obj.Vend_ID.HasValue AndAlso obj.Vend_ID.Value <> Guid.Empty Then
     row.Vend_ID = obj.Vend_ID.Value
   Else
     row.SetVend_IDNull()
   End If

 End Sub

 ''' <summary>
 ''' Marks the rows whose IDs appear in the given object list as deleted; objects with no matching
 ''' row are passed over without error. By ADO.NET rules, Delete removes a row still in the Added
 ''' state outright and marks any other row Deleted for a later adapter update.
 ''' </summary>
 Private Sub DeletetableParticipantScannedDocumentRow( _
         ByVal ParticipantScannedDocumentList As ServiceList(Of ParticipantScannedDocument), _
         ByVal tableParticipantScannedDocument As Datasets.BenefitFamilyDataset.ParticipantScannedDocumentDataTable)

   Dim row As Datasets.BenefitFamilyDataset.ParticipantScannedDocumentRow
   For Each obj As ParticipantScannedDocument In ParticipantScannedDocumentList
     row = tableParticipantScannedDocument.FindByID(obj.ID)
     If Not row Is Nothing Then
       row.Delete()
     End If
   Next
 End Sub

 ''' <summary>
 ''' Marks every row in the array deleted, regardless of its contents; an empty array does nothing.
 ''' </summary>
 Private Sub DeletetableParticipantScannedDocumentRow( _
         ByVal rows() As Datasets.BenefitFamilyDataset.ParticipantScannedDocumentRow)

   For Each row As Datasets.BenefitFamilyDataset.ParticipantScannedDocumentRow In rows
     row.Delete()
   Next
 End Sub

 ''' <summary>
 ''' Merges an object list into the table. Select Case True runs only the first true branch, so an
 ''' object flagged both new and changed takes the new path. Objects that are neither new nor
 ''' changed leave their rows untouched.
 ''' </summary>
 Private Sub LoadParticipantScannedDocumentList( _
     ByVal ParticipantScannedDocumentList As ServiceList(Of ParticipantScannedDocument), _
     ByVal ParticipantScannedDocumentDeletedList As ServiceList(Of ParticipantScannedDocument), _
     ByVal tableParticipantScannedDocument As Datasets.BenefitFamilyDataset.ParticipantScannedDocumentDataTable)

   Dim row As Datasets.BenefitFamilyDataset.ParticipantScannedDocumentRow
   For Each obj As ParticipantScannedDocument In ParticipantScannedDocumentList

     Select Case True
       Case obj.isNew
         ' A new object whose ID already has a row, for example when this method runs twice on the
         ' same table, updates that row instead of adding a second row with a duplicate key.
         row = tableParticipantScannedDocument.FindByID(obj.ID)
         If row Is Nothing Then
           ' NewRow gives a detached row, which is filled before AddParticipantScannedDocumentRow
           ' so that column and key constraints are checked against complete data.
           row = DirectCast(tableParticipantScannedDocument.NewRow, Datasets.BenefitFamilyDataset.ParticipantScannedDocumentRow)
           UpdatetableParticipantScannedDocumentRow(row, obj)
           tableParticipantScannedDocument.AddParticipantScannedDocumentRow(row)
         Else
           UpdatetableParticipantScannedDocumentRow(row, obj)
         End If
       ' A changed object with no row in the table is ignored here; it is neither added nor
       ' reported.
       Case obj.isChanged
         row = tableParticipantScannedDocument.FindByID(obj.ID)
         If Not row Is Nothing Then
           UpdatetableParticipantScannedDocumentRow(row, obj)
         End If
     End Select
     row = tableParticipantScannedDocument.FindByID(obj.ID)
   Next
   ' Deletions run after all upserts. An object that is in both lists therefore ends with its row
   ' deleted, and a row added in the same call is removed outright.
   DeletetableParticipantScannedDocumentRow(ParticipantScannedDocumentDeletedList, tableParticipantScannedDocument)
 End Sub

 ''' <summary>
 ''' Appends one Breastfeeding object per row, in array order, to the given list; existing entries
 ''' in the list are kept and an empty array adds nothing.
 ''' </summary>
 Private Sub LoadBreastfeeding( _
         ByVal rows() As Datasets.BenefitFamilyDataset.BreastfeedingRow, _
         ByVal BreastfeedingList As ServiceList(Of Breastfeeding))

   For Each row As Datasets.BenefitFamilyDataset.BreastfeedingRow In rows

     Dim obj As New Breastfeeding
     obj.ID = row.ID
     obj.Part_ID = row.Part_ID
     obj.RecordedDt = row.RecordedDt

     ' Each nullable column is tested with its Is...Null method before it is read, because the
     ' typed getter throws StrongTypingException when the column holds DBNull.
     If row.IsFromBFNull Then
       obj.FromBF = New Nullable(Of Boolean)
     Else
       obj.FromBF = New Nullable(Of Boolean)(row.FromBF)
     End If

     ' Null code columns become String.Empty. The object-to-row methods in this class test codes
     ' with IsNullOrEmpty, so an empty code written back would again be stored as null.
     If row.IsBreastMilkOtherCdNull Then
       obj.BreastMilkOtherCd = String.Empty
     Else
       obj.BreastMilkOtherCd = row.BreastMilkOtherCd
     End If

     If row.IsBreastMilkOtherInNull Then
       obj.BreastMilkOtherIn = New Nullable(Of Boolean)
     Else
       obj.BreastMilkOtherIn = New Nullable(Of Boolean)(row.BreastMilkOtherIn)
     End If

     If row.IsFormulaAmountCdNull Then
       obj.FormulaAmountCd = String.Empty
     Else
       obj.FormulaAmountCd = row.FormulaAmountCd
     End If

     ' Week-number columns map to Nullable(Of Short). A null column gives an object with HasValue
     ' False, not zero, so zero stays distinct from not recorded.
     If row.IsOtherIntroducedWeekNrNull Then
       obj.OtherIntroducedWeekNr = New Nullable(Of Short)
     Else
       obj.OtherIntroducedWeekNr = New Nullable(Of Short)(row.OtherIntroducedWeekNr)
     End If

     If row.IsOtherFoodIntroducedWeekNrNull Then
       obj.OtherFoodIntroducedWeekNr = New Nullable(Of Short)
     Else
       obj.OtherFoodIntroducedWeekNr = New Nullable(Of Short)(row.OtherFoodIntroducedWeekNr)
     End If

     If row.IsOtherIntroducedRegWeekNrNull Then
       obj.OtherIntroducedRegWeekNr = New Nullable(Of Short)
     Else
       obj.OtherIntroducedRegWeekNr = New Nullable(Of Short)(row.OtherIntroducedRegWeekNr)
     End If
     If row.IsFormulaIntroducedWeekNrNull Then
       obj.FormulaIntroducedWeekNr = New Nullable(Of Short)
     Else
       obj.FormulaIntroducedWeekNr = New Nullable(Of Short)(row.FormulaIntroducedWeekNr)
     End If

     If row.IsFormulaIntroducedRegWeekNrNull Then
       obj.FormulaIntroducedRegWeekNr = New Nullable(Of Short)
     Else
       obj.FormulaIntroducedRegWeekNr = New Nullable(Of Short)(row.FormulaIntroducedRegWeekNr)
     End If

     If row.IsBFTermRsnCdNull Then
       obj.BFTermRsnCd = String.Empty
     Else
       obj.BFTermRsnCd = row.BFTermRsnCd
     End If

     If row.IsBFActionCdNull Then
       obj.BFActionCd = String.Empty
     Else
       obj.BFActionCd = row.BFActionCd
     End If
     ' Audit columns are read without null checks, so they must hold values in every row passed
     ' in.
     obj.InsertStfpID = row.InsertStfpID
     obj.InsertDt = row.InsertDt
     obj.ModifyStfpID = row.ModifyStfpID
     obj.ModifyDt = row.ModifyDt

     If row.IsBFTermWeekNrNull Then
       obj.BFTermWeekNr = New Nullable(Of Short)
     Else
       obj.BFTermWeekNr = New Nullable(Of Short)(row.BFTermWeekNr)
     End If

     BreastfeedingList.Add(obj)
   Next
 End Sub

 ''' <summary>
 ''' Marks every breastfeeding row in the array deleted, for callers that already hold the rows to
 ''' remove.
 ''' </summary>
 Private Sub DeletetableBreastfeedingRow( _
         ByVal rows() As Datasets.BenefitFamilyDataset.BreastfeedingRow)

   For Each row As Datasets.BenefitFamilyDataset.BreastfeedingRow In rows
     row.Delete()
   Next
 End Sub
#End Region
#Region " FMAlias "
 ''' <summary>
 ''' Builds FMAlias objects from rows. Null middle names and suffixes become Nothing rather than
 ''' String.Empty, while the required name parts are read directly.
 ''' </summary>
 Private Sub LoadFMAlias( _
         ByVal rows() As Datasets.BenefitFamilyDataset.FMAliasRow, _
         ByVal FMAliasList As ServiceList(Of FMAlias))

   For Each row As Datasets.BenefitFamilyDataset.FMAliasRow In rows

     Dim obj As New FMAlias
     obj.ID = row.ID
     obj.FMem_ID = row.FMem_ID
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
     obj.Status = row.Status
     obj.InsertStfpID = row.InsertStfpID
     obj.InsertDt = row.InsertDt
     obj.ModifyStfpID = row.ModifyStfpID
     obj.ModifyDt = row.ModifyDt

     If row.IsRecordedDtNull Then
       obj.RecordedDt = New Nullable(Of DateTimeOffset)
     Else
       obj.RecordedDt = New Nullable(Of DateTimeOffset)(row.RecordedDt)
     End If
     FMAliasList.Add(obj)
   Next
 End Sub

 ''' <summary>
 ''' Copies an alias onto its row. The required first and last names are assigned directly; optional
 ''' text and the recorded date become DB null when absent.
 ''' </summary>
 Private Sub UpdatetableFMAliasRow( _
         ByVal row As Datasets.BenefitFamilyDataset.FMAliasRow, _
         ByVal obj As FMAlias)

   row.ID = obj.ID
   row.FMem_ID = obj.FMem_ID
   row.FirstName = obj.FirstName
   ' Nothing and an empty middle name both become DB null. A later LoadFMAlias then returns
   ' Nothing, so an empty string does not survive a round trip.
   If Not String.IsNullOrEmpty(obj.MiddleName) Then
     row.MiddleName = obj.MiddleName
   Else
     row.SetMiddleNameNull()
   End If
   row.LastName = obj.LastName
   If Not String.IsNullOrEmpty(obj.LastNameSuffix) Then
     row.LastNameSuffix = obj.LastNameSuffix
   Else
     row.SetLastNameSuffixNull()
   End If
   row.Status = obj.Status
   row.InsertStfpID = obj.InsertStfpID
   ' Uses the same audit stamping as the other update methods: insert time for new objects only,
   ' and modify time for new or changed objects.
   If obj.isNew Then
     row.InsertDt = DateTime.UtcNow
   Else
     row.InsertDt = obj.InsertDt
   End If
   row.ModifyStfpID = obj.ModifyStfpID
   If obj.isChanged Or obj.isNew Then
     row.ModifyDt = DateTime.UtcNow
   Else
     row.ModifyDt = obj.ModifyDt
   End If
   ' An empty Nullable RecordedDt writes DB null. A value is stored as given, with no UTC
   ' conversion.
   If obj.RecordedDt.HasValue Then
     row.RecordedDt = obj.RecordedDt.Value
   Else
     row.SetRecordedDtNull()
   End If

 End Sub

 ''' <summary>
 ''' Removes the rows for the aliases in the deleted list, looked up by ID; IDs with no row are
 ''' passed over.
 ''' </summary>
 Private Sub DeletetableFMAliasRow( _
         ByVal FMAliasList As ServiceList(Of FMAlias), _
         ByVal tableFMAlias As Datasets.BenefitFamilyDataset.FMAliasDataTable)

   Dim row As Datasets.BenefitFamilyDataset.FMAliasRow
   For Each obj As FMAlias In FMAliasList
     row = tableFMAlias.FindByID(obj.ID)
     If Not row Is Nothing Then
       row.Delete()
     End If
   Next
 End Sub

 ''' <summary>
 ''' Marks each alias row in the array deleted.
 ''' </summary>
 Private Sub DeletetableFMAliasRow( _
         ByVal rows() As Datasets.BenefitFamilyDataset.FMAliasRow)

   For Each row As Datasets.BenefitFamilyDataset.FMAliasRow In rows
     row.Delete()
   Next
 End Sub

 ''' <summary>
 ''' Upserts aliases by ID and then applies deletions, following the same new-before-changed order
 ''' as the other list loaders.
 ''' </summary>
 Private Sub LoadFMAliasList( _
     ByVal FMAliasList As ServiceList(Of FMAlias), _
     ByVal FMAliasDeletedList As ServiceList(Of FMAlias), _
     ByVal tableFMAlias As Datasets.BenefitFamilyDataset.FMAliasDataTable)

   Dim row As Datasets.BenefitFamilyDataset.FMAliasRow
   For Each obj As FMAlias In FMAliasList

     Select Case True
       Case obj.isNew
         row = tableFMAlias.FindByID(obj.ID)
         If row Is Nothing Then
           row = DirectCast(tableFMAlias.NewRow, Datasets.BenefitFamilyDataset.FMAliasRow)
           UpdatetableFMAliasRow(row, obj)
           tableFMAlias.AddFMAliasRow(row)
         Else
           UpdatetableFMAliasRow(row, obj)
         End If
       Case obj.isChanged
         row = tableFMAlias.FindByID(obj.ID)
         If Not row Is Nothing Then
           UpdatetableFMAliasRow(row, obj)
         End If
     End Select
     row = tableFMAlias.FindByID(obj.ID)
   Next
   DeletetableFMAliasRow(FMAliasDeletedList, tableFMAlias)
 End Sub
#End Region
#Region " ProxyEndorserApproval "
 ''' <summary>
 ''' Builds ProxyEndorserApproval objects. BeginDt is read directly, while a null MemberTypeCd
 ''' becomes String.Empty and a null EndDt gives an empty Nullable.
 ''' </summary>
 Private Sub LoadProxyEndorserApproval( _
         ByVal rows() As Datasets.BenefitFamilyDataset.ProxyEndorserApprovalRow, _
         ByVal ProxyEndorserApprovalList As ServiceList(Of ProxyEndorserApproval))

   For Each row As Datasets.BenefitFamilyDataset.ProxyEndorserApprovalRow In rows

     Dim obj As New ProxyEndorserApproval
     obj.ID = row.ID
     obj.FMem_ID = row.FMem_ID
     obj.InsertStfpID = row.InsertStfpID
     obj.InsertDt = row.InsertDt
     obj.ModifyStfpID = row.ModifyStfpID
     obj.ModifyDt = row.ModifyDt
     If row.IsMemberTypeCdNull Then
       obj.MemberTypeCd = String.Empty
     Else
       obj.MemberTypeCd = row.MemberTypeCd
     End If
     obj.BeginDt = row.BeginDt
     If row.IsEndDtNull Then
       obj.EndDt = New Nullable(Of DateTimeOffset)
     Else
       obj.EndDt = New Nullable(Of DateTimeOffset)(row.EndDt)
     End If
     ProxyEndorserApprovalList.Add(obj)
   Next
 End Sub

 ''' <summary>
 ''' Writes an approval onto its row. An empty member type code and an EndDt with no value are both
 ''' stored as DB null.
 ''' </summary>
 Private Sub UpdatetableProxyEndorserApprovalRow( _
         ByVal row As Datasets.BenefitFamilyDataset.ProxyEndorserApprovalRow, _
         ByVal obj As ProxyEndorserApproval)

   row.ID = obj.ID
   row.FMem_ID = obj.FMem_ID
   row.InsertStfpID = obj.InsertStfpID
   If obj.isNew Then
     row.InsertDt = DateTime.UtcNow
   Else
     row.InsertDt = obj.InsertDt
   End If
   row.ModifyStfpID = obj.ModifyStfpID
   If obj.isChanged Or obj.isNew Then
     row.ModifyDt = DateTime.UtcNow
   Else
     row.ModifyDt = obj.ModifyDt
   End If
   If Not String.IsNullOrEmpty(obj.MemberTypeCd) Then
     row.MemberTypeCd = obj.MemberTypeCd
   Else
     row.SetMemberTypeCdNull()
   End If
   row.BeginDt = obj.BeginDt
   If obj.EndDt.HasValue Then
     row.EndDt = obj.EndDt.Value
   Else
     row.SetEndDtNull()
   End If
 End Sub

 ''' <summary>
 ''' Deletes the approval rows whose IDs appear in the deleted list; missing rows are passed over.
 ''' </summary>
 Private Sub DeletetableProxyEndorserApprovalRow( _
         ByVal ProxyEndorserApprovalList As ServiceList(Of ProxyEndorserApproval), _
         ByVal tableProxyEndorserApproval As Datasets.BenefitFamilyDataset.ProxyEndorserApprovalDataTable)

   Dim row As Datasets.BenefitFamilyDataset.ProxyEndorserApprovalRow
   For Each obj As ProxyEndorserApproval In ProxyEndorserApprovalList
     row = tableProxyEndorserApproval.FindByID(obj.ID)
     If Not row Is Nothing Then
       row.Delete()
     End If
   Next
 End Sub

 ''' <summary>
 ''' Marks each approval row in the array deleted.
 ''' </summary>
 Private Sub DeletetableProxyEndorserApprovalRow( _
         ByVal rows() As Datasets.BenefitFamilyDataset.ProxyEndorserApprovalRow)

   For Each row As Datasets.BenefitFamilyDataset.ProxyEndorserApprovalRow In rows
     row.Delete()
   Next
 End Sub

 ''' <summary>
 ''' Upserts approvals by ID: new objects are added or overwrite a row with the same ID, changed
 ''' objects update only an existing row, and deletions run last.
 ''' </summary>
 Private Sub LoadProxyEndorserApprovalList( _
     ByVal ProxyEndorserApprovalList As ServiceList(Of ProxyEndorserApproval), _
     ByVal ProxyEndorserApprovalDeletedList As ServiceList(Of ProxyEndorserApproval), _
     ByVal tableProxyEndorserApproval As Datasets.BenefitFamilyDataset.ProxyEndorserApprovalDataTable)

   Dim row As Datasets.BenefitFamilyDataset.ProxyEndorserApprovalRow
   For Each obj As ProxyEndorserApproval In ProxyEndorserApprovalList

     Select Case True
       Case obj.isNew
         row = tableProxyEndorserApproval.FindByID(obj.ID)
         If row Is Nothing Then
           row = DirectCast(tableProxyEndorserApproval.NewRow, Datasets.BenefitFamilyDataset.ProxyEndorserApprovalRow)
           UpdatetableProxyEndorserApprovalRow(row, obj)
           tableProxyEndorserApproval.AddProxyEndorserApprovalRow(row)
         Else
           UpdatetableProxyEndorserApprovalRow(row, obj)
         End If
       Case obj.isChanged
         row = tableProxyEndorserApproval.FindByID(obj.ID)
         If Not row Is Nothing Then
           UpdatetableProxyEndorserApprovalRow(row, obj)
         End If
     End Select
     row = tableProxyEndorserApproval.FindByID(obj.ID)
   Next
   DeletetableProxyEndorserApprovalRow(ProxyEndorserApprovalDeletedList, tableProxyEndorserApproval)
 End Sub
#End Region
#Region " CustomerService "
 ''' <summary>
 ''' Builds CustomerService objects. CivilRightsIn and RecordedDt are read without null checks,
 ''' while null code columns become String.Empty and null free-text columns become Nothing.
 ''' </summary>
 Private Sub LoadCustomerService( _
         ByVal rows() As Datasets.BenefitFamilyDataset.CustomerServiceRow, _
         ByVal CustomerServiceList As ServiceList(Of CustomerService))

   For Each row As Datasets.BenefitFamilyDataset.CustomerServiceRow In rows

     Dim obj As New CustomerService
     obj.ID = row.ID
     obj.BFam_ID = row.BFam_ID
     obj.RecordedDt = row.RecordedDt
     If row.IsServiceTypeCdNull Then
       obj.ServiceTypeCd = String.Empty
     Else
       obj.ServiceTypeCd = row.ServiceTypeCd
     End If
     If row.IsDescriptionNull Then
       obj.Description = Nothing
     Else
       obj.Description = row.Description
     End If
     obj.CivilRightsIn = row.CivilRightsIn
     If row.IsResolutionNull Then
       obj.Resolution = Nothing
     Else
       obj.Resolution = row.Resolution
     End If
     If row.IsReferredToCdNull Then
       obj.ReferredToCd = String.Empty
     Else
       obj.ReferredToCd = row.ReferredToCd
     End If
     obj.InsertStfpID = row.InsertStfpID
     obj.InsertDt = row.InsertDt
     obj.ModifyStfpID = row.ModifyStfpID
     obj.ModifyDt = row.ModifyDt
     If row.IsClosedDtNull Then
       obj.ClosedDt = New Nullable(Of DateTimeOffset)
     Else
       obj.ClosedDt = New Nullable(Of DateTimeOffset)(row.ClosedDt)
     End If
     CustomerServiceList.Add(obj)
   Next
 End Sub

 ''' <summary>
 ''' Copies a customer service entry onto its row. BFam_ID and RecordedDt are assigned directly, so
 ''' the object must carry real values for them.
 ''' </summary>
 Private Sub UpdatetableCustomerServiceRow( _
         ByVal row As Datasets.BenefitFamilyDataset.CustomerServiceRow, _
         ByVal obj As CustomerService)

   row.ID = obj.ID
   row.BFam_ID = obj.BFam_ID
   row.RecordedDt = obj.RecordedDt
   If Not String.IsNullOrEmpty(obj.ServiceTypeCd) Then
     row.ServiceTypeCd = obj.ServiceTypeCd
   Else
     row.SetServiceTypeCdNull()
   End If
   ' Description and Resolution use the same IsNullOrEmpty test as the codes, so an empty text
   ' field is persisted as DB null.
   If Not String.IsNullOrEmpty(obj.Description) Then
     row.Description = obj.Description
   Else
     row.SetDescriptionNull()
   End If

   row.CivilRightsIn = obj.CivilRightsIn

   If Not String.IsNullOrEmpty(obj.Resolution) Then
     row.Resolution = obj.Resolution
   Else
     row.SetResolutionNull()
   End If
   If Not String.IsNullOrEmpty(obj.ReferredToCd) Then
     row.ReferredToCd = obj.ReferredToCd
   Else
     row.SetReferredToCdNull()
   End If
   row.InsertStfpID = obj.InsertStfpID
   If obj.isNew Then
     row.InsertDt = DateTime.UtcNow
   Else
     row.InsertDt = obj.InsertDt
   End If
   row.ModifyStfpID = obj.ModifyStfpID
   If obj.isChanged Or obj.isNew Then
     row.ModifyDt = DateTime.UtcNow
   Else
     row.ModifyDt = obj.ModifyDt
   End If
   ' A ClosedDt with no value stores DB null, so a row can go back to a null closed date if the
   ' object's value is cleared.
   If obj.ClosedDt.HasValue Then
     row.ClosedDt = obj.ClosedDt.Value
   Else
     row.SetClosedDtNull()
   End If
 End Sub

 ''' <summary>
 ''' Deletes the customer service rows matched by ID from the deleted list; unmatched IDs are passed
 ''' over.
 ''' </summary>
 Private Sub DeletetableCustomerServiceRow( _
         ByVal CustomerServiceList As ServiceList(Of CustomerService), _
         ByVal tableCustomerService As Datasets.BenefitFamilyDataset.CustomerServiceDataTable)

   Dim row As Datasets.BenefitFamilyDataset.CustomerServiceRow
   For Each obj As CustomerService In CustomerServiceList
     row = tableCustomerService.FindByID(obj.ID)
     If Not row Is Nothing Then
       row.Delete()
     End If
   Next
 End Sub

 ''' <summary>
 ''' Marks each customer service row in the array deleted.
 ''' </summary>
 Private Sub DeletetableCustomerServiceRow( _
         ByVal rows() As Datasets.BenefitFamilyDataset.CustomerServiceRow)

   For Each row As Datasets.BenefitFamilyDataset.CustomerServiceRow In rows
     row.Delete()
   Next
 End Sub

 ''' <summary>
 ''' Upserts customer service entries by ID and then deletes those in the deleted list, in that
 ''' order, so an entry in both lists ends deleted.
 ''' </summary>
 Private Sub LoadCustomerServiceList( _
     ByVal CustomerServiceList As ServiceList(Of CustomerService), _
     ByVal CustomerServiceDeletedList As ServiceList(Of CustomerService), _
     ByVal tableCustomerService As Datasets.BenefitFamilyDataset.CustomerServiceDataTable)

   Dim row As Datasets.BenefitFamilyDataset.CustomerServiceRow
   For Each obj As CustomerService In CustomerServiceList

     Select Case True
       Case obj.isNew
         row = tableCustomerService.FindByID(obj.ID)
         If row Is Nothing Then
           row = DirectCast(tableCustomerService.NewRow, Datasets.BenefitFamilyDataset.CustomerServiceRow)
           UpdatetableCustomerServiceRow(row, obj)
           tableCustomerService.AddCustomerServiceRow(row)
         Else
           UpdatetableCustomerServiceRow(row, obj)
         End If
       Case obj.isChanged
         row = tableCustomerService.FindByID(obj.ID)
         If Not row Is Nothing Then
           UpdatetableCustomerServiceRow(row, obj)
         End If
     End Select
     row = tableCustomerService.FindByID(obj.ID)
   Next
   DeletetableCustomerServiceRow(CustomerServiceDeletedList, tableCustomerService)
 End Sub
#End Region
#Region " IncomeFamily "
 ''' <summary>
 ''' Builds IncomeFamily objects, including their child collections, and appends each one to the
 ''' list only after all four child lists are filled.
 ''' </summary>
 Private Sub LoadIncomeFamily( _
         ByVal rows() As Datasets.BenefitFamilyDataset.IncomeFamilyRow, _
         ByVal IncomeFamilyList As ServiceList(Of IncomeFamily))

   For Each row As Datasets.BenefitFamilyDataset.IncomeFamilyRow In rows

     Dim obj As New IncomeFamily
     obj.ID = row.ID
     obj.BFam_ID = row.BFam_ID
     obj.Description = row.Description
     obj.InsertStfpId = row.InsertStfpId
     obj.InsertDt = row.InsertDt
     obj.EconomicUnitNr = row.EconomicUnitNr
     ' CardNr maps to Nullable(Of Decimal), and a null column leaves it without a value instead of
     ' zero.
     If row.IsCardNrNull Then
       obj.CardNr = New Nullable(Of Decimal)
     Else
       obj.CardNr = New Nullable(Of Decimal)(row.CardNr)
     End If
     If row.IsTransferAvailDtTmNull Then
       obj.TransferAvailDtTm = New Nullable(Of DateTimeOffset)
     Else
       obj.TransferAvailDtTm = New Nullable(Of DateTimeOffset)(row.TransferAvailDtTm)
     End If
     If row.IsTransferFirstUseDtNull Then
       obj.TransferFirstUseDt = New Nullable(Of DateTimeOffset)
     Else
       obj.TransferFirstUseDt = New Nullable(Of DateTimeOffset)(row.TransferFirstUseDt)
     End If
     If row.IsTransferLastUseDtNull Then
       obj.TransferLastUseDt = New Nullable(Of DateTimeOffset)
     Else
       obj.TransferLastUseDt = New Nullable(Of DateTimeOffset)(row.TransferLastUseDt)
     End If
     ' EffectiveDt is read directly, while EndDt and the three transfer dates fall back to an
     ' empty Nullable when their columns are null.
     obj.EffectiveDt = row.EffectiveDt
     If row.IsEndDtNull Then
       obj.EndDt = New Nullable(Of DateTimeOffset)
     Else
       obj.EndDt = New Nullable(Of DateTimeOffset)(row.EndDt)
     End If
     obj.ModifyStfpID = row.ModifyStfpID
     obj.ModifyDt = row.ModifyDt

     ' The child rows come from the typed dataset's relation getters on this row. Only rows linked
     ' to this income family are loaded, and a family with no related rows gets empty child lists.
     LoadIncomeDeterm(row.GetIncomeDetermRows, obj.IncomeDetermList)
     LoadEBTCard(row.GetEBTCardRows, obj.EBTCardList)
     LoadEUIssuanceRemoved(row.GetEUIssuanceRemovedRows, obj.EUIssuanceRemovedList)
     LoadEBTUndistributedFood(row.GetEBTUndistributedFoodRows, obj.EBTUndistributedFoodList)
     IncomeFamilyList.Add(obj)
   Next
 End Sub

#End Region
#End Region
 End Class
