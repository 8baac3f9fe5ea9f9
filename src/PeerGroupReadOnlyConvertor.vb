' Converts peer groups in both directions between the typed PeerGroupReadOnlyDataset and a
' PeerGroupReadOnlyDatasetEntity. Reading appends one PeerGroup object per table row. Writing
' walks the entity's list and adds or updates rows according to each object's isNew and isChanged
' flags, then deletes the rows whose IDs appear in the deleted list. Both public methods first
' replace the shared _entity field. The private helpers read only that field, so they always work
' on the entity set by the last public call.
Imports TALMEBEX.Services.SystemAdministration.Datasets
Imports TALMEBEX.Services.SystemAdministration.Datasets.PeerGroupReadOnlyDataset
Imports TALMEBEX.Services.Base.BusinessObjects


Public Class PeerGroupReadOnlyConvertor

#Region " Varibles and Enums "

    Private _entity As PeerGroupReadOnlyDatasetEntity
#End Region

    Public Overridable Property [Entity]() As PeerGroupReadOnlyDatasetEntity
        Get
            Return _entity
        End Get
        Set(ByVal Value As PeerGroupReadOnlyDatasetEntity)
            _entity = Value
        End Set
    End Property


#Region " Dataset  (Dataset to Collection) "
    ''' <summary>
    ''' Always builds a fresh entity, so any entity returned earlier is left untouched, and the new
    ''' entity's deleted list stays empty. Example: a table with three rows yields a PeerGroupList
    ''' of three objects, in row order.
    ''' </summary>
    Public Overridable Function LoadDatasetIntoCollection(ByVal thisDataset As PeerGroupReadOnlyDataset) As PeerGroupReadOnlyDatasetEntity

        ' Create the list object.
        _entity = New PeerGroupReadOnlyDatasetEntity()

        Dim tablePeerGroup As PeerGroupDataTable = thisDataset.PeerGroup

        LoadPeerGroup(tablePeerGroup)
        Return _entity

    End Function
#End Region

#Region " Collection  (Collection to Dataset) "
    Public Overridable Sub LoadCollectionIntoDataset(ByVal thisDataset As PeerGroupReadOnlyDataset, ByVal entity As PeerGroupReadOnlyDatasetEntity)

        ' Keeps the caller's own object, so the Entity property then returns that same instance.
        _entity = entity

        Dim tablePeerGroup As PeerGroupDataTable = thisDataset.PeerGroup

        LoadPeerGroupList(tablePeerGroup)


    End Sub
#End Region

#Region " Collection  (Collection to Dataset) Supporting Private methods "

#Region " Get  Methods to copy Dataset to Collection "

    Private Sub LoadPeerGroup(ByVal tablePeerGroup As PeerGroupDataTable)

        ' Rows marked Deleted stay in Rows, and reading their columns throws, so the table must
        ' hold none when this runs.
        For Each row As PeerGroupRow In tablePeerGroup.Rows

            Dim obj As New PeerGroup

            obj.ID = row.ID
            obj.PeerGroupNumber = row.PeerGroupNumber
            obj.Status = row.Status
            obj.InsertStfpID = row.InsertStfpID
            obj.InsertDt = row.InsertDt
            obj.ModifyStfpID = row.ModifyStfpID
            obj.ModifyDt = row.ModifyDt


            _entity.PeerGroupList.Add(obj)

        Next

    End Sub


#End Region


#Region " Update Rows  Methods to copy Collection into Dataset "

    Private Sub UpdatetablePeerGroupRow(ByVal row As PeerGroupRow, ByVal obj As PeerGroup)

        row.ID = obj.ID
        row.PeerGroupNumber = obj.PeerGroupNumber
        row.Status = obj.Status
        row.InsertStfpID = obj.InsertStfpID
        ' A new object takes the current UTC time as its insert time, while an existing object
        ' keeps the value it already carries.
        If obj.isNew Then
            row.InsertDt = DateTime.UtcNow
        Else
            row.InsertDt = obj.InsertDt
        End If
        row.ModifyStfpID = obj.ModifyStfpID
        ' Example: a new object leaves with InsertDt and ModifyDt both read from the clock,
        ' possibly a few ticks apart. A changed existing object keeps its InsertDt and gets a
        ' fresh ModifyDt.
        If obj.isChanged Or obj.isNew Then
            row.ModifyDt = DateTime.UtcNow
        Else
            row.ModifyDt = obj.ModifyDt
        End If

    End Sub
#End Region
#Region " Delete Rows  Methods to delete rows  "
    Private Sub DeletetablePeerGroupRow(ByVal PeerGroupList As ServiceList(Of PeerGroup), ByVal tablePeerGroup As PeerGroupDataTable)

        For Each obj As PeerGroup In PeerGroupList
            ' Rows are looked up by the ID key, and IDs without a row are skipped silently. Delete
            ' removes a row added since the last AcceptChanges outright, and marks any other row
            ' as Deleted for a later database update.
            Dim row As PeerGroupRow = tablePeerGroup.FindByID(obj.ID)
            If (row IsNot Nothing) Then
                row.Delete()
            End If
        Next

    End Sub

    Private Sub DeletetablePeerGroupRow(ByVal rows() As PeerGroupRow)

        For Each row As PeerGroupRow In rows
            row.Delete()
        Next

    End Sub


#End Region

#Region " Add,Update,Delete Row enumeration Methods to copy Collection into Dataset "

    ''' <summary>
    ''' Uses PeerGroupList to add new rows or update existing rows, then calls
    ''' DeletetablePeerGroupRow() to delete unwanted rows
    ''' </summary>
    ''' <param name="tablePeerGroup">PeerGroup table</param>
    ''' <remarks></remarks>
    Private Sub LoadPeerGroupList(ByVal tablePeerGroup As PeerGroupDataTable)

        Dim rowTemp As PeerGroupRow

        ' Loop through collection
        For Each obj As PeerGroup In _entity.PeerGroupList
            ' Test state to determine action
            Select Case obj.isNew
                Case True  ' create new row
                    ' ensure it is not already there,
                    ' in case the user loads the dataset twice
                    rowTemp = tablePeerGroup.FindByID(obj.ID)
                    If rowTemp Is Nothing Then
                        ' Add if new
                        rowTemp = CType(tablePeerGroup.NewRow, PeerGroupRow)
                        UpdatetablePeerGroupRow(rowTemp, obj)
                        tablePeerGroup.AddPeerGroupRow(rowTemp)
                    Else
                        UpdatetablePeerGroupRow(rowTemp, obj)
                    End If
                Case False
                    ' Objects that are neither new nor changed are skipped. A changed object with
                    ' no matching row is dropped and is not added.
                    If (obj.isChanged) Then
                        ' Update if existing
                        rowTemp = tablePeerGroup.FindByID(obj.ID)
                        If (rowTemp IsNot Nothing) Then
                            UpdatetablePeerGroupRow(rowTemp, obj)
                        End If
                    End If
            End Select

        Next ' obj

        ' Deletion runs last, so an object listed in both lists ends with its row deleted.
        DeletetablePeerGroupRow(_entity.PeerGroupDeletedList, tablePeerGroup)

    End Sub


#End Region

#End Region


End Class
