' Converts between the typed UnappliedDeltaDataset and an UnappliedDeltaDatasetEntity holding
' LaptopDiffgram objects. The convertor keeps one entity in a field. LoadDatasetIntoCollection
' replaces that entity with a new one built from the LaptopDiffgram table.
' LoadCollectionIntoDataset adopts a caller's entity, adds or updates rows by each object's isNew
' and isChanged flags, then deletes the rows for the deleted list. Most optional columns map
' database null to an empty nullable value and back, but LS_ID, LaptopMachNm and Description each
' follow their own rule.
Imports System
Imports System.Data
Imports System.Data.SqlTypes
Imports TALMEBEX.Services.Base.BusinessObjects
Imports TALMEBEX.Services.SystemAdministration.Datasets

Public Class UnappliedDeltaConvertor
    ''' <summary>
    ''' Both public Load methods assign this and the private helpers read it, so the helpers rely on
    ''' one of those calls having run first.
    ''' </summary>
    Private _entity As UnappliedDeltaDatasetEntity

    Public Overridable Property Entity() As UnappliedDeltaDatasetEntity
        Get
            Return Me._entity
        End Get
        Set(ByVal value As UnappliedDeltaDatasetEntity)
            Me._entity = value
        End Set
    End Property

    Public Overridable Function LoadDatasetIntoCollection(ByVal thisDataset As UnappliedDeltaDataset) As UnappliedDeltaDatasetEntity
        Me._entity = New UnappliedDeltaDatasetEntity()
        Dim tableLaptopDiffgram As UnappliedDeltaDataset.LaptopDiffgramDataTable = thisDataset.LaptopDiffgram
        Me.LoadLaptopDiffgram(tableLaptopDiffgram)
        Return Me._entity
    End Function

    Public Overridable Sub LoadCollectionIntoDataset(ByVal thisDataset As UnappliedDeltaDataset, ByVal entity As UnappliedDeltaDatasetEntity)
        Me._entity = entity
        Dim tableLaptopDiffgram As UnappliedDeltaDataset.LaptopDiffgramDataTable = thisDataset.LaptopDiffgram
        Me.LoadLaptopDiffgramList(tableLaptopDiffgram)
    End Sub

#Region "Methods for Each Table in the Dataset"

#Region "LaptopDiffgram"

    ''' <summary>
    ''' Each row becomes a LaptopDiffgram in table order; ID, DatasetNm, DatasetVersion, Diffgram,
    ''' InsertDt and UpdateDt are read without a null test.
    ''' </summary>
    Private Sub LoadLaptopDiffgram(ByVal tableLaptopDiffgram As UnappliedDeltaDataset.LaptopDiffgramDataTable)
        Dim _rows As DataRowCollection = tableLaptopDiffgram.Rows
        Dim obj As LaptopDiffgram
        Dim row As UnappliedDeltaDataset.LaptopDiffgramRow

        For Each row In _rows
            obj = New LaptopDiffgram
            obj.ID = row.ID
            obj.DatasetNm = row.DatasetNm
            obj.DatasetVersion = row.DatasetVersion
            obj.Diffgram = row.Diffgram
            If row.IsLaptopMachNmNull Then
                obj.LaptopMachNm = Nothing
            Else
                obj.LaptopMachNm = row.LaptopMachNm
            End If
            If row.IsFFIDGroupingNull Then
                obj.FFIDGrouping = Nothing
            Else
                obj.FFIDGrouping = row.FFIDGrouping
            End If
            ' A null LS_ID is loaded as Guid.Empty, not as an empty value;
            ' UpdatetableLaptopDiffgramRow turns Guid.Empty back into null, so the round trip from
            ' null to Guid.Empty and back to null holds.
            If row.IsLS_IDNull Then
                obj.LS_ID = Guid.Empty
            Else
                obj.LS_ID = row.LS_ID
            End If
            obj.InsertDt = row.InsertDt
            If row.IsProcessedDtNull Then
                obj.ProcessedDt = Nothing
            Else
                obj.ProcessedDt = row.ProcessedDt
            End If
            obj.UpdateDt = row.UpdateDt
            If row.IsDescriptionNull Then
                obj.Description = Nothing
            Else
                obj.Description = row.Description
            End If
            If row.IsFFLocalAgencyIDNull Then
                obj.FFLocalAgencyID = Nothing
            Else
                obj.FFLocalAgencyID = row.FFLocalAgencyID
            End If
            If row.IsFFClinicIDNull Then
                obj.FFClinicID = Nothing
            Else
                obj.FFClinicID = row.FFClinicID
            End If
            Me._entity.LaptopDiffgramList.Add(obj)
        Next row

    End Sub

    Private Sub UpdatetableLaptopDiffgramRow(ByVal row As UnappliedDeltaDataset.LaptopDiffgramRow, ByVal obj As LaptopDiffgram)
        row.ID = obj.ID
        row.DatasetNm = obj.DatasetNm
        row.DatasetVersion = obj.DatasetVersion
        row.Diffgram = obj.Diffgram
        ' An empty string is also stored as null, so a LaptopMachNm of "" reads back as Nothing
        ' after a save and reload.
        If Not String.IsNullOrEmpty(obj.LaptopMachNm) Then
            row.LaptopMachNm = obj.LaptopMachNm
        Else
            row.SetLaptopMachNmNull()
        End If
        If obj.FFIDGrouping.HasValue Then
            row.FFIDGrouping = obj.FFIDGrouping
        Else
            row.SetFFIDGroupingNull()
        End If
        ' Both an empty LS_ID and Guid.Empty are written as null.
        If obj.LS_ID.HasValue AndAlso Not obj.LS_ID.Equals(Guid.Empty) Then
            row.LS_ID = obj.LS_ID
        Else
            row.SetLS_IDNull()
        End If
        ' Only a new object gets the current UTC time as InsertDt; UpdateDt, unlike it, is always
        ' copied from the object as given.
        If obj.isNew Then
            row.InsertDt = DateTime.UtcNow
        Else
            row.InsertDt = obj.InsertDt
        End If
        If obj.ProcessedDt.HasValue Then
            row.ProcessedDt = obj.ProcessedDt
        Else
            row.SetProcessedDtNull()
        End If
        row.UpdateDt = obj.UpdateDt
        ' Only Nothing becomes null here; an empty Description is kept as an empty string, unlike
        ' LaptopMachNm.
        If obj.Description IsNot Nothing Then
            row.Description = obj.Description
        Else
            row.SetDescriptionNull()
        End If
        If obj.FFLocalAgencyID.HasValue Then
            row.FFLocalAgencyID = obj.FFLocalAgencyID
        Else
            row.SetFFLocalAgencyIDNull()
        End If
        If obj.FFClinicID.HasValue Then
            row.FFClinicID = obj.FFClinicID
        Else
            row.SetFFClinicIDNull()
        End If
    End Sub

    ''' <summary>
    ''' Matches rows by ID alone and skips IDs with no row; Delete removes a row added since the
    ''' last AcceptChanges outright and only marks an unchanged or modified row as Deleted.
    ''' </summary>
    Private Sub DeletetableLaptopDiffgramRow(ByVal LaptopDiffgramList As ServiceList(Of LaptopDiffgram), _
                                                 ByVal tableLaptopDiffgram As UnappliedDeltaDataset.LaptopDiffgramDataTable)
        Dim obj As LaptopDiffgram
        For Each obj In LaptopDiffgramList
            Dim row As UnappliedDeltaDataset.LaptopDiffgramRow = tableLaptopDiffgram.FindByID(obj.ID)
            If Not row Is Nothing Then row.Delete()
        Next
    End Sub

    Private Sub DeletetableLaptopDiffgramRow(ByVal rows As UnappliedDeltaDataset.LaptopDiffgramRow())
        Dim row As UnappliedDeltaDataset.LaptopDiffgramRow
        For Each row In rows
            row.Delete()
        Next
    End Sub

#End Region

#Region "Public"

    ''' <summary>
    ''' Adds and updates run before deletions, so an ID present in both lists ends with its row
    ''' deleted.
    ''' </summary>
    Private Sub LoadLaptopDiffgramList(ByVal tableLaptopDiffgram As UnappliedDeltaDataset.LaptopDiffgramDataTable)
        Dim obj As LaptopDiffgram
        Dim row As UnappliedDeltaDataset.LaptopDiffgramRow
        Dim newRow As UnappliedDeltaDataset.LaptopDiffgramRow
        Dim existingRow As UnappliedDeltaDataset.LaptopDiffgramRow

        For Each obj In Me._entity.LaptopDiffgramList()
            ' The first true case wins: an object both new and changed follows the new path, and
            ' one with neither flag is skipped.
            Select Case True
                Case obj.isNew
                    ' A new object whose ID already has a row updates that row rather than adding
                    ' a duplicate that the ID key would reject.
                    existingRow = tableLaptopDiffgram.FindByID(obj.ID)
                    If (existingRow Is Nothing) Then
                        newRow = tableLaptopDiffgram.NewRow
                        Me.UpdatetableLaptopDiffgramRow(newRow, obj)
                        tableLaptopDiffgram.AddLaptopDiffgramRow(newRow)
                    Else
                        Me.UpdatetableLaptopDiffgramRow(existingRow, obj)
                    End If
                Case obj.isChanged
                    ' A changed object with no row for its ID is skipped without error.
                    row = tableLaptopDiffgram.FindByID(obj.ID)
                    If Not (row Is Nothing) Then
                        Me.UpdatetableLaptopDiffgramRow(row, obj)
                    End If
            End Select
        Next obj
        Me.DeletetableLaptopDiffgramRow(Me._entity.LaptopDiffgramDeletedList, tableLaptopDiffgram)
    End Sub

#End Region

#End Region

End Class
