' Moves system parameters between a SystemParameters dataset and a SystemParametersEntity in both
' directions. LoadDatasetIntoCollection builds a fresh entity and copies every row into
' SystemParameterList. LoadCollectionIntoDataset stores the given entity in the Entity property
' first, because LoadSystemParameterList and the row helpers read the lists from it. It then adds
' or updates rows by ID according to each object's isNew and isChanged flags, and finally deletes
' the rows listed in SystemParameterDeletedList. Only the in-memory table is changed, and its row
' states record the additions, edits and deletions.
Imports TALMEBEX.Services.SystemAdministration.Datasets
Public Class SystemParameterConvertor

    Public Overridable Property Entity() As SystemParametersEntity

    Public Overridable Function LoadDatasetIntoCollection(ByVal thisDataset As SystemParameters) As SystemParametersEntity

        ' create a new collection
        Entity = New SystemParametersEntity

        ' fill with data from the dataset

        Dim SystemParameterTable As SystemParameters.SystemParameterDataTable = thisDataset.SystemParameter
        LoadSystemParameter(SystemParameterTable)


        ' send back the collection
        Return Entity

    End Function

    Public Overridable Sub LoadCollectionIntoDataset(ByVal thisDataset As SystemParameters, ByVal entity As SystemParametersEntity)
        Me.Entity = entity
        Dim theTable As SystemParameters.SystemParameterDataTable = thisDataset.SystemParameter
        LoadSystemParameterList(theTable)

    End Sub


    ''' <summary>
    ''' ID, Name, CanEditIn and the four audit columns are read without a null test, so they must
    ''' hold values. Every other column maps to Nothing when null, except ParameterTypeCd, which
    ''' becomes String.Empty.
    ''' </summary>
    Private Sub LoadSystemParameter(ByVal tableSystemParameter As SystemParameters.SystemParameterDataTable)
        Dim rows As DataRowCollection = tableSystemParameter.Rows
        Dim obj As SystemParameter
        Dim row As SystemParameters.SystemParameterRow
        For Each row In rows
            obj = New SystemParameter
            obj.ID = row.ID
            obj.Name = row.Name
            If row.IsIntegerValueNull Then
                obj.IntegerValue = Nothing
            Else
                obj.IntegerValue = row.IntegerValue
            End If
            If row.IsDecimalValueNull Then
                obj.DecimalValue = Nothing
            Else
                obj.DecimalValue = row.DecimalValue
            End If
            If row.IsCharacterValueNull Then
                obj.CharacterValue = Nothing
            Else
                obj.CharacterValue = row.CharacterValue
            End If
            If row.IsPairMaxNull Then
                obj.PairMax = Nothing
            Else
                obj.PairMax = row.PairMax
            End If
            If row.IsPairMinNull Then
                obj.PairMin = Nothing
            Else
                obj.PairMin = row.PairMin
            End If
            If row.IsDescriptionNull Then
                obj.Description = Nothing
            Else
                obj.Description = row.Description
            End If
            obj.CanEditIn = row.CanEditIn
            If row.IsParameterTypeCdNull Then
                obj.ParameterTypeCd = String.Empty
            Else
                obj.ParameterTypeCd = row.ParameterTypeCd
            End If
            obj.InsertStfpID = row.InsertStfpID
            obj.InsertDt = row.InsertDt
            obj.ModifyStfpID = row.ModifyStfpID
            obj.ModifyDt = row.ModifyDt
            Entity.SystemParameterList.Add(obj)
        Next

    End Sub


    ''' <summary>
    ''' Copies one object into a row and turns missing values into DB nulls. An empty Nullable
    ''' becomes null, and a string that is Nothing or empty also becomes null, so CharacterValue =
    ''' "" is saved as null and reloads as Nothing.
    ''' </summary>
    Private Sub UpdatetableSystemParameterRow(ByVal row As SystemParameters.SystemParameterRow, ByVal obj As SystemParameter)

        row.ID = obj.ID
        row.Name = obj.Name
        If obj.IntegerValue IsNot Nothing Then
            row.IntegerValue = obj.IntegerValue
        Else
            row.SetIntegerValueNull()
        End If
        If obj.DecimalValue IsNot Nothing Then
            row.DecimalValue = obj.DecimalValue
        Else
            row.SetDecimalValueNull()
        End If
        If Not String.IsNullOrEmpty(obj.CharacterValue) Then
            row.CharacterValue = obj.CharacterValue
        Else
            row.SetCharacterValueNull()
        End If
        If obj.PairMax IsNot Nothing Then
            row.PairMax = obj.PairMax
        Else
            row.SetPairMaxNull()
        End If
        If obj.PairMin IsNot Nothing Then
            row.PairMin = obj.PairMin
        Else
            row.SetPairMinNull()
        End If
        If Not String.IsNullOrEmpty(obj.Description) Then
            row.Description = obj.Description
        Else
            row.SetDescriptionNull()
        End If
        row.CanEditIn = obj.CanEditIn
        If Not String.IsNullOrEmpty(obj.ParameterTypeCd) Then
            row.ParameterTypeCd = obj.ParameterTypeCd
        Else
            row.SetParameterTypeCdNull()
        End If
        row.InsertStfpID = obj.InsertStfpID
        ' A new object gets InsertDt stamped with the current UTC time, whatever value it carried;
        ' an existing one keeps its loaded value.
        If obj.isNew Then
            row.InsertDt = System.DateTime.UtcNow
        Else
            row.InsertDt = obj.InsertDt
        End If
        row.ModifyStfpID = obj.ModifyStfpID
        ' A new object is restamped even when isChanged is False, while an object with neither
        ' flag keeps its old ModifyDt.
        If obj.isChanged Or obj.isNew Then
            row.ModifyDt = System.DateTime.UtcNow
        Else
            row.ModifyDt = obj.ModifyDt
        End If
    End Sub


    ''' <summary>
    ''' Finds each listed object's row by ID and calls Delete, which marks the row as deleted, or
    ''' removes it outright if it was added since the last AcceptChanges. Objects with no matching
    ''' row are passed over.
    ''' </summary>
    Private Sub DeletetableSystemParameterRow(ByVal SystemParameterList As TALMEBEX.Services.Base.BusinessObjects.ServiceList(Of SystemParameter), _
        ByVal tableSystemParameter As SystemParameters.SystemParameterDataTable)
        For Each obj As SystemParameter In SystemParameterList
            Dim row As SystemParameters.SystemParameterRow = tableSystemParameter.FindByID(obj.ID)
            If row IsNot Nothing Then
                row.Delete()
            End If
        Next
    End Sub

    Private Sub DeletetableSystemParameterRow(ByVal rows() As SystemParameters.SystemParameterRow)
        For Each row In rows
            row.Delete()
        Next
    End Sub

    Private Sub LoadSystemParameterList(ByVal tableSystemParameter As SystemParameters.SystemParameterDataTable)
        For Each obj As SystemParameter In Entity.SystemParameterList
            ' Select Case True runs only the first Case whose flag is True, so an object flagged
            ' both new and changed takes the new-object path. Objects with neither flag leave
            ' their row untouched.
            Select Case True
                Case obj.isNew
                    Dim row As SystemParameters.SystemParameterRow = tableSystemParameter.FindByID(obj.ID)
                    ' A new object whose ID already exists in the table updates that row instead
                    ' of adding a second row with the same key.
                    If row Is Nothing Then
                        row = CType(tableSystemParameter.NewRow, SystemParameters.SystemParameterRow)
                        UpdatetableSystemParameterRow(row, obj)
                        tableSystemParameter.AddSystemParameterRow(row)
                    Else
                        UpdatetableSystemParameterRow(row, obj)
                    End If
                Case obj.isChanged
                    Dim row As SystemParameters.SystemParameterRow = tableSystemParameter.FindByID(obj.ID)
                    ' A changed object with no row for its ID is not written; only new objects can
                    ' add rows.
                    If row IsNot Nothing Then
                        UpdatetableSystemParameterRow(row, obj)
                    End If
            End Select
        Next
        ' Deletions run after adds and updates, so an object in both lists ends with its row
        ' deleted.
        DeletetableSystemParameterRow(Entity.SystemParameterDeletedList, tableSystemParameter)
    End Sub
End Class
