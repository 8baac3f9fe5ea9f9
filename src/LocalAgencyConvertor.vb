' Converts between the typed LocalAgencies dataset and a LocalAgenciesEntity object graph, in both
' directions. LoadDatasetIntoCollection builds a fresh entity. Each LocalAgency row becomes a
' LocalAgency item, and each of that row's child ClinicList rows becomes a ClinicList item in the
' item's own list. LoadCollectionIntoDataset writes back only the agency table. New items are
' inserted, or overwrite a row with the same ID. Changed items overwrite their existing row, and
' items in the deleted list are marked deleted. Both directions work through the shared _entity
' field, so Entity always reflects the entity from the most recent call.
Imports TALMEBEX.Services.SystemAdministration.Datasets
Imports TALMEBEX.Services.Base.BusinessObjects

Public Class LocalAgencyConvertor

#Region " Variables "
    ''' <summary>
    ''' Holds the entity being filled or read. It is replaced at the start of each conversion call,
    ''' so a previous entity is never merged with new data.
    ''' </summary>
    Private _entity As LocalAgenciesEntity
#End Region

#Region " Properties "
    Public Overridable Property Entity() As LocalAgenciesEntity
        Get
            Return _entity
        End Get
        Set(ByVal value As LocalAgenciesEntity)
            _entity = value
        End Set
    End Property
#End Region

#Region " Methods "
    ''' <summary>
    ''' Always starts from a new, empty entity. An empty LocalAgency table therefore yields an
    ''' entity whose LocalAgencyList is empty rather than Nothing.
    ''' </summary>
    Public Overridable Function LoadDatasetIntoCollection(ByVal thisDataset As LocalAgencies) As LocalAgenciesEntity
        'creates the entity
        _entity = New LocalAgenciesEntity()
        Dim thisTable As LocalAgencies.LocalAgencyDataTable = thisDataset.LocalAgency
        'load tables
        LoadLocalAgency(thisTable)
        Return _entity
    End Function

    ''' <summary>
    ''' Stores the caller's entity and writes its agency list into thisDataset.LocalAgency in place.
    ''' Only the LocalAgency table is written here; the items' ClinicListList contents are not
    ''' copied into any table.
    ''' </summary>
    Public Overridable Sub LoadCollectionIntoDataset(ByVal thisDataset As LocalAgencies, ByVal entity As LocalAgenciesEntity)
        'set the entity
        _entity = entity
        'load tables
        Dim thisTable As LocalAgencies.LocalAgencyDataTable = thisDataset.LocalAgency
        LoadLocalAgencyList(thisTable)
    End Sub

    ''' <summary>
    ''' Appends one LocalAgency per row to _entity.LocalAgencyList, in table order. Nullable columns
    ''' are checked with their Is...Null methods first, because a typed dataset accessor throws
    ''' StrongTypingException when it reads DBNull. Columns read without a check (Name, City, State,
    ''' ZipCode, CountyNm, Status and the audit columns) are treated as always present.
    ''' </summary>
    Private Sub LoadLocalAgency(ByVal tableLocalAgency As LocalAgencies.LocalAgencyDataTable)
        For Each row As LocalAgencies.LocalAgencyRow In tableLocalAgency.Rows
            Dim item As New LocalAgency
            item.ID = row.ID
            item.FFLocalAgencyID = row.FFLocalAgencyID
            If (Not row.IsContactTitleNull()) Then
                item.ContactTitle = row.ContactTitle()
            Else
                item.ContactTitle = Nothing
            End If
            item.Name = row.Name()
            If (Not row.IsRetailCoordinatorNull()) Then
                item.RetailCoordinator = row.RetailCoordinator()
            Else
                item.RetailCoordinator = Nothing
            End If
            If (Not row.IsEmailAddressNull()) Then
                item.EmailAddress = row.EmailAddress()
            Else
                item.EmailAddress = Nothing
            End If
            If (Not row.IsBusinessAreaCodeNull()) Then
                item.BusinessAreaCode = row.BusinessAreaCode()
            Else
                item.BusinessAreaCode = Nothing
            End If
            If (Not row.IsBusinessPhoneNrNull()) Then
                item.BusinessPhoneNr = row.BusinessPhoneNr()
            Else
                item.BusinessPhoneNr = Nothing
            End If
            If (Not row.IsBusinessPhoneExtNull()) Then
                item.BusinessPhoneExt = row.BusinessPhoneExt()
            Else
                item.BusinessPhoneExt = Nothing
            End If
            If (Not row.IsFaxAreaCodeNull()) Then
                item.FaxAreaCode = row.FaxAreaCode()
            Else
                item.FaxAreaCode = Nothing
            End If
            If (Not row.IsFaxPhoneNumberNull()) Then
                item.FaxPhoneNumber = row.FaxPhoneNumber()
            Else
                item.FaxPhoneNumber = Nothing
            End If
            If (Not row.IsContactNmNull()) Then
                item.ContactNm = row.ContactNm()
            Else
                item.ContactNm = Nothing
            End If
            If (Not row.IsBFPCInNull()) Then
                item.BFPCIn = row.BFPCIn()
            Else
                item.BFPCIn = Nothing
            End If
            ' Uses the inverted test, but the result matches the other nullable columns: null
            ' gives Nothing, otherwise the value.
            If (row.IsAttentionNmNull()) Then
                item.AttentionNm = Nothing
            Else
                item.AttentionNm = row.AttentionNm()
            End If

            If (Not row.IsStreetAddrLine1Null()) Then
                item.StreetAddrLine1 = row.StreetAddrLine1()
            Else
                item.StreetAddrLine1 = Nothing
            End If
            If (Not row.IsStreetAddrLine2Null()) Then
                item.StreetAddrLine2 = row.StreetAddrLine2()
            Else
                item.StreetAddrLine2 = Nothing
            End If
            If (Not row.IsPOBoxNull()) Then
                item.POBox = row.POBox()
            Else
                item.POBox = Nothing
            End If
            If (Not row.IsSuiteNull()) Then
                item.Suite = row.Suite()
            Else
                item.Suite = Nothing
            End If

            item.City = row.City
            item.State = row.State
            item.ZipCode = row.ZipCode
            If (Not row.IsZipPlus4Null()) Then
                item.ZipPlus4 = row.ZipPlus4()
            Else
                item.ZipPlus4 = Nothing
            End If
            item.CountyNm = row.CountyNm
            item.Status = row.Status()
            item.InsertStfpID = row.InsertStfpID()
            item.InsertDt = row.InsertDt()
            item.ModifyStfpID = row.ModifyStfpID()
            item.ModifyDt = row.ModifyDt()
            ' GetClinicListRows follows the dataset relation to this agency's child clinic rows.
            ' They are loaded into the item's own list before the item is added, so every item in
            ' LocalAgencyList is complete.
            LoadClinicList(row.GetClinicListRows(), item.ClinicListList)
            _entity.LocalAgencyList.Add(item)
        Next

    End Sub

    ''' <summary>
    ''' Copies one LocalAgency onto a row. For string columns, both Nothing and an empty string
    ''' become DBNull, so an item with "" reads back as Nothing after a round trip.
    ''' </summary>
    Private Sub UpdatetableLocalAgencyRow(ByVal row As LocalAgencies.LocalAgencyRow, ByVal obj As LocalAgency)
        row.ID = obj.ID
        row.FFLocalAgencyID = obj.FFLocalAgencyID
        If (Not String.IsNullOrEmpty(obj.ContactTitle)) Then
            row.ContactTitle = obj.ContactTitle
        Else
            row.SetContactTitleNull()
        End If
        row.Name = obj.Name
        If (Not String.IsNullOrEmpty(obj.RetailCoordinator)) Then
            row.RetailCoordinator = obj.RetailCoordinator
        Else
            row.SetRetailCoordinatorNull()
        End If
        If (Not String.IsNullOrEmpty(obj.EmailAddress)) Then
            row.EmailAddress = obj.EmailAddress
        Else
            row.SetEmailAddressNull()
        End If
        If (Not String.IsNullOrEmpty(obj.BusinessAreaCode)) Then
            row.BusinessAreaCode = obj.BusinessAreaCode
        Else
            row.SetBusinessAreaCodeNull()
        End If
        If (Not String.IsNullOrEmpty(obj.BusinessPhoneNr)) Then
            row.BusinessPhoneNr = obj.BusinessPhoneNr
        Else
            row.SetBusinessPhoneNrNull()
        End If
        If (Not String.IsNullOrEmpty(obj.BusinessPhoneExt)) Then
            row.BusinessPhoneExt = obj.BusinessPhoneExt
        Else
            row.SetBusinessPhoneExtNull()
        End If
        If (Not String.IsNullOrEmpty(obj.FaxAreaCode)) Then
            row.FaxAreaCode = obj.FaxAreaCode
        Else
            row.SetFaxAreaCodeNull()
        End If
        If (Not String.IsNullOrEmpty(obj.FaxPhoneNumber)) Then
            row.FaxPhoneNumber = obj.FaxPhoneNumber
        Else
            row.SetFaxPhoneNumberNull()
        End If
        If (Not String.IsNullOrEmpty(obj.ContactNm)) Then
            row.ContactNm = obj.ContactNm
        Else
            row.SetContactNmNull()
        End If
        ' BFPCIn is tested with HasValue, not IsNullOrEmpty, because it is a nullable value rather
        ' than a string.
        If (obj.BFPCIn.HasValue) Then
            row.BFPCIn = obj.BFPCIn
        Else
            row.SetBFPCInNull()
        End If
        If (Not String.IsNullOrEmpty(obj.AttentionNm)) Then
            row.AttentionNm = obj.AttentionNm
        Else
            row.SetAttentionNmNull()
        End If

        If (Not String.IsNullOrEmpty(obj.StreetAddrLine1)) Then
            row.StreetAddrLine1 = obj.StreetAddrLine1
        Else
            row.SetStreetAddrLine1Null()
        End If
        If (Not String.IsNullOrEmpty(obj.StreetAddrLine2)) Then
            row.StreetAddrLine2 = obj.StreetAddrLine2
        Else
            row.SetStreetAddrLine2Null()
        End If
        If (Not String.IsNullOrEmpty(obj.POBox)) Then
            row.POBox = obj.POBox
        Else
            row.SetPOBoxNull()
        End If
        If (Not String.IsNullOrEmpty(obj.Suite)) Then
            row.Suite = obj.Suite
        Else
            row.SetSuiteNull()
        End If
        row.City = obj.City
        row.State = obj.State
        row.ZipCode = obj.ZipCode
        If (Not String.IsNullOrEmpty(obj.ZipPlus4)) Then
            row.ZipPlus4 = obj.ZipPlus4
        Else
            row.SetZipPlus4Null()
        End If
        row.CountyNm = obj.CountyNm
        row.Status = obj.Status
        row.InsertStfpID = obj.InsertStfpID
        ' A new item gets InsertDt stamped with the current UTC time, and its own InsertDt is
        ' ignored. An existing item keeps the value it carries.
        If (obj.isNew) Then
            row.InsertDt = DateTime.UtcNow
        Else
            row.InsertDt = obj.InsertDt
        End If
        row.ModifyStfpID = obj.ModifyStfpID
        ' ModifyDt is restamped for new or changed items. For example, isNew False and isChanged
        ' True gives UtcNow, while both False keeps obj.ModifyDt. Or evaluates both flags, which
        ' is harmless because they are plain reads.
        If (obj.isChanged Or obj.isNew) Then
            row.ModifyDt = DateTime.UtcNow
        Else
            row.ModifyDt = obj.ModifyDt
        End If
    End Sub

    ''' <summary>
    ''' For each item, finds the table row with the same ID and calls Delete on it; IDs with no
    ''' matching row are skipped. Deleting a row added since the last AcceptChanges removes it at
    ''' once. Any other row stays in the table with RowState Deleted until changes are accepted.
    ''' </summary>
    Private Sub DeletetableLocalAgencyRow(ByVal LocalAgencyList As ServiceList(Of LocalAgency), ByVal tableLocalAgency As LocalAgencies.LocalAgencyDataTable)
        For Each obj As LocalAgency In LocalAgencyList
            Dim row As LocalAgencies.LocalAgencyRow = tableLocalAgency.FindByID(obj.ID)
            If (row IsNot Nothing) Then
                row.Delete()
            End If
        Next
    End Sub
    ''' <summary>
    ''' Calls Delete on each row in the given array, without any ID lookup.
    ''' </summary>
    Private Sub DeletetableLocalAgencyRow(ByVal rows As LocalAgencies.LocalAgencyRow())
        For Each row As LocalAgencies.LocalAgencyRow In rows
            row.Delete()
        Next
    End Sub
    ''' <summary>
    ''' Select Case True runs only the first case that matches, so an item flagged both new and
    ''' changed is handled as new. An item with neither flag leaves its row untouched. Deletions run
    ''' after all updates, so an ID that appears in both lists ends up deleted.
    ''' </summary>
    Private Sub LoadLocalAgencyList(ByVal tableLocalAgency As LocalAgencies.LocalAgencyDataTable)
        For Each obj As LocalAgency In _entity.LocalAgencyList
            Select Case True
                Case obj.isNew
                    ' A new item whose ID already has a row overwrites that row instead of adding
                    ' a second one. Adding a second row would break the ID key that FindByID
                    ' searches on.
                    Dim row As LocalAgencies.LocalAgencyRow = tableLocalAgency.FindByID(obj.ID)
                    If (row Is Nothing) Then
                        ' The row is filled before AddLocalAgencyRow, so its required columns hold
                        ' values when it joins the table.
                        row = tableLocalAgency.NewRow()
                        UpdatetableLocalAgencyRow(row, obj)
                        tableLocalAgency.AddLocalAgencyRow(row)
                    Else
                        UpdatetableLocalAgencyRow(row, obj)
                    End If
                Case obj.isChanged
                    ' A changed item with no matching row is skipped; it is not inserted.
                    Dim row As LocalAgencies.LocalAgencyRow = tableLocalAgency.FindByID(obj.ID)
                    If (row IsNot Nothing) Then
                        UpdatetableLocalAgencyRow(row, obj)
                    End If
            End Select
        Next
        DeletetableLocalAgencyRow(_entity.LocalAgencyDeletedList, tableLocalAgency)
    End Sub

    ''' <summary>
    ''' Builds one ClinicList per child row and appends it to the list passed in, which belongs to
    ''' the parent LocalAgency item. Unchecked columns such as ID, Name and the In flags are treated
    ''' as always present.
    ''' </summary>
    Private Sub LoadClinicList(ByVal rows As LocalAgencies.ClinicListRow(), ByVal ClinicListList As ServiceList(Of ClinicList))
        For Each row As LocalAgencies.ClinicListRow In rows
            Dim item As New ClinicList
            item.ID = row.ID()
            item.LA_ID = row.LA_ID()
            item.FFClinicID = row.FFClinicID()
            item.FFLocalAgencyID = row.FFLocalAgencyID()
            item.Name = row.Name()
            item.LocalAgencyName = row.LocalAgencyName
            If (row.IsDisconnectedClinicInNull()) Then
                item.DisconnectedClinicIn = Nothing
            Else
                item.DisconnectedClinicIn = row.DisconnectedClinicIn()
            End If
            If (row.IsNDTComputerNmNull()) Then
                item.NDTComputerNm = Nothing
            Else
                item.NDTComputerNm = row.NDTComputerNm()
            End If
            If (row.IsNDTInstanceNmNull()) Then
                item.NDTInstanceNm = Nothing
            Else
                item.NDTInstanceNm = row.NDTInstanceNm()
            End If
            If (row.IsInventoryPointInNull()) Then
                item.InventoryPointIn = Nothing
            Else
                item.InventoryPointIn = row.InventoryPointIn()
            End If
            ' ScalesUsedCd and AltitudeCd map null to String.Empty, unlike the other nullable
            ' columns, which map null to Nothing.
            If (row.IsScalesUsedCdNull()) Then
                item.ScalesUsedCd = String.Empty
            Else
                item.ScalesUsedCd = row.ScalesUsedCd()
            End If
            If (row.IsAltitudeCdNull()) Then
                item.AltitudeCd = String.Empty
            Else
                item.AltitudeCd = row.AltitudeCd()
            End If
            If (row.IsFiIssuedNrNull()) Then
                item.FiIssuedNr = Nothing
            Else
                item.FiIssuedNr = row.FiIssuedNr()
            End If
            ' These three flags and StatusEffectiveDt are read without a null check, so a DBNull
            ' in them throws while loading.
            item.SeparateSnapshotIn = row.SeparateSnapshotIn()
            item.AutoDialerIn = row.AutoDialerIn()
            item.AllowLogonIn = row.AllowLogonIn()
            If (row.IsScheduleIntervalNrNull()) Then
                item.ScheduleIntervalNr = Nothing
            Else
                item.ScheduleIntervalNr = row.ScheduleIntervalNr()
            End If
            item.StatusEffectiveDt = row.StatusEffectiveDt()
            If (row.IsStatusEndDtNull()) Then
                item.StatusEndDt = Nothing
            Else
                item.StatusEndDt = row.StatusEndDt()
            End If
            ClinicListList.Add(item)
        Next
    End Sub

#End Region

End Class
