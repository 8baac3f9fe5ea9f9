''' <summary>
''' Tests a convertor for system parameter rows. It loads each row into an entity, writes changed
''' and new entities back with audit dates, and deletes the rows of entities in the deleted list.
''' The second test covers two edge cases: a changed entity with no matching row, and a new entity
''' whose ID already exists.
''' </summary>
Public Class SystemParameterConvertorTests

    ''' <summary>
    ''' Builds two committed rows with only the audit columns and name set; only the kept row gets
    ''' IntegerValue 7, so every other value column stays null.
    ''' </summary>
    Private Shared Function FilledDataset(ByVal keptID As Guid, ByVal goneID As Guid) As SystemParameters
        Dim ds As New SystemParameters()
        For Each id As Guid In New Guid() {keptID, goneID}
            Dim row As SystemParameters.SystemParameterRow = ds.SystemParameter.NewRow()
            row.ID = id
            row.Name = "P" & id.ToString()
            row.CanEditIn = True
            row.InsertStfpID = Guid.NewGuid()
            row.InsertDt = New Date(2020, 1, 1)
            row.ModifyStfpID = Guid.NewGuid()
            row.ModifyDt = New Date(2020, 1, 2)
            ds.SystemParameter.AddSystemParameterRow(row)
        Next
        ds.SystemParameter.FindByID(keptID).IntegerValue = 7
        ds.AcceptChanges()
        Return ds
    End Function

    <Fact>
    Public Sub LoadsRowsAndWritesBackNewChangedAndDeleted()
        Dim keptID As Guid = Guid.NewGuid(), goneID As Guid = Guid.NewGuid()
        Dim ds As SystemParameters = FilledDataset(keptID, goneID)
        Dim convertor As New SystemParameterConvertor()

        Dim entity As SystemParametersEntity = convertor.LoadDatasetIntoCollection(ds)

        Assert.Equal(2, entity.SystemParameterList.Count)
        Dim kept As SystemParameter = entity.SystemParameterList.Find(Function(p) p.ID = keptID)
        Assert.Equal(7, kept.IntegerValue)
        Assert.Null(kept.DecimalValue)
        Assert.Null(kept.Description)
        ' A null ParameterTypeCd loads as String.Empty, while a null Description loads as Nothing.
        Assert.Equal(String.Empty, kept.ParameterTypeCd)
        Assert.Equal(New Date(2020, 1, 2), kept.ModifyDt)

        kept.isChanged = True
        kept.Name = "Renamed"
        ' Clearing IntegerValue must write DBNull rather than keep the old 7.
        kept.IntegerValue = Nothing
        Dim added As New SystemParameter With {.ID = Guid.NewGuid(), .Name = "New", .isNew = True, .DecimalValue = 1.5D, .ParameterTypeCd = "N"}
        entity.SystemParameterList.Add(added)
        entity.SystemParameterDeletedList.Add(entity.SystemParameterList.Find(Function(p) p.ID = goneID))
        ' Taken before the write, because FindByID may not return the row once it is deleted.
        Dim goneRow As DataRow = ds.SystemParameter.FindByID(goneID)
        ' The convertor is expected to stamp ModifyDt on changed rows and InsertDt on new rows
        ' with a time no earlier than this.
        Dim before As Date = Date.UtcNow
        convertor.LoadCollectionIntoDataset(ds, entity)

        Dim keptRow As SystemParameters.SystemParameterRow = ds.SystemParameter.FindByID(keptID)
        Assert.Equal(DataRowState.Modified, keptRow.RowState)
        Assert.Equal("Renamed", keptRow.Name)
        Assert.True(keptRow.IsIntegerValueNull())
        ' Updating a row keeps its original InsertDt and only moves ModifyDt.
        Assert.Equal(New Date(2020, 1, 1), keptRow.InsertDt)
        Assert.True(keptRow.ModifyDt >= before)
        Dim addedRow As SystemParameters.SystemParameterRow = ds.SystemParameter.FindByID(added.ID)
        Assert.Equal(DataRowState.Added, addedRow.RowState)
        Assert.Equal(1.5D, addedRow.DecimalValue)
        Assert.Equal("N", addedRow.ParameterTypeCd)
        Assert.True(addedRow.InsertDt >= before)
        Assert.Equal(DataRowState.Deleted, goneRow.RowState)
    End Sub

    <Fact>
    Public Sub SkipsChangedWithoutRowAndUpdatesNewWithExistingID()
        Dim keptID As Guid = Guid.NewGuid(), goneID As Guid = Guid.NewGuid()
        Dim ds As SystemParameters = FilledDataset(keptID, goneID)
        Dim entity As New SystemParametersEntity()
        ' This changed entity has an ID with no row and must be skipped. The new entity reuses
        ' keptID and must update that row instead of adding a duplicate key.
        entity.SystemParameterList.Add(New SystemParameter With {.ID = Guid.NewGuid(), .Name = "Lost", .isChanged = True})
        entity.SystemParameterList.Add(New SystemParameter With {.ID = keptID, .Name = "Again", .isNew = True})

        Call New SystemParameterConvertor().LoadCollectionIntoDataset(ds, entity)

        ' Still only the two rows from FilledDataset, so neither entity added a row.
        Assert.Equal(2, ds.SystemParameter.Rows.Count)
        Assert.Equal("Again", ds.SystemParameter.FindByID(keptID).Name)
        Assert.Equal(DataRowState.Modified, ds.SystemParameter.FindByID(keptID).RowState)
    End Sub

End Class
