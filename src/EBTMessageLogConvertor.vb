' Converts message log rows and their response rows between Entity Framework objects and the
' serializable business objects kept in an EBTMessageLogDatasetEntity, in both directions. Loading
' runs an ObjectQuery, copies each log and then its responses into a fresh dataset held in
' _entity, and returns it. Saving stores the caller's dataset in _entity, registers metadata, then
' for each log adds or updates its tracked row by key, applies that log's response changes and
' response deletions, and finally deletes the logs in the deleted list. These methods only change
' what the context tracks; none of them calls SaveChanges.
Imports TALMEBEX.Services.Base.BusinessObjects
Imports TALMEBEX.Services.SystemAdministration.Datasets.WICEntities
Imports TALMEBEX.Services.Base

''' <summary>
''' Convertor object to hydrate and dehydrate Aggregate Root and its children.
''' </summary>
Public Class EBTMessageLogConvertor

    ''' <summary>
    ''' State shared by both directions: LoadEntityIntoCollection replaces it with a new dataset,
    ''' LoadCollectionIntoEntity replaces it with the caller's dataset, and UpdateEBTMessageLogList
    ''' and the Entity property read it, so one instance holds one dataset at a time.
    ''' </summary>
    Private _entity As EBTMessageLogDatasetEntity

#Region "Load Entity"

    ''' <summary>
    ''' Convert object query map to the entity
    ''' using: object to entity map
    ''' </summary>
    ''' <param name="objectCollection"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overridable Function LoadEntityIntoCollection(ByVal objectCollection As System.Data.Entity.Core.Objects.ObjectQuery(Of TALMEBEX.Services.SystemAdministration.Datasets.EBTMessageLogEntity)) _
    As EBTMessageLogDatasetEntity

        ' A new dataset on every call, so a dataset returned by an earlier load is left as it was,
        ' but the Entity property now returns this one.
        _entity = New EBTMessageLogDatasetEntity()

        ' AsEnumerable runs the query, and the projection is lazy, so each row is copied only when
        ' AddRange enumerates it; an empty query leaves the list empty.
        Dim EBTMessageLogList As IEnumerable(Of EBTMessageLog) = From c In objectCollection.AsEnumerable _
                                             Select CopyEBTMessageLog(c)

        _entity.EBTMessageLogList.AddRange(EBTMessageLogList)

        Return _entity

    End Function

    Private Function GetID(ByVal entity As TALMEBEX.Services.SystemAdministration.Datasets.EBTMessageLogEntity) As Guid

        Return entity.ID

    End Function

    Private Function CopyEBTMessageLog(ByVal entity As TALMEBEX.Services.SystemAdministration.Datasets.EBTMessageLogEntity) As EBTMessageLog

        Dim obj As New EBTMessageLog

        obj.ID = entity.ID

        obj.Incf_ID = entity.Incf_ID
        obj.EBTMessageTypeCd = entity.EBTMessageTypeCd
        obj.EBTMessageDt = entity.EBTMessageDt
        obj.EBTMessageContentsXML = entity.EBTMessageContentsXML
        obj.InsertStfpID = entity.InsertStfpID
        obj.InsertDt = entity.InsertDt

        ' With no responses the copy is skipped and obj keeps whatever response list it was
        ' constructed with.
        If entity.EBTMessageLogResponses.Count > 0 Then
            LoadEBTMessageLogResponse(entity.EBTMessageLogResponses, obj.EBTMessageLogResponseList)
        End If

        Return obj

    End Function

    Private Sub LoadEBTMessageLogResponse(ByVal entityCollection As System.Data.Entity.Core.Objects.DataClasses.EntityCollection(Of TALMEBEX.Services.SystemAdministration.Datasets.EBTMessageLogResponseEntity), _
                                          ByVal EBTMessageLogResponseList As ServiceList(Of EBTMessageLogResponse))

        Dim responses As IEnumerable(Of EBTMessageLogResponse) = From d In entityCollection _
                                             Select CopyEbtMessageLogResponse(d)

        EBTMessageLogResponseList.AddRange(responses)

    End Sub

    Private Function CopyEbtMessageLogResponse(ByVal entity As TALMEBEX.Services.SystemAdministration.Datasets.EBTMessageLogResponseEntity) As EBTMessageLogResponse

        Dim obj As New EBTMessageLogResponse

        obj.ID = entity.ID

        obj.EBTML_ID = entity.EBTML_ID
        obj.ResendDt = entity.ResendDt
        obj.DispositionDt = entity.DispositionDt
        obj.DispositionCd = entity.DispositionCd
        ' Null, empty or whitespace-only codes all become String.Empty, e.g. "  " is read as "",
        ' so callers never see Nothing here.
        If String.IsNullOrWhiteSpace(entity.EBTHostReturnCd) Then
            obj.EBTHostReturnCd = String.Empty
        Else
            obj.EBTHostReturnCd = entity.EBTHostReturnCd
        End If
        obj.InsertStfpID = entity.InsertStfpID
        obj.InsertDt = entity.InsertDt

        Return obj

    End Function

#End Region

#Region "Update Entity"

    ''' <summary>
    ''' Delete, insert or update items from the EBT message log dataset business object into db.
    ''' </summary>
    ''' <param name="context"></param>
    ''' <param name="entity"></param>
    ''' <remarks></remarks>
    Public Sub LoadCollectionIntoEntity(ByVal context As TALMEBEX.Services.SystemAdministration.Datasets.WICEntities, ByVal entity As EBTMessageLogDatasetEntity)

        ' The caller's dataset is used as is; UpdateEBTMessageLogList reads it through _entity.
        _entity = entity

        ' Registers the entity types from the assembly named SystemAdminDAL with the context
        ' metadata before any key lookups; Assembly.Load throws if that assembly cannot be found.
        context.MetadataWorkspace.LoadFromAssembly(System.Reflection.Assembly.Load("SystemAdminDAL"))

        'Update  List 
        UpdateEBTMessageLogList(context)

    End Sub

    ''' <summary>
    ''' Delete, insert or update existing or new item of the list into db. 
    ''' </summary>
    ''' <param name="context">Object context used to insert/update dbase </param>
    ''' <remarks></remarks>
    Private Sub UpdateEBTMessageLogList(ByVal context As TALMEBEX.Services.SystemAdministration.Datasets.WICEntities)
        For Each obj As EBTMessageLog In _entity.EBTMessageLogList

            ' Select Case True runs only the first case that is true, so an object flagged both
            ' new and changed goes through the new path; an object with neither flag changes no
            ' log row, but its responses are still processed below.
            Select Case True
                Case obj.isNew

                    Dim entityKey As EntityKey = Nothing

                    Dim entity As TALMEBEX.Services.SystemAdministration.Datasets.EBTMessageLogEntity = Nothing

                    ' TryGetObjectByKey looks in the context's tracked objects first and then
                    ' queries the database, so a row that already exists is found either way.
                    entityKey = New System.Data.Entity.Core.EntityKey("WICEntities.EBTMessageLogEntities", "ID", obj.ID)

                    ' A "new" log whose ID already has a row is updated instead of added, which
                    ' keeps a second insert with the same key out of the context.
                    If context.TryGetObjectByKey(entityKey, entity) Then

                        UpdateEBTMessageLog(entity, obj)

                    Else
                        ' A truly new row keeps obj.InsertDt as sent, whereas a new object matched
                        ' to an existing row gets DateTime.UtcNow in UpdateEBTMessageLog.
                        entity = TALMEBEX.Services.SystemAdministration.Datasets.EBTMessageLogEntity.CreateEBTMessageLogEntity(obj.ID, _
                           obj.Incf_ID, _
                           obj.EBTMessageTypeCd, _
                           obj.EBTMessageDt, _
                           obj.EBTMessageContentsXML, _
                           obj.InsertStfpID, _
                           obj.InsertDt)


                        context.EBTMessageLogEntities.AddObject(entity)

                    End If

                Case obj.isChanged

                    Dim entityKey As EntityKey = Nothing

                    Dim entity As TALMEBEX.Services.SystemAdministration.Datasets.EBTMessageLogEntity = Nothing

                    entityKey = New System.Data.Entity.Core.EntityKey("WICEntities.EBTMessageLogEntities", "ID", obj.ID)

                    ' A changed log whose row is no longer found is skipped without error.
                    If context.TryGetObjectByKey(entityKey, entity) Then

                        UpdateEBTMessageLog(entity, obj)

                    End If

            End Select
            'Update Child(ren)
            UpdateEBTMessageLogResponseList(obj.EBTMessageLogResponseList, obj.EBTMessageLogResponseDeletedList, context)

        Next

        ' Log deletions run only after every log and all of its responses have been added or
        ' updated; IDs with no row are ignored.
        DeleteEBTMessageLog(_entity.EBTMessageLogDeletedList, context)

    End Sub

    Private Sub UpdateEBTMessageLog(ByVal entity As TALMEBEX.Services.SystemAdministration.Datasets.EBTMessageLogEntity, ByVal obj As EBTMessageLog)
        entity.ID = obj.ID
        entity.Incf_ID = obj.Incf_ID
        entity.EBTMessageTypeCd = obj.EBTMessageTypeCd
        entity.EBTMessageDt = obj.EBTMessageDt
        entity.InsertStfpID = obj.InsertStfpID
        entity.EBTMessageContentsXML = obj.EBTMessageContentsXML
        ' Only new objects are stamped with the current UTC time; changed ones keep the InsertDt
        ' they carried.
        If obj.isNew Then
            entity.InsertDt = DateTime.UtcNow
        Else
            entity.InsertDt = obj.InsertDt
        End If
    End Sub

    Private Sub DeleteEBTMessageLog(ByVal EBTMessageLogList As ServiceList(Of EBTMessageLog), ByVal context As TALMEBEX.Services.SystemAdministration.Datasets.WICEntities)

        For Each obj As EBTMessageLog In EBTMessageLogList

            Dim entityKey As EntityKey = Nothing
            Dim entity As TALMEBEX.Services.SystemAdministration.Datasets.EBTMessageLogEntity = Nothing

            entityKey = New System.Data.Entity.Core.EntityKey("WICEntities.EBTMessageLogEntities", "ID", obj.ID)

            If context.TryGetObjectByKey(entityKey, entity) Then
                context.DeleteObject(entity)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Handles one parent log's responses with the same new, changed and deleted rules as the logs
    ''' themselves.
    ''' </summary>
    Private Sub UpdateEBTMessageLogResponseList(ByVal EBTMessageLogResponseList As ServiceList(Of EBTMessageLogResponse), ByVal EBTMessageLogResponseDeletedList As ServiceList(Of EBTMessageLogResponse), ByVal context As TALMEBEX.Services.SystemAdministration.Datasets.WICEntities)

        For Each obj As EBTMessageLogResponse In EBTMessageLogResponseList

            Select Case True

                Case obj.isNew

                    Dim entityKey As EntityKey = Nothing

                    Dim entity As TALMEBEX.Services.SystemAdministration.Datasets.EBTMessageLogResponseEntity = Nothing

                    entityKey = New System.Data.Entity.Core.EntityKey("WICEntities.EBTMessageLogResponseEntities", "ID", obj.ID)

                    If context.TryGetObjectByKey(entityKey, entity) Then

                        UpdateEBTMessageLogResponse(entity, obj)

                    Else

                        ' Unlike a new log, a new response row always gets DateTime.UtcNow as its
                        ' insert time and ignores obj.InsertDt; ResendDt and EBTHostReturnCd are
                        ' set afterwards because the factory does not take them.
                        entity = TALMEBEX.Services.SystemAdministration.Datasets.EBTMessageLogResponseEntity.CreateEBTMessageLogResponseEntity(obj.ID, _
                           obj.EBTML_ID, _
                           obj.DispositionDt, _
                           obj.DispositionCd, _
                           obj.InsertStfpID, _
                           DateTime.UtcNow)

                        ' Copied as is, so an empty code is stored as "" here, while the update
                        ' path below stores Nothing for it.
                        entity.EBTHostReturnCd = obj.EBTHostReturnCd

                        entity.ResendDt = obj.ResendDt

                        context.EBTMessageLogResponseEntities.AddObject(entity)

                    End If

                Case obj.isChanged

                    Dim entityKey As EntityKey = Nothing

                    Dim entity As TALMEBEX.Services.SystemAdministration.Datasets.EBTMessageLogResponseEntity = Nothing

                    entityKey = New System.Data.Entity.Core.EntityKey("WICEntities.EBTMessageLogResponseEntities", "ID", obj.ID)

                    If context.TryGetObjectByKey(entityKey, entity) Then

                        UpdateEBTMessageLogResponse(entity, obj)

                    End If

            End Select

        Next

        ' This parent's response deletions run after its response adds and updates, and before any
        ' log deletions.
        DeleteEBTMessageLogResponse(EBTMessageLogResponseDeletedList, context)


    End Sub

    Private Sub UpdateEBTMessageLogResponse(ByVal entity As TALMEBEX.Services.SystemAdministration.Datasets.EBTMessageLogResponseEntity, ByVal obj As EBTMessageLogResponse)

        entity.ID = obj.ID
        entity.EBTML_ID = obj.EBTML_ID
        entity.ResendDt = obj.ResendDt
        entity.DispositionDt = obj.DispositionDt
        entity.DispositionCd = obj.DispositionCd
        ' Empty or null becomes Nothing, so a "" produced on load is written back as Nothing; a
        ' whitespace-only code such as " " is not empty and is stored unchanged.
        If Not String.IsNullOrEmpty(obj.EBTHostReturnCd) Then
            entity.EBTHostReturnCd = obj.EBTHostReturnCd
        Else
            entity.EBTHostReturnCd = Nothing
        End If
        entity.InsertStfpID = obj.InsertStfpID
        If obj.isNew Then
            entity.InsertDt = DateTime.UtcNow
        Else
            entity.InsertDt = obj.InsertDt
        End If

    End Sub

    Private Sub DeleteEBTMessageLogResponse(ByVal EBTMessageLogResponseList As ServiceList(Of EBTMessageLogResponse), ByVal context As TALMEBEX.Services.SystemAdministration.Datasets.WICEntities)

        For Each obj As EBTMessageLogResponse In EBTMessageLogResponseList

            Dim entityKey As EntityKey = Nothing

            Dim entity As TALMEBEX.Services.SystemAdministration.Datasets.EBTMessageLogResponseEntity = Nothing

            entityKey = New System.Data.Entity.Core.EntityKey("WICEntities.EBTMessageLogResponseEntities", "ID", obj.ID)

            ' Responses already gone from the database are ignored.
            If context.TryGetObjectByKey(entityKey, entity) Then
                context.DeleteObject(entity)
            End If

        Next

    End Sub

#End Region

#Region " Entity Property (Factory) "

    ''' <summary>
    ''' Entity class to contain aggregate root and it's children.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overridable Property Entity As EBTMessageLogDatasetEntity
        Get
            ' Returns the dataset from the most recent load or save call, or the value last set.
            Return _entity
        End Get
        Set(ByVal value As EBTMessageLogDatasetEntity)
            ' Both Load methods overwrite _entity, so a value set here lasts only until the next
            ' load or save call.
            _entity = value
        End Set
    End Property

#End Region

End Class
