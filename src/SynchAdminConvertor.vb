' Converts between the typed SynchAdminDataset and the SynchAdminDatasetEntity object graph, in
' both directions. Reading walks the SyncGroup rows and uses each row's relation methods to build
' its Laptop, LaptopInitialization and SynchClinic children into nested lists. Writing walks the
' entity's lists from the top down. At each level, objects flagged new are added or overwrite the
' row with their ID, and objects flagged changed update their existing row. Children are
' reconciled only when their parent row exists, and each level's deleted list is applied last,
' child rows before parents. Both directions keep the entity in the shared _entity field, which
' the private helpers read and the Entity property exposes.
Imports TALMEBEX.Services.Base.BusinessObjects
Imports TALMEBEX.Services.BusinessObjects
Imports TALMEBEX.Services.Exceptions
Imports TALMEBEX.Services.SystemAdministration.Datasets
Public Class SynchAdminConvertor

#Region " Private Members "

    ''' <summary>
    ''' Each public conversion call replaces this field. LoadSyncGroup appends to its SyncGroupList,
    ''' and LoadSyncGroupList iterates that list and its SyncGroupDeletedList.
    ''' </summary>
    Private _entity As SynchAdminDatasetEntity

#End Region

#Region " Constructors "

#End Region

#Region " Properties "

    ''' <summary>
    ''' After a conversion this returns the entity that call used. A value set here is not used by a
    ''' later conversion, because both conversions overwrite the field first.
    ''' </summary>
    Public Overridable Property Entity() As SynchAdminDatasetEntity
        Get
            Return _entity
        End Get
        Set(ByVal value As SynchAdminDatasetEntity)
            _entity = value
        End Set
    End Property

#End Region

#Region " Convert Dataset into Entity "

    ''' <summary>
    ''' Starts from a new, empty entity on every call, so nothing from an earlier conversion carries
    ''' over. Only the SyncGroup table is read directly. Laptops, their initializations and clinics
    ''' are reached through the relations of each group row, so child rows with no parent group are
    ''' never loaded.
    ''' </summary>
    Public Overridable Function LoadDatasetIntoCollection(ByVal thisDataset As SynchAdminDataset) As SynchAdminDatasetEntity
        _entity = New SynchAdminDatasetEntity()
        Dim tableSyncGroup As SynchAdminDataset.SyncGroupDataTable = thisDataset.SyncGroup
        Call LoadSyncGroup(tableSyncGroup)
        Return _entity
    End Function

#End Region

#Region " Convert Entity into Dataset "

    ''' <summary>
    ''' Merges the given entity into thisDataset without clearing it. Rows are added, updated or
    ''' deleted by ID, and rows the entity does not mention are left as they are. The child tables
    ''' are found later through the SyncGroup table's DataSet, so that table must belong to a
    ''' SynchAdminDataset.
    ''' </summary>
    Public Overridable Sub LoadCollectionIntoDataset(ByVal thisDataset As SynchAdminDataset, ByVal entity As SynchAdminDatasetEntity)
        _entity = entity
        Dim tableSyncGroup As SynchAdminDataset.SyncGroupDataTable = thisDataset.SyncGroup
        Call LoadSyncGroupList(tableSyncGroup)
    End Sub

#End Region

#Region " SyncGroup "


    ''' <summary>
    ''' Turns each group row into a new SyncGroup, fills its laptop and clinic lists, then appends
    ''' it to _entity.SyncGroupList in table row order.
    ''' </summary>
    Private Sub LoadSyncGroup(ByVal tableSyncGroup As SynchAdminDataset.SyncGroupDataTable)
        For Each rowSyncGroup As SynchAdminDataset.SyncGroupRow In tableSyncGroup.Rows
            Dim objSyncGroup As New SyncGroup
            objSyncGroup.ID = rowSyncGroup.ID
            objSyncGroup.FFLocalAgencyID = rowSyncGroup.FFLocalAgencyID
            objSyncGroup.InsertDt = rowSyncGroup.InsertDt
            objSyncGroup.Status = rowSyncGroup.Status
            objSyncGroup.GroupID = rowSyncGroup.GroupID
            ' FFClinicID is the group's only nullable column. It is checked with IsNull first
            ' because reading a null cell through the typed property throws a
            ' StrongTypingException.
            If rowSyncGroup.IsFFClinicIDNull Then
                objSyncGroup.FFClinicID = Nothing
            Else
                objSyncGroup.FFClinicID = rowSyncGroup.FFClinicID
            End If
            ' GetLaptopRows and GetSynchClinicRows return only the rows related to this group.
            ' Initialization rows are nested one level deeper, inside LoadLaptop.
            LoadLaptop(rowSyncGroup.GetLaptopRows, objSyncGroup.LaptopList)
            LoadSynchClinic(rowSyncGroup.GetSynchClinicRows, objSyncGroup.SynchClinicList)
            _entity.SyncGroupList.Add(objSyncGroup)
        Next
    End Sub

    ''' <summary>
    ''' Copies every field of the object onto the row. It serves both a freshly created row, before
    ''' that row is added to the table, and an existing row being updated.
    ''' </summary>
    Private Sub UpdatetableSyncGroupRow(ByVal row As SynchAdminDataset.SyncGroupRow, ByVal obj As SyncGroup)
        row.ID = obj.ID
        row.FFLocalAgencyID = obj.FFLocalAgencyID
        ' A new group gets the current UTC time as its insert date, so any InsertDt set on a new
        ' object is discarded. Otherwise the stored date is written back unchanged.
        If (obj.isNew) Then
            row.InsertDt = DateTime.UtcNow
        Else
            row.InsertDt = obj.InsertDt
        End If
        row.Status = obj.Status
        row.GroupID = obj.GroupID
        ' An FFClinicID with no value becomes a null cell, which LoadSyncGroup reads back as
        ' Nothing.
        If obj.FFClinicID.HasValue Then
            row.FFClinicID = obj.FFClinicID
        Else
            row.SetFFClinicIDNull()
        End If
    End Sub


    ''' <summary>
    ''' Deletes the row of each group in the deleted list, looked up by ID; IDs with no row are
    ''' skipped. Clinic and laptop rows are deleted first, and the laptop deletion first removes its
    ''' initialization rows, so the whole related tree goes with the group.
    ''' </summary>
    Private Sub DeletetableSyncGroupRow(ByVal SyncGroupList As ServiceList(Of SyncGroup), ByVal tableSyncGroup As SynchAdminDataset.SyncGroupDataTable)
        For Each objSyncGroup As SyncGroup In SyncGroupList
            Dim rowSyncGroup As SynchAdminDataset.SyncGroupRow = tableSyncGroup.FindByID(objSyncGroup.ID)
            If rowSyncGroup IsNot Nothing Then
                DeletetableSynchClinicRow(rowSyncGroup.GetSynchClinicRows)
                DeletetableLaptopRow(rowSyncGroup.GetLaptopRows)
                ' DataRow.Delete removes a row that was added and not yet accepted. For any other
                ' row it only marks the row Deleted until changes are accepted.
                rowSyncGroup.Delete()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Performs the same cascade as the list overload, for rows already in hand, such as those
    ''' returned by a relation method.
    ''' </summary>
    Private Sub DeletetableSyncGroupRow(ByVal rows As SynchAdminDataset.SyncGroupRow())
        For Each tmpRow As SynchAdminDataset.SyncGroupRow In rows
            DeletetableSynchClinicRow(tmpRow.GetSynchClinicRows)
            DeletetableLaptopRow(tmpRow.GetLaptopRows)
            tmpRow.Delete()
        Next
    End Sub


    ''' <summary>
    ''' Reconciles each group and then its children, and applies the deleted list only after the
    ''' loop. A group listed both here and in SyncGroupDeletedList is therefore written first and
    ''' then deleted.
    ''' </summary>
    Private Sub LoadSyncGroupList(ByVal tableSyncGroup As SynchAdminDataset.SyncGroupDataTable)
        For Each objSyncGroup As SyncGroup In _entity.SyncGroupList
            Dim rowOrig As SynchAdminDataset.SyncGroupRow
            ' Select Case True runs only the first matching case, so isNew takes precedence over
            ' isChanged. An object that is neither is not written, although its children are still
            ' reconciled below when its row exists.
            Select Case True
                Case objSyncGroup.isNew
                    rowOrig = tableSyncGroup.FindByID(objSyncGroup.ID)
                    ' A new object whose ID already has a row overwrites that row instead of
                    ' adding a second one with the same key. For example, writing the same new
                    ' group twice updates the row that the first write added.
                    If rowOrig Is Nothing Then
                        rowOrig = tableSyncGroup.NewRow()
                        UpdatetableSyncGroupRow(rowOrig, objSyncGroup)
                        tableSyncGroup.AddSyncGroupRow(rowOrig)
                    Else
                        UpdatetableSyncGroupRow(rowOrig, objSyncGroup)
                    End If
                ' A changed object with no matching row is skipped, not added.
                Case objSyncGroup.isChanged
                    Dim rowChanged As SynchAdminDataset.SyncGroupRow = tableSyncGroup.FindByID(objSyncGroup.ID)
                    If rowChanged IsNot Nothing Then UpdatetableSyncGroupRow(rowChanged, objSyncGroup)
            End Select
            ' The row is looked up again because it may have just been added. When the group has
            ' no row, such as a changed group absent from the dataset, none of its laptops or
            ' clinics are written.
            Dim row As SynchAdminDataset.SyncGroupRow = tableSyncGroup.FindByID(objSyncGroup.ID)
            If row IsNot Nothing Then
                ' The child tables come from the group table's DataSet; the cast requires that
                ' DataSet to be a SynchAdminDataset.
                Dim tableLaptop As SynchAdminDataset.LaptopDataTable = CType(tableSyncGroup.DataSet, SynchAdminDataset).Laptop
                LoadLaptopList(objSyncGroup.LaptopList, objSyncGroup.LaptopDeletedList, tableLaptop)
                Dim tableSynchClinic As SynchAdminDataset.SynchClinicDataTable = CType(tableSyncGroup.DataSet, SynchAdminDataset).SynchClinic
                LoadSynchClinicList(objSyncGroup.SynchClinicList, objSyncGroup.SynchClinicDeletedList, tableSynchClinic)
            End If
        Next
        ' Deletion runs after every group and its children have been written, so it sees the rows
        ' added or updated in this call.
        DeletetableSyncGroupRow(_entity.SyncGroupDeletedList, tableSyncGroup)
    End Sub
#End Region

#Region " Laptop "


    ''' <summary>
    ''' Builds a Laptop, including its initialization records, for each related row. It appends to
    ''' the caller's list without clearing it first.
    ''' </summary>
    Private Sub LoadLaptop(ByVal rows As SynchAdminDataset.LaptopRow(), ByVal LaptopList As ServiceList(Of Laptop))
        For Each tmpRow As SynchAdminDataset.LaptopRow In rows
            Dim tmpObj As New Laptop
            tmpObj.ID = tmpRow.ID
            tmpObj.SG_ID = tmpRow.SG_ID
            tmpObj.MSDEInstanceNm = tmpRow.MSDEInstanceNm
            tmpObj.Active = tmpRow.Active
            tmpObj.ScheduleOffset = tmpRow.ScheduleOffset
            tmpObj.LocalAccntNm = tmpRow.LocalAccntNm
            tmpObj.LocalAccntID = tmpRow.LocalAccntID
            tmpObj.LocalAccntPW = tmpRow.LocalAccntPW
            tmpObj.SAAccntPW = tmpRow.SAAccntPW
            tmpObj.InsertStfpID = tmpRow.InsertStfpID
            tmpObj.InsertDt = tmpRow.InsertDt
            tmpObj.Status = tmpRow.Status
            LoadLaptopInitialization(tmpRow.GetLaptopInitializationRows, tmpObj.LaptopInitializationList)
            LaptopList.Add(tmpObj)
        Next
    End Sub

    ''' <summary>
    ''' Every laptop column is written directly from the object; no column is set to null here.
    ''' InsertDt becomes the current UTC time only for new laptops.
    ''' </summary>
    Private Sub UpdatetableLaptopRow(ByVal row As SynchAdminDataset.LaptopRow, ByVal obj As Laptop)
        row.ID = obj.ID
        row.SG_ID = obj.SG_ID
        row.MSDEInstanceNm = obj.MSDEInstanceNm
        row.Active = obj.Active
        row.ScheduleOffset = obj.ScheduleOffset
        row.LocalAccntNm = obj.LocalAccntNm
        row.LocalAccntID = obj.LocalAccntID
        row.LocalAccntPW = obj.LocalAccntPW
        row.SAAccntPW = obj.SAAccntPW
        row.InsertStfpID = obj.InsertStfpID
        If (obj.isNew) Then
            row.InsertDt = DateTime.UtcNow
        Else
            row.InsertDt = obj.InsertDt
        End If
        row.Status = obj.Status
    End Sub


    ''' <summary>
    ''' Deletes the row of each listed laptop, found by ID, after deleting that laptop's
    ''' initialization rows. Laptops with no row are skipped.
    ''' </summary>
    Private Sub DeletetableLaptopRow(ByVal LaptopList As ServiceList(Of Laptop), ByVal tableLaptop As SynchAdminDataset.LaptopDataTable)
        For Each objLaptop As Laptop In LaptopList
            Dim rowLaptop As SynchAdminDataset.LaptopRow = tableLaptop.FindByID(objLaptop.ID)
            If rowLaptop IsNot Nothing Then
                DeletetableLaptopInitializationRow(rowLaptop.GetLaptopInitializationRows)
                rowLaptop.Delete()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Called from the group cascade: deletes every given laptop row after its initialization rows.
    ''' </summary>
    Private Sub DeletetableLaptopRow(ByVal rows As SynchAdminDataset.LaptopRow())
        For Each tmpRow As SynchAdminDataset.LaptopRow In rows
            DeletetableLaptopInitializationRow(tmpRow.GetLaptopInitializationRows)
            tmpRow.Delete()
        Next
    End Sub


    ''' <summary>
    ''' Follows the same pattern as the group level. New laptops are added or overwrite the row with
    ''' their ID, and changed ones update an existing row. Each laptop's initializations are
    ''' reconciled only when its row is present, and the laptop deleted list is applied after the
    ''' loop.
    ''' </summary>
    Private Sub LoadLaptopList(ByVal LaptopList As ServiceList(Of Laptop), ByVal LaptopDeletedList As ServiceList(Of Laptop), ByVal tableLaptop As SynchAdminDataset.LaptopDataTable)
        For Each objLaptop As Laptop In LaptopList
            Dim rowOrig As SynchAdminDataset.LaptopRow
            Select Case True
                Case objLaptop.isNew
                    rowOrig = tableLaptop.FindByID(objLaptop.ID)
                    If rowOrig Is Nothing Then
                        rowOrig = tableLaptop.NewRow()
                        UpdatetableLaptopRow(rowOrig, objLaptop)
                        tableLaptop.AddLaptopRow(rowOrig)
                    Else
                        UpdatetableLaptopRow(rowOrig, objLaptop)
                    End If
                Case objLaptop.isChanged
                    Dim rowChanged As SynchAdminDataset.LaptopRow = tableLaptop.FindByID(objLaptop.ID)
                    If rowChanged IsNot Nothing Then UpdatetableLaptopRow(rowChanged, objLaptop)
            End Select
            ' A fresh lookup covers rows just added above; a laptop with no row gets no
            ' initialization rows written.
            Dim row As SynchAdminDataset.LaptopRow = tableLaptop.FindByID(objLaptop.ID)
            If row IsNot Nothing Then
                Dim tableLaptopInitialization As SynchAdminDataset.LaptopInitializationDataTable = CType(tableLaptop.DataSet, SynchAdminDataset).LaptopInitialization
                LoadLaptopInitializationList(objLaptop.LaptopInitializationList, objLaptop.LaptopInitializationDeletedList, tableLaptopInitialization)
            End If
        Next
        DeletetableLaptopRow(LaptopDeletedList, tableLaptop)
    End Sub
#End Region

#Region " LaptopInitialization "


    ''' <summary>
    ''' Builds LaptopInitialization objects from one laptop's related rows. ValidationDt, ResetKeys,
    ''' EnvVariables and AuthorizationKey may be null cells, so each is checked with IsNull before
    ''' its typed property is read, and a null becomes Nothing.
    ''' </summary>
    Private Sub LoadLaptopInitialization(ByVal rows As SynchAdminDataset.LaptopInitializationRow(), ByVal LaptopInitializationList As ServiceList(Of LaptopInitialization))
        For Each tmpRow As SynchAdminDataset.LaptopInitializationRow In rows
            Dim tmpObj As New LaptopInitialization
            tmpObj.ID = tmpRow.ID
            tmpObj.LAP_ID = tmpRow.LAP_ID
            tmpObj.InitialValidationKey = tmpRow.InitialValidationKey
            tmpObj.ExpireDt = tmpRow.ExpireDt
            If tmpRow.IsValidationDtNull Then
                tmpObj.ValidationDt = Nothing
            Else
                tmpObj.ValidationDt = tmpRow.ValidationDt
            End If
            If tmpRow.IsResetKeysNull Then
                tmpObj.ResetKeys = Nothing
            Else
                tmpObj.ResetKeys = tmpRow.ResetKeys
            End If
            If tmpRow.IsEnvVariablesNull Then
                tmpObj.EnvVariables = Nothing
            Else
                tmpObj.EnvVariables = tmpRow.EnvVariables
            End If
            If tmpRow.IsAuthorizationKeyNull Then
                tmpObj.AuthorizationKey = Nothing
            Else
                tmpObj.AuthorizationKey = tmpRow.AuthorizationKey
            End If
            tmpObj.FFFamilyID = tmpRow.FFFamilyID
            tmpObj.FFMemberID = tmpRow.FFMemberID
            tmpObj.FINr = tmpRow.FINr
            tmpObj.FFErrorID = tmpRow.FFErrorID
            tmpObj.Status = tmpRow.Status
            tmpObj.InsertStfpID = tmpRow.InsertStfpID
            tmpObj.InsertDt = tmpRow.InsertDt
            LaptopInitializationList.Add(tmpObj)
        Next
    End Sub

    ''' <summary>
    ''' Mirrors LoadLaptopInitialization: nullable values without a value, and Nothing or empty
    ''' strings, become null cells.
    ''' </summary>
    Private Sub UpdatetableLaptopInitializationRow(ByVal row As SynchAdminDataset.LaptopInitializationRow, ByVal obj As LaptopInitialization)
        row.ID = obj.ID
        row.LAP_ID = obj.LAP_ID
        row.InitialValidationKey = obj.InitialValidationKey
        row.ExpireDt = obj.ExpireDt
        If obj.ValidationDt.HasValue Then
            row.ValidationDt = obj.ValidationDt
        Else
            row.SetValidationDtNull()
        End If
        If obj.ResetKeys.HasValue Then
            row.ResetKeys = obj.ResetKeys
        Else
            row.SetResetKeysNull()
        End If
        ' Empty and Nothing strings are both stored as null. An empty EnvVariables is therefore
        ' written as null and reloads as Nothing rather than as an empty string.
        If Not String.IsNullOrEmpty(obj.EnvVariables) Then
            row.EnvVariables = obj.EnvVariables
        Else
            row.SetEnvVariablesNull()
        End If
        If Not String.IsNullOrEmpty(obj.AuthorizationKey) Then
            row.AuthorizationKey = obj.AuthorizationKey
        Else
            row.SetAuthorizationKeyNull()
        End If
        row.FFFamilyID = obj.FFFamilyID
        row.FFMemberID = obj.FFMemberID
        row.FINr = obj.FINr
        row.FFErrorID = obj.FFErrorID
        row.Status = obj.Status
        row.InsertStfpID = obj.InsertStfpID
        ' Only a new initialization gets the current UTC time as its insert date; a stored one
        ' keeps its InsertDt.
        If (obj.isNew) Then
            row.InsertDt = DateTime.UtcNow
        Else
            row.InsertDt = obj.InsertDt
        End If
    End Sub


    ''' <summary>
    ''' Deletes initialization rows by the IDs in the deleted list, skipping IDs with no row. These
    ''' rows have no children in this dataset, so nothing further cascades.
    ''' </summary>
    Private Sub DeletetableLaptopInitializationRow(ByVal LaptopInitializationList As ServiceList(Of LaptopInitialization), ByVal tableLaptopInitialization As SynchAdminDataset.LaptopInitializationDataTable)
        For Each objLaptopInitialization As LaptopInitialization In LaptopInitializationList
            Dim rowLaptopInitialization As SynchAdminDataset.LaptopInitializationRow = tableLaptopInitialization.FindByID(objLaptopInitialization.ID)
            If rowLaptopInitialization IsNot Nothing Then
                rowLaptopInitialization.Delete()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Deletes every given initialization row; used in the laptop cascade.
    ''' </summary>
    Private Sub DeletetableLaptopInitializationRow(ByVal rows As SynchAdminDataset.LaptopInitializationRow())
        For Each tmpRow As SynchAdminDataset.LaptopInitializationRow In rows
            tmpRow.Delete()
        Next
    End Sub


    ''' <summary>
    ''' The deepest level of the write path. It adds or updates initialization rows by ID under the
    ''' same new-before-changed rule, then applies the deleted list.
    ''' </summary>
    Private Sub LoadLaptopInitializationList(ByVal LaptopInitializationList As ServiceList(Of LaptopInitialization), ByVal LaptopInitializationDeletedList As ServiceList(Of LaptopInitialization), ByVal tableLaptopInitialization As SynchAdminDataset.LaptopInitializationDataTable)
        For Each objLaptopInitialization As LaptopInitialization In LaptopInitializationList
            Dim rowOrig As SynchAdminDataset.LaptopInitializationRow
            Select Case True
                Case objLaptopInitialization.isNew
                    rowOrig = tableLaptopInitialization.FindByID(objLaptopInitialization.ID)
                    If rowOrig Is Nothing Then
                        rowOrig = tableLaptopInitialization.NewRow()
                        UpdatetableLaptopInitializationRow(rowOrig, objLaptopInitialization)
                        tableLaptopInitialization.AddLaptopInitializationRow(rowOrig)
                    Else
                        UpdatetableLaptopInitializationRow(rowOrig, objLaptopInitialization)
                    End If
                Case objLaptopInitialization.isChanged
                    Dim rowChanged As SynchAdminDataset.LaptopInitializationRow = tableLaptopInitialization.FindByID(objLaptopInitialization.ID)
                    If rowChanged IsNot Nothing Then UpdatetableLaptopInitializationRow(rowChanged, objLaptopInitialization)
            End Select
        Next
        DeletetableLaptopInitializationRow(LaptopInitializationDeletedList, tableLaptopInitialization)
    End Sub
#End Region

#Region " SynchClinic "

    ''' <summary>
    ''' Builds SynchClinic objects from one group's related rows. NDTComputerNm, NDTInstanceNm,
    ''' AuthorizationKey and DisconnectedClinicIn may be null cells, so each is read only after its
    ''' IsNull check.
    ''' </summary>
    Private Sub LoadSynchClinic(ByVal rows As SynchAdminDataset.SynchClinicRow(), ByVal SynchClinicList As ServiceList(Of SynchClinic))
        For Each tmpRow As SynchAdminDataset.SynchClinicRow In rows
            Dim tmpObj As New SynchClinic
            tmpObj.ID = tmpRow.ID
            tmpObj.FFClinicID = tmpRow.FFClinicID
            tmpObj.FFLocalAgencyID = tmpRow.FFLocalAgencyID
            If tmpRow.IsNDTComputerNmNull Then
                tmpObj.NDTComputerNm = Nothing
            Else
                tmpObj.NDTComputerNm = tmpRow.NDTComputerNm
            End If
            If tmpRow.IsNDTInstanceNmNull Then
                tmpObj.NDTInstanceNm = Nothing
            Else
                tmpObj.NDTInstanceNm = tmpRow.NDTInstanceNm
            End If
            If tmpRow.IsAuthorizationKeyNull Then
                tmpObj.AuthorizationKey = Nothing
            Else
                tmpObj.AuthorizationKey = tmpRow.AuthorizationKey
            End If
            tmpObj.InsertStfpID = tmpRow.InsertStfpID
            tmpObj.InsertDt = tmpRow.InsertDt
            tmpObj.ModifyStfpID = tmpRow.ModifyStfpID
            tmpObj.ModifyDt = tmpRow.ModifyDt
            If tmpRow.IsDisconnectedClinicInNull Then
                tmpObj.DisconnectedClinicIn = Nothing
            Else
                tmpObj.DisconnectedClinicIn = tmpRow.DisconnectedClinicIn
            End If
            SynchClinicList.Add(tmpObj)
        Next
    End Sub

    ''' <summary>
    ''' Writes a clinic row. Nothing or empty strings, and a DisconnectedClinicIn with no value,
    ''' become null cells, matching the null checks in LoadSynchClinic.
    ''' </summary>
    Private Sub UpdatetableSynchClinicRow(ByVal row As SynchAdminDataset.SynchClinicRow, ByVal obj As SynchClinic)
        row.ID = obj.ID
        row.FFClinicID = obj.FFClinicID
        row.FFLocalAgencyID = obj.FFLocalAgencyID
        If Not String.IsNullOrEmpty(obj.NDTComputerNm) Then
            row.NDTComputerNm = obj.NDTComputerNm
        Else
            row.SetNDTComputerNmNull()
        End If
        If Not String.IsNullOrEmpty(obj.NDTInstanceNm) Then
            row.NDTInstanceNm = obj.NDTInstanceNm
        Else
            row.SetNDTInstanceNmNull()
        End If
        If Not String.IsNullOrEmpty(obj.AuthorizationKey) Then
            row.AuthorizationKey = obj.AuthorizationKey
        Else
            row.SetAuthorizationKeyNull()
        End If
        row.InsertStfpID = obj.InsertStfpID
        ' New clinics get the current UTC time as their insert date; any other clinic writes its
        ' stored InsertDt back.
        If (obj.isNew) Then
            row.InsertDt = DateTime.UtcNow
        Else
            row.InsertDt = obj.InsertDt
        End If
        row.ModifyStfpID = obj.ModifyStfpID
        ' Unlike the other levels, clinics also carry a modify date. It is set to the current UTC
        ' time for new and changed clinics; otherwise the stored ModifyDt is written.
        If (obj.isChanged Or obj.isNew) Then
            row.ModifyDt = DateTime.UtcNow
        Else
            row.ModifyDt = obj.ModifyDt
        End If
        If obj.DisconnectedClinicIn.HasValue Then
            row.DisconnectedClinicIn = obj.DisconnectedClinicIn
        Else
            row.SetDisconnectedClinicInNull()
        End If
    End Sub


    ''' <summary>
    ''' Deletes clinic rows by the IDs in the deleted list, skipping IDs with no row; clinic rows
    ''' have no children here.
    ''' </summary>
    Private Sub DeletetableSynchClinicRow(ByVal SynchClinicList As ServiceList(Of SynchClinic), ByVal tableSynchClinic As SynchAdminDataset.SynchClinicDataTable)
        For Each objSynchClinic As SynchClinic In SynchClinicList
            Dim rowSynchClinic As SynchAdminDataset.SynchClinicRow = tableSynchClinic.FindByID(objSynchClinic.ID)
            If rowSynchClinic IsNot Nothing Then
                rowSynchClinic.Delete()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Deletes every given clinic row; called when the owning group is deleted.
    ''' </summary>
    Private Sub DeletetableSynchClinicRow(ByVal rows As SynchAdminDataset.SynchClinicRow())
        For Each tmpRow As SynchAdminDataset.SynchClinicRow In rows
            tmpRow.Delete()
        Next
    End Sub


    ''' <summary>
    ''' Adds or updates clinic rows by ID under the same new-before-changed rule as the other
    ''' levels, then applies the deleted list. Clinics have no child list to recurse into.
    ''' </summary>
    Private Sub LoadSynchClinicList(ByVal SynchClinicList As ServiceList(Of SynchClinic), ByVal SynchClinicDeletedList As ServiceList(Of SynchClinic), ByVal tableSynchClinic As SynchAdminDataset.SynchClinicDataTable)
        For Each objSynchClinic As SynchClinic In SynchClinicList
            Dim rowOrig As SynchAdminDataset.SynchClinicRow
            Select Case True
                Case objSynchClinic.isNew
                    rowOrig = tableSynchClinic.FindByID(objSynchClinic.ID)
                    If rowOrig Is Nothing Then
                        rowOrig = tableSynchClinic.NewRow()
                        UpdatetableSynchClinicRow(rowOrig, objSynchClinic)
                        tableSynchClinic.AddSynchClinicRow(rowOrig)
                    Else
                        UpdatetableSynchClinicRow(rowOrig, objSynchClinic)
                    End If
                Case objSynchClinic.isChanged
                    Dim rowChanged As SynchAdminDataset.SynchClinicRow = tableSynchClinic.FindByID(objSynchClinic.ID)
                    If rowChanged IsNot Nothing Then UpdatetableSynchClinicRow(rowChanged, objSynchClinic)
            End Select
        Next
        DeletetableSynchClinicRow(SynchClinicDeletedList, tableSynchClinic)
    End Sub
#End Region

End Class
