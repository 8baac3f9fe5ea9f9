' Converts between the typed UITemplatesDataset and a serializable UITemplatesDatasetEntity
' holding UIOutputTemplate objects. UITemplateConvertor keeps one entity in a field.
' LoadDatasetIntoCollection replaces that entity with a new one built from the UIOutputTemplate
' table, and LoadCollectionIntoDataset adopts a caller's entity and applies its pending adds,
' updates and deletes to that table. The write-back pass reads each object's isNew and isChanged
' flags, stamps insert and modify times in UTC, and applies the deleted list last. DisplaySeqNr is
' the one column whose database null is carried as an empty nullable byte.
Imports System
Imports System.Data
Imports System.Data.SqlTypes
Imports System.Runtime.Serialization
Imports TALMEBEX.Services.Base.BusinessObjects
Imports TALMEBEX.Services.Base.DataAccess
Imports TALMEBEX.Services.SystemAdministration.Datasets

#Region " UITemplateConvertor "

Public Class UITemplateConvertor

    ''' <summary>
    ''' Both public Load methods set this and every private helper reads it, so those helpers rely
    ''' on a Load call having run first on this instance.
    ''' </summary>
    Dim _entity As UITemplatesDatasetEntity

    Public Overridable Property Entity() As UITemplatesDatasetEntity
        Get
            Return _entity
        End Get
        Set(ByVal Value As UITemplatesDatasetEntity)
            _entity = Value
        End Set
    End Property

    ''' <summary>
    ''' A new entity is made on every call, so a previous Entity is dropped and the deleted list of
    ''' the result starts empty.
    ''' </summary>
    Public Overridable Function LoadDatasetIntoCollection(ByVal thisDataset As UITemplatesDataset) As UITemplatesDatasetEntity

        Me._entity = New UITemplatesDatasetEntity()

        Dim tableUIOutputTemplate As UITemplatesDataset.UIOutputTemplateDataTable = thisDataset.UIOutputTemplate
        Me.LoadUIOutputTemplate(tableUIOutputTemplate)

        Return Me._entity
    End Function

    ''' <summary>
    ''' Adopts the given entity as Entity and edits the rows of thisDataset in place; nothing is
    ''' returned.
    ''' </summary>
    Public Overridable Sub LoadCollectionIntoDataset(ByVal thisDataset As UITemplatesDataset, ByVal entity As UITemplatesDatasetEntity)

        Me._entity = entity

        Dim tableUIOutputTemplate As UITemplatesDataset.UIOutputTemplateDataTable = thisDataset.UIOutputTemplate
        Me.LoadUIOutputTemplateList(tableUIOutputTemplate)

    End Sub

#Region " Methods for Each Table in the Dataset "

#Region " UIOutputTemplate "

    ''' <summary>
    ''' Each row becomes a UIOutputTemplate in table order; apart from DisplaySeqNr, no column is
    ''' tested for null before it is read.
    ''' </summary>
    Private Sub LoadUIOutputTemplate(ByVal tableUIOutputTemplate As UITemplatesDataset.UIOutputTemplateDataTable)

        Dim _rows As DataRowCollection = tableUIOutputTemplate.Rows
        Dim obj As UIOutputTemplate
        Dim row As UITemplatesDataset.UIOutputTemplateRow

        For Each row In _rows
            obj = New UIOutputTemplate
            obj.ID = row.ID
            obj.Name = row.Name
            obj.CSListingCd = row.CSListingCd
            obj.Body = row.Body
            ' A null cell gives a Byte? with no value rather than 0, so a stored 0 and a missing
            ' sequence stay distinct: 0 reads as HasValue True with value 0, and null reads as
            ' HasValue False.
            If row.IsDisplaySeqNrNull Then
                obj.DisplaySeqNr = Nothing
            Else
                obj.DisplaySeqNr = row.DisplaySeqNr
            End If
            obj.CanEditIn = row.CanEditIn
            obj.UIOutputKey = row.UIOutputKey
            obj.InsertStfpID = row.InsertStfpID
            obj.InsertDt = row.InsertDt
            obj.ModifyStfpID = row.ModifyStfpID
            obj.ModifyDt = row.ModifyDt
            obj.RootReportIn = row.RootReportIn

            _entity.UIOutputTemplateList.Add(obj)
        Next

    End Sub

    ''' <summary>
    ''' Both the add and update paths use this, so the whole row, ID included, is rewritten from the
    ''' object.
    ''' </summary>
    Private Sub UpdatetableUIOutputTemplateRow _
        (ByVal row As UITemplatesDataset.UIOutputTemplateRow, ByVal obj As UIOutputTemplate)

        row.ID = obj.ID
        row.Name = obj.Name
        row.CSListingCd = obj.CSListingCd
        row.Body = obj.Body
        ' Reverses the read in LoadUIOutputTemplate: an empty DisplaySeqNr is written as a
        ' database null, so a null cell survives a load and save unchanged.
        If obj.DisplaySeqNr.HasValue Then
            row.DisplaySeqNr = obj.DisplaySeqNr
        Else
            row.SetDisplaySeqNrNull()
        End If
        row.CanEditIn = obj.CanEditIn
        row.UIOutputKey = obj.UIOutputKey
        row.InsertStfpID = obj.InsertStfpID
        ' Only a new object gets the current UTC time as InsertDt; an existing one keeps its own
        ' InsertDt.
        If obj.isNew Then
            row.InsertDt = DateTime.UtcNow
        Else
            row.InsertDt = obj.InsertDt
        End If
        row.ModifyStfpID = obj.ModifyStfpID
        ' Both calls in LoadUIOutputTemplateList come from the new or changed branch, so from
        ' there ModifyDt is always restamped with the current UTC time and the object's ModifyDt
        ' is not used.
        If obj.isChanged Or obj.isNew Then
            row.ModifyDt = DateTime.UtcNow
        Else
            row.ModifyDt = obj.ModifyDt
        End If
        row.RootReportIn = obj.RootReportIn
    End Sub

    ''' <summary>
    ''' Matches rows by ID alone and skips an ID with no row. Delete removes a row added since the
    ''' last AcceptChanges outright, while an unchanged or modified row is only marked Deleted.
    ''' </summary>
    Private Sub DeletetableUIOutputTemplateRow _
        (ByVal UIOutputTemplateList As ServiceList(Of UIOutputTemplate), ByVal tableUIOutputTemplate As UITemplatesDataset.UIOutputTemplateDataTable)

        Dim obj As UIOutputTemplate
        Dim row As UITemplatesDataset.UIOutputTemplateRow

        For Each obj In UIOutputTemplateList
            row = tableUIOutputTemplate.FindByID(obj.ID)
            If Not (row Is Nothing) Then
                row.Delete()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Deletes the given rows directly, without any ID lookup.
    ''' </summary>
    Private Sub DeletetableUIOutputTemplateRow _
        (ByVal rows As UITemplatesDataset.UIOutputTemplateRow())

        Dim row As UITemplatesDataset.UIOutputTemplateRow

        For Each row In rows
            row.Delete()
        Next
    End Sub

#End Region

#Region " Public "

    ''' <summary>
    ''' Adds and updates finish before deletions start, so an object whose ID is in both lists ends
    ''' with its row deleted.
    ''' </summary>
    Private Sub LoadUIOutputTemplateList(ByVal tableUIOutputTemplate As UITemplatesDataset.UIOutputTemplateDataTable)

        Dim obj As UIOutputTemplate
        Dim row As UITemplatesDataset.UIOutputTemplateRow
        Dim newRow As UITemplatesDataset.UIOutputTemplateRow
        Dim existingRow As UITemplatesDataset.UIOutputTemplateRow

        For Each obj In _entity.UIOutputTemplateList()
            ' Select Case True picks the first true branch: an object flagged both new and changed
            ' takes the new path, and an object with neither flag leaves the table untouched.
            Select Case True
                Case obj.isNew
                    ' A new object whose ID is already in the table updates that row instead of
                    ' adding a duplicate that the table's ID key would reject.
                    existingRow = tableUIOutputTemplate.FindByID(obj.ID)
                    If (existingRow Is Nothing) Then
                        newRow = tableUIOutputTemplate.NewRow
                        Me.UpdatetableUIOutputTemplateRow(newRow, obj)
                        tableUIOutputTemplate.AddUIOutputTemplateRow(newRow)
                    Else
                        Me.UpdatetableUIOutputTemplateRow(existingRow, obj)
                    End If
                Case obj.isChanged
                    ' A changed object with no row for its ID is skipped without error.
                    row = tableUIOutputTemplate.FindByID(obj.ID)
                    If Not (row Is Nothing) Then
                        Me.UpdatetableUIOutputTemplateRow(row, obj)
                    End If
            End Select
        Next

        Me.DeletetableUIOutputTemplateRow(_entity.UIOutputTemplateDeletedList, tableUIOutputTemplate)

    End Sub

#End Region

#End Region

End Class

#End Region

#Region " UITemplatesDatasetEntity "

''' <summary>
''' Same shape as UIImagesDatasetEntity, but carries a TALMEBEXServiceException. The lists are
''' created only by this constructor, and deserialization does not call it.
''' </summary>
<DataContract()> _
Public Class UITemplatesDatasetEntity
    Private _entityException As TALMEBEXServiceException
    Private _sessionID As Guid
    Private _UIOutputTemplateList As ServiceList(Of UIOutputTemplate)
    Private _UIOutputTemplateDeletedList As ServiceList(Of UIOutputTemplate)

    Public Sub New()

        _UIOutputTemplateList = New ServiceList(Of UIOutputTemplate)
        _UIOutputTemplateDeletedList = New ServiceList(Of UIOutputTemplate)
    End Sub

    <DataMember()> _
    Public Overridable Property EntityException() As TALMEBEXServiceException
        Get
            Return _entityException
        End Get
        Set(ByVal Value As TALMEBEXServiceException)
            _entityException = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property SessionID() As Guid
        Get
            Return _sessionID
        End Get
        Set(ByVal Value As Guid)
            _sessionID = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property UIOutputTemplateList() As ServiceList(Of UIOutputTemplate)
        Get
            Return _UIOutputTemplateList
        End Get
        Set(ByVal Value As ServiceList(Of UIOutputTemplate))
            _UIOutputTemplateList = Value
        End Set
    End Property

    ''' <summary>
    ''' LoadCollectionIntoDataset reads only the ID of each object in this list, since rows are
    ''' found by ID alone.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property UIOutputTemplateDeletedList() As ServiceList(Of UIOutputTemplate)
        Get
            Return _UIOutputTemplateDeletedList
        End Get
        Set(ByVal Value As ServiceList(Of UIOutputTemplate))
            _UIOutputTemplateDeletedList = Value
        End Set
    End Property

End Class

#End Region

#Region " UITemplate "

''' <summary>
''' Mirrors one UIOutputTemplate row; the isNew and isChanged flags the convertor reads are not
''' declared here and come through WICBusinessObject.
''' </summary>
<DataContract()> _
Public Class UIOutputTemplate
    Inherits WICBusinessObject

    Private _ID As Guid
    Private _Name As String
    Private _CSListingCd As String
    Private _Body As String
    ''' <summary>
    ''' Nullable so that no value can stand for a database null; a value is limited to the Byte
    ''' range 0 to 255.
    ''' </summary>
    Private _DisplaySeqNr As Byte?
    Private _CanEditIn As Boolean
    Private _UIOutputKey As Byte
    Private _InsertStfpID As Guid
    Private _InsertDt As DateTime
    Private _ModifyStfpID As Guid
    Private _ModifyDt As DateTime
    Private _RootReportIn As Boolean

    <DataMember()> _
    Public Overridable Property ID() As Guid
        Get
            Return _ID
        End Get
        Set(ByVal Value As Guid)
            _ID = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property Name() As String
        Get
            Return _Name
        End Get
        Set(ByVal Value As String)
            _Name = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property CSListingCd() As String
        Get
            Return _CSListingCd
        End Get
        Set(ByVal Value As String)
            _CSListingCd = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property Body() As String
        Get
            Return _Body
        End Get
        Set(ByVal Value As String)
            _Body = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property DisplaySeqNr() As Byte?
        Get
            Return _DisplaySeqNr
        End Get
        Set(ByVal Value As Byte?)
            _DisplaySeqNr = Value
        End Set
    End Property


    <DataMember()> _
    Public Overridable Property CanEditIn() As Boolean
        Get
            Return _CanEditIn
        End Get
        Set(ByVal Value As Boolean)
            _CanEditIn = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property UIOutputKey() As Byte
        Get
            Return _UIOutputKey
        End Get
        Set(ByVal Value As Byte)
            _UIOutputKey = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property InsertStfpID() As Guid
        Get
            Return _InsertStfpID
        End Get
        Set(ByVal Value As Guid)
            _InsertStfpID = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property InsertDt() As DateTime
        Get
            Return _InsertDt
        End Get
        Set(ByVal Value As DateTime)
            _InsertDt = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property ModifyStfpID() As Guid
        Get
            Return _ModifyStfpID
        End Get
        Set(ByVal Value As Guid)
            _ModifyStfpID = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property ModifyDt() As DateTime
        Get
            Return _ModifyDt
        End Get
        Set(ByVal Value As DateTime)
            _ModifyDt = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property RootReportIn() As Boolean
        Get
            Return _RootReportIn
        End Get
        Set(ByVal Value As Boolean)
            _RootReportIn = Value
        End Set
    End Property
End Class

#End Region
