' Converts user data between a typed UserDataset and a UserDatasetEntity object graph, in both
' directions. LoadDatasetIntoCollection builds a fresh entity from the StaffPerson and
' AvailableRole tables, following each row's child relations and turning database nulls into
' Nothing, String.Empty or Guid.Empty. LoadCollectionIntoDataset goes the other way for staff data
' only: it inserts or updates rows according to each object's isNew and isChanged flags, recurses
' into ClinicStaff/ClinicStaffRole and BFPC/BFPCDetail, and then deletes rows for objects in the
' matching deleted lists. The _entity field is shared state that each public entry point
' overwrites before the private loaders read or fill it, so one instance should not run two
' conversions at the same time.
Imports TALMEBEX.Services.Base.BusinessObjects
Imports TALMEBEX.Services.SystemAdministration.Datasets


Public Class UserConvertor



#Region "Properties"
''' <summary>
''' Backing field shared by both conversion directions; the private Load methods read from or add to
''' whatever entity it holds at that moment.
''' </summary>
Private _entity As UserDatasetEntity
Public Overridable Property Entity() As UserDatasetEntity
	Get
		Return _entity
	End Get
	Set
		_entity = Value
	End Set
End Property
#End Region


#Region "Load Dataset"
''' <summary>
''' Always starts from a new entity, so any entity held before is dropped from this instance. Staff
''' are loaded before roles, and each list keeps the row order of its table. The returned object is
''' also what Entity returns afterwards.
''' </summary>
Public Overridable Function LoadDatasetIntoCollection(ByVal thisDataset As UserDataset) As UserDatasetEntity
	
	_entity = New UserDatasetEntity
	
	Dim tableStaffPerson As UserDataset.StaffPersonDataTable = thisDataset.StaffPerson
	LoadStaffPerson(tableStaffPerson)
	Dim tableAvailableRole As UserDataset.AvailableRoleDataTable = thisDataset.AvailableRole
	LoadAvailableRole(tableAvailableRole)
	Return _entity
End Function


''' <summary>
''' Writes back only StaffPerson and its ClinicStaff, ClinicStaffRole, BFPC and BFPCDetail
''' descendants. AvailableRoleList and each staff person's UserClinicsList are not written back.
''' Storing the argument in _entity is required because LoadStaffPersonList reads the staff list
''' from that field.
''' </summary>
Public Overridable Sub LoadCollectionIntoDataset(ByVal thisDataset As UserDataset, ByVal entity As UserDatasetEntity)

	_entity = entity
	
	Dim tableStaffPerson As UserDataset.StaffPersonDataTable = thisDataset.StaffPerson
	LoadStaffPersonList(tableStaffPerson)
End Sub
#End Region



#Region "Load DataTable"
''' <summary>
''' Adds one StaffPerson per row to the current entity, together with its related children. Nullable
''' text columns become Nothing, but the two code columns become String.Empty. Columns read without
''' an Is...Null check are assumed non-null, because a typed row getter throws on DBNull.
''' </summary>
Private Sub LoadStaffPerson(ByVal tableStaffPerson As UserDataset.StaffPersonDataTable)
	
	Dim dr As System.Data.DataRowCollection
	dr = tableStaffPerson.Rows
	Dim thisStaffPerson As StaffPerson
	Dim row As UserDataset.StaffPersonRow
	
	For Each row In dr
		thisStaffPerson = New StaffPerson
			
		thisStaffPerson.ID = row.ID
		thisStaffPerson.UserID = row.UserID
		thisStaffPerson.FirstName = row.FirstName
		If row.IsMiddleInitialNull() Then 
			thisStaffPerson.MiddleInitial = Nothing
		Else
			thisStaffPerson.MiddleInitial = row.MiddleInitial
		End If
		thisStaffPerson.LastName = row.LastName
		If row.IsLastNameSuffixNull() Then 
			thisStaffPerson.LastNameSuffix = Nothing
		Else
			thisStaffPerson.LastNameSuffix = row.LastNameSuffix
		End If
		If row.IsEmailAddressNull() Then 
			thisStaffPerson.EmailAddress = Nothing
		Else
			thisStaffPerson.EmailAddress = row.EmailAddress
		End If
		If row.IsJobTitleCdNull() Then 
			' Code columns map null to String.Empty rather than Nothing. The write side tests with
			' IsNullOrEmpty, so an empty code is written back as null again.
			thisStaffPerson.JobTitleCd = String.Empty
		Else
			thisStaffPerson.JobTitleCd = row.JobTitleCd
		End If
		If row.IsStaffTypeCdNull() Then 
			thisStaffPerson.StaffTypeCd = String.Empty
		Else
			thisStaffPerson.StaffTypeCd = row.StaffTypeCd
		End If
		thisStaffPerson.EncrAppPassword = row.EncrAppPassword
		thisStaffPerson.PWExpirationDt = row.PWExpirationDt
		thisStaffPerson.PWLockedIn = row.PWLockedIn
		thisStaffPerson.LastLogonDt = row.LastLogonDt
		thisStaffPerson.LogonAttemptsNr = row.LogonAttemptsNr
		If row.IsPrevPassword1Null() Then 
			thisStaffPerson.PrevPassword1 = Nothing
		Else
			thisStaffPerson.PrevPassword1 = row.PrevPassword1
		End If
		If row.IsPrevPassword2Null() Then 
			thisStaffPerson.PrevPassword2 = Nothing
		Else
			thisStaffPerson.PrevPassword2 = row.PrevPassword2
		End If
		If row.IsPrevPassword3Null() Then 
			thisStaffPerson.PrevPassword3 = Nothing
		Else
			thisStaffPerson.PrevPassword3 = row.PrevPassword3
		End If
		If row.IsPWResetInNull() Then 
			thisStaffPerson.PWResetIn = Nothing
		Else
			thisStaffPerson.PWResetIn = row.PWResetIn
		End If
		If row.IsLastPWChgDtNull() Then 
			thisStaffPerson.LastPWChgDt = Nothing
		Else
			thisStaffPerson.LastPWChgDt = row.LastPWChgDt
		End If
		thisStaffPerson.Status = row.Status
		thisStaffPerson.InsertStfpID = row.InsertStfpID
		thisStaffPerson.InsertDt = row.InsertDt
		thisStaffPerson.ModifyStfpID = row.ModifyStfpID
		thisStaffPerson.ModifyDt = row.ModifyDt
		thisStaffPerson.CacheNr = row.CacheNr
		' Guid.Empty marks a null UpdateStfpId in the object. The write side at the UpdateStfpId
		' check turns Guid.Empty back into a null column, so the round trip keeps the value null.
		If row.IsUpdateStfpIdNull Then
			thisStaffPerson.UpdateStfpId = Guid.Empty
		Else
			thisStaffPerson.UpdateStfpId = row.UpdateStfpId
		End If
		If row.IsUpdateDtNull Then
			thisStaffPerson.UpdateDt=Nothing
		Else
			thisStaffPerson.UpdateDt=row.UpdateDt
		End If
		
		
		' The GetXRows accessors return only rows related to this staff row through the dataset
		' relations, so each child list holds just this person's records.
		LoadClinicStaff(row.GetClinicStaffRows(), thisStaffPerson.ClinicStaffList)
		 
		LoadUserClinics(row.GetUserClinicsRows(), thisStaffPerson.UserClinicsList)
		 
		LoadBFPC(row.GetBFPCRows(), thisStaffPerson.BFPCList)
		 
			
		_entity.StaffPersonList.Add(thisStaffPerson)
	Next
End Sub

''' <summary>
''' Copies every field from the object into the row. Empty or Nothing strings are stored as DBNull
''' through the Set...Null methods, so an empty string can never reach the table. InsertDt is
''' stamped with UtcNow for new objects. ModifyDt is stamped with UtcNow for new or changed objects.
''' In all other cases the object's own timestamps are kept.
''' </summary>
Private Sub UpdatetableStaffPersonRow(ByVal row As UserDataset.StaffPersonRow, ByVal obj As StaffPerson)
	
	row.ID = obj.ID
	row.UserID = obj.UserID
	row.FirstName = obj.FirstName
	If Not String.IsNullOrEmpty(obj.MiddleInitial) Then
		row.MiddleInitial = obj.MiddleInitial
	Else
		row.SetMiddleInitialNull()
	End If
	row.LastName = obj.LastName
	If Not String.IsNullOrEmpty(obj.LastNameSuffix) Then
		row.LastNameSuffix = obj.LastNameSuffix
	Else
		row.SetLastNameSuffixNull()
	End If
	If Not String.IsNullOrEmpty(obj.EmailAddress) Then
		row.EmailAddress = obj.EmailAddress
	Else
		row.SetEmailAddressNull()
	End If
	If Not String.IsNullOrEmpty(obj.JobTitleCd) Then
		row.JobTitleCd = obj.JobTitleCd
	Else
		row.SetJobTitleCdNull()
	End If
	If Not String.IsNullOrEmpty(obj.StaffTypeCd) Then
		row.StaffTypeCd = obj.StaffTypeCd
	Else
		row.SetStaffTypeCdNull()
	End If
	row.EncrAppPassword = obj.EncrAppPassword
	row.PWExpirationDt = obj.PWExpirationDt
	row.PWLockedIn = obj.PWLockedIn
	row.LastLogonDt = obj.LastLogonDt
	row.LogonAttemptsNr = obj.LogonAttemptsNr
	If Not String.IsNullOrEmpty(obj.PrevPassword1) Then
		row.PrevPassword1 = obj.PrevPassword1
	Else
		row.SetPrevPassword1Null()
	End If
	If Not String.IsNullOrEmpty(obj.PrevPassword2) Then
		row.PrevPassword2 = obj.PrevPassword2
	Else
		row.SetPrevPassword2Null()
	End If
	If Not String.IsNullOrEmpty(obj.PrevPassword3) Then
		row.PrevPassword3 = obj.PrevPassword3
	Else
		row.SetPrevPassword3Null()
	End If
	' Unlike the text fields above, these two fields are checked only against Nothing before they
	' are stored.
	If obj.PWResetIn IsNot Nothing Then
		row.PWResetIn = obj.PWResetIn
	Else
		row.SetPWResetInNull()
	End If
	If obj.LastPWChgDt IsNot Nothing Then
		row.LastPWChgDt = obj.LastPWChgDt
	Else
		row.SetLastPWChgDtNull()
	End If
	row.Status = obj.Status
	row.InsertStfpID = obj.InsertStfpID
	If obj.isNew Then
		row.InsertDt = System.DateTime.UtcNow
	Else
		row.InsertDt = obj.InsertDt
	End If
	row.ModifyStfpID = obj.ModifyStfpID
	' For example, an existing object with isChanged True keeps its stored InsertDt but gets the
	' current UTC time as ModifyDt. An object that is neither new nor changed keeps both of its
	' timestamps.
	If obj.isChanged Or obj.isNew Then
		row.ModifyDt = System.DateTime.UtcNow
	Else
		row.ModifyDt = obj.ModifyDt
	End If
	row.CacheNr = obj.CacheNr
	' Stores null both when the value is Nothing and when it equals Guid.Empty. This mirrors the
	' read side, where a null column is loaded as Guid.Empty.
	If Not obj.UpdateStfpId is nothing and obj.UpdateStfpId <> Guid.Empty then
		row.UpdateStfpId = obj.UpdateStfpId
	Else
		row.SetUpdateStfpIdNull()
	End If
	If Not obj.UpdateDt is nothing then
		row.UpdateDt = obj.UpdateDt
	Else
		row.SetUpdateDtNull()
	End If
End Sub

''' <summary>
''' Removes the row for each object in a deleted list. IDs with no matching row are skipped. BFPC
''' and ClinicStaff child rows are deleted before the parent row. UserClinics rows are not touched.
''' DataRow.Delete drops a row added since the last AcceptChanges outright and only marks other rows
''' as Deleted.
''' </summary>
Private Sub DeletetableStaffPersonRow(ByVal StaffPersonList As ServiceList(Of StaffPerson), ByVal tableStaffPerson As UserDataset.StaffPersonDataTable)
	Dim obj As StaffPerson
	Dim row As UserDataset.StaffPersonRow 
	For Each obj In StaffPersonList
		row = tableStaffPerson.FindByID(obj.ID)
		If not row is Nothing then
			DeletetableBFPCRow(row.GetBFPCRows())
			DeletetableClinicStaffRow(row.GetClinicStaffRows())
			row.Delete()
		End If
	Next
End Sub

''' <summary>
''' Applies the same child-first cascade to a given array of staff rows instead of looking them up
''' by ID.
''' </summary>
Private Sub DeletetableStaffPersonRow(ByVal rows() As UserDataset.StaffPersonRow)
	Dim row As UserDataset.StaffPersonRow
	For Each row In rows
		DeletetableBFPCRow(row.GetBFPCRows())
		DeletetableClinicStaffRow(row.GetClinicStaffRows())
		row.Delete()
	Next
End Sub

''' <summary>
''' Upserts each staff object, then its children, then processes deletions. A new object whose ID
''' already has a row overwrites that row instead of adding a second one with the same key. An
''' existing object is written only when it is changed and its row is present. Unchanged objects are
''' left as they are, but their children are still processed.
''' </summary>
Private Sub LoadStaffPersonList(ByVal tableStaffPerson As UserDataset.StaffPersonDataTable)
	Dim obj As StaffPerson
	Dim row, rowFound, rowChanged As UserDataset.StaffPersonRow
	Dim tableBFPC As UserDataset.BFPCDataTable
	Dim tableClinicStaff As UserDataset.ClinicStaffDataTable
	
	For Each obj In _entity.StaffPersonList
		Select Case obj.isNew
		Case True
			rowFound = tableStaffPerson.FindByID(obj.ID)
			If rowFound Is Nothing Then 
				' The row is filled before it is added, so it joins the table with its ID and
				' other columns already set.
				rowFound = CType(tableStaffPerson.NewRow(), UserDataset.StaffPersonRow)
				UpdatetableStaffPersonRow(rowFound, obj)
				tableStaffPerson.AddStaffPersonRow(rowFound)
			Else
				UpdatetableStaffPersonRow(rowFound, obj)
			End If
		Case False
			If obj.isChanged Then
				rowChanged = tableStaffPerson.FindByID(obj.ID)
				If not rowChanged Is Nothing then
					UpdatetableStaffPersonRow(rowChanged, obj)
				End If
			End If
		End Select
		
		' Looks the row up again so that child processing runs after any of the three branches,
		' including unchanged objects. Children are skipped when the parent has no row in the
		' table.
		row = tableStaffPerson.FindByID(obj.ID)
		If not row is Nothing then
		' Sibling tables are reached through the parent table's DataSet, so the table passed in
		' must belong to a UserDataset.
		tableClinicStaff = CType(tableStaffPerson.DataSet, UserDataset).ClinicStaff
		LoadClinicStaffList(obj.ClinicStaffList, obj.ClinicStaffDeletedList, tableClinicStaff)
		tableBFPC = CType(tableStaffPerson.DataSet, UserDataset).BFPC
		LoadBFPCList(obj.BFPCList, obj.BFPCDeletedList, tableBFPC)
		
			
		End If
	Next
	' Deletions run after all inserts and updates. An ID that appears in both the main list and
	' the deleted list therefore ends up deleted.
	DeletetableStaffPersonRow(_entity.StaffPersonDeletedList, tableStaffPerson)
End Sub


''' <summary>
''' Builds one ClinicStaff per related row and nests its ClinicStaffRole children through the row
''' relation.
''' </summary>
Private Sub LoadClinicStaff(ByVal rows() As UserDataset.ClinicStaffRow, ByVal ClinicStaffList As ServiceList(Of ClinicStaff))
	
	Dim row As UserDataset.ClinicStaffRow
	Dim obj As ClinicStaff
	
	For Each row In rows
		obj = New ClinicStaff
		obj.ID = row.ID
		obj.Cln_ID = row.Cln_ID
		obj.StfP_ID = row.StfP_ID
		obj.InsertStfpID = row.InsertStfpID
		obj.InsertDt = row.InsertDt
		LoadClinicStaffRole(row.GetClinicStaffRoleRows(), obj.ClinicStaffRoleList)
		 
			
		ClinicStaffList.Add(obj)
	Next
End Sub

''' <summary>
''' Only identity and insert-audit columns exist here. InsertDt is stamped with UtcNow for new
''' objects and otherwise copied from the object.
''' </summary>
Private Sub UpdatetableClinicStaffRow(ByVal row As UserDataset.ClinicStaffRow, ByVal obj As ClinicStaff)
	
	row.ID = obj.ID
	row.Cln_ID = obj.Cln_ID
	row.StfP_ID = obj.StfP_ID
	row.InsertStfpID = obj.InsertStfpID
	If obj.isNew Then
		row.InsertDt = System.DateTime.UtcNow
	Else
		row.InsertDt = obj.InsertDt
	End If
	
End Sub

''' <summary>
''' Deletes the ClinicStaffRole child rows first, then the ClinicStaff row itself. IDs that are not
''' found are skipped.
''' </summary>
Private Sub DeletetableClinicStaffRow(ByVal ClinicStaffList As ServiceList(Of ClinicStaff), ByVal tableClinicStaff As UserDataset.ClinicStaffDataTable)
	Dim obj As ClinicStaff
	Dim row As UserDataset.ClinicStaffRow 
	For Each obj In ClinicStaffList
		row = tableClinicStaff.FindByID(obj.ID)
		If not row is Nothing then
			DeletetableClinicStaffRoleRow(row.GetClinicStaffRoleRows())
			row.Delete()
		End If
	Next
End Sub

Private Sub DeletetableClinicStaffRow(ByVal rows() As UserDataset.ClinicStaffRow)
	Dim row As UserDataset.ClinicStaffRow
	For Each row In rows
		DeletetableClinicStaffRoleRow(row.GetClinicStaffRoleRows())
		row.Delete()
	Next
End Sub

''' <summary>
''' Same upsert, child and deletion sequence as for staff, one level down. Roles are processed only
''' for clinic-staff objects that have a row.
''' </summary>
Private Sub LoadClinicStaffList(ByVal ClinicStaffList As ServiceList(Of ClinicStaff), ByVal ClinicStaffDeletedList As ServiceList(Of ClinicStaff), ByVal tableClinicStaff As UserDataset.ClinicStaffDataTable)
	Dim obj As ClinicStaff
	Dim row, rowFound, rowChanged As UserDataset.ClinicStaffRow
	Dim tableClinicStaffRole As UserDataset.ClinicStaffRoleDataTable
	
	For Each obj In ClinicStaffList
		Select Case obj.isNew
		Case True
			rowFound = tableClinicStaff.FindByID(obj.ID)
			If rowFound Is Nothing Then 
				rowFound = CType(tableClinicStaff.NewRow(), UserDataset.ClinicStaffRow)
				UpdatetableClinicStaffRow(rowFound, obj)
				tableClinicStaff.AddClinicStaffRow(rowFound)
			Else
				UpdatetableClinicStaffRow(rowFound, obj)
			End If
		Case False
			If obj.isChanged Then
				rowChanged = tableClinicStaff.FindByID(obj.ID)
				If not rowChanged Is Nothing then
					UpdatetableClinicStaffRow(rowChanged, obj)
				End If
			End If
		End Select
		
		row = tableClinicStaff.FindByID(obj.ID)
		If not row is Nothing then
		tableClinicStaffRole = CType(tableClinicStaff.DataSet, UserDataset).ClinicStaffRole
		LoadClinicStaffRoleList(obj.ClinicStaffRoleList, obj.ClinicStaffRoleDeletedList, tableClinicStaffRole)
		
			
		End If
	Next
	DeletetableClinicStaffRow(ClinicStaffDeletedList, tableClinicStaff)
End Sub


''' <summary>
''' Reads role assignments for one clinic-staff row. Every column is read directly, with no null
''' mapping.
''' </summary>
Private Sub LoadClinicStaffRole(ByVal rows() As UserDataset.ClinicStaffRoleRow, ByVal ClinicStaffRoleList As ServiceList(Of ClinicStaffRole))
	
	Dim row As UserDataset.ClinicStaffRoleRow
	Dim obj As ClinicStaffRole
	
	For Each row In rows
		obj = New ClinicStaffRole
		obj.ID = row.ID
		obj.ClnStfp_ID = row.ClnStfp_ID
		obj.Role_ID = row.Role_ID
		obj.Status = row.Status
		obj.InsertStfpID = row.InsertStfpID
		obj.InsertDt = row.InsertDt
		obj.ModifyStfpID = row.ModifyStfpID
		obj.ModifyDt = row.ModifyDt
		 
			
		ClinicStaffRoleList.Add(obj)
	Next
End Sub

''' <summary>
''' Uses the same timestamp rule as the other Update methods: InsertDt changes only when the object
''' is new, and ModifyDt changes when it is new or changed.
''' </summary>
Private Sub UpdatetableClinicStaffRoleRow(ByVal row As UserDataset.ClinicStaffRoleRow, ByVal obj As ClinicStaffRole)
	
	row.ID = obj.ID
	row.ClnStfp_ID = obj.ClnStfp_ID
	row.Role_ID = obj.Role_ID
	row.Status = obj.Status
	row.InsertStfpID = obj.InsertStfpID
	If obj.isNew Then
		row.InsertDt = System.DateTime.UtcNow
	Else
		row.InsertDt = obj.InsertDt
	End If
	row.ModifyStfpID = obj.ModifyStfpID
	If obj.isChanged Or obj.isNew Then
		row.ModifyDt = System.DateTime.UtcNow
	Else
		row.ModifyDt = obj.ModifyDt
	End If
End Sub

''' <summary>
''' This is a leaf table, so deleting a row has no children to cascade to.
''' </summary>
Private Sub DeletetableClinicStaffRoleRow(ByVal ClinicStaffRoleList As ServiceList(Of ClinicStaffRole), ByVal tableClinicStaffRole As UserDataset.ClinicStaffRoleDataTable)
	Dim obj As ClinicStaffRole
	Dim row As UserDataset.ClinicStaffRoleRow 
	For Each obj In ClinicStaffRoleList
		row = tableClinicStaffRole.FindByID(obj.ID)
		If not row is Nothing then
			row.Delete()
		End If
	Next
End Sub

Private Sub DeletetableClinicStaffRoleRow(ByVal rows() As UserDataset.ClinicStaffRoleRow)
	Dim row As UserDataset.ClinicStaffRoleRow
	For Each row In rows
		row.Delete()
	Next
End Sub

''' <summary>
''' Leaf-level upsert with no child recursion. Deletions still run last.
''' </summary>
Private Sub LoadClinicStaffRoleList(ByVal ClinicStaffRoleList As ServiceList(Of ClinicStaffRole), ByVal ClinicStaffRoleDeletedList As ServiceList(Of ClinicStaffRole), ByVal tableClinicStaffRole As UserDataset.ClinicStaffRoleDataTable)
	Dim obj As ClinicStaffRole
	Dim rowFound, rowChanged As UserDataset.ClinicStaffRoleRow
	
	For Each obj In ClinicStaffRoleList
		Select Case obj.isNew
		Case True
			rowFound = tableClinicStaffRole.FindByID(obj.ID)
			If rowFound Is Nothing Then 
				rowFound = CType(tableClinicStaffRole.NewRow(), UserDataset.ClinicStaffRoleRow)
				UpdatetableClinicStaffRoleRow(rowFound, obj)
				tableClinicStaffRole.AddClinicStaffRoleRow(rowFound)
			Else
				UpdatetableClinicStaffRoleRow(rowFound, obj)
			End If
		Case False
			If obj.isChanged Then
				rowChanged = tableClinicStaffRole.FindByID(obj.ID)
				If not rowChanged Is Nothing then
					UpdatetableClinicStaffRoleRow(rowChanged, obj)
				End If
			End If
		End Select
		
			
	Next
	DeletetableClinicStaffRoleRow(ClinicStaffRoleDeletedList, tableClinicStaffRole)
End Sub


''' <summary>
''' UserClinics rows are only read into objects. A null StatusEndDt becomes Nothing.
''' </summary>
Private Sub LoadUserClinics(ByVal rows() As UserDataset.UserClinicsRow, ByVal UserClinicsList As ServiceList(Of UserClinics))
	
	Dim row As UserDataset.UserClinicsRow
	Dim obj As UserClinics
	
	For Each row In rows
		obj = New UserClinics
		obj.ID = row.ID
		obj.LA_ID = row.LA_ID
		obj.FFClinicID = row.FFClinicID
		obj.FFLocalAgencyID = row.FFLocalAgencyID
		obj.Name = row.Name
		obj.StatusEffectiveDt = row.StatusEffectiveDt
		If row.IsStatusEndDtNull() Then 
			obj.StatusEndDt = Nothing
		Else
			obj.StatusEndDt = row.StatusEndDt
		End If
		obj.StfP_ID = row.StfP_ID
		 
			
		UserClinicsList.Add(obj)
	Next
End Sub

''' <summary>
''' Builds BFPC objects with their BFPCDetail children. Code columns map null to String.Empty, while
''' phone, city and notes columns map null to Nothing. RecordedDt and ZipCode are read without a
''' null check.
''' </summary>
Private Sub LoadBFPC(ByVal rows() As UserDataset.BFPCRow, ByVal BFPCList As ServiceList(Of BFPC))
	
	Dim row As UserDataset.BFPCRow
	Dim obj As BFPC
	
	For Each row In rows
		obj = New BFPC
		obj.ID = row.ID
		obj.Stfp_ID = row.Stfp_ID
		obj.RecordedDt = row.RecordedDt
		If row.IsLanguageCdNull() Then 
			obj.LanguageCd = String.Empty
		Else
			obj.LanguageCd = row.LanguageCd
		End If
		If row.IsEducationLevelCdNull() Then 
			obj.EducationLevelCd = String.Empty
		Else
			obj.EducationLevelCd = row.EducationLevelCd
		End If
		If row.IsBreastFeedingEdCdNull() Then 
			obj.BreastFeedingEdCd = String.Empty
		Else
			obj.BreastFeedingEdCd = row.BreastFeedingEdCd
		End If
		If row.IsPrimaryAreaCodeNull() Then 
			obj.PrimaryAreaCode = Nothing
		Else
			obj.PrimaryAreaCode = row.PrimaryAreaCode
		End If
		If row.IsPrimaryPhoneNrNull() Then 
			obj.PrimaryPhoneNr = Nothing
		Else
			obj.PrimaryPhoneNr = row.PrimaryPhoneNr
		End If
		If row.IsPrimaryPhoneTypeCdNull() Then 
			obj.PrimaryPhoneTypeCd = String.Empty
		Else
			obj.PrimaryPhoneTypeCd = row.PrimaryPhoneTypeCd
		End If
		If row.IsAlternateAreaCodeNull() Then 
			obj.AlternateAreaCode = Nothing
		Else
			obj.AlternateAreaCode = row.AlternateAreaCode
		End If
		If row.IsAlternatePhoneNrNull() Then 
			obj.AlternatePhoneNr = Nothing
		Else
			obj.AlternatePhoneNr = row.AlternatePhoneNr
		End If
		If row.IsAlternatePhoneTypeCdNull() Then 
			obj.AlternatePhoneTypeCd = String.Empty
		Else
			obj.AlternatePhoneTypeCd = row.AlternatePhoneTypeCd
		End If
		If row.IsCityNull() Then 
			obj.City = Nothing
		Else
			obj.City = row.City
		End If
		obj.ZipCode = row.ZipCode
		If row.IsNotesNull() Then 
			obj.Notes = Nothing
		Else
			obj.Notes = row.Notes
		End If
		obj.InsertStfpID = row.InsertStfpID
		obj.InsertDt = row.InsertDt
		obj.ModifyStfpID = row.ModifyStfpID
		obj.ModifyDt = row.ModifyDt
		LoadBFPCDetail(row.GetBFPCDetailRows(), obj.BFPCDetailList)
		 
			
		BFPCList.Add(obj)
	Next
End Sub

''' <summary>
''' Every nullable text column, whether it is a code or free text, is stored as null when the value
''' is empty.
''' </summary>
Private Sub UpdatetableBFPCRow(ByVal row As UserDataset.BFPCRow, ByVal obj As BFPC)
	
	row.ID = obj.ID
	row.Stfp_ID = obj.Stfp_ID
	row.RecordedDt = obj.RecordedDt
	If Not String.IsNullOrEmpty(obj.LanguageCd) Then
		row.LanguageCd = obj.LanguageCd
	Else
		row.SetLanguageCdNull()
	End If
	If Not String.IsNullOrEmpty(obj.EducationLevelCd) Then
		row.EducationLevelCd = obj.EducationLevelCd
	Else
		row.SetEducationLevelCdNull()
	End If
	If Not String.IsNullOrEmpty(obj.BreastFeedingEdCd) Then
		row.BreastFeedingEdCd = obj.BreastFeedingEdCd
	Else
		row.SetBreastFeedingEdCdNull()
	End If
	If Not String.IsNullOrEmpty(obj.PrimaryAreaCode) Then
		row.PrimaryAreaCode = obj.PrimaryAreaCode
	Else
		row.SetPrimaryAreaCodeNull()
	End If
	If Not String.IsNullOrEmpty(obj.PrimaryPhoneNr) Then
		row.PrimaryPhoneNr = obj.PrimaryPhoneNr
	Else
		row.SetPrimaryPhoneNrNull()
	End If
	If Not String.IsNullOrEmpty(obj.PrimaryPhoneTypeCd) Then
		row.PrimaryPhoneTypeCd = obj.PrimaryPhoneTypeCd
	Else
		row.SetPrimaryPhoneTypeCdNull()
	End If
	If Not String.IsNullOrEmpty(obj.AlternateAreaCode) Then
		row.AlternateAreaCode = obj.AlternateAreaCode
	Else
		row.SetAlternateAreaCodeNull()
	End If
	If Not String.IsNullOrEmpty(obj.AlternatePhoneNr) Then
		row.AlternatePhoneNr = obj.AlternatePhoneNr
	Else
		row.SetAlternatePhoneNrNull()
	End If
	If Not String.IsNullOrEmpty(obj.AlternatePhoneTypeCd) Then
		row.AlternatePhoneTypeCd = obj.AlternatePhoneTypeCd
	Else
		row.SetAlternatePhoneTypeCdNull()
	End If
	If Not String.IsNullOrEmpty(obj.City) Then
		row.City = obj.City
	Else
		row.SetCityNull()
	End If
	row.ZipCode = obj.ZipCode
	If Not String.IsNullOrEmpty(obj.Notes) Then
		row.Notes = obj.Notes
	Else
		row.SetNotesNull()
	End If
	row.InsertStfpID = obj.InsertStfpID
	If obj.isNew Then
		row.InsertDt = System.DateTime.UtcNow
	Else
		row.InsertDt = obj.InsertDt
	End If
	row.ModifyStfpID = obj.ModifyStfpID
	If obj.isChanged Or obj.isNew Then
		row.ModifyDt = System.DateTime.UtcNow
	Else
		row.ModifyDt = obj.ModifyDt
	End If
End Sub

''' <summary>
''' Deletes the BFPCDetail child rows before the BFPC row itself.
''' </summary>
Private Sub DeletetableBFPCRow(ByVal BFPCList As ServiceList(Of BFPC), ByVal tableBFPC As UserDataset.BFPCDataTable)
	Dim obj As BFPC
	Dim row As UserDataset.BFPCRow 
	For Each obj In BFPCList
		row = tableBFPC.FindByID(obj.ID)
		If not row is Nothing then
			DeletetableBFPCDetailRow(row.GetBFPCDetailRows())
			row.Delete()
		End If
	Next
End Sub

Private Sub DeletetableBFPCRow(ByVal rows() As UserDataset.BFPCRow)
	Dim row As UserDataset.BFPCRow
	For Each row In rows
		DeletetableBFPCDetailRow(row.GetBFPCDetailRows())
		row.Delete()
	Next
End Sub

''' <summary>
''' Same upsert pattern as the other list loaders. Details are processed only for BFPC objects whose
''' row exists after the upsert.
''' </summary>
Private Sub LoadBFPCList(ByVal BFPCList As ServiceList(Of BFPC), ByVal BFPCDeletedList As ServiceList(Of BFPC), ByVal tableBFPC As UserDataset.BFPCDataTable)
	Dim obj As BFPC
	Dim row, rowFound, rowChanged As UserDataset.BFPCRow
	Dim tableBFPCDetail As UserDataset.BFPCDetailDataTable
	
	For Each obj In BFPCList
		Select Case obj.isNew
		Case True
			rowFound = tableBFPC.FindByID(obj.ID)
			If rowFound Is Nothing Then 
				rowFound = CType(tableBFPC.NewRow(), UserDataset.BFPCRow)
				UpdatetableBFPCRow(rowFound, obj)
				tableBFPC.AddBFPCRow(rowFound)
			Else
				UpdatetableBFPCRow(rowFound, obj)
			End If
		Case False
			If obj.isChanged Then
				rowChanged = tableBFPC.FindByID(obj.ID)
				If not rowChanged Is Nothing then
					UpdatetableBFPCRow(rowChanged, obj)
				End If
			End If
		End Select
		
		row = tableBFPC.FindByID(obj.ID)
           If not row is Nothing then
               tableBFPCDetail = CType(tableBFPC.DataSet, UserDataset).BFPCDetail
               LoadBFPCDetailList(obj.BFPCDetailList, obj.BFPCDetailDeletedList, tableBFPCDetail)
		End if
	Next
	DeletetableBFPCRow(BFPCDeletedList, tableBFPC)
End Sub


''' <summary>
''' EffectiveDt and DeactivationDt map null to Nothing. The audit columns are read directly.
''' </summary>
Private Sub LoadBFPCDetail(ByVal rows() As UserDataset.BFPCDetailRow, ByVal BFPCDetailList As ServiceList(Of BFPCDetail))
	
	Dim row As UserDataset.BFPCDetailRow
	Dim obj As BFPCDetail
	
	For Each row In rows
		obj = New BFPCDetail
		obj.ID = row.ID
		obj.BFPeerCounselor_ID = row.BFPeerCounselor_ID
		If row.IsEffectiveDtNull() Then 
			obj.EffectiveDt = Nothing
		Else
			obj.EffectiveDt = row.EffectiveDt
		End If
		If row.IsDeactivationDtNull() Then 
			obj.DeactivationDt = Nothing
		Else
			obj.DeactivationDt = row.DeactivationDt
		End If
		obj.InsertStfpID = row.InsertStfpID
		obj.InsertDt = row.InsertDt
		obj.ModifyStfpID = row.ModifyStfpID
		obj.ModifyDt = row.ModifyDt
		 
			
		BFPCDetailList.Add(obj)
	Next
End Sub

''' <summary>
''' The two dates are written as null when the object holds Nothing. The timestamp rule matches the
''' other Update methods.
''' </summary>
Private Sub UpdatetableBFPCDetailRow(ByVal row As UserDataset.BFPCDetailRow, ByVal obj As BFPCDetail)
	
	row.ID = obj.ID
	row.BFPeerCounselor_ID = obj.BFPeerCounselor_ID
	If obj.EffectiveDt IsNot Nothing Then
		row.EffectiveDt = obj.EffectiveDt
	Else
		row.SetEffectiveDtNull()
	End If
	If obj.DeactivationDt IsNot Nothing Then
		row.DeactivationDt = obj.DeactivationDt
	Else
		row.SetDeactivationDtNull()
	End If
	row.InsertStfpID = obj.InsertStfpID
	If obj.isNew Then
		row.InsertDt = System.DateTime.UtcNow
	Else
		row.InsertDt = obj.InsertDt
	End If
	row.ModifyStfpID = obj.ModifyStfpID
	If obj.isChanged Or obj.isNew Then
		row.ModifyDt = System.DateTime.UtcNow
	Else
		row.ModifyDt = obj.ModifyDt
	End If
End Sub

''' <summary>
''' Deletes detail rows by ID and skips IDs that have no row.
''' </summary>
Private Sub DeletetableBFPCDetailRow(ByVal BFPCDetailList As ServiceList(Of BFPCDetail), ByVal tableBFPCDetail As UserDataset.BFPCDetailDataTable)
	Dim obj As BFPCDetail
	Dim row As UserDataset.BFPCDetailRow 
	For Each obj In BFPCDetailList
		row = tableBFPCDetail.FindByID(obj.ID)
		If not row is Nothing then
			row.Delete()
		End If
	Next
End Sub

Private Sub DeletetableBFPCDetailRow(ByVal rows() As UserDataset.BFPCDetailRow)
	Dim row As UserDataset.BFPCDetailRow
	For Each row In rows
		row.Delete()
	Next
End Sub

''' <summary>
''' Leaf-level upsert for details, followed by deletion of the details in the deleted list.
''' </summary>
Private Sub LoadBFPCDetailList(ByVal BFPCDetailList As ServiceList(Of BFPCDetail), ByVal BFPCDetailDeletedList As ServiceList(Of BFPCDetail), ByVal tableBFPCDetail As UserDataset.BFPCDetailDataTable)
	Dim obj As BFPCDetail
	Dim rowFound, rowChanged As UserDataset.BFPCDetailRow
	
	For Each obj In BFPCDetailList
		Select Case obj.isNew
		Case True
			rowFound = tableBFPCDetail.FindByID(obj.ID)
			If rowFound Is Nothing Then 
				rowFound = CType(tableBFPCDetail.NewRow(), UserDataset.BFPCDetailRow)
				UpdatetableBFPCDetailRow(rowFound, obj)
				tableBFPCDetail.AddBFPCDetailRow(rowFound)
			Else
				UpdatetableBFPCDetailRow(rowFound, obj)
			End If
		Case False
			If obj.isChanged Then
				rowChanged = tableBFPCDetail.FindByID(obj.ID)
				If not rowChanged Is Nothing then
					UpdatetableBFPCDetailRow(rowChanged, obj)
				End If
			End If
		End Select
		
	Next
	DeletetableBFPCDetailRow(BFPCDetailDeletedList, tableBFPCDetail)
End Sub

''' <summary>
''' Loaded after the staff list into the same entity. These roles and their units are never written
''' back by LoadCollectionIntoDataset.
''' </summary>
Private Sub LoadAvailableRole(ByVal tableAvailableRole As UserDataset.AvailableRoleDataTable)
	
	Dim dr As System.Data.DataRowCollection
	dr = tableAvailableRole.Rows
	Dim thisAvailableRole As AvailableRole
	Dim row As UserDataset.AvailableRoleRow
	
	For Each row In dr
		thisAvailableRole = New AvailableRole
			
		thisAvailableRole.ID = row.ID
		thisAvailableRole.Name = row.Name
		LoadAvailableRoleUnit(row.GetAvailableRoleUnitRows(), thisAvailableRole.AvailableRoleUnitList)
		 
			
		_entity.AvailableRoleList.Add(thisAvailableRole)
	Next
End Sub


''' <summary>
''' Units carry no ID of their own; each one is identified only by its Role_ID, Unit_ID and
''' BusinessServiceCd values.
''' </summary>
Private Sub LoadAvailableRoleUnit(ByVal rows() As UserDataset.AvailableRoleUnitRow, ByVal AvailableRoleUnitList As ServiceList(Of AvailableRoleUnit))
	
	Dim row As UserDataset.AvailableRoleUnitRow
	Dim obj As AvailableRoleUnit
	
	For Each row In rows
		obj = New AvailableRoleUnit
		obj.Role_ID = row.Role_ID
		obj.Unit_ID = row.Unit_ID
		obj.BusinessServiceCd = row.BusinessServiceCd
		 
			
		AvailableRoleUnitList.Add(obj)
	Next
End Sub
#End Region
End Class
