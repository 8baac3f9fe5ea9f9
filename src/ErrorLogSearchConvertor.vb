' Converts the SearchErrorLogs table of an ErrorLogSearchResultsDataset into an
' ErrorLogSearchResultsDatasetEntity holding one SearchErrorLogs object per row.
' LoadDatasetIntoCollection replaces the Entity field with a new entity. LoadSearchErrorLogs then
' copies each row's columns into a new object, turning null columns into Nothing, and appends it
' to SearchErrorLogsList. Because the entity lives in a field rather than a local, the Entity
' property afterwards returns the same object the call returned, until the next load replaces it.
Imports TALMEBEX.Services.SystemAdministration.Datasets
Imports TALMEBEX.Services.SystemAdministration.DataAccess
Imports TALMEBEX.Services.Base.Exceptions
Imports TALMEBEX.Services.Base.BusinessObjects

Public Class ErrorLogSearchConvertor
#Region "Class Members"
    ''' <summary>
    ''' Shared by both public methods and by LoadSearchErrorLogs, which appends into whatever entity
    ''' this holds. It must therefore be set before that loader runs.
    ''' </summary>
    Private _entity As ErrorLogSearchResultsDatasetEntity
#End Region

#Region "Class Properties"
    Public Overridable Property Entity() As ErrorLogSearchResultsDatasetEntity
        Get
            Return _entity
        End Get
        Set(ByVal value As ErrorLogSearchResultsDatasetEntity)
            _entity = value
        End Set
    End Property
#End Region

    Public Overridable Function LoadDatasetIntoCollection(ByVal thisDataset As ErrorLogSearchResultsDataset) As ErrorLogSearchResultsDatasetEntity
        ' A fresh entity per call keeps rows from an earlier dataset from piling up. An entity
        ' returned by a previous call is left as it was.
        _entity = New ErrorLogSearchResultsDatasetEntity()
        Dim tableSearchErrorLogs As ErrorLogSearchResultsDataset.SearchErrorLogsDataTable = thisDataset.SearchErrorLogs
        LoadSearchErrorLogs(tableSearchErrorLogs)
        Return _entity
    End Function

    Public Overridable Sub LoadCollectionIntoDataset(ByVal thisDataset As ErrorLogSearchResultsDataset, ByVal entity As ErrorLogSearchResultsDatasetEntity)
        _entity = entity
    End Sub

 
    Private Sub LoadSearchErrorLogs(ByVal tableSearchErrorLogs As ErrorLogSearchResultsDataset.SearchErrorLogsDataTable)
        Dim oSearchErrorLogs As SearchErrorLogs
        Dim row As ErrorLogSearchResultsDataset.SearchErrorLogsRow
        ' Rows are added in table order, and an empty table gives an empty SearchErrorLogsList.
        For Each row In tableSearchErrorLogs.Rows
            oSearchErrorLogs = New SearchErrorLogs()
            oSearchErrorLogs.ID = row.ID
            oSearchErrorLogs.FFIDGrouping = row.FFIDGrouping
            ' Columns that may hold DBNull are tested first, because a typed row's getter throws a
            ' StrongTypingException when read on a null. The other columns here are read directly,
            ' so they are expected always to hold values.
            If row.IsStackTraceNull() Then
                oSearchErrorLogs.StackTrace = Nothing
            Else
                oSearchErrorLogs.StackTrace = row.StackTrace
            End If
            If row.IsErrorLogTypeNull Then
                oSearchErrorLogs.ErrorLogType = Nothing
            Else
                oSearchErrorLogs.ErrorLogType = row.ErrorLogType
            End If

            If row.IsDescriptionNull Then
                oSearchErrorLogs.Description = Nothing
            Else
                oSearchErrorLogs.Description = row.Description
            End If

            oSearchErrorLogs.Computer = row.Computer
            oSearchErrorLogs.Name = row.Name

            If row.IsSessionIDNull Then
                oSearchErrorLogs.SessionID = Nothing
            Else
                oSearchErrorLogs.SessionID = row.SessionID
            End If

            oSearchErrorLogs.Source = row.Source
            oSearchErrorLogs.SystemName = row.SystemName

            If row.IsStatusNull Then
                oSearchErrorLogs.Status = Nothing
            Else
                oSearchErrorLogs.Status = row.Status
            End If

            If row.IsUserIDNull Then
                oSearchErrorLogs.UserID = Nothing
            Else
                oSearchErrorLogs.UserID = row.UserID
            End If

            oSearchErrorLogs.ErrorDt = row.ErrorDt
            oSearchErrorLogs.InsertDt = row.InsertDt
            oSearchErrorLogs.DBSource = row.DBSource

            _entity.SearchErrorLogsList.Add(oSearchErrorLogs)
        Next
    End Sub
End Class
