' Builds a serializable read-only container of EBT message logs from rows of the
' vw_GetSAEBTMessageLogs query. Each public load creates a fresh
' EBTMessageLogReadOnlyDatasetEntity, stores it in _entity, copies every view row field by field
' into an EBTMessageLogReadOnly and appends the copies to EBTMessageLogList. The two-argument load
' also finds, for each view row, the EBTMessageLogEntity with the same ID and copies that entity's
' related responses into the copy's EBTMessageLogResponseList. The Entity property returns
' whichever container the latest load or LoadCollectionIntoEntity call stored.
Imports TALMEBEX.Services.Base.BusinessObjects
Public Class EBTMessageLogReadOnlyConvertor

    Private _entity As EBTMessageLogReadOnlyDatasetEntity

    ''' <summary>
    ''' AsEnumerable switches to in-memory LINQ, so the private copy method runs on materialized
    ''' rows rather than being translated into the store query. The copying happens as AddRange
    ''' enumerates the query, and each view row triggers its own lookup against logCollection.
    ''' </summary>
    Public Overridable Function LoadEntityIntoCollection(ByVal objectCollection As System.Data.Entity.Core.Objects.ObjectQuery(Of Datasets.vw_GetSAEBTMessageLogs), ByVal logCollection As System.Data.Entity.Core.Objects.ObjectQuery(Of Datasets.EBTMessageLogEntity)) As EBTMessageLogReadOnlyDatasetEntity
        _entity = New EBTMessageLogReadOnlyDatasetEntity
        Dim c = From o In objectCollection.AsEnumerable _
                Select CopyEBTMessageLog(o, logCollection)
        _entity.EBTMessageLogList.AddRange(c)
        Return _entity
    End Function

    ''' <summary>
    ''' Same flow as the two-argument overload, but no responses are loaded, so each copy's
    ''' EBTMessageLogResponseList is left untouched.
    ''' </summary>
    Public Overridable Function LoadEntityIntoCollection(ByVal objectCollection As System.Data.Entity.Core.Objects.ObjectQuery(Of Datasets.vw_GetSAEBTMessageLogs)) As EBTMessageLogReadOnlyDatasetEntity

        _entity = New EBTMessageLogReadOnlyDatasetEntity
        Dim c = From o In objectCollection.AsEnumerable _
                Select CopyEBTMessageLog(o)
        _entity.EBTMessageLogList.AddRange(c)
        Return _entity

    End Function

    Private Function GetID(ByVal entity As Datasets.vw_GetSAEBTMessageLogs) As System.Guid
        Return entity.ID
    End Function

    Private Function CopyEBTMessageLog(ByVal entity As Datasets.vw_GetSAEBTMessageLogs) As EBTMessageLogReadOnly
        Dim obj As EBTMessageLogReadOnly
        obj = New EBTMessageLogReadOnly()
        obj.ID = entity.ID
        obj.Incf_ID = entity.Incf_ID
        obj.EBTMessageTypeCd = entity.EBTMessageTypeCd
        obj.EBTMessageTypeDc = entity.EBTMessageTypeDc
        obj.EBTMessageDt = entity.EBTMessageDt
        obj.EBTMessageContentsXML = entity.EBTMessageContentsXML
        obj.InsertStfpID = entity.InsertStfpID
        obj.InsertDt = entity.InsertDt
        obj.EconomicUnitNr = entity.EconomicUnitNr
        obj.DispositionText = entity.DispositionText
        ' The view's DispositionDt lands in DispositionDtTm; every other field keeps its name.
        obj.DispositionDtTm = entity.DispositionDt
        obj.DispositionCd = entity.DispositionCd
        obj.EMLR_ID = entity.EMLR_ID
        Return obj
    End Function

    Private Function CopyEBTMessageLog(ByVal entity As Datasets.vw_GetSAEBTMessageLogs, logCollection As System.Data.Entity.Core.Objects.ObjectQuery(Of Datasets.EBTMessageLogEntity)) As EBTMessageLogReadOnly
        Dim obj As EBTMessageLogReadOnly
        obj = New EBTMessageLogReadOnly()
        obj.ID = entity.ID
        obj.Incf_ID = entity.Incf_ID
        obj.EBTMessageTypeCd = entity.EBTMessageTypeCd
        obj.EBTMessageTypeDc = entity.EBTMessageTypeDc
        obj.EBTMessageDt = entity.EBTMessageDt
        obj.EBTMessageContentsXML = entity.EBTMessageContentsXML
        obj.InsertStfpID = entity.InsertStfpID
        obj.InsertDt = entity.InsertDt
        obj.EconomicUnitNr = entity.EconomicUnitNr
        obj.DispositionText = entity.DispositionText
        obj.DispositionDtTm = entity.DispositionDt
        obj.DispositionCd = entity.DispositionCd
        obj.EMLR_ID = entity.EMLR_ID

        ' The filter is composed on the ObjectQuery, so FirstOrDefault sends one query per view
        ' row and returns the log entity whose ID equals the view row's ID.
        Dim theEntity = (From theEML In logCollection Where theEML.ID = obj.ID).FirstOrDefault

        LoadEBTMessageLogResponse(theEntity.EBTMessageLogResponses, obj.EBTMessageLogResponseList)
        Return obj
    End Function

    Private Sub LoadEBTMessageLogResponse(ByVal entityCollection As System.Data.Entity.Core.Objects.DataClasses.EntityCollection(Of Datasets.EBTMessageLogResponseEntity), ByVal EBTMessageLogResponseList As TALMEBEX.Services.Base.BusinessObjects.ServiceList(Of EBTMessageLogResponse))
        Dim c = From r In entityCollection.AsEnumerable _
                Select CopyEbtMessageLogResponse(r)
        EBTMessageLogResponseList.AddRange(c)
    End Sub

    Private Function CopyEbtMessageLogResponse(ByVal entity As Datasets.EBTMessageLogResponseEntity) As EBTMessageLogResponse
        Dim obj As EBTMessageLogResponse
        obj = New EBTMessageLogResponse()
        obj.ID = entity.ID
        obj.EBTML_ID = entity.EBTML_ID
        obj.ResendDt = entity.ResendDt
        obj.DispositionDt = entity.DispositionDt
        obj.DispositionCd = entity.DispositionCd
        ' Null, empty or whitespace-only host codes and response XML both become String.Empty, so
        ' a stored value of three spaces reads back as an empty string and callers never see
        ' Nothing in these two fields.
        If String.IsNullOrWhiteSpace(entity.EBTHostReturnCd) Then
            obj.EBTHostReturnCd = String.Empty
        Else
            obj.EBTHostReturnCd = entity.EBTHostReturnCd
        End If
        If String.IsNullOrWhiteSpace(entity.EBTMessageResponseContentsXML) Then
            obj.EBTMessageResponseContentsXML = String.Empty
        Else
            obj.EBTMessageResponseContentsXML = entity.EBTMessageResponseContentsXML
        End If
        obj.InsertStfpID = entity.InsertStfpID
        obj.InsertDt = entity.InsertDt
        Return obj
    End Function
    Public Sub LoadCollectionIntoEntity(ByVal context As Datasets.WICEntities, ByVal entity As EBTMessageLogReadOnlyDatasetEntity)
        ' Only replaces the held container; nothing is written to the context.
        _entity = entity
    End Sub

    Public Overridable Property Entity() As EBTMessageLogReadOnlyDatasetEntity
        Get
            Return _entity
        End Get
        Set(ByVal value As EBTMessageLogReadOnlyDatasetEntity)
            _entity = value
        End Set
    End Property

End Class
