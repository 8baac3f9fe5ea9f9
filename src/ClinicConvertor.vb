' Converts clinic data in both directions between a typed ClinicsDataset and a
' ClinicsDatasetEntity. The dataset holds Clinic rows and their FamilyClinic child rows, and the
' entity holds Clinic objects that each carry their own FamilyClinic list. Both public entry
' points first set the shared _entity field: LoadDatasetIntoCollection replaces it with a new
' entity and fills it row by row, while LoadCollectionIntoDataset adopts the caller's entity and
' writes its objects back into the tables. The write path runs clinic inserts and updates, then
' each clinic's family links, and only then applies the deleted lists. Nullable columns go through
' the typed IsXNull and SetXNull members, so no DBNull passes through a strongly typed accessor.
Imports System.Data
Imports TALMEBEX.Services.SystemAdministration.Datasets
Imports TALMEBEX.Services.Base.BusinessObjects

Public Class ClinicConvertor

    ''' <summary>
    ''' The entity being read from or written into. Each public load method overwrites it, so two
    ''' conversions running on one instance at the same time would share and clobber it.
    ''' </summary>
    Private _entity As ClinicsDatasetEntity
    Public Overridable Property Entity() As ClinicsDatasetEntity
        Get
            Return _entity
        End Get
        Set(ByVal value As ClinicsDatasetEntity)
            _entity = value
        End Set
    End Property

    ''' <summary>
    ''' Builds a fresh entity from the dataset's Clinic table, including each clinic's FamilyClinic
    ''' rows, and returns it. The same object is also left in Entity. An empty Clinic table adds
    ''' nothing to ClinicList.
    ''' </summary>
    Public Overridable Function LoadDatasetIntoCollection(ByVal thisDataset As ClinicsDataset) As ClinicsDatasetEntity

        _entity = New ClinicsDatasetEntity()
        LoadClinic(thisDataset.Clinic)
        Return _entity
    End Function

    ''' <summary>
    ''' Writes the given entity back into thisDataset: new and changed clinics become added or
    ''' updated rows, their family links follow, and rows named in the deleted lists are deleted.
    ''' Nothing here calls AcceptChanges, so the row states are left for the caller to persist.
    ''' </summary>
    Public Overridable Sub LoadCollectionIntoDataset(ByVal thisDataset As ClinicsDataset, ByVal entity As ClinicsDatasetEntity)
        _entity = entity
        LoadClinicList(thisDataset.Clinic)
    End Sub

    ''' <summary>
    ''' Maps each Clinic row to a new Clinic object and appends it to _entity.ClinicList in table
    ''' row order.
    ''' </summary>
    Private Sub LoadClinic(ByVal tableClinic As ClinicsDataset.ClinicDataTable)
        For Each row As ClinicsDataset.ClinicRow In tableClinic.Rows

            Dim obj As New Clinic()

            ' Columns with no IsXNull check are read directly. Typed row getters throw when the
            ' cell holds DBNull, so these columns must always hold a value.
            obj.ID = row.ID
            obj.LA_ID = row.LA_ID
            obj.FFClinicID = row.FFClinicID
            obj.FFLocalAgencyID = row.FFLocalAgencyID
            obj.Name = row.Name
            ' Each nullable column is tested with its IsXNull member before the getter is used,
            ' and a null cell becomes Nothing.
            If Not row.IsEmailAddressNull Then
                obj.EmailAddress = row.EmailAddress
            Else
                obj.EmailAddress = Nothing
            End If
            If Not row.IsFaxAreaCodeNull Then
                obj.FaxAreaCode = row.FaxAreaCode
            Else
                obj.FaxAreaCode = Nothing
            End If
            If Not row.IsFaxPhoneNumberNull Then
                obj.FaxPhoneNumber = row.FaxPhoneNumber
            Else
                obj.FaxPhoneNumber = Nothing
            End If
            If Not row.IsAttentionNmNull Then
                obj.AttentionNm = row.AttentionNm
            Else
                obj.AttentionNm = Nothing
            End If
            If Not row.IsDisconnectedClinicInNull Then
                obj.DisconnectedClinicIn = row.DisconnectedClinicIn
            Else
                obj.DisconnectedClinicIn = Nothing
            End If
            If Not row.IsInventoryPointInNull Then
                obj.InventoryPointIn = row.InventoryPointIn
            Else
                obj.InventoryPointIn = Nothing
            End If
            obj.AutoDialerIn = row.AutoDialerIn
            obj.ADMissedApptIn = row.ADMissedApptIn
            obj.ADFutureApptIn = row.ADFutureApptIn
            If Not row.IsADDaysNrNull Then
                obj.ADDaysNr = row.ADDaysNr
            Else
                obj.ADDaysNr = Nothing
            End If
            ' Unlike the other nullable text columns, a null ScalesUsedCd becomes String.Empty
            ' rather than Nothing. UpdatetableClinicRow treats empty and Nothing alike, so the
            ' value still round-trips to a null cell.
            If Not row.IsScalesUsedCdNull Then
                obj.ScalesUsedCd = row.ScalesUsedCd
            Else
                obj.ScalesUsedCd = String.Empty
            End If
            ' Same empty-string mapping as ScalesUsedCd.
            If Not row.IsAltitudeCdNull Then
                obj.AltitudeCd = row.AltitudeCd
            Else
                obj.AltitudeCd = String.Empty
            End If
            If Not row.IsPhysicalStreetAddrLine1Null Then
                obj.PhysicalStreetAddrLine1 = row.PhysicalStreetAddrLine1
            Else
                obj.PhysicalStreetAddrLine1 = Nothing
            End If
            If Not row.IsPhysicalStreetAddrLine2Null Then
                obj.PhysicalStreetAddrLine2 = row.PhysicalStreetAddrLine2
            Else
                obj.PhysicalStreetAddrLine2 = Nothing
            End If
            If Not row.IsPhysicalSuiteNull Then
                obj.PhysicalSuite = row.PhysicalSuite
            Else
                obj.PhysicalSuite = Nothing
            End If
            If Not row.IsPhysicalCityNull Then
                obj.PhysicalCity = row.PhysicalCity
            Else
                obj.PhysicalCity = Nothing
            End If
            If Not row.IsPhysicalStateNull Then
                obj.PhysicalState = row.PhysicalState
            Else
                obj.PhysicalState = Nothing
            End If
            If Not row.IsPhysicalZipCodeNull Then
                obj.PhysicalZipCode = row.PhysicalZipCode
            Else
                obj.PhysicalZipCode = Nothing
            End If
            If Not row.IsPhysicalZipPlus4Null Then
                obj.PhysicalZipPlus4 = row.PhysicalZipPlus4
            Else
                obj.PhysicalZipPlus4 = Nothing
            End If
            If Not row.IsPhysicalCountyNmNull Then
                obj.PhysicalCountyNm = row.PhysicalCountyNm
            Else
                obj.PhysicalCountyNm = Nothing
            End If
            If Not row.IsNDTComputerNmNull Then
                obj.NDTComputerNm = row.NDTComputerNm
            Else
                obj.NDTComputerNm = Nothing
            End If
            If Not row.IsNDTInstanceNmNull Then
                obj.NDTInstanceNm = row.NDTInstanceNm
            Else
                obj.NDTInstanceNm = Nothing
            End If
            obj.AllowLogonIn = row.AllowLogonIn
            obj.InsertStfpID = row.InsertStfpID
            obj.InsertDt = row.InsertDt
            obj.ModifyStfpID = row.ModifyStfpID
            obj.ModifyDt = row.ModifyDt
            If Not row.IsScheduleIntervalNrNull Then
                obj.ScheduleIntervalNr = row.ScheduleIntervalNr
            Else
                obj.ScheduleIntervalNr = Nothing
            End If
            If Not row.IsFiIssuedNrNull Then
                obj.FiIssuedNr = row.FiIssuedNr
            Else
                obj.FiIssuedNr = Nothing
            End If
            obj.SeparateSnapshotIn = row.SeparateSnapshotIn
            If Not row.IsAuthorizationKeyNull Then
                obj.AuthorizationKey = row.AuthorizationKey
            Else
                obj.AuthorizationKey = Nothing
            End If
            If Not row.IsPhoneAreaCodeNull Then
                obj.PhoneAreaCode = row.PhoneAreaCode
            Else
                obj.PhoneAreaCode = Nothing
            End If
            If Not row.IsPhoneNrNull Then
                obj.PhoneNr = row.PhoneNr
            Else
                obj.PhoneNr = Nothing
            End If
            If Not row.IsPhoneExtNull Then
                obj.PhoneExt = row.PhoneExt
            Else
                obj.PhoneExt = Nothing
            End If
            obj.StatusEffectiveDt = row.StatusEffectiveDt
            If Not row.IsStatusEndDtNull Then
                obj.StatusEndDt = row.StatusEndDt
            Else
                obj.StatusEndDt = Nothing
            End If
            If Not row.IsNDTLastSyncDateNull Then
                obj.NDTLastSyncDate = row.NDTLastSyncDate
            Else
                obj.NDTLastSyncDate = Nothing
            End If
            If Not row.IsEBTStartDtNull Then
                obj.EBTStartDt = row.EBTStartDt
            Else
                obj.EBTStartDt = Nothing
            End If

            ' The child FamilyClinic rows reached through the dataset relation are copied into
            ' this clinic's list before the clinic is added. Each Clinic therefore enters
            ' ClinicList already carrying its family links.
            LoadFamilyClinic(row.GetFamilyClinicRows, obj.FamilyClinicList)

            _entity.ClinicList.Add(obj)

        Next

    End Sub

    ''' <summary>
    ''' Copies every Clinic property onto a row, for both a detached new row and a row already in
    ''' the table. Text properties go through String.IsNullOrEmpty, so an empty string is stored as
    ''' a null cell just like Nothing.
    ''' </summary>
    Private Sub UpdatetableClinicRow(ByVal row As ClinicsDataset.ClinicRow, ByVal obj As Clinic)
        row.ID = obj.ID
        row.LA_ID = obj.LA_ID
        row.FFClinicID = obj.FFClinicID
        row.FFLocalAgencyID = obj.FFLocalAgencyID
        row.Name = obj.Name
        If String.IsNullOrEmpty(obj.EmailAddress) = False Then
            row.EmailAddress = obj.EmailAddress
        Else
            row.SetEmailAddressNull()
        End If
        If String.IsNullOrEmpty(obj.FaxAreaCode) = False Then
            row.FaxAreaCode = obj.FaxAreaCode
        Else
            row.SetFaxAreaCodeNull()
        End If
        If String.IsNullOrEmpty(obj.FaxPhoneNumber) = False Then
            row.FaxPhoneNumber = obj.FaxPhoneNumber
        Else
            row.SetFaxPhoneNumberNull()
        End If
        If String.IsNullOrEmpty(obj.AttentionNm) = False Then
            row.AttentionNm = obj.AttentionNm
        Else
            row.SetAttentionNmNull()
        End If
        ' For Boolean?, Integer? and the other nullable value properties, IsNot Nothing tests for
        ' a value. False or 0 are stored as real values, not as nulls.
        If obj.DisconnectedClinicIn IsNot Nothing Then
            row.DisconnectedClinicIn = obj.DisconnectedClinicIn
        Else
            row.SetDisconnectedClinicInNull()
        End If
        If obj.InventoryPointIn IsNot Nothing Then
            row.InventoryPointIn = obj.InventoryPointIn
        Else
            row.SetInventoryPointInNull()
        End If
        row.AutoDialerIn = obj.AutoDialerIn
        row.ADMissedApptIn = obj.ADMissedApptIn
        row.ADFutureApptIn = obj.ADFutureApptIn
        If obj.ADDaysNr IsNot Nothing Then
            row.ADDaysNr = obj.ADDaysNr
        Else
            row.SetADDaysNrNull()
        End If
        If String.IsNullOrEmpty(obj.ScalesUsedCd) = False Then
            row.ScalesUsedCd = obj.ScalesUsedCd
        Else
            row.SetScalesUsedCdNull()
        End If
        If String.IsNullOrEmpty(obj.AltitudeCd) = False Then
            row.AltitudeCd = obj.AltitudeCd
        Else
            row.SetAltitudeCdNull()
        End If
        If String.IsNullOrEmpty(obj.PhysicalStreetAddrLine1) = False Then
            row.PhysicalStreetAddrLine1 = obj.PhysicalStreetAddrLine1
        Else
            row.SetPhysicalStreetAddrLine1Null()
        End If
        If String.IsNullOrEmpty(obj.PhysicalStreetAddrLine2) = False Then
            row.PhysicalStreetAddrLine2 = obj.PhysicalStreetAddrLine2
        Else
            row.SetPhysicalStreetAddrLine2Null()
        End If
        If String.IsNullOrEmpty(obj.PhysicalSuite) = False Then
            row.PhysicalSuite = obj.PhysicalSuite
        Else
            row.SetPhysicalSuiteNull()
        End If
        If String.IsNullOrEmpty(obj.PhysicalCity) = False Then
            row.PhysicalCity = obj.PhysicalCity
        Else
            row.SetPhysicalCityNull()
        End If
        If String.IsNullOrEmpty(obj.PhysicalState) = False Then
            row.PhysicalState = obj.PhysicalState
        Else
            row.SetPhysicalStateNull()
        End If
        If String.IsNullOrEmpty(obj.PhysicalZipCode) = False Then
            row.PhysicalZipCode = obj.PhysicalZipCode
        Else
            row.SetPhysicalZipCodeNull()
        End If
        If String.IsNullOrEmpty(obj.PhysicalZipPlus4) = False Then
            row.PhysicalZipPlus4 = obj.PhysicalZipPlus4
        Else
            row.SetPhysicalZipPlus4Null()
        End If
        If String.IsNullOrEmpty(obj.PhysicalCountyNm) = False Then
            row.PhysicalCountyNm = obj.PhysicalCountyNm
        Else
            row.SetPhysicalCountyNmNull()
        End If
        If String.IsNullOrEmpty(obj.NDTComputerNm) = False Then
            row.NDTComputerNm = obj.NDTComputerNm
        Else
            row.SetNDTComputerNmNull()
        End If
        If String.IsNullOrEmpty(obj.NDTInstanceNm) = False Then
            row.NDTInstanceNm = obj.NDTInstanceNm
        Else
            row.SetNDTInstanceNmNull()
        End If
        row.AllowLogonIn = obj.AllowLogonIn
        row.InsertStfpID = obj.InsertStfpID
        ' A new object gets the current UTC time as its insert date, ignoring whatever InsertDt it
        ' carries. An existing object keeps its stored value.
        If obj.isNew = True Then
            row.InsertDt = Date.UtcNow
        Else
            row.InsertDt = obj.InsertDt
        End If
        row.ModifyStfpID = obj.ModifyStfpID
        ' ModifyDt is stamped with UTC now for new or changed objects and otherwise copied.
        ' Calling this on an unchanged object therefore leaves the timestamp as loaded.
        If obj.isChanged Or obj.isNew Then
            row.ModifyDt = Date.UtcNow
        Else
            row.ModifyDt = obj.ModifyDt
        End If
        If obj.ScheduleIntervalNr IsNot Nothing Then
            row.ScheduleIntervalNr = obj.ScheduleIntervalNr
        Else
            row.SetScheduleIntervalNrNull()
        End If
        If obj.FiIssuedNr IsNot Nothing Then
            row.FiIssuedNr = obj.FiIssuedNr
        Else
            row.SetFiIssuedNrNull()
        End If
        row.SeparateSnapshotIn = obj.SeparateSnapshotIn
        If String.IsNullOrEmpty(obj.AuthorizationKey) = False Then
            row.AuthorizationKey = obj.AuthorizationKey
        Else
            row.SetAuthorizationKeyNull()
        End If
        If String.IsNullOrEmpty(obj.PhoneAreaCode) = False Then
            row.PhoneAreaCode = obj.PhoneAreaCode
        Else
            row.SetPhoneAreaCodeNull()
        End If
        If String.IsNullOrEmpty(obj.PhoneNr) = False Then
            row.PhoneNr = obj.PhoneNr
        Else
            row.SetPhoneNrNull()
        End If
        If String.IsNullOrEmpty(obj.PhoneExt) = False Then
            row.PhoneExt = obj.PhoneExt
        Else
            row.SetPhoneExtNull()
        End If
        row.StatusEffectiveDt = obj.StatusEffectiveDt
        If obj.StatusEndDt IsNot Nothing Then
            row.StatusEndDt = obj.StatusEndDt
        Else
            row.SetStatusEndDtNull()
        End If
        If obj.NDTLastSyncDate IsNot Nothing Then
            row.NDTLastSyncDate = obj.NDTLastSyncDate
        Else
            row.SetNDTLastSyncDateNull()
        End If
        If obj.EBTStartDt IsNot Nothing Then
            row.EBTStartDt = obj.EBTStartDt
        Else
            row.SetEBTStartDtNull()
        End If

    End Sub

    ''' <summary>
    ''' Deletes the table row for each object in the deleted list, found by ID, and skips any ID not
    ''' in the table. The row's FamilyClinic children are deleted first, so no family row is left
    ''' pointing at a clinic row that is gone. Row.Delete removes a row still in the Added state
    ''' outright and marks any other row Deleted.
    ''' </summary>
    Private Sub DeletetableClinicRow(ByVal ClinicList As ServiceList(Of Clinic), ByVal tableClinic As ClinicsDataset.ClinicDataTable)
        For Each obj As Clinic In ClinicList
            Dim row = tableClinic.FindByID(obj.ID)
            If row IsNot Nothing Then
                DeletetableFamilyClinicRow(row.GetFamilyClinicRows)
                row.Delete()
            End If
        Next
    End Sub
    ''' <summary>
    ''' Same children-first deletion, for rows the caller already holds.
    ''' </summary>
    Private Sub DeletetableClinicRow(ByVal rows() As ClinicsDataset.ClinicRow)
        For Each row In rows
            DeletetableFamilyClinicRow(row.GetFamilyClinicRows)
            row.Delete()
        Next
    End Sub
    ''' <summary>
    ''' Walks _entity.ClinicList in order. Select Case True runs only the first matching case, so an
    ''' object flagged both new and changed takes the new path. A new object whose ID already has a
    ''' row updates that row instead of adding a duplicate, while a changed object with no row is
    ''' skipped. Objects that are neither new nor changed leave their rows untouched.
    ''' </summary>
    Private Sub LoadClinicList(ByVal tableClinic As ClinicsDataset.ClinicDataTable)
        For Each obj As Clinic In _entity.ClinicList
            Select Case True
                Case obj.isNew
                    Dim row = tableClinic.FindByID(obj.ID)
                    If row Is Nothing Then
                        ' The row is filled before AddClinicRow so its ID is set when it joins the
                        ' table. For example, a new clinic whose ID is not in the table gets a
                        ' fresh row, is filled, then added, and the FindByID below then finds it.
                        row = CType(tableClinic.NewRow(), ClinicsDataset.ClinicRow)
                        UpdatetableClinicRow(row, obj)
                        tableClinic.AddClinicRow(row)
                    Else
                        UpdatetableClinicRow(row, obj)
                    End If
                Case obj.isChanged
                    Dim row = tableClinic.FindByID(obj.ID)
                    If row IsNot Nothing Then
                        UpdatetableClinicRow(row, obj)
                    End If
            End Select
            ' This lookup runs after the insert above, so the family links of a clinic added in
            ' this pass are written too. A clinic with no row, such as a skipped changed one, gets
            ' no family processing; otherwise family lists are processed whatever the clinic's own
            ' state.
            Dim rowParent = tableClinic.FindByID(obj.ID)
            If rowParent IsNot Nothing Then
                ' The FamilyClinic table is reached through the table's owning dataset, which
                ' requires tableClinic to belong to a ClinicsDataset.
                Dim tableFamilyClinic = CType(tableClinic.DataSet, ClinicsDataset).FamilyClinic
                LoadFamilyClinicList(obj.FamilyClinicList, obj.FamilyClinicDeletedList, tableFamilyClinic)
            End If
        Next
        ' Deletions run after every insert and update, so a clinic present in both ClinicList and
        ' ClinicDeletedList ends up deleted.
        DeletetableClinicRow(_entity.ClinicDeletedList, tableClinic)
    End Sub

    ''' <summary>
    ''' Appends one FamilyClinic object per child row to the given list, and an empty row array
    ''' leaves the list unchanged. EndDt is the only column checked for DBNull.
    ''' </summary>
    Private Sub LoadFamilyClinic(ByVal rows() As ClinicsDataset.FamilyClinicRow, ByVal FamilyClinicList As ServiceList(Of FamilyClinic))
        Dim obj As FamilyClinic
        For Each row In rows
            obj = New FamilyClinic()
            obj.ID = row.ID
            obj.Cln_ID = row.Cln_ID
            obj.BFam_ID = row.BFam_ID
            obj.InsertStfpID = row.InsertStfpID
            obj.InsertDt = row.InsertDt
            obj.ModifyStfpID = row.ModifyStfpID
            obj.ModifyDt = row.ModifyDt
            obj.EffectiveDt = row.EffectiveDt
            If Not row.IsEndDtNull Then
                obj.EndDt = row.EndDt
            Else
                obj.EndDt = Nothing
            End If
            FamilyClinicList.Add(obj)
        Next

    End Sub

    ''' <summary>
    ''' Same timestamp rules as UpdatetableClinicRow. New links get UTC now for both InsertDt and
    ''' ModifyDt, changed links get a new ModifyDt, and others keep both dates.
    ''' </summary>
    Private Sub UpdatetableFamilyClinicRow(ByVal row As ClinicsDataset.FamilyClinicRow, ByVal obj As FamilyClinic)
        row.ID = obj.ID
        row.Cln_ID = obj.Cln_ID
        row.BFam_ID = obj.BFam_ID
        row.InsertStfpID = obj.InsertStfpID
        If obj.isNew = True Then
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
        row.EffectiveDt = obj.EffectiveDt
        If obj.EndDt IsNot Nothing Then
            row.EndDt = obj.EndDt
        Else
            row.SetEndDtNull()
        End If
    End Sub

    ''' <summary>
    ''' Deletes each listed family link by ID, skipping IDs that have no row.
    ''' </summary>
    Private Sub DeletetableFamilyClinicRow(ByVal FamilyClinicList As ServiceList(Of FamilyClinic), ByVal tableFamilyClinic As ClinicsDataset.FamilyClinicDataTable)
        For Each obj As FamilyClinic In FamilyClinicList
            Dim row = tableFamilyClinic.FindByID(obj.ID)
            If row IsNot Nothing Then
                row.Delete()
            End If
        Next
    End Sub
    ''' <summary>
    ''' Deletes every row in the array; an empty array does nothing.
    ''' </summary>
    Private Sub DeletetableFamilyClinicRow(ByVal rows() As ClinicsDataset.FamilyClinicRow)
        For Each row In rows
            row.Delete()
        Next
    End Sub
    ''' <summary>
    ''' Mirrors LoadClinicList for one clinic's family links. A new link is inserted, or updates the
    ''' existing row if its ID is already present, and a changed link updates only an existing row.
    ''' The links in the deleted list are removed last.
    ''' </summary>
    Private Sub LoadFamilyClinicList(ByVal FamilyClinicList As ServiceList(Of FamilyClinic), ByVal FamilyClinicDeletedList As ServiceList(Of FamilyClinic), ByVal tableFamilyClinic As ClinicsDataset.FamilyClinicDataTable)
        For Each obj As FamilyClinic In FamilyClinicList
            Select Case True
                Case obj.isNew
                    Dim row = tableFamilyClinic.FindByID(obj.ID)
                    If row Is Nothing Then
                        row = CType(tableFamilyClinic.NewRow(), ClinicsDataset.FamilyClinicRow)
                        UpdatetableFamilyClinicRow(row, obj)
                        tableFamilyClinic.AddFamilyClinicRow(row)
                    Else
                        UpdatetableFamilyClinicRow(row, obj)
                    End If
                Case obj.isChanged
                    Dim row = tableFamilyClinic.FindByID(obj.ID)
                    If row IsNot Nothing Then
                        UpdatetableFamilyClinicRow(row, obj)
                    End If
            End Select
        Next
        DeletetableFamilyClinicRow(FamilyClinicDeletedList, tableFamilyClinic)
    End Sub

End Class
