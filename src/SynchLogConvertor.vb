' Turns a SynchLogResultDataset into a SynchLogResultDatasetEntity of plain business objects.
' LoadDatasetIntoCollection replaces the Entity property with a fresh instance and then calls the
' private loaders. Those loaders append to Entity's lists, so they can only run after Entity is
' set. Each SynchLogResult row is copied with its SynchronizationLogDetail child rows nested into
' that result's own detail list, and then each OpenClinic row is copied into a flat list. Nullable
' columns are tested with the typed row's IsXxxNull methods before reading, because reading a
' DBNull column through a typed getter throws.
Imports TALMEBEX.Services.SystemAdministration.Datasets

Public Class SynchLogConvertor

    ''' <summary>
    ''' Holds the entity being built. It is replaced on each LoadDatasetIntoCollection call, so a
    ''' reference kept from an earlier call still points at the earlier result.
    ''' </summary>
    Public Overridable Property Entity() As SynchLogResultDatasetEntity

    Public Overridable Function LoadDatasetIntoCollection(ByVal thisDataset As SynchLogResultDataset) As SynchLogResultDatasetEntity

        ' create a new collection
        Entity = New SynchLogResultDatasetEntity

        ' fill with data from the dataset
        Dim tableSynchLogResult As SynchLogResultDataset.SynchLogResultDataTable = thisDataset.SynchLogResult
        ' Result rows are loaded first, and each one pulls its own detail rows through the dataset
        ' relation, so there is no separate pass over the detail table.
        LoadSynchLogResult(tableSynchLogResult)


        Dim tableOpenClinic As SynchLogResultDataset.OpenClinicDataTable = thisDataset.OpenClinic
        LoadOpenClinic(tableOpenClinic)


        ' send back the collection
        Return Entity

    End Function

    Public Overridable Sub LoadCollectionIntoDataset(ByVal thisDataset As SynchLogResultDataset, ByVal entity As SynchLogResultDatasetEntity)
        Me.Entity = entity
    End Sub

    Private Sub LoadSynchLogResult(ByVal tableSynchLogResult As SynchLogResultDataset.SynchLogResultDataTable)

        Dim rows As DataRowCollection = tableSynchLogResult.Rows
        Dim obj As SynchLogResult
        Dim row As SynchLogResultDataset.SynchLogResultRow
        For Each row In rows
            obj = New SynchLogResult
            ' A null LS_ID becomes Guid.Empty rather than an empty Nullable, so callers see a
            ' value with HasValue True; LAP_ID below follows the same rule.
            If row.IsLS_IDNull Then
                obj.LS_ID = Guid.Empty
            Else
                obj.LS_ID = row.LS_ID
            End If
            If row.IsLAP_IDNull Then
                obj.LAP_ID = Guid.Empty
            Else
                obj.LAP_ID = row.LAP_ID
            End If
            ' FFLocalAgencyID, NbrOfErrors, Synch and SG_ID are read without a null test, so these
            ' columns must hold values in every row.
            obj.FFLocalAgencyID = row.FFLocalAgencyID
            If row.IsFFClinicIDNull Then
                ' Assigning Nothing to a Nullable property leaves it without a value: a DBNull
                ' FFClinicID gives HasValue = False, not 0.
                obj.FFClinicID = Nothing
            Else
                obj.FFClinicID = row.FFClinicID
            End If
            If row.IsStartUploadDtNull Then
                obj.StartUploadDt = Nothing
            Else
                obj.StartUploadDt = row.StartUploadDt
            End If
            If row.IsUploadDurationNull Then
                obj.UploadDuration = Nothing
            Else
                obj.UploadDuration = row.UploadDuration
            End If
            If row.IsStartDownloadDtNull Then
                obj.StartDownloadDt = Nothing
            Else
                obj.StartDownloadDt = row.StartDownloadDt
            End If
            If row.IsDownloadDurationNull Then
                obj.DownloadDuration = Nothing
            Else
                obj.DownloadDuration = row.DownloadDuration
            End If
            If row.IsUserIDNull Then
                obj.UserID = Nothing
            Else
                obj.UserID = row.UserID
            End If
            obj.NbrOfErrors = row.NbrOfErrors
            obj.Synch = row.Synch
            obj.SG_ID = row.SG_ID
            If row.IsSynchStartDtNull Then
                obj.SynchStartDt = Nothing
            Else
                obj.SynchStartDt = row.SynchStartDt
            End If
            ' GetSynchronizationLogDetailRows returns the child rows linked to this result through
            ' the dataset relation. They are appended to obj's own detail list, which
            ' SynchLogResult creates empty, so a result with no details keeps an empty list rather
            ' than Nothing.
            LoadSynchronizationLogDetail(row.GetSynchronizationLogDetailRows, obj.SynchronizationLogDetailList)


            Entity.SynchLogResultList.Add(obj)

        Next

    End Sub

    ''' <summary>
    ''' Adds one SynchronizationLogDetail per child row to the list it is given, which is the parent
    ''' result's list itself, so nothing needs to be returned. An empty row array leaves the list
    ''' unchanged.
    ''' </summary>
    Private Sub LoadSynchronizationLogDetail(ByVal rows() As SynchLogResultDataset.SynchronizationLogDetailRow,
                                             ByVal SynchronizationLogDetailList As TALMEBEX.Services.Base.BusinessObjects.ServiceList(Of SynchronizationLogDetail))
        Dim obj As SynchronizationLogDetail
        Dim row As SynchLogResultDataset.SynchronizationLogDetailRow
        For Each row In rows
            obj = New SynchronizationLogDetail
            If row.IsLS_IDNull Then
                obj.LS_ID = Guid.Empty
            Else
                obj.LS_ID = row.LS_ID
            End If
            If row.IsEventMessageNull Then
                obj.EventMessage = Nothing
            Else
                obj.EventMessage = row.EventMessage
            End If
            If row.IsDtNull Then
                obj.Dt = Nothing
            Else
                obj.Dt = row.Dt
            End If
            If row.IsMessageTypeNull Then
                obj.MessageType = Nothing
            Else
                obj.MessageType = row.MessageType
            End If
            SynchronizationLogDetailList.Add(obj)
        Next
    End Sub


    ''' <summary>
    ''' Copies each open clinic row into Entity.OpenClinicList. Both ID columns are read without a
    ''' null test, so they must hold values in every row.
    ''' </summary>
    Private Sub LoadOpenClinic(ByVal tableOpenClinic As SynchLogResultDataset.OpenClinicDataTable)
        Dim rows As DataRowCollection = tableOpenClinic.Rows
        Dim obj As OpenClinic
        Dim row As SynchLogResultDataset.OpenClinicRow
        For Each row In rows
            obj = New OpenClinic
            obj.FFLocalAgencyID = row.FFLocalAgencyID
            obj.FFClinicID = row.FFClinicID
            Entity.OpenClinicList.Add(obj)
        Next
    End Sub

End Class
