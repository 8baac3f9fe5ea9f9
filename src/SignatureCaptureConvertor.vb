' Copies signature image data between the typed SignatureCaptureDataSet and a
' SignatureCaptureDataSetEntity. LoadDatasetIntoCollection builds a fresh entity from the
' SignatureImage table. LoadCollectionIntoDataset writes an entity's new and changed images into
' that table and then deletes rows for its deleted list. The private helpers take no entity
' argument and read the shared _entity field, which each public call sets first. Null handling is
' paired: a null column loaded as Guid.Empty or an empty string is written back as null.
Imports TALMEBEX.Services.Base.BusinessObjects
Imports TALMEBEX.Services.SystemAdministration.Datasets

Public Class SignatureCaptureConvertor

    Private _entity As SignatureCaptureDataSetEntity

    Public Overridable Property Entity() As SignatureCaptureDataSetEntity
        Get
            Return _entity
        End Get
        Set(ByVal value As SignatureCaptureDataSetEntity)
            _entity = value
        End Set
    End Property

#Region "Load Dataset Into BusinessObject"

    ''' <summary>
    ''' Each call replaces _entity with a new instance, dropping any entity set earlier through the
    ''' Entity property. Only the SignatureImage table is read, so Disconnected, SessionID and
    ''' ServiceMessages keep their defaults.
    ''' </summary>
    Public Overridable Function LoadDatasetIntoCollection(ByVal thisDataset As SignatureCaptureDataSet) As SignatureCaptureDataSetEntity

        _entity = New SignatureCaptureDataSetEntity
   
        '/************************************************************************************************
        '*****  Relationship - parent: SignatureImage table
        '*************************************************************************************************
        Dim thisTable As SignatureCaptureDataSet.SignatureImageDataTable = thisDataset.SignatureImage
        LoadSignatureImage(thisTable)

        Return _entity

    End Function

    Private Sub LoadSignatureImage(ByVal tableSignatureImage As SignatureCaptureDataSet.SignatureImageDataTable)
        ' Rows are appended in table order, so SignatureImageList keeps that order. ID, BFam_ID,
        ' InsertStfpId and InsertDt are read without null checks, and typed row getters throw
        ' StrongTypingException on DBNull, so those columns must hold values.
        For Each row As SignatureCaptureDataSet.SignatureImageRow In tableSignatureImage.Rows
            Dim obj As New SignatureImage
            obj.ID = row.ID
            obj.BFam_ID = row.BFam_ID

            If row.IsCapturedImageNull Then
                obj.CapturedImage = Nothing
            Else
                obj.CapturedImage = row.CapturedImage
            End If

            ' A null SPP_ID loads as Guid.Empty rather than Nothing, and
            ' UpdatetableSignatureImageRow turns Guid.Empty back into null.
            If row.IsSPP_IDNull Then
                obj.SPP_ID = Guid.Empty
            Else
                obj.SPP_ID = row.SPP_ID
            End If

            If row.IsUserTextNull Then
                obj.UserText = Nothing
            Else
                obj.UserText = row.UserText
            End If

            ' A null reason code becomes String.Empty while UserText and PersonType become
            ' Nothing. On save, String.IsNullOrEmpty maps both forms back to null.
            If row.IsNoSignatureReasonCdNull Then
                obj.NoSignatureReasonCd = String.Empty
            Else
                obj.NoSignatureReasonCd = row.NoSignatureReasonCd
            End If

            If row.IsPersonTypeNull Then
                obj.PersonType = Nothing
            Else
                obj.PersonType = row.PersonType
            End If

            obj.InsertStfpId = row.InsertStfpId
            obj.InsertDt = row.InsertDt

            If row.IsCaptureDtNull Then
                obj.CaptureDt = Nothing
            Else
                obj.CaptureDt = row.CaptureDt
            End If

            _entity.SignatureImageList.Add(obj)
        Next
    End Sub

#End Region

#Region "Load BusinessObject Into Dataset"

    ''' <summary>
    ''' entity must not be Nothing, because it is stored in _entity before LoadSignatureImageList
    ''' reads its lists. The dataset is changed in place and nothing is returned.
    ''' </summary>
    Public Overridable Sub LoadCollectionIntoDataset(ByVal thisDataset As SignatureCaptureDataSet, ByVal entity As SignatureCaptureDataSetEntity)
        _entity = entity
        
        Dim thisTable As SignatureCaptureDataSet.SignatureImageDataTable = thisDataset.SignatureImage
        LoadSignatureImageList(thisTable)

  
        
    End Sub

    Private Sub UpdatetableSignatureImageRow(ByVal row As SignatureCaptureDataSet.SignatureImageRow, ByVal obj As SignatureImage)
        row.ID = obj.ID
        row.BFam_ID = obj.BFam_ID

        If Not obj.CapturedImage Is Nothing Then
            row.CapturedImage = obj.CapturedImage
        Else
            row.SetCapturedImageNull()
        End If

        If obj.SPP_ID.HasValue AndAlso Not obj.SPP_ID.Equals(Guid.Empty) Then
            row.SPP_ID = obj.SPP_ID
        Else
            row.SetSPP_IDNull()
        End If

        If Not String.IsNullOrEmpty(obj.UserText) Then
            row.UserText = obj.UserText
        Else
            row.SetUserTextNull()
        End If


        If Not String.IsNullOrEmpty(obj.NoSignatureReasonCd) Then
            row.NoSignatureReasonCd = obj.NoSignatureReasonCd
        Else
            row.SetNoSignatureReasonCdNull()
        End If

        If Not String.IsNullOrEmpty(obj.PersonType) Then
            row.PersonType = obj.PersonType
        Else
            row.SetPersonTypeNull()
        End If

        row.InsertStfpId = obj.InsertStfpId

        ' For a new image, InsertDt is stamped with the current UTC time and any value on the
        ' object is ignored; existing images keep their stored InsertDt.
        If obj.isNew Then
            row.InsertDt = Date.UtcNow
        Else
            row.InsertDt = obj.InsertDt
        End If

        If obj.CaptureDt IsNot Nothing Then
            row.CaptureDt = obj.CaptureDt
        Else
            row.SetCaptureDtNull()
        End If
    End Sub

    Private Sub DeletetableSignatureImageRow(ByVal SignatureImageList As ServiceList(Of SignatureImage), ByVal tableSignatureImage As SignatureCaptureDataSet.SignatureImageDataTable)
        For Each obj As SignatureImage In SignatureImageList
            ' Items whose ID has no row in the table are skipped. DataRow.Delete marks an existing
            ' row as Deleted, while a row added in this session is removed outright.
            Dim Row As SignatureCaptureDataSet.SignatureImageRow = tableSignatureImage.FindByID(obj.ID)
            If Row IsNot Nothing Then
                Row.Delete()
            End If
        Next
    End Sub

    Private Sub DeletetableSignatureImageRow(ByVal rows() As SignatureCaptureDataSet.SignatureImageRow)
        For Each Row As SignatureCaptureDataSet.SignatureImageRow In rows
            Row.Delete()
        Next
    End Sub
    Private Sub LoadSignatureImageList(ByVal tableSignatureImage As SignatureCaptureDataSet.SignatureImageDataTable)
        For Each obj As SignatureImage In _entity.SignatureImageList
            Dim Row As SignatureCaptureDataSet.SignatureImageRow
            ' Select Case True runs only the first matching case, so an object flagged both new
            ' and changed is handled as new. An object with neither flag leaves its row untouched.
            Select Case True
                Case obj.isNew
                    ' A new object whose ID already has a row updates that row instead of adding a
                    ' second row with the same ID.
                    Row = tableSignatureImage.FindByID(obj.ID)
                    If Row Is Nothing Then
                        Row = CType(tableSignatureImage.NewRow, SignatureCaptureDataSet.SignatureImageRow)
                        UpdatetableSignatureImageRow(Row, obj)
                        tableSignatureImage.AddSignatureImageRow(Row)
                    Else
                        UpdatetableSignatureImageRow(Row, obj)
                    End If
                Case obj.isChanged
                    ' A changed object with no matching row is skipped, not inserted.
                    Row = tableSignatureImage.FindByID(obj.ID)
                    If Row IsNot Nothing Then
                        UpdatetableSignatureImageRow(Row, obj)
                    End If
            End Select
        Next
        ' Deletes run after the updates, so an image present in both lists ends up deleted.
        DeletetableSignatureImageRow(_entity.SignatureImageDeletedList, tableSignatureImage)

    End Sub

#End Region

End Class
