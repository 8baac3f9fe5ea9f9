''' <summary>
''' The typed DataSet of SynchLogConvertor: synchronisation logs with their details, and the open
''' clinics. LS_ID may be null in a log, so the log-to-detail relation has no constraints.
''' </summary>
Public Class SynchLogResultDataset
    Inherits DataSet

    ''' <summary>
    ''' None of the three table constructors calls KeyOnID. The only relation creates no
    ''' constraints, so these tables can be filled in any order.
    ''' </summary>
    Public Sub New()
        Me.DataSetName = "SynchLogResultDataset"
        Me.Tables.Add(New SynchLogResultDataTable())
        Me.Tables.Add(New SynchronizationLogDetailDataTable())
        Me.Tables.Add(New OpenClinicDataTable())
        ' Without constraints, no UniqueConstraint goes on SynchLogResult.LS_ID. Two logs may
        ' share one LS_ID, and each then returns the same detail rows. Detail rows whose LS_ID
        ' matches no log are kept.
        Me.Relations.Add("SynchLogResult_SynchronizationLogDetail", Me.SynchLogResult.Columns("LS_ID"), Me.SynchronizationLogDetail.Columns("LS_ID"), createConstraints:=False)
    End Sub

    Public ReadOnly Property SynchLogResult() As SynchLogResultDataTable
        Get
            Return CType(Me.Tables("SynchLogResult"), SynchLogResultDataTable)
        End Get
    End Property

    Public ReadOnly Property SynchronizationLogDetail() As SynchronizationLogDetailDataTable
        Get
            Return CType(Me.Tables("SynchronizationLogDetail"), SynchronizationLogDetailDataTable)
        End Get
    End Property

    Public ReadOnly Property OpenClinic() As OpenClinicDataTable
        Get
            Return CType(Me.Tables("OpenClinic"), OpenClinicDataTable)
        End Get
    End Property

    Public Class SynchLogResultDataTable
        Inherits TypedTable(Of SynchLogResultRow)

        ''' <summary>
        ''' There is no ID column here. LS_ID, which may be null, is the value the detail relation
        ''' matches on.
        ''' </summary>
        Public Sub New()
            MyBase.New("SynchLogResult", _
                "LS_ID", GetType(Guid), _
                "LAP_ID", GetType(Guid), _
                "FFLocalAgencyID", GetType(Short), _
                "FFClinicID", GetType(Integer), _
                "StartUploadDt", GetType(Date), _
                "UploadDuration", GetType(Integer), _
                "StartDownloadDt", GetType(Date), _
                "DownloadDuration", GetType(Integer), _
                "UserID", GetType(String), _
                "NbrOfErrors", GetType(Integer), _
                "Synch", GetType(String), _
                "SG_ID", GetType(Guid), _
                "SynchStartDt", GetType(Date))
        End Sub

    End Class

    ''' <summary>
    ''' This class has Is...Null checks but no Set...Null methods, so storing DBNull in one of its
    ''' columns has to go through the indexer directly.
    ''' </summary>
    Public Class SynchLogResultRow
        Inherits DataRow

        Friend Sub New(ByVal builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub

        Public Property LS_ID() As Guid
            Get
                Return Me("LS_ID")
            End Get
            Set(ByVal value As Guid)
                Me("LS_ID") = value
            End Set
        End Property

        Public Property LAP_ID() As Guid
            Get
                Return Me("LAP_ID")
            End Get
            Set(ByVal value As Guid)
                Me("LAP_ID") = value
            End Set
        End Property

        Public Property FFLocalAgencyID() As Short
            Get
                Return Me("FFLocalAgencyID")
            End Get
            Set(ByVal value As Short)
                Me("FFLocalAgencyID") = value
            End Set
        End Property

        ''' <summary>
        ''' FFClinicID is an Integer and FFLocalAgencyID a Short, the same types as in
        ''' SynchAdminDataset, so values from the two datasets compare without conversion.
        ''' </summary>
        Public Property FFClinicID() As Integer
            Get
                Return Me("FFClinicID")
            End Get
            Set(ByVal value As Integer)
                Me("FFClinicID") = value
            End Set
        End Property

        Public Property StartUploadDt() As Date
            Get
                Return Me("StartUploadDt")
            End Get
            Set(ByVal value As Date)
                Me("StartUploadDt") = value
            End Set
        End Property

        Public Property UploadDuration() As Integer
            Get
                Return Me("UploadDuration")
            End Get
            Set(ByVal value As Integer)
                Me("UploadDuration") = value
            End Set
        End Property

        Public Property StartDownloadDt() As Date
            Get
                Return Me("StartDownloadDt")
            End Get
            Set(ByVal value As Date)
                Me("StartDownloadDt") = value
            End Set
        End Property

        Public Property DownloadDuration() As Integer
            Get
                Return Me("DownloadDuration")
            End Get
            Set(ByVal value As Integer)
                Me("DownloadDuration") = value
            End Set
        End Property

        Public Property UserID() As String
            Get
                Return Me("UserID")
            End Get
            Set(ByVal value As String)
                Me("UserID") = value
            End Set
        End Property

        ''' <summary>
        ''' NbrOfErrors, Synch, SG_ID and FFLocalAgencyID have no null check, so their getters
        ''' assume a value is present and throw InvalidCastException on DBNull.
        ''' </summary>
        Public Property NbrOfErrors() As Integer
            Get
                Return Me("NbrOfErrors")
            End Get
            Set(ByVal value As Integer)
                Me("NbrOfErrors") = value
            End Set
        End Property

        Public Property Synch() As String
            Get
                Return Me("Synch")
            End Get
            Set(ByVal value As String)
                Me("Synch") = value
            End Set
        End Property

        ''' <summary>
        ''' SG_ID is a plain Guid here, and no relation in this dataset ties it to a SyncGroup row.
        ''' </summary>
        Public Property SG_ID() As Guid
            Get
                Return Me("SG_ID")
            End Get
            Set(ByVal value As Guid)
                Me("SG_ID") = value
            End Set
        End Property

        Public Property SynchStartDt() As Date
            Get
                Return Me("SynchStartDt")
            End Get
            Set(ByVal value As Date)
                Me("SynchStartDt") = value
            End Set
        End Property

        ''' <summary>
        ''' When this returns True, GetSynchronizationLogDetailRows returns an empty array.
        ''' DataRelation treats a null parent key as matching nothing, even detail rows whose own
        ''' LS_ID is null.
        ''' </summary>
        Public Function IsLS_IDNull() As Boolean
            Return Me.IsNull("LS_ID")
        End Function

        Public Function IsLAP_IDNull() As Boolean
            Return Me.IsNull("LAP_ID")
        End Function

        Public Function IsFFClinicIDNull() As Boolean
            Return Me.IsNull("FFClinicID")
        End Function

        Public Function IsStartUploadDtNull() As Boolean
            Return Me.IsNull("StartUploadDt")
        End Function

        Public Function IsUploadDurationNull() As Boolean
            Return Me.IsNull("UploadDuration")
        End Function

        Public Function IsStartDownloadDtNull() As Boolean
            Return Me.IsNull("StartDownloadDt")
        End Function

        Public Function IsDownloadDurationNull() As Boolean
            Return Me.IsNull("DownloadDuration")
        End Function

        Public Function IsUserIDNull() As Boolean
            Return Me.IsNull("UserID")
        End Function

        Public Function IsSynchStartDtNull() As Boolean
            Return Me.IsNull("SynchStartDt")
        End Function

        ''' <summary>
        ''' Matches details by LS_ID value over the unconstrained relation. No ordering by Dt is
        ''' applied to the result.
        ''' </summary>
        Public Function GetSynchronizationLogDetailRows() As SynchronizationLogDetailRow()
            Return CType(Me.GetChildRows("SynchLogResult_SynchronizationLogDetail"), SynchronizationLogDetailRow())
        End Function

    End Class

    Public Class SynchronizationLogDetailDataTable
        Inherits TypedTable(Of SynchronizationLogDetailRow)

        Public Sub New()
            ' Detail rows have no ID column, so they belong to a log only through a matching LS_ID
            ' value.
            MyBase.New("SynchronizationLogDetail", _
                "LS_ID", GetType(Guid), _
                "EventMessage", GetType(String), _
                "Dt", GetType(Date), _
                "MessageType", GetType(String))
        End Sub

    End Class

    Public Class SynchronizationLogDetailRow
        Inherits DataRow

        Friend Sub New(ByVal builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub

        Public Property LS_ID() As Guid
            Get
                Return Me("LS_ID")
            End Get
            Set(ByVal value As Guid)
                Me("LS_ID") = value
            End Set
        End Property

        Public Property EventMessage() As String
            Get
                Return Me("EventMessage")
            End Get
            Set(ByVal value As String)
                Me("EventMessage") = value
            End Set
        End Property

        Public Property Dt() As Date
            Get
                Return Me("Dt")
            End Get
            Set(ByVal value As Date)
                Me("Dt") = value
            End Set
        End Property

        Public Property MessageType() As String
            Get
                Return Me("MessageType")
            End Get
            Set(ByVal value As String)
                Me("MessageType") = value
            End Set
        End Property

        ''' <summary>
        ''' All four detail columns have null checks, and every getter throws InvalidCastException
        ''' on DBNull, so test before reading.
        ''' </summary>
        Public Function IsLS_IDNull() As Boolean
            Return Me.IsNull("LS_ID")
        End Function

        Public Function IsEventMessageNull() As Boolean
            Return Me.IsNull("EventMessage")
        End Function

        Public Function IsDtNull() As Boolean
            Return Me.IsNull("Dt")
        End Function

        Public Function IsMessageTypeNull() As Boolean
            Return Me.IsNull("MessageType")
        End Function

    End Class

    Public Class OpenClinicDataTable
        Inherits TypedTable(Of OpenClinicRow)

        Public Sub New()
            ' OpenClinic holds only an agency and clinic number pair and is in no relation. Any
            ' link to SynchLogResult rows has to be made by comparing the FFLocalAgencyID and
            ' FFClinicID values.
            MyBase.New("OpenClinic", _
                "FFLocalAgencyID", GetType(Short), _
                "FFClinicID", GetType(Integer))
        End Sub

    End Class

    Public Class OpenClinicRow
        Inherits DataRow

        Friend Sub New(ByVal builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub

        ''' <summary>
        ''' OpenClinicRow has no null helpers, so both getters throw if their column holds DBNull.
        ''' </summary>
        Public Property FFLocalAgencyID() As Short
            Get
                Return Me("FFLocalAgencyID")
            End Get
            Set(ByVal value As Short)
                Me("FFLocalAgencyID") = value
            End Set
        End Property

        Public Property FFClinicID() As Integer
            Get
                Return Me("FFClinicID")
            End Get
            Set(ByVal value As Integer)
                Me("FFClinicID") = value
            End Set
        End Property

    End Class

End Class
