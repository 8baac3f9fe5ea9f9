' Converts a LoginDataset into a LoginDatasetEntity tree with three levels: staff clinics, each
' clinic's staff roles, and each role's unit permissions. Each level follows a dataset relation
' through Get...Rows and fills the parent item's list before the parent is appended, so the
' returned entity is complete. The reverse call only stores the entity and writes nothing to the
' dataset.
Imports TALMEBEX.Services.SystemAdministration.Datasets
Imports TALMEBEX.Services.Base.BusinessObjects

Public Class LoginConvertor

#Region " Variables "
    ''' <summary>
    ''' Holds the entity being filled. It is replaced by each public call, and Entity returns the
    ''' last one.
    ''' </summary>
    Private _entity As LoginDatasetEntity
#End Region

#Region " Properties "
    Public Overridable Property Entity() As LoginDatasetEntity
        Get
            Return _entity
        End Get
        Set(ByVal value As LoginDatasetEntity)
            _entity = value
        End Set
    End Property
#End Region

#Region " Methods "
    ''' <summary>
    ''' Starts from a new entity, so an empty StaffClinics table yields an entity with an empty
    ''' StaffClinicsList.
    ''' </summary>
    Public Overridable Function LoadDatasetIntoCollection(ByVal thisDataset As LoginDataset) As LoginDatasetEntity
        'creates the entity
        _entity = New LoginDatasetEntity()
        Dim thisTable As LoginDataset.StaffClinicsDataTable = thisDataset.StaffClinics
        'load tables
        LoadStaffClinics(thisTable)
        Return _entity
    End Function

    ''' <summary>
    ''' Only replaces the held entity; no table in thisDataset is written.
    ''' </summary>
    Public Overridable Sub LoadCollectionIntoDataset(ByVal thisDataset As LoginDataset, ByVal entity As LoginDatasetEntity)
        'set the entity
        _entity = entity

    End Sub

#Region "Load from DataBase"
    ''' <summary>
    ''' Appends one StaffClinics item per row. Status is the only column here checked for null; the
    ''' rest are treated as always present.
    ''' </summary>
    Private Sub LoadStaffClinics(ByVal tableStaffClinics As LoginDataset.StaffClinicsDataTable)

        For Each row As LoginDataset.StaffClinicsRow In tableStaffClinics.Rows
            Dim item As New StaffClinics
            item.ID = row.ID
            item.LA_ID = row.LA_ID
            item.FFClinicID = row.FFClinicID
            item.FFLocalAgencyID = row.FFLocalAgencyID
            item.Name = row.Name
            item.StfP_ID = row.StfP_ID
            If (row.IsStatusNull()) Then
                item.Status = Nothing
            Else
                item.Status = row.Status()
            End If
            item.Cln_ID = row.Cln_ID
            item.LocalAgencyName = row.LocalAgencyName
            ' Loads the roles linked to this clinic row into the item's own StaffRolesList before
            ' the item is added.
            LoadStaffRoles(row.GetStaffRolesRows(), item.StaffRolesList)
            _entity.StaffClinicsList.Add(item)
        Next
    End Sub
    Private Sub LoadStaffRoles(ByVal rows As LoginDataset.StaffRolesRow(), ByVal StaffRolesList As ServiceList(Of StaffRoles))
        For Each row As LoginDataset.StaffRolesRow In rows
            Dim item As New StaffRoles
            item.ClnStfp_ID = row.ClnStfp_ID()
            item.ID = row.ID()
            item.Role_ID = row.Role_ID()
            item.Name = row.Name()
            ' Each role's permission rows come from its own relation, so a permission is only
            ' attached to the role row that owns it.
            LoadStaffRoleUnitPermissions(row.GetStaffRoleUnitPermissionsRows(), item.StaffRoleUnitPermissionsList)
            StaffRolesList.Add(item)
        Next
    End Sub
    ''' <summary>
    ''' Builds one StaffRoleUnitPermissions per row. A null Unit_ID or Role_ID becomes Guid.Empty
    ''' rather than Nothing. For example, a permission row with no unit yields Unit_ID = Guid.Empty,
    ''' so callers test for Guid.Empty rather than a null value.
    ''' </summary>
    Private Sub LoadStaffRoleUnitPermissions(ByVal rows As LoginDataset.StaffRoleUnitPermissionsRow(), ByVal StaffRoleUnitPermissionsList As ServiceList(Of StaffRoleUnitPermissions))
        For Each row As LoginDataset.StaffRoleUnitPermissionsRow In rows
            Dim item As New StaffRoleUnitPermissions
            item.ID = row.ID()
            If (row.IsUnit_IDNull()) Then
                item.Unit_ID = Guid.Empty
            Else
                item.Unit_ID = row.Unit_ID()
            End If
            If (row.IsRole_IDNull()) Then
                item.Role_ID = Guid.Empty
            Else
                item.Role_ID = row.Role_ID()
            End If
            item.Name = row.Name()
            ' BusinessServiceCd, TodayIn, DisconnectedIn and TaskIn are read without null checks,
            ' so a DBNull in any of them throws while loading.
            item.BusinessServiceCd = row.BusinessServiceCd()
            item.TodayIn = row.TodayIn()
            item.DisconnectedIn = row.DisconnectedIn()
            item.TaskIn = row.TaskIn()
            ' The remaining flags come in State, LA and Clinic groups (New, Edit, EditToday,
            ' Delete, DeleteToday, View, Execute). Each one maps a null column to Nothing and
            ' otherwise copies the value.
            If (row.IsStateInNull()) Then
                item.StateIn = Nothing
            Else
                item.StateIn = row.StateIn()
            End If
            If (row.IsLAInNull()) Then
                item.LAIn = Nothing
            Else
                item.LAIn = row.LAIn()
            End If
            If (row.IsClinicInNull()) Then
                item.ClinicIn = Nothing
            Else
                item.ClinicIn = row.ClinicIn()
            End If

            If (row.IsStateNewInNull()) Then
                item.StateNewIn = Nothing
            Else
                item.StateNewIn = row.StateNewIn()
            End If
            If (row.IsStateEditInNull()) Then
                item.StateEditIn = Nothing
            Else
                item.StateEditIn = row.StateEditIn()
            End If
            If (row.IsStateEditTodayInNull()) Then
                item.StateEditTodayIn = Nothing
            Else
                item.StateEditTodayIn = row.StateEditTodayIn()
            End If
            If (row.IsStateDeleteInNull()) Then
                item.StateDeleteIn = Nothing
            Else
                item.StateDeleteIn = row.StateDeleteIn()
            End If
            If (row.IsStateDeleteTodayInNull()) Then
                item.StateDeleteTodayIn = Nothing
            Else
                item.StateDeleteTodayIn = row.StateDeleteTodayIn()
            End If
            If (row.IsStateViewInNull()) Then
                item.StateViewIn = Nothing
            Else
                item.StateViewIn = row.StateViewIn()
            End If
            If (row.IsStateExecuteInNull()) Then
                item.StateExecuteIn = Nothing
            Else
                item.StateExecuteIn = row.StateExecuteIn()
            End If
            If (row.IsLANewInNull()) Then
                item.LANewIn = Nothing
            Else
                item.LANewIn = row.LANewIn()
            End If
            If (row.IsLAEditInNull()) Then
                item.LAEditIn = Nothing
            Else
                item.LAEditIn = row.LAEditIn()
            End If
            If (row.IsLAEditTodayInNull()) Then
                item.LAEditTodayIn = Nothing
            Else
                item.LAEditTodayIn = row.LAEditTodayIn()
            End If
            If (row.IsLADeleteInNull()) Then
                item.LADeleteIn = Nothing
            Else
                item.LADeleteIn = row.LADeleteIn()
            End If
            If (row.IsLADeleteTodayInNull()) Then
                item.LADeleteTodayIn = Nothing
            Else
                item.LADeleteTodayIn = row.LADeleteTodayIn()
            End If
            If (row.IsLAViewInNull()) Then
                item.LAViewIn = Nothing
            Else
                item.LAViewIn = row.LAViewIn()
            End If
            If (row.IsLAExecuteInNull()) Then
                item.LAExecuteIn = Nothing
            Else
                item.LAExecuteIn = row.LAExecuteIn()
            End If


            If (row.IsClinicNewInNull()) Then
                item.ClinicNewIn = Nothing
            Else
                item.ClinicNewIn = row.ClinicNewIn()
            End If
            If (row.IsClinicEditInNull()) Then
                item.ClinicEditIn = Nothing
            Else
                item.ClinicEditIn = row.ClinicEditIn()
            End If
            If (row.IsClinicEditTodayInNull()) Then
                item.ClinicEditTodayIn = Nothing
            Else
                item.ClinicEditTodayIn = row.ClinicEditTodayIn()
            End If
            If (row.IsClinicDeleteInNull()) Then
                item.ClinicDeleteIn = Nothing
            Else
                item.ClinicDeleteIn = row.ClinicDeleteIn()
            End If
            If (row.IsClinicDeleteTodayInNull()) Then
                item.ClinicDeleteTodayIn = Nothing
            Else
                item.ClinicDeleteTodayIn = row.ClinicDeleteTodayIn()
            End If
            If (row.IsClinicViewInNull()) Then
                item.ClinicViewIn = Nothing
            Else
                item.ClinicViewIn = row.ClinicViewIn()
            End If
            If (row.IsClinicExecuteInNull()) Then
                item.ClinicExecuteIn = Nothing
            Else
                item.ClinicExecuteIn = row.ClinicExecuteIn()
            End If


            ' The permission is added only after all its flags are set, so the list never holds a
            ' partly filled item.
            StaffRoleUnitPermissionsList.Add(item)
        Next
    End Sub
#End Region


#End Region

End Class
