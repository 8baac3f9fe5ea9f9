' Converts between a typed ListManagementDataset and the ListManagementDatasetEntity object graph.
' The dataset has three related tables: CodeType, its child Code rows, and their
' CodeForeignLanguage rows. Reading walks each CodeType row, then its Code rows, then each Code's
' foreign-language rows, and builds nested lists on the entity side. Writing goes through the same
' three levels top-down. At each level it inserts or updates rows by ID according to the isNew and
' isChanged flags, then deletes the rows named in that level's deleted list. Both public methods
' replace the shared _entity field, which the CodeType-level helpers read, so _entity must be set
' before those helpers run.
Imports TALMEBEX.Services.Base.BusinessObjects
Imports TALMEBEX.Services.SystemAdministration.Datasets
Imports TALMEBEX.Services.SystemAdministration.Datasets.ListManagementDataset

Public Class ListManagementConvertor

#Region " Private Members "

    ''' <summary>
    ''' Holds the graph being built by LoadDatasetIntoCollection or written by
    ''' LoadCollectionIntoDataset, and is overwritten by each of them.
    ''' </summary>
    Private _entity As ListManagementDatasetEntity

#End Region

#Region " Properties "

    ''' <summary>
    ''' Exposes whichever graph the last public call used; assigning it directly does not convert
    ''' anything.
    ''' </summary>
    Public Overridable Property Entity() As ListManagementDatasetEntity
        Get
            Return Me._entity
        End Get
        Set(ByVal Value As ListManagementDatasetEntity)
            Me._entity = Value
        End Set
    End Property

#End Region

#Region " Functions / Procedures "

    ''' <summary>
    ''' This function converts a dataset to a collection of entity objects
    ''' </summary>
    Public Overridable Function LoadDatasetIntoCollection(ByVal thisDataset As ListManagementDataset) As ListManagementDatasetEntity

        ' Create the entity ListManagementDatasetEntity
        Me._entity = New ListManagementDatasetEntity()

        ' Load the dataset CodeTypeDataTable into the collection entity.CodeTypeList
        LoadCodeType(thisDataset.CodeType)

        ' Set the reference
        Return Me._entity

    End Function

    ''' <summary>
    ''' This function loads entity collection into a dataset
    ''' </summary>
    Public Overridable Sub LoadCollectionIntoDataset(ByVal thisDataset As ListManagementDataset, ByVal entity As ListManagementDatasetEntity)
        ' Must come before LoadCodeTypeList, which reads CodeTypeList and CodeTypeDeletedList from
        ' this field rather than from the parameter.
        Me._entity = entity

        ' Load the collection entity.CodeTypeList into the dataset
        LoadCodeTypeList(thisDataset.CodeType)

    End Sub

    ''' <summary>
    ''' Builds one CodeType per row, fills its CodeList from the related Code rows, and appends it
    ''' to _entity.CodeTypeList, so _entity must already exist.
    ''' </summary>
    Private Sub LoadCodeType(ByVal tableCodeType As ListManagementDataset.CodeTypeDataTable)

        ' Load the CodeTypeDataTable rows into the CodeTypeEntity collection 
        Dim dataRowCollection As DataRowCollection = tableCodeType.Rows
        Dim thisCodeType As CodeType
        For Each thisRow As CodeTypeRow In dataRowCollection

            ' Create the entity CodeType
            thisCodeType = New CodeType()
            thisCodeType.ID = thisRow.ID
            thisCodeType.ShortDc = thisRow.ShortDc
            ' Typed-dataset column getters throw StrongTypingException on a DBNull value, so
            ' nullable columns are tested with their Is...Null method first.
            If thisRow.IsLongDcNull Then
                thisCodeType.LongDc = Nothing
            Else
                thisCodeType.LongDc = thisRow.LongDc
            End If
            ' A null CanEditCd becomes an empty string rather than Nothing; UpdatetableCodeTypeRow
            ' maps empty back to null, so the column round-trips unchanged.
            If thisRow.IsCanEditCdNull() Then
                thisCodeType.CanEditCd = String.Empty
            Else
                thisCodeType.CanEditCd = thisRow.CanEditCd
            End If
            thisCodeType.InsertStfpID = thisRow.InsertStfpID
            thisCodeType.InsertDt = thisRow.InsertDt

            ' Load Child CodeRow collection into CodeTypeEntity.Code collection
            LoadCode(thisRow.GetCodeRows, thisCodeType.CodeList)
            ' Added only after its Code children are loaded, so the list never holds a half-built
            ' CodeType.
            Me._entity.CodeTypeList.Add(thisCodeType)
        Next

    End Sub

    ''' <summary>
    ''' Copies every field of a CodeType onto a row; it is used both for freshly created rows and
    ''' for existing ones.
    ''' </summary>
    Private Sub UpdatetableCodeTypeRow(ByVal row As CodeTypeRow, ByVal obj As CodeType)
        row.ID = obj.ID
        row.ShortDc = obj.ShortDc
        ' Nothing and an empty string both become DBNull, so an empty LongDc cannot be stored as
        ' such.
        If String.IsNullOrEmpty(obj.LongDc) = False Then
            row.LongDc = obj.LongDc
        Else
            row.SetLongDcNull()
        End If
        If String.IsNullOrEmpty(obj.CanEditCd) = False Then
            row.CanEditCd = obj.CanEditCd
        Else
            row.SetCanEditCdNull()
        End If
        row.InsertStfpID = obj.InsertStfpID
        ' New objects are stamped with the current UTC time and their own InsertDt is ignored;
        ' otherwise the entity's value is written back.
        If obj.isNew = True Then
            row.InsertDt = DateTime.UtcNow
        Else
            row.InsertDt = obj.InsertDt
        End If
    End Sub

    ''' <summary>
    ''' Looks each deleted CodeType up by ID; IDs not present in the table are skipped silently.
    ''' </summary>
    Private Sub DeletetableCodeTypeRow(ByVal CodeTypeList As ServiceList(Of CodeType), ByVal tableCodeType As CodeTypeDataTable)
        For Each thisCodeType As CodeType In CodeTypeList
            Dim thisrow As CodeTypeRow = tableCodeType.FindByID(thisCodeType.ID)
            If (thisrow Is Nothing = False) Then
                ' Removes the child Code rows, and their foreign-language rows, before the parent
                ' row is marked deleted.
                DeletetableCodeRow(thisrow.GetCodeRows)
                thisrow.Delete()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Deletes each given row after deleting its Code descendants.
    ''' </summary>
    Private Sub DeletetableCodeTypeRow(ByVal rows As CodeTypeRow())
        For Each thisrow As CodeTypeRow In rows
            DeletetableCodeRow(thisrow.GetCodeRows)
            thisrow.Delete()
        Next
    End Sub
    
    ''' <summary>
    ''' Writes _entity.CodeTypeList into the table, recursing into Code rows, then applies
    ''' CodeTypeDeletedList.
    ''' </summary>
    Private Sub LoadCodeTypeList(ByVal tableCodeType As ListManagementDataset.CodeTypeDataTable)

        ' Load the CodeTypeEntity collection into the CodeTypeDataTable rows
        Dim row As CodeTypeRow
        Dim existing_row As CodeTypeRow
        For Each obj As CodeType In Me._entity.CodeTypeList

            ' Add CodeTypeEntity object to the CodeTypeDataTable
            Select Case True
                ' Select Case True takes the first true flag, so isNew wins over isChanged; an
                ' object with neither flag set is not written, but its children are still
                ' processed below.
                Case obj.isNew

                    ' A new object whose ID is already in the table updates that row instead of
                    ' adding a second row with the same key.
                    existing_row = tableCodeType.FindByID(obj.ID)
                    If existing_row Is Nothing Then
                        existing_row = CType(tableCodeType.NewRow(), CodeTypeRow)
                        UpdatetableCodeTypeRow(existing_row, obj)
                        tableCodeType.AddCodeTypeRow(existing_row)
                    Else
                        UpdatetableCodeTypeRow(existing_row, obj)
                    End If

                Case obj.isChanged

                    ' A changed object with no matching row is ignored rather than inserted.
                    existing_row = tableCodeType.FindByID(obj.ID)
                    If (existing_row Is Nothing = False) Then
                        UpdatetableCodeTypeRow(existing_row, obj)
                    End If
            End Select

            ' Looked up again after the insert or update, so children are written only when their
            ' parent row exists. For example, an unflagged CodeType with ID 7 absent from the
            ' table gets neither a row nor any Code rows.
            row = tableCodeType.FindByID(obj.ID)
            If (row Is Nothing = False) Then
                ' The Code table is reached through the owning DataSet, so tableCodeType must
                ' belong to a ListManagementDataset.
                LoadCodeList(obj.CodeList, obj.CodeDeletedList, CType(tableCodeType.DataSet, ListManagementDataset).Code)

            End If
        Next

        ' Deletions run after all inserts and updates, so a CodeType present in both lists is
        ' written first and then deleted.
        DeletetableCodeTypeRow(_entity.CodeTypeDeletedList, tableCodeType)


    End Sub

    ''' <summary>
    ''' Appends one Code per child row to the supplied list, each with its foreign-language rows
    ''' already loaded.
    ''' </summary>
    Private Sub LoadCode(ByVal rows As ListManagementDataset.CodeRow(), ByVal CodeList As ServiceList(Of Code))

        ' Load the CodeDataTable rows into the CodeEntity collection 
        Dim thisCode As Code
        For Each thisRow As CodeRow In rows
            ' Create the entity 
            thisCode = New Code()
            thisCode.ID = thisRow.ID
            thisCode.CT_ID = thisRow.CT_ID
            thisCode.AssignedCd = thisRow.AssignedCd
            ' A null DisplaySeqNr becomes Nothing, which UpdatetableCodeRow later detects through
            ' HasValue.
            If thisRow.IsDisplaySeqNrNull Then
                thisCode.DisplaySeqNr = Nothing
            Else
                thisCode.DisplaySeqNr = thisRow.DisplaySeqNr
            End If
            thisCode.CanEditIn = thisRow.CanEditIn
            thisCode.LongDc = thisRow.LongDc
            thisCode.Status = thisRow.Status
            thisCode.InsertStfpID = thisRow.InsertStfpID
            thisCode.InsertDt = thisRow.InsertDt
            thisCode.ModifyStfpID = thisRow.ModifyStfpID
            thisCode.ModifyDt = thisRow.ModifyDt

            ' Load Child CodeForeignLanguageRow collection into CodeEntity.CodeForeignLanguage collection
            LoadCodeForeignLanguage(thisRow.GetCodeForeignLanguageRows, thisCode.CodeForeignLanguageList)
            ' Appended only after its foreign-language list is filled.
            CodeList.Add(thisCode)
        Next

    End Sub

    ''' <summary>
    ''' Copies a Code onto a row, stamping insert and modify times for new or changed objects.
    ''' </summary>
    Private Sub UpdatetableCodeRow(ByVal row As CodeRow, ByVal obj As Code)
        row.ID = obj.ID
        row.CT_ID = obj.CT_ID
        row.AssignedCd = obj.AssignedCd
        If obj.DisplaySeqNr.HasValue Then
            row.DisplaySeqNr = obj.DisplaySeqNr
        Else
            row.SetDisplaySeqNrNull()
        End If
        row.CanEditIn = obj.CanEditIn
        row.LongDc = obj.LongDc
        row.Status = obj.Status
        row.InsertStfpID = obj.InsertStfpID
        If obj.isNew = True Then
            row.InsertDt = DateTime.UtcNow
        Else
            row.InsertDt = obj.InsertDt
        End If
        row.ModifyStfpID = obj.ModifyStfpID
        ' For a new or changed object ModifyDt becomes the current UTC time; otherwise the
        ' entity's ModifyDt is kept.
        If (obj.isChanged = True Or obj.isNew = True) Then
            row.ModifyDt = DateTime.UtcNow
        Else
            row.ModifyDt = obj.ModifyDt
        End If
    End Sub

    ''' <summary>
    ''' Looks up each deleted Code by ID, removes its foreign-language rows, then the Code row; IDs
    ''' not in the table are skipped.
    ''' </summary>
    Private Sub DeletetableCodeRow(ByVal CodeList As ServiceList(Of Code), ByVal tableCode As CodeDataTable)
        For Each thisCode As Code In CodeList
            Dim thisrow As CodeRow = tableCode.FindByID(thisCode.ID)
            If (thisrow Is Nothing = False) Then
                DeletetableCodeForeignLanguageRow(thisrow.GetCodeForeignLanguageRows)
                thisrow.Delete()
            End If
        Next
    End Sub

    Private Sub DeletetableCodeRow(ByVal rows As CodeRow())
        For Each thisrow As CodeRow In rows
            DeletetableCodeForeignLanguageRow(thisrow.GetCodeForeignLanguageRows)
            thisrow.Delete()
        Next
    End Sub
    
    ''' <summary>
    ''' Writes one CodeType's Code list into the shared Code table, then deletes that CodeType's
    ''' deleted Codes.
    ''' </summary>
    Private Sub LoadCodeList(ByVal CodeList As ServiceList(Of Code), ByVal CodeDeletedList As ServiceList(Of Code), ByVal tableCode As CodeDataTable)

        ' Load the CodeEntity collection into the CodeDataTable rows
        Dim row As CodeRow
        Dim existing_row As CodeRow
        For Each obj As Code In CodeList

            ' Add CodeEntity object to the CodeDataTable
            Select Case True
                ' The same priority as at the CodeType level: isNew is checked before isChanged.
                Case obj.isNew

                    existing_row = tableCode.FindByID(obj.ID)
                    If existing_row Is Nothing Then
                        existing_row = CType(tableCode.NewRow(), CodeRow)
                        UpdatetableCodeRow(existing_row, obj)
                        tableCode.AddCodeRow(existing_row)
                    Else
                        UpdatetableCodeRow(existing_row, obj)
                    End If

                Case obj.isChanged

                    existing_row = tableCode.FindByID(obj.ID)
                    If (existing_row Is Nothing = False) Then
                        UpdatetableCodeRow(existing_row, obj)
                    End If
            End Select

            ' Foreign-language rows are written only for Codes whose row is present after the step
            ' above.
            row = tableCode.FindByID(obj.ID)
            If (row Is Nothing = False) Then
                ' The CodeForeignLanguage table is taken from the same owning
                ' ListManagementDataset.
                LoadCodeForeignLanguageList(obj.CodeForeignLanguageList, obj.CodeForeignLanguageDeletedList, CType(tableCode.DataSet, ListManagementDataset).CodeForeignLanguage)

            End If
        Next

        ' Runs after this list's inserts and updates, and only for Codes of a CodeType that
        ' reached the write step.
        DeletetableCodeRow(CodeDeletedList, tableCode)


    End Sub

    ''' <summary>
    ''' Leaf level: copies each foreign-language row into a new object with no further children.
    ''' </summary>
    Private Sub LoadCodeForeignLanguage(ByVal rows As ListManagementDataset.CodeForeignLanguageRow(), ByVal CodeForeignLanguageList As ServiceList(Of CodeForeignLanguage))

        ' Load the CodeForeignLanguageDataTable rows into the CodeForeignLanguageEntity collection 
        Dim thisCodeForeignLanguage As CodeForeignLanguage
        For Each thisRow As CodeForeignLanguageRow In rows

            ' Create the entity CodeForeignLanguage
            thisCodeForeignLanguage = New CodeForeignLanguage()
            thisCodeForeignLanguage.ID = thisRow.ID
            thisCodeForeignLanguage.Code_ID = thisRow.Code_ID
            thisCodeForeignLanguage.OutputLanguageCd = thisRow.OutputLanguageCd
            thisCodeForeignLanguage.LongDC = thisRow.LongDC
            thisCodeForeignLanguage.InsertStfpID = thisRow.InsertStfpID
            thisCodeForeignLanguage.Insertdt = thisRow.Insertdt
            thisCodeForeignLanguage.ModifyStfpID = thisRow.ModifyStfpID
            thisCodeForeignLanguage.ModifyDt = thisRow.ModifyDt

            CodeForeignLanguageList.Add(thisCodeForeignLanguage)
        Next

    End Sub

    ''' <summary>
    ''' Copies a CodeForeignLanguage onto a row, using the same UTC stamping rules as the Code
    ''' level.
    ''' </summary>
    Private Sub UpdatetableCodeForeignLanguageRow(ByVal row As CodeForeignLanguageRow, ByVal obj As CodeForeignLanguage)
        row.ID = obj.ID
        row.Code_ID = obj.Code_ID
        row.OutputLanguageCd = obj.OutputLanguageCd
        row.LongDC = obj.LongDC
        row.InsertStfpID = obj.InsertStfpID
        If obj.isNew = True Then
            row.Insertdt = DateTime.UtcNow
        Else
            row.Insertdt = obj.Insertdt
        End If
        row.ModifyStfpID = obj.ModifyStfpID
        If (obj.isChanged = True Or obj.isNew = True) Then
            row.ModifyDt = DateTime.UtcNow
        Else
            row.ModifyDt = obj.ModifyDt
        End If
    End Sub

    ''' <summary>
    ''' Deletes rows by the IDs of the listed objects; IDs not found in the table are skipped.
    ''' </summary>
    Private Sub DeletetableCodeForeignLanguageRow(ByVal CodeForeignLanguageList As ServiceList(Of CodeForeignLanguage), ByVal tableCodeForeignLanguage As CodeForeignLanguageDataTable)
        For Each thisCodeForeignLanguage As CodeForeignLanguage In CodeForeignLanguageList
            Dim thisrow As CodeForeignLanguageRow = tableCodeForeignLanguage.FindByID(thisCodeForeignLanguage.ID)
            If (thisrow Is Nothing = False) Then
                thisrow.Delete()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Marks every given foreign-language row deleted; this level has no children to clear first.
    ''' </summary>
    Private Sub DeletetableCodeForeignLanguageRow(ByVal rows As CodeForeignLanguageRow())
        For Each thisrow As CodeForeignLanguageRow In rows
            thisrow.Delete()
        Next
    End Sub
    
    ''' <summary>
    ''' Leaf-level write: inserts or updates by ID according to the flags, then deletes the rows in
    ''' the deleted list.
    ''' </summary>
    Private Sub LoadCodeForeignLanguageList(ByVal CodeForeignLanguageList As ServiceList(Of CodeForeignLanguage), ByVal CodeForeignLanguageDeletedList As ServiceList(Of CodeForeignLanguage), ByVal tableCodeForeignLanguage As CodeForeignLanguageDataTable)

        ' Load the CodeForeignLanguageEntity collection into the CodeForeignLanguageDataTable rows
        Dim existing_row As CodeForeignLanguageRow
        For Each obj As CodeForeignLanguage In CodeForeignLanguageList

            ' Add CodeForeignLanguageEntity object to the CodeForeignLanguageDataTable
            Select Case True
                ' A new object whose ID is already in the table updates that row instead of adding
                ' a duplicate.
                Case obj.isNew

                    existing_row = tableCodeForeignLanguage.FindByID(obj.ID)
                    If existing_row Is Nothing Then
                        existing_row = CType(tableCodeForeignLanguage.NewRow(), CodeForeignLanguageRow)
                        UpdatetableCodeForeignLanguageRow(existing_row, obj)
                        tableCodeForeignLanguage.AddCodeForeignLanguageRow(existing_row)
                    Else
                        UpdatetableCodeForeignLanguageRow(existing_row, obj)
                    End If

                Case obj.isChanged

                    existing_row = tableCodeForeignLanguage.FindByID(obj.ID)
                    If (existing_row Is Nothing = False) Then
                        UpdatetableCodeForeignLanguageRow(existing_row, obj)
                    End If
            End Select
        Next

        ' Runs after the loop, so an item in both lists is written and then deleted.
        DeletetableCodeForeignLanguageRow(CodeForeignLanguageDeletedList, tableCodeForeignLanguage)


    End Sub

#End Region
End Class
