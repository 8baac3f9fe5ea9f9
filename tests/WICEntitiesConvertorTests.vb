Imports System.Data.Entity.Core.EntityClient
Imports BO = TALMEBEX.Services.SystemAdministration.BusinessObjects
Imports DS = TALMEBEX.Services.SystemAdministration.Datasets

Public Class WICEntitiesConvertorTests

    ''' <summary>
    ''' One fixed instant with a non-UTC offset, shared by the seed data and the assertions on dates
    ''' that are read back.
    ''' </summary>
    Private Shared ReadOnly T0 As New DateTimeOffset(2020, 1, 1, 8, 0, 0, TimeSpan.FromHours(-5))

    ''' <summary>
    ''' A context on a new empty in-memory database.
    ''' </summary>
    Private Shared Function NewContext() As WICEntities
        ' Each call builds a separate transient store from the WICEntities model metadata, so
        ' tests share no data.
        Return New WICEntities(Effort.EntityConnectionFactory.CreateTransient( _
            "metadata=res://SystemAdminDAL/WICEntities.csdl|res://SystemAdminDAL/WICEntities.ssdl|res://SystemAdminDAL/WICEntities.msl"))
    End Function

    ''' <summary>
    ''' A second context on the same database, so reads come from the store.
    ''' </summary>
    Private Shared Function Reopen(ByVal context As WICEntities) As WICEntities
        Return New WICEntities(CType(context.Connection, EntityConnection))
    End Function

    Private Shared Function NewLog(ByVal id As Guid) As EBTMessageLogEntity
        ' Fills only the columns the factory requires; both message logs are built the same way.
        Return EBTMessageLogEntity.CreateEBTMessageLogEntity(id, Guid.NewGuid(), "Q", T0, "<q/>", Guid.NewGuid(), New Date(2020, 1, 1))
    End Function

    Private Shared Function NewResponse(ByVal id As Guid, ByVal logID As Guid, ByVal hostCd As String) As EBTMessageLogResponseEntity
        ' The host return code is set separately so that each test can seed blank, null or real
        ' codes.
        Dim r As EBTMessageLogResponseEntity = EBTMessageLogResponseEntity.CreateEBTMessageLogResponseEntity(id, logID, T0, "OK", Guid.NewGuid(), New Date(2020, 1, 2))
        r.EBTHostReturnCd = hostCd
        Return r
    End Function

    <Fact>
    Public Sub MessageLogsLoadWithResponsesAndWriteBackNewChangedAndDeleted()
        ' Both responses belong to the kept log, so removing one of them must leave exactly one on
        ' the kept log.
        Dim keptID As Guid = Guid.NewGuid(), goneID As Guid = Guid.NewGuid(), r1 As Guid = Guid.NewGuid(), r2 As Guid = Guid.NewGuid()
        Dim seed As WICEntities = NewContext()
        seed.EBTMessageLogEntities.AddObject(NewLog(keptID))
        seed.EBTMessageLogEntities.AddObject(NewLog(goneID))
        ' A whitespace-only host code is expected to load as String.Empty.
        seed.EBTMessageLogResponseEntities.AddObject(NewResponse(r1, keptID, "  "))
        seed.EBTMessageLogResponseEntities.AddObject(NewResponse(r2, keptID, "05"))
        seed.SaveChanges()
        ' Reading from a fresh context means the load sees stored rows rather than the objects
        ' added above.
        Dim context As WICEntities = Reopen(seed)
        Dim convertor As New EBTMessageLogConvertor()

        Dim entity As EBTMessageLogDatasetEntity = convertor.LoadEntityIntoCollection(context.EBTMessageLogEntities)

        Assert.Equal(2, entity.EBTMessageLogList.Count)
        Dim kept As EBTMessageLog = entity.EBTMessageLogList.Find(Function(l) l.ID = keptID)
        Assert.Equal(T0, kept.EBTMessageDt)
        Assert.Equal(String.Empty, kept.EBTMessageLogResponseList.Find(Function(r) r.ID = r1).EBTHostReturnCd)
        Assert.Equal("05", kept.EBTMessageLogResponseList.Find(Function(r) r.ID = r2).EBTHostReturnCd)

        kept.isChanged = True
        kept.EBTMessageTypeCd = "R"
        Dim changed As EBTMessageLogResponse = kept.EBTMessageLogResponseList.Find(Function(r) r.ID = r1)
        changed.isChanged = True
        changed.DispositionCd = "NO"
        changed.ResendDt = T0.AddDays(1)
        ' Responses are deleted through their parent log's own deleted list, not through a list on
        ' the dataset entity.
        kept.EBTMessageLogResponseDeletedList.Add(kept.EBTMessageLogResponseList.Find(Function(r) r.ID = r2))
        Dim added As New EBTMessageLog With {.ID = Guid.NewGuid(), .isNew = True, .EBTMessageTypeCd = "N", .EBTMessageDt = T0, .EBTMessageContentsXML = "<n/>"}
        added.EBTMessageLogResponseList.Add(New EBTMessageLogResponse With {.ID = Guid.NewGuid(), .EBTML_ID = added.ID, .isNew = True, .DispositionDt = T0, .DispositionCd = "OK", .EBTHostReturnCd = "07"})
        entity.EBTMessageLogList.Add(added)
        entity.EBTMessageLogDeletedList.Add(entity.EBTMessageLogList.Find(Function(l) l.ID = goneID))
        ' The write-back only stages the changes in the context; nothing reaches the store until
        ' SaveChanges.
        convertor.LoadCollectionIntoEntity(context, entity)
        context.SaveChanges()

        ' Expects 2 logs: kept and added remain and gone is removed. The kept log holds only r1,
        ' because r2 was deleted.
        Dim back As EBTMessageLogDatasetEntity = convertor.LoadEntityIntoCollection(Reopen(seed).EBTMessageLogEntities)
        Assert.Equal(2, back.EBTMessageLogList.Count)
        Dim keptBack As EBTMessageLog = back.EBTMessageLogList.Find(Function(l) l.ID = keptID)
        Assert.Equal("R", keptBack.EBTMessageTypeCd)
        Dim changedBack As EBTMessageLogResponse = keptBack.EBTMessageLogResponseList.Single()
        Assert.Equal("NO", changedBack.DispositionCd)
        Assert.Equal(T0.AddDays(1), changedBack.ResendDt)
        Assert.Equal("07", back.EBTMessageLogList.Find(Function(l) l.ID = added.ID).EBTMessageLogResponseList.Single().EBTHostReturnCd)
    End Sub

    <Fact>
    Public Sub ReadOnlyLogsLoadViewRowsWithAndWithoutResponses()
        Dim logID As Guid = Guid.NewGuid(), responseID As Guid = Guid.NewGuid()
        Dim context As WICEntities = NewContext()
        context.EBTMessageLogEntities.AddObject(NewLog(logID))
        ' A null host code is expected to load as String.Empty, just as a blank one does.
        Dim response As EBTMessageLogResponseEntity = NewResponse(responseID, logID, Nothing)
        response.EBTMessageResponseContentsXML = "<r/>"
        context.EBTMessageLogResponseEntities.AddObject(response)
        ' Adds one view row that joins the log to its response, along with the type description
        ' and disposition fields.
        context.CreateObjectSet(Of vw_GetSAEBTMessageLogs)().AddObject(New vw_GetSAEBTMessageLogs With { _
            .ID = logID, .EMLR_ID = responseID, .EBTMessageTypeCd = "Q", .EBTMessageTypeDc = "Query", .EBTMessageDt = T0, _
            .EBTMessageContentsXML = "<q/>", .EconomicUnitNr = 12, .DispositionText = "Done", .DispositionDt = T0.AddHours(1), .DispositionCd = "OK"})
        context.SaveChanges()
        context = Reopen(context)
        Dim convertor As New EBTMessageLogReadOnlyConvertor()

        ' When the log entity set is passed, each view row's responses are copied in; the
        ' one-argument overload below leaves the response list empty.
        Dim withResponses As EBTMessageLogReadOnly = convertor.LoadEntityIntoCollection(context.CreateObjectSet(Of vw_GetSAEBTMessageLogs)(), context.EBTMessageLogEntities).EBTMessageLogList.Single()
        Dim entity As EBTMessageLogReadOnlyDatasetEntity = convertor.LoadEntityIntoCollection(context.CreateObjectSet(Of vw_GetSAEBTMessageLogs)())

        Assert.Equal(responseID, withResponses.EMLR_ID)
        ' The view's DispositionDt is expected in the DispositionDtTm property.
        Assert.Equal(T0.AddHours(1), withResponses.DispositionDtTm)
        Assert.Equal("Query", withResponses.EBTMessageTypeDc)
        Dim copied As EBTMessageLogResponse = withResponses.EBTMessageLogResponseList.Single()
        Assert.Equal("<r/>", copied.EBTMessageResponseContentsXML)
        Assert.Equal(String.Empty, copied.EBTHostReturnCd)
        Dim without As EBTMessageLogReadOnly = entity.EBTMessageLogList.Single()
        Assert.Equal(12, without.EconomicUnitNr)
        Assert.Empty(without.EBTMessageLogResponseList)
        ' The item is flagged as changed, yet the read-only convertor is expected to stage
        ' nothing, so SaveChanges reports 0 rows.
        without.isChanged = True
        convertor.LoadCollectionIntoEntity(context, entity)
        Assert.Equal(0, context.SaveChanges())
    End Sub

    <Fact>
    Public Sub MessageTypesLoadAllCodes()
        Dim context As WICEntities = NewContext()
        ' Both codes carry Status "I" and the same DisplaySeqNr, and both are expected to load,
        ' because the load filters on neither field.
        For Each cd As String In New String() {"Q", "R"}
            context.CreateObjectSet(Of DS.EBTMessageTypeCode)().AddObject(New DS.EBTMessageTypeCode With { _
                .ID = Guid.NewGuid(), .DisplaySeqNr = 2S, .EBTMessageTypeCd = cd, .EBTMessageTypeDc = "D" & cd, .MessageResendIn = True, .Status = "I"})
        Next
        context.SaveChanges()
        context = Reopen(context)
        Dim convertor As New EBTMessageTypesReadOnlyConvertor()

        Dim entity As EBTMessageTypeReadOnlyDatasetEntity = convertor.LoadEntityIntoCollection(context.CreateObjectSet(Of DS.EBTMessageTypeCode)())

        Assert.Equal(2, entity.EBTMessageTypeCodeList.Count)
        Dim code As BO.EBTMessageTypeCode = entity.EBTMessageTypeCodeList.Find(Function(c) c.EBTMessageTypeCd = "R")
        Assert.Equal("DR", code.EBTMessageTypeDc)
        Assert.Equal(2S, code.DisplaySeqNr)
        Assert.True(code.MessageResendIn)
        ' MessageQueryIn was never set on the seed, so it should load as False.
        Assert.False(code.MessageQueryIn)
        Assert.Equal("I", code.Status)
        ' As with the log view, a changed code written back through the read-only convertor must
        ' save no rows.
        code.isChanged = True
        convertor.LoadCollectionIntoEntity(context, entity)
        Assert.Equal(0, context.SaveChanges())
    End Sub

    <Fact>
    Public Sub FileSequencesLoadAndWriteBackNewChangedAndDeleted()
        Dim keptID As Guid = Guid.NewGuid(), goneID As Guid = Guid.NewGuid()
        Dim seed As WICEntities = NewContext()
        For Each id As Guid In New Guid() {keptID, goneID}
            ' The BatchCd values are made unique by adding each ID; every sequence starts with
            ' NextID 3.
            seed.EBTOnlineFileSequences.AddObject(DS.EBTOnlineFileSequence.CreateEBTOnlineFileSequence(id, "B" & id.ToString(), Guid.NewGuid(), New Date(2020, 1, 1), Guid.NewGuid(), New Date(2020, 1, 2), 3))
        Next
        seed.SaveChanges()
        Dim context As WICEntities = Reopen(seed)
        Dim convertor As New EBTOnlineFileSequenceConverter()

        Dim entity As EBTOnlineFileSequenceEntity = convertor.LoadEntityIntoCollection(context.EBTOnlineFileSequences)

        Assert.Equal(2, entity.EBTOnlineFileSequenceList.Count)
        Dim kept As BO.EBTOnlineFileSequence = entity.EBTOnlineFileSequenceList.Find(Function(s) s.ID = keptID)
        Assert.Equal(3, kept.NextID)
        Assert.Equal(New Date(2020, 1, 2), kept.ModifyDt)

        kept.isChanged = True
        kept.NextID = 4
        ' The InsertDt set here is expected to be replaced: the stored value must be at or after
        ' the time recorded before the write-back.
        Dim added As New BO.EBTOnlineFileSequence With {.ID = Guid.NewGuid(), .isNew = True, .BatchCd = "NEW", .NextID = 1, .InsertDt = New Date(2001, 1, 1)}
        entity.EBTOnlineFileSequenceList.Add(added)
        entity.EBTOnlineFileSequenceDeletedList.Add(entity.EBTOnlineFileSequenceList.Find(Function(s) s.ID = goneID))
        Dim before As Date = Date.UtcNow
        convertor.LoadCollectionIntoEntity(context, entity)
        context.SaveChanges()

        Dim back As EBTOnlineFileSequenceEntity = convertor.LoadEntityIntoCollection(Reopen(seed).EBTOnlineFileSequences)
        Assert.Equal(2, back.EBTOnlineFileSequenceList.Count)
        Dim keptBack As BO.EBTOnlineFileSequence = back.EBTOnlineFileSequenceList.Find(Function(s) s.ID = keptID)
        Assert.Equal(4, keptBack.NextID)
        ' A changed sequence keeps its original InsertDt while ModifyDt is stamped anew.
        Assert.Equal(New Date(2020, 1, 1), keptBack.InsertDt)
        Assert.True(keptBack.ModifyDt >= before)
        Dim addedBack As BO.EBTOnlineFileSequence = back.EBTOnlineFileSequenceList.Find(Function(s) s.ID = added.ID)
        Assert.Equal("NEW", addedBack.BatchCd)
        Assert.True(addedBack.InsertDt >= before)

        ' A request deserialized without the deleted list, as this convertor's callers send it.
        back.EBTOnlineFileSequenceDeletedList = Nothing
        keptBack.isChanged = True
        keptBack.NextID = 5
        ' A fresh context keeps this write-back apart from the objects the first context already
        ' tracks.
        Dim again As WICEntities = Reopen(seed)
        convertor.LoadCollectionIntoEntity(again, back)
        again.SaveChanges()
        ' The change to NextID must still be saved when the deleted list is Nothing.
        Assert.Equal(5, Reopen(seed).EBTOnlineFileSequences.First(Function(s) s.ID = keptID).NextID)
    End Sub

End Class
