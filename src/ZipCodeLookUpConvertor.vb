
' Converts between the typed ZipCodeLookUpDataset and the serializable ZipCodeLookUpDatasetEntity.
' Reading copies county rows into a new entity held in the Entity property, with each county's
' child zipcode rows nested under it, and then copies the city and state rows. Writing back
' touches only zipcodes: for each county it inserts or updates rows for new or changed items, then
' deletes the rows listed as removed. A missing city is a database null in the dataset and
' Guid.Empty in the objects.
Imports TALMEBEX.Services.SystemAdministration.DAL
Imports TALMEBEX.Services.Base.BusinessObjects

Public Class ZipCodeLookUpConvertor

    ''' <summary>
    ''' LoadCounty, LoadCity and LoadState add into this shared entity, so it must be set before any
    ''' of them runs.
    ''' </summary>
    Public Overridable Property Entity() As ZipCodeLookUpDatasetEntity

    Public Overridable Function LoadDatasetIntoCollection(ByVal thisDataset As Datasets.ZipCodeLookUpDataset) As ZipCodeLookUpDatasetEntity

        ' A fresh entity on each call keeps lists from an earlier load from accumulating.
        Entity = New ZipCodeLookUpDatasetEntity

        LoadCounty(thisDataset.County)
        LoadCity(thisDataset.City)
        LoadState(thisDataset.State)

        Return Entity

    End Function
    ''' <summary>
    ''' Only each county's ZipcodeList and ZipcodeDeletedList are applied; the entity's county, city
    ''' and state lists are not written back.
    ''' </summary>
    Public Overridable Sub LoadCollectionIntoDataset(ByVal thisDataset As Datasets.ZipCodeLookUpDataset, ByVal entity As ZipCodeLookUpDatasetEntity)
        Me.Entity = entity
        For Each countyItem As County In entity.CountyList
            LoadZipcodeList(countyItem.ZipcodeList, countyItem.ZipcodeDeletedList, thisDataset.Zipcode)
        Next
    End Sub
    Private Sub LoadCounty(ByVal tableCounty As Datasets.ZipCodeLookUpDataset.CountyDataTable)

        For Each row As Datasets.ZipCodeLookUpDataset.CountyRow In tableCounty.Rows
            Dim _County As New County

            _County.ID = row.ID
            _County.CountyName = row.CountyName
            _County.County_Post_Num = row.County_Post_Num

            ' GetZipcodeRows follows the dataset relation from this county to its zipcode rows,
            ' which nests each county's zipcodes under it.
            LoadZipcode(row.GetZipcodeRows, _County.ZipcodeList)
            Entity.CountyList.Add(_County)
        Next

    End Sub

    Private Sub LoadZipcode(ByVal rows As Datasets.ZipCodeLookUpDataset.ZipcodeRow(), ByVal ZipcodeList As ServiceList(Of Zipcode))

        For Each row As Datasets.ZipCodeLookUpDataset.ZipcodeRow In rows
            Dim _Zipcode As New Zipcode
            _Zipcode.ID = row.ID
            _Zipcode.ZIPCODE = row.ZIPCODE
            _Zipcode.State_ID = row.State_ID
            _Zipcode.County_ID = row.County_ID
            ' A null City_ID becomes Guid.Empty, and UpdatetableZipcodeRow turns it back into a
            ' null on write.
            If row.IsCity_IDNull Then
                _Zipcode.City_ID = System.Guid.Empty
            Else
                _Zipcode.City_ID = row.City_ID
            End If

            ZipcodeList.Add(_Zipcode)
        Next


    End Sub

    Private Sub UpdatetableZipcodeRow(ByVal row As Datasets.ZipCodeLookUpDataset.ZipcodeRow, ByVal obj As Zipcode)

        row.ID = obj.ID
        row.ZIPCODE = obj.ZIPCODE
        row.State_ID = obj.State_ID
        row.County_ID = obj.County_ID
        ' Nothing and Guid.Empty both clear the column, so a zipcode that was loaded without a
        ' city round-trips as null.
        If obj.City_ID.HasValue Then
            If Not obj.City_ID.Equals(System.Guid.Empty) Then
                row.City_ID = obj.City_ID
            Else
                row.SetCity_IDNull()
            End If
        Else
            row.SetCity_IDNull()
        End If


    End Sub

    Private Sub DeletetableZipcodeRow(ByVal ZipcodeList As ServiceList(Of Zipcode), ByVal tableZipcode As Datasets.ZipCodeLookUpDataset.ZipcodeDataTable)

        For Each obj As Zipcode In ZipcodeList
            Dim row As Datasets.ZipCodeLookUpDataset.ZipcodeRow

            ' FindByID looks up the row by the table's primary key; an ID that is no longer in the
            ' table is skipped silently.
            row = tableZipcode.FindByID(obj.ID)
            If Not row Is Nothing Then row.Delete()

        Next

    End Sub
    Private Sub DeletetableZipcodeRow(ByVal rows As Datasets.ZipCodeLookUpDataset.ZipcodeRow())

        For Each row As Datasets.ZipCodeLookUpDataset.ZipcodeRow In rows
            row.Delete()
        Next

    End Sub
    Private Sub LoadZipcodeList(ByVal ZipcodeList As ServiceList(Of Zipcode), _
                                  ByVal ZipcodeDeletedList As ServiceList(Of Zipcode), _
                                  ByVal tableZipcode As Datasets.ZipCodeLookUpDataset.ZipcodeDataTable)
        Dim rowNew As Datasets.ZipCodeLookUpDataset.ZipcodeRow
        Dim rowChanged As Datasets.ZipCodeLookUpDataset.ZipcodeRow

        For Each BusinessObject As Zipcode In ZipcodeList

            ' Select Case True runs the first case that is true, so an object flagged both new and
            ' changed takes the insert path, and unchanged objects are left alone.
            Select Case True
                Case BusinessObject.isNew

                    rowNew = tableZipcode.FindByID(BusinessObject.ID)

                    ' A new object whose ID is already in the table updates that row instead of
                    ' adding a second row with the same key.
                    If rowNew Is Nothing Then
                        rowNew = tableZipcode.NewRow
                        UpdatetableZipcodeRow(rowNew, BusinessObject)
                        tableZipcode.AddZipcodeRow(rowNew)
                    Else
                        UpdatetableZipcodeRow(rowNew, BusinessObject)
                    End If

                Case BusinessObject.isChanged

                    rowChanged = tableZipcode.FindByID(BusinessObject.ID)
                    ' A changed object that has no matching row is ignored rather than inserted.
                    If Not rowChanged Is Nothing Then
                        UpdatetableZipcodeRow(rowChanged, BusinessObject)
                    End If

                Case Else


            End Select

        Next


        ' Deletions run after the inserts and updates, so an ID present in both lists ends up
        ' deleted.
        DeletetableZipcodeRow(ZipcodeDeletedList, tableZipcode)

    End Sub

    Private Sub LoadCity(ByVal tableCity As Datasets.ZipCodeLookUpDataset.CityDataTable)

        For Each row As Datasets.ZipCodeLookUpDataset.CityRow In tableCity.Rows
            Dim _City As New City

            _City.ID = row.ID
            _City.CityName = row.CityName


            Entity.CityList.Add(_City)
        Next
    End Sub
    Private Sub LoadState(ByVal tableState As Datasets.ZipCodeLookUpDataset.StateDataTable)

        For Each row As Datasets.ZipCodeLookUpDataset.StateRow In tableState.Rows
            Dim _State As New State

            _State.StateName = row.StateName

            _State.ID = row.ID
            _State.StateAbbreviation = row.StateAbbreviation

            Entity.StateList.Add(_State)
        Next


    End Sub


End Class
