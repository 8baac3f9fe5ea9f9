' Defines a serializable record with a name, a last ID, optional current limit, next start point
' and next limit, two reserve counts and insert details, plus a converter that builds a list of
' these records from a typed ForwardFacingIDDataset. LoadDatasetIntoCollection creates a fresh
' ForwardFacingIDDatasetEntity, hands the ForwardFacingID table to LoadForwardFacingID, and that
' loader appends one record per row to the entity's ForwardFacingIDList. The result lives in the
' converter's _entity field, so the converter keeps the last result until another load, the Entity
' setter or LoadCollectionIntoDataset replaces it.
Imports System.Runtime.Serialization
Imports TALMEBEX.Services.Base.BusinessObjects
<DataContract()>
Public Class ForwardFacingID
    Inherits WICBusinessObject
    ' ** Private Member Variables
    Private _ID As Guid
    Private _Name As String
    ''' <summary>
    ''' LastID is a plain Integer, unlike the three fields below, so it cannot express a missing
    ''' value; the loader turns a null column into 0.
    ''' </summary>
    Private _LastID As Integer
    ''' <summary>
    ''' Nullable, so a missing value is kept apart from a stored 0.
    ''' </summary>
    Private _CurrentLimit As Integer?
    Private _NextStartPoint As Integer?
    Private _NextLimit As Integer?
    ''' <summary>
    ''' Byte holds 0 to 255 and Short holds -32768 to 32767; the loader sets both to 0 when the
    ''' column is null.
    ''' </summary>
    Private _CacheReserveNr As Byte
    Private _LaptopReserveNr As Short
    Private _InsertStfpID As Guid
    ''' <summary>
    ''' Date is a structure, so an unset value reads as Date.MinValue, never Nothing.
    ''' </summary>
    Private _InsertDt As Date

    ' ** Public Properties

    <DataMember()> _
    Public Overridable Property ID() As Guid
        Get
            Return _ID
        End Get
        Set(ByVal value As Guid)
            _ID = value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property Name() As String
        Get
            Return _Name
        End Get
        Set(ByVal value As String)
            _Name = value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property LastID() As Integer
        Get
            Return _LastID
        End Get
        Set(ByVal value As Integer)
            _LastID = value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property CurrentLimit() As Integer?
        Get
            Return _CurrentLimit
        End Get
        Set(ByVal value As Integer?)
            _CurrentLimit = value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property NextStartPoint() As Integer?
        Get
            Return _NextStartPoint
        End Get
        Set(ByVal value As Integer?)
            _NextStartPoint = value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property NextLimit() As Integer?
        Get
            Return _NextLimit
        End Get
        Set(ByVal value As Integer?)
            _NextLimit = value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property CacheReserveNr() As Byte
        Get
            Return _CacheReserveNr
        End Get
        Set(ByVal value As Byte)
            _CacheReserveNr = value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property LaptopReserveNr() As Short
        Get
            Return _LaptopReserveNr
        End Get
        Set(ByVal value As Short)
            _LaptopReserveNr = value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property InsertStfpID() As Guid
        Get
            Return _InsertStfpID
        End Get
        Set(ByVal value As Guid)
            _InsertStfpID = value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property InsertDt() As Date
        Get
            Return _InsertDt
        End Get
        Set(ByVal value As Date)
            _InsertDt = value
        End Set
    End Property


End Class


Public Class ForwardFacingIDConvertor
    ''' <summary>
    ''' Shared by both public methods and the private loader: LoadForwardFacingID appends to
    ''' whatever entity this holds, so it must be set before the loader runs.
    ''' </summary>
    Private _entity As ForwardFacingIDDatasetEntity
    Public Overridable Property Entity() As ForwardFacingIDDatasetEntity
        Get
            Return _entity
        End Get
        Set(ByVal value As ForwardFacingIDDatasetEntity)
            _entity = value
        End Set
    End Property
    Public Overridable Function LoadDatasetIntoCollection(ByVal thisDataset As SystemAdministration.Datasets.ForwardFacingIDDataset) As ForwardFacingIDDatasetEntity
        ' A new entity on every call, so rows from an earlier load never pile up; an entity
        ' returned by an earlier call is left as it was.
        _entity = New ForwardFacingIDDatasetEntity
        Dim ForwardFacingIDTable As TALMEBEX.Services.SystemAdministration.Datasets.ForwardFacingIDDataset.ForwardFacingIDDataTable = thisDataset.ForwardFacingID
        ' Only the main list is filled; the deleted list, SessionID and EntityException keep their
        ' defaults.
        LoadForwardFacingID(ForwardFacingIDTable)

        Return _entity
    End Function
    Public Overridable Sub LoadCollectionIntoDataset(ByVal thisDataset As SystemAdministration.Datasets.ForwardFacingIDDataset, ByVal entity As ForwardFacingIDDatasetEntity)
        ' Replaces the held entity with the one passed in, which the Entity property then returns.
        _entity = entity
    End Sub
    Private Sub LoadForwardFacingID(ByVal tableForwardFacingID As TALMEBEX.Services.SystemAdministration.Datasets.ForwardFacingIDDataset.ForwardFacingIDDataTable)
        Dim rowForwardFacingID As SystemAdministration.Datasets.ForwardFacingIDDataset.ForwardFacingIDRow

        ' Each item of Rows is cast to the typed ForwardFacingIDRow; an empty table leaves the
        ' list empty.
        For Each rowForwardFacingID In tableForwardFacingID.Rows
            Dim entForwardFacingID As New ForwardFacingID
            ' ID is read without a null check, so the column must hold a value; the typed accessor
            ' throws StrongTypingException on a null column.
            entForwardFacingID.ID = rowForwardFacingID.ID
            ' Each optional column is tested with its Is...Null method first, because reading a
            ' null column through the typed property throws.
            If rowForwardFacingID.IsNameNull Then
                entForwardFacingID.Name = Nothing
            Else
                entForwardFacingID.Name = rowForwardFacingID.Name
            End If

            If rowForwardFacingID.IsLastIDNull Then
                ' Assigning Nothing to an Integer stores 0, so afterwards a null LastID and a
                ' stored 0 look the same.
                entForwardFacingID.LastID = Nothing
            Else
                entForwardFacingID.LastID = rowForwardFacingID.LastID
            End If

            If rowForwardFacingID.IsCurrentLimitNull Then
                ' CurrentLimit is an Integer?, so a null column stays null here instead of
                ' becoming 0.
                entForwardFacingID.CurrentLimit = Nothing
            Else
                entForwardFacingID.CurrentLimit = rowForwardFacingID.CurrentLimit
            End If

            If rowForwardFacingID.IsNextStartPointNull Then
                entForwardFacingID.NextStartPoint = Nothing
            Else
                entForwardFacingID.NextStartPoint = rowForwardFacingID.NextStartPoint
            End If

            If rowForwardFacingID.IsNextLimitNull Then
                entForwardFacingID.NextLimit = Nothing
            Else
                entForwardFacingID.NextLimit = rowForwardFacingID.NextLimit
            End If

            If rowForwardFacingID.IsCacheReserveNrNull Then
                ' Nothing becomes 0 for the Byte and Short reserve counts too.
                entForwardFacingID.CacheReserveNr = Nothing
            Else
                entForwardFacingID.CacheReserveNr = rowForwardFacingID.CacheReserveNr
            End If

            If rowForwardFacingID.IsLaptopReserveNrNull Then
                entForwardFacingID.LaptopReserveNr = Nothing
            Else
                entForwardFacingID.LaptopReserveNr = rowForwardFacingID.LaptopReserveNr
            End If

            If rowForwardFacingID.IsInsertStfpIDNull Then
                ' Nothing gives the Guid default here; for InsertDt below it gives Date.MinValue,
                ' so a row with a null insert date yields a record whose InsertDt equals
                ' Date.MinValue.
                entForwardFacingID.InsertStfpID = Nothing
            Else
                entForwardFacingID.InsertStfpID = rowForwardFacingID.InsertStfpID
            End If

            If rowForwardFacingID.IsInsertDtNull Then
                entForwardFacingID.InsertDt = Nothing
            Else
                entForwardFacingID.InsertDt = rowForwardFacingID.InsertDt
            End If

            ' Records are appended in the table's row order, one per row, with no check for
            ' duplicate IDs.
            _entity.ForwardFacingIDList.Add(entForwardFacingID)
        Next
    End Sub

End Class
