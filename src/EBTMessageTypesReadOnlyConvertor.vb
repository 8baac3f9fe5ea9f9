' Copies every row of the EBT message type code set into a new EBTMessageTypeReadOnlyDatasetEntity
' and keeps that container for the Entity property. LoadCollectionIntoEntity only swaps the held
' container and writes nothing back to the context.
Imports TALMEBEX.Services.Base.BusinessObjects
Public Class EBTMessageTypesReadOnlyConvertor

    Private _entity As EBTMessageTypeReadOnlyDatasetEntity

    Public Overridable Function LoadEntityIntoCollection(ByVal objectCollection As System.Data.Entity.Core.Objects.ObjectSet(Of Datasets.EBTMessageTypeCode)) As EBTMessageTypeReadOnlyDatasetEntity

        _entity = New EBTMessageTypeReadOnlyDatasetEntity
        ' AsEnumerable makes the copy run in memory on each materialized row, since the store
        ' query can't call a private method; rows arrive in whatever order the store returns them.
        Dim c = From o In objectCollection.AsEnumerable _
                Select CopyEBTMessageTypeCode(o)
        _entity.EBTMessageTypeCodeList.AddRange(c)

        Return _entity

    End Function

    Public Overridable Sub LoadCollectionIntoEntity(ByVal context As Datasets.WICEntities, ByVal entity As EBTMessageTypeReadOnlyDatasetEntity)
        _entity = entity
    End Sub
    Private Function CopyEBTMessageTypeCode(ByVal entity As Datasets.EBTMessageTypeCode) As EBTMessageTypeCode
        Dim obj As EBTMessageTypeCode
        obj = New EBTMessageTypeCode()
        obj.ID = entity.ID
        obj.DisplaySeqNr = entity.DisplaySeqNr
        obj.EBTMessageTypeCd = entity.EBTMessageTypeCd
        obj.EBTMessageTypeDc = entity.EBTMessageTypeDc
        obj.MessageQueryIn = entity.MessageQueryIn
        obj.MessageResendIn = entity.MessageResendIn
        obj.Status = entity.Status
        Return obj
    End Function


    Public Overridable Property Entity() As EBTMessageTypeReadOnlyDatasetEntity
        Get
            Return _entity
        End Get
        Set(ByVal value As EBTMessageTypeReadOnlyDatasetEntity)
            _entity = value
        End Set
    End Property

End Class
