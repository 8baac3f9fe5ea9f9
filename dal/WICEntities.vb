Imports System.Data.Entity.Core.EntityClient
Imports System.Data.Entity.Core.Metadata.Edm
Imports System.Data.Entity.Core.Objects
Imports System.Data.Entity.Core.Objects.DataClasses

<Assembly: EdmSchema()>
<Assembly: EdmRelationship("WICModel", "FK_EBTMessageLogResponse_EBTMessageLog", "EBTMessageLog", RelationshipMultiplicity.One, GetType(EBTMessageLogEntity), "EBTMessageLogResponse", RelationshipMultiplicity.Many, GetType(EBTMessageLogResponseEntity), True)>

''' <summary>
''' The Entity Framework context of the EBT message logs (model WICEntities.csdl/.ssdl/.msl).
''' </summary>
Public Class WICEntities
    Inherits ObjectContext

    ''' <summary>
    ''' Opens the context on a connection whose metadata names the WICEntities model.
    ''' </summary>
    Public Sub New(ByVal connection As EntityConnection)
        ' The second argument is the default container name. Entity set names such as
        ' "EBTMessageLogEntities" are therefore resolved in the WICEntities container of the
        ' metadata the connection was built with.
        MyBase.New(connection, "WICEntities")
        ' With lazy loading on, the first read of EBTMessageLogResponses on a log attached to this
        ' context queries its responses from the store, so no explicit Load or Include is needed.
        ' On a detached log nothing is loaded.
        Me.ContextOptions.LazyLoadingEnabled = True
    End Sub

    ''' <summary>
    ''' CreateObjectSet runs on every read, so each access returns a new ObjectSet object over the
    ''' same tracked entities. The set name must match the model exactly, or the call throws.
    ''' </summary>
    Public ReadOnly Property EBTMessageLogEntities() As ObjectSet(Of EBTMessageLogEntity)
        Get
            Return Me.CreateObjectSet(Of EBTMessageLogEntity)("EBTMessageLogEntities")
        End Get
    End Property

    ''' <summary>
    ''' Responses can be added here directly or through an attached log's EBTMessageLogResponses
    ''' collection; either way the same context tracks them.
    ''' </summary>
    Public ReadOnly Property EBTMessageLogResponseEntities() As ObjectSet(Of EBTMessageLogResponseEntity)
        Get
            Return Me.CreateObjectSet(Of EBTMessageLogResponseEntity)("EBTMessageLogResponseEntities")
        End Get
    End Property

    Public ReadOnly Property EBTOnlineFileSequences() As ObjectSet(Of EBTOnlineFileSequence)
        Get
            Return Me.CreateObjectSet(Of EBTOnlineFileSequence)("EBTOnlineFileSequences")
        End Get
    End Property

End Class

''' <summary>
''' One EBT message log, with its responses.
''' </summary>
<EdmEntityType(NamespaceName:="WICModel", Name:="EBTMessageLogEntity")>
Public Class EBTMessageLogEntity
    Inherits EntityObject

    ''' <summary>
    ''' Backing fields are written only inside the property setters, between ReportPropertyChanging
    ''' and ReportPropertyChanged, so the context sees every change. The factory goes through the
    ''' setters too.
    ''' </summary>
    Private _ID As Guid
    Private _Incf_ID As Guid
    Private _EBTMessageTypeCd As String
    ''' <summary>
    ''' DateTimeOffset keeps the offset with the time, while _InsertDt is a plain Date. Only
    ''' EBTMessageDt records which offset its time was taken in.
    ''' </summary>
    Private _EBTMessageDt As DateTimeOffset
    Private _EBTMessageContentsXML As String
    Private _InsertStfpID As Guid
    Private _InsertDt As Date

    ''' <summary>
    ''' Sets every non-nullable scalar through its setter and returns a new, detached entity with an
    ''' empty response collection. It reaches the store only after being added to
    ''' EBTMessageLogEntities and SaveChanges is called on the context.
    ''' </summary>
    Public Shared Function CreateEBTMessageLogEntity(ByVal ID As Guid, ByVal Incf_ID As Guid, ByVal EBTMessageTypeCd As String, ByVal EBTMessageDt As DateTimeOffset, ByVal EBTMessageContentsXML As String, ByVal InsertStfpID As Guid, ByVal InsertDt As Date) As EBTMessageLogEntity
        Dim entity As New EBTMessageLogEntity()
        entity.ID = ID
        entity.Incf_ID = Incf_ID
        entity.EBTMessageTypeCd = EBTMessageTypeCd
        entity.EBTMessageDt = EBTMessageDt
        entity.EBTMessageContentsXML = EBTMessageContentsXML
        entity.InsertStfpID = InsertStfpID
        entity.InsertDt = InsertDt
        Return entity
    End Function

    ''' <summary>
    ''' ID is the entity key, and the change tracker refuses changes to the key of a tracked entity.
    ''' The setter therefore reports and stores only a different value, and reassigning the same ID
    ''' does nothing.
    ''' </summary>
    <EdmScalarProperty(EntityKeyProperty:=True, IsNullable:=False)>
    Public Property ID() As Guid
        Get
            Return Me._ID
        End Get
        Set(ByVal value As Guid)
            If Me._ID <> value Then
                ' The change must be reported before the field is written, so the tracker can
                ' capture the original value, and reported as finished after it, so the entry
                ' records the new one.
                Me.ReportPropertyChanging("ID")
                Me._ID = value
                Me.ReportPropertyChanged("ID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Incf_ID is required by the model and by CreateEBTMessageLogEntity. A default-constructed
    ''' entity holds Guid.Empty here until it is set.
    ''' </summary>
    <EdmScalarProperty(IsNullable:=False)>
    Public Property Incf_ID() As Guid
        Get
            Return Me._Incf_ID
        End Get
        Set(ByVal value As Guid)
            ' Unlike ID, this and the other non-key setters report a change on every assignment,
            ' even when the new value equals the current one.
            Me.ReportPropertyChanging("Incf_ID")
            Me._Incf_ID = value
            Me.ReportPropertyChanged("Incf_ID")
        End Set
    End Property

    <EdmScalarProperty(IsNullable:=False)>
    Public Property EBTMessageTypeCd() As String
        Get
            Return Me._EBTMessageTypeCd
        End Get
        Set(ByVal value As String)
            Me.ReportPropertyChanging("EBTMessageTypeCd")
            Me._EBTMessageTypeCd = value
            Me.ReportPropertyChanged("EBTMessageTypeCd")
        End Set
    End Property

    <EdmScalarProperty(IsNullable:=False)>
    Public Property EBTMessageDt() As DateTimeOffset
        Get
            Return Me._EBTMessageDt
        End Get
        Set(ByVal value As DateTimeOffset)
            Me.ReportPropertyChanging("EBTMessageDt")
            Me._EBTMessageDt = value
            Me.ReportPropertyChanged("EBTMessageDt")
        End Set
    End Property

    ''' <summary>
    ''' Non-nullable in the model. The XML is kept as one string and is neither parsed nor checked
    ''' here.
    ''' </summary>
    <EdmScalarProperty(IsNullable:=False)>
    Public Property EBTMessageContentsXML() As String
        Get
            Return Me._EBTMessageContentsXML
        End Get
        Set(ByVal value As String)
            Me.ReportPropertyChanging("EBTMessageContentsXML")
            Me._EBTMessageContentsXML = value
            Me.ReportPropertyChanged("EBTMessageContentsXML")
        End Set
    End Property

    ''' <summary>
    ''' This entity carries only insert stamps; unlike EBTOnlineFileSequence, it has no modify
    ''' stamps to update after creation.
    ''' </summary>
    <EdmScalarProperty(IsNullable:=False)>
    Public Property InsertStfpID() As Guid
        Get
            Return Me._InsertStfpID
        End Get
        Set(ByVal value As Guid)
            Me.ReportPropertyChanging("InsertStfpID")
            Me._InsertStfpID = value
            Me.ReportPropertyChanged("InsertStfpID")
        End Set
    End Property

    <EdmScalarProperty(IsNullable:=False)>
    Public Property InsertDt() As Date
        Get
            Return Me._InsertDt
        End Get
        Set(ByVal value As Date)
            Me.ReportPropertyChanging("InsertDt")
            Me._InsertDt = value
            Me.ReportPropertyChanged("InsertDt")
        End Set
    End Property

    ''' <summary>
    ''' The namespace, relationship name and end name must match the assembly-level EdmRelationship
    ''' attribute. This property exposes the many end, so one log holds any number of responses,
    ''' including none.
    ''' </summary>
    <EdmRelationshipNavigationProperty("WICModel", "FK_EBTMessageLogResponse_EBTMessageLog", "EBTMessageLogResponse")>
    Public ReadOnly Property EBTMessageLogResponses() As EntityCollection(Of EBTMessageLogResponseEntity)
        Get
            ' Here the relationship is named with its namespace in one string, unlike the
            ' attribute above, which takes namespace and name separately. A name that matches no
            ' relationship makes this call throw.
            Return CType(Me, IEntityWithRelationships).RelationshipManager.GetRelatedCollection(Of EBTMessageLogResponseEntity)("WICModel.FK_EBTMessageLogResponse_EBTMessageLog", "EBTMessageLogResponse")
        End Get
    End Property

End Class

''' <summary>
''' One response to an EBT message log.
''' </summary>
<EdmEntityType(NamespaceName:="WICModel", Name:="EBTMessageLogResponseEntity")>
Public Class EBTMessageLogResponseEntity
    Inherits EntityObject

    Private _ID As Guid
    Private _EBTML_ID As Guid
    ''' <summary>
    ''' _ResendDt is this class's only nullable value-type field; the two nullable strings are
    ''' EBTHostReturnCd and EBTMessageResponseContentsXML.
    ''' </summary>
    Private _ResendDt As Nullable(Of DateTimeOffset)
    Private _DispositionDt As DateTimeOffset
    Private _DispositionCd As String
    Private _EBTHostReturnCd As String
    Private _EBTMessageResponseContentsXML As String
    Private _InsertStfpID As Guid
    Private _InsertDt As Date

    ''' <summary>
    ''' Takes only the non-nullable values; ResendDt, EBTHostReturnCd and
    ''' EBTMessageResponseContentsXML stay Nothing until set. The response is detached and must be
    ''' added to the context before it can be saved.
    ''' </summary>
    Public Shared Function CreateEBTMessageLogResponseEntity(ByVal ID As Guid, ByVal EBTML_ID As Guid, ByVal DispositionDt As DateTimeOffset, ByVal DispositionCd As String, ByVal InsertStfpID As Guid, ByVal InsertDt As Date) As EBTMessageLogResponseEntity
        Dim entity As New EBTMessageLogResponseEntity()
        entity.ID = ID
        entity.EBTML_ID = EBTML_ID
        entity.DispositionDt = DispositionDt
        entity.DispositionCd = DispositionCd
        entity.InsertStfpID = InsertStfpID
        entity.InsertDt = InsertDt
        Return entity
    End Function

    ''' <summary>
    ''' This is the entity key, guarded the same way as the log's ID: an equal value changes nothing
    ''' and reports nothing.
    ''' </summary>
    <EdmScalarProperty(EntityKeyProperty:=True, IsNullable:=False)>
    Public Property ID() As Guid
        Get
            Return Me._ID
        End Get
        Set(ByVal value As Guid)
            If Me._ID <> value Then
                Me.ReportPropertyChanging("ID")
                Me._ID = value
                Me.ReportPropertyChanged("ID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Required, and set by the factory. On a default-constructed response it stays Guid.Empty
    ''' until assigned.
    ''' </summary>
    <EdmScalarProperty(IsNullable:=False)>
    Public Property EBTML_ID() As Guid
        Get
            Return Me._EBTML_ID
        End Get
        Set(ByVal value As Guid)
            Me.ReportPropertyChanging("EBTML_ID")
            Me._EBTML_ID = value
            Me.ReportPropertyChanged("EBTML_ID")
        End Set
    End Property

    ''' <summary>
    ''' Both the type and the model allow no value, so Nothing means not set. Reading .Value without
    ''' checking HasValue throws InvalidOperationException.
    ''' </summary>
    <EdmScalarProperty(IsNullable:=True)>
    Public Property ResendDt() As Nullable(Of DateTimeOffset)
        Get
            Return Me._ResendDt
        End Get
        Set(ByVal value As Nullable(Of DateTimeOffset))
            Me.ReportPropertyChanging("ResendDt")
            Me._ResendDt = value
            Me.ReportPropertyChanged("ResendDt")
        End Set
    End Property

    ''' <summary>
    ''' Unlike ResendDt, DispositionDt is required, so the factory takes it as an argument.
    ''' </summary>
    <EdmScalarProperty(IsNullable:=False)>
    Public Property DispositionDt() As DateTimeOffset
        Get
            Return Me._DispositionDt
        End Get
        Set(ByVal value As DateTimeOffset)
            Me.ReportPropertyChanging("DispositionDt")
            Me._DispositionDt = value
            Me.ReportPropertyChanged("DispositionDt")
        End Set
    End Property

    <EdmScalarProperty(IsNullable:=False)>
    Public Property DispositionCd() As String
        Get
            Return Me._DispositionCd
        End Get
        Set(ByVal value As String)
            Me.ReportPropertyChanging("DispositionCd")
            Me._DispositionCd = value
            Me.ReportPropertyChanged("DispositionCd")
        End Set
    End Property

    ''' <summary>
    ''' Nullable in the model and left out of the factory, so a new response holds Nothing here
    ''' until this is assigned.
    ''' </summary>
    <EdmScalarProperty(IsNullable:=True)>
    Public Property EBTHostReturnCd() As String
        Get
            Return Me._EBTHostReturnCd
        End Get
        Set(ByVal value As String)
            Me.ReportPropertyChanging("EBTHostReturnCd")
            Me._EBTHostReturnCd = value
            Me.ReportPropertyChanged("EBTHostReturnCd")
        End Set
    End Property

    ''' <summary>
    ''' Response XML is optional, unlike the log's EBTMessageContentsXML, which the model marks
    ''' non-nullable.
    ''' </summary>
    <EdmScalarProperty(IsNullable:=True)>
    Public Property EBTMessageResponseContentsXML() As String
        Get
            Return Me._EBTMessageResponseContentsXML
        End Get
        Set(ByVal value As String)
            Me.ReportPropertyChanging("EBTMessageResponseContentsXML")
            Me._EBTMessageResponseContentsXML = value
            Me.ReportPropertyChanged("EBTMessageResponseContentsXML")
        End Set
    End Property

    <EdmScalarProperty(IsNullable:=False)>
    Public Property InsertStfpID() As Guid
        Get
            Return Me._InsertStfpID
        End Get
        Set(ByVal value As Guid)
            Me.ReportPropertyChanging("InsertStfpID")
            Me._InsertStfpID = value
            Me.ReportPropertyChanged("InsertStfpID")
        End Set
    End Property

    <EdmScalarProperty(IsNullable:=False)>
    Public Property InsertDt() As Date
        Get
            Return Me._InsertDt
        End Get
        Set(ByVal value As Date)
            Me.ReportPropertyChanging("InsertDt")
            Me._InsertDt = value
            Me.ReportPropertyChanged("InsertDt")
        End Set
    End Property

End Class

''' <summary>
''' The next file number of one EBT online batch.
''' </summary>
<EdmEntityType(NamespaceName:="WICModel", Name:="EBTOnlineFileSequence")>
Public Class EBTOnlineFileSequence
    Inherits EntityObject

    Private _ID As Guid
    Private _BatchCd As String
    ''' <summary>
    ''' _NextID is zero on a new instance until the factory or the setter assigns it.
    ''' </summary>
    Private _NextID As Integer
    Private _InsertStfpID As Guid
    Private _InsertDt As Date
    Private _ModifyStfpID As Guid
    Private _ModifyDt As Date

    ''' <summary>
    ''' The argument order differs from the property order: NextID comes last, after ModifyDt, so
    ''' positional callers must pass it seventh. The modify stamps are non-nullable, so a new row
    ''' must also be given them at creation.
    ''' </summary>
    Public Shared Function CreateEBTOnlineFileSequence(ByVal ID As Guid, ByVal BatchCd As String, ByVal InsertStfpID As Guid, ByVal InsertDt As Date, ByVal ModifyStfpID As Guid, ByVal ModifyDt As Date, ByVal NextID As Integer) As EBTOnlineFileSequence
        Dim entity As New EBTOnlineFileSequence()
        entity.ID = ID
        entity.BatchCd = BatchCd
        entity.InsertStfpID = InsertStfpID
        entity.InsertDt = InsertDt
        entity.ModifyStfpID = ModifyStfpID
        entity.ModifyDt = ModifyDt
        entity.NextID = NextID
        Return entity
    End Function

    <EdmScalarProperty(EntityKeyProperty:=True, IsNullable:=False)>
    Public Property ID() As Guid
        Get
            Return Me._ID
        End Get
        Set(ByVal value As Guid)
            If Me._ID <> value Then
                Me.ReportPropertyChanging("ID")
                Me._ID = value
                Me.ReportPropertyChanged("ID")
            End If
        End Set
    End Property

    <EdmScalarProperty(IsNullable:=False)>
    Public Property BatchCd() As String
        Get
            Return Me._BatchCd
        End Get
        Set(ByVal value As String)
            Me.ReportPropertyChanging("BatchCd")
            Me._BatchCd = value
            Me.ReportPropertyChanged("BatchCd")
        End Set
    End Property

    ''' <summary>
    ''' Stores any Integer it is given, zero and negatives included. Advancing the number is up to
    ''' the caller, and the new value is saved like any other property.
    ''' </summary>
    <EdmScalarProperty(IsNullable:=False)>
    Public Property NextID() As Integer
        Get
            Return Me._NextID
        End Get
        Set(ByVal value As Integer)
            Me.ReportPropertyChanging("NextID")
            Me._NextID = value
            Me.ReportPropertyChanged("NextID")
        End Set
    End Property

    <EdmScalarProperty(IsNullable:=False)>
    Public Property InsertStfpID() As Guid
        Get
            Return Me._InsertStfpID
        End Get
        Set(ByVal value As Guid)
            Me.ReportPropertyChanging("InsertStfpID")
            Me._InsertStfpID = value
            Me.ReportPropertyChanged("InsertStfpID")
        End Set
    End Property

    <EdmScalarProperty(IsNullable:=False)>
    Public Property InsertDt() As Date
        Get
            Return Me._InsertDt
        End Get
        Set(ByVal value As Date)
            Me.ReportPropertyChanging("InsertDt")
            Me._InsertDt = value
            Me.ReportPropertyChanged("InsertDt")
        End Set
    End Property

    ''' <summary>
    ''' Nothing here updates ModifyStfpID or ModifyDt when NextID changes; both hold whatever was
    ''' last assigned.
    ''' </summary>
    <EdmScalarProperty(IsNullable:=False)>
    Public Property ModifyStfpID() As Guid
        Get
            Return Me._ModifyStfpID
        End Get
        Set(ByVal value As Guid)
            Me.ReportPropertyChanging("ModifyStfpID")
            Me._ModifyStfpID = value
            Me.ReportPropertyChanged("ModifyStfpID")
        End Set
    End Property

    <EdmScalarProperty(IsNullable:=False)>
    Public Property ModifyDt() As Date
        Get
            Return Me._ModifyDt
        End Get
        Set(ByVal value As Date)
            Me.ReportPropertyChanging("ModifyDt")
            Me._ModifyDt = value
            Me.ReportPropertyChanged("ModifyDt")
        End Set
    End Property

End Class

''' <summary>
''' One EBT message type code (read only).
''' </summary>
<EdmEntityType(NamespaceName:="WICModel", Name:="EBTMessageTypeCode")>
Public Class EBTMessageTypeCode
    Inherits EntityObject

    ''' <summary>
    ''' This class has no factory method, and WICEntities exposes no set property for it.
    ''' </summary>
    Private _ID As Guid
    ''' <summary>
    ''' Short, so display order values range from -32768 to 32767.
    ''' </summary>
    Private _DisplaySeqNr As Short
    Private _EBTMessageTypeCd As String
    Private _EBTMessageTypeDc As String
    Private _MessageQueryIn As Boolean
    Private _MessageResendIn As Boolean
    Private _Status As String

    ''' <summary>
    ''' The entity key, with the same equal-value guard as the other entities' IDs.
    ''' </summary>
    <EdmScalarProperty(EntityKeyProperty:=True, IsNullable:=False)>
    Public Property ID() As Guid
        Get
            Return Me._ID
        End Get
        Set(ByVal value As Guid)
            If Me._ID <> value Then
                Me.ReportPropertyChanging("ID")
                Me._ID = value
                Me.ReportPropertyChanged("ID")
            End If
        End Set
    End Property

    <EdmScalarProperty(IsNullable:=False)>
    Public Property DisplaySeqNr() As Short
        Get
            Return Me._DisplaySeqNr
        End Get
        Set(ByVal value As Short)
            Me.ReportPropertyChanging("DisplaySeqNr")
            Me._DisplaySeqNr = value
            Me.ReportPropertyChanged("DisplaySeqNr")
        End Set
    End Property

    ''' <summary>
    ''' No EdmRelationship ties this type to EBTMessageLogEntity; the one declared links logs to
    ''' responses only.
    ''' </summary>
    <EdmScalarProperty(IsNullable:=False)>
    Public Property EBTMessageTypeCd() As String
        Get
            Return Me._EBTMessageTypeCd
        End Get
        Set(ByVal value As String)
            Me.ReportPropertyChanging("EBTMessageTypeCd")
            Me._EBTMessageTypeCd = value
            Me.ReportPropertyChanged("EBTMessageTypeCd")
        End Set
    End Property

    ''' <summary>
    ''' EBTMessageTypeDc also appears on vw_GetSAEBTMessageLogs, where it comes with each log row.
    ''' </summary>
    <EdmScalarProperty(IsNullable:=False)>
    Public Property EBTMessageTypeDc() As String
        Get
            Return Me._EBTMessageTypeDc
        End Get
        Set(ByVal value As String)
            Me.ReportPropertyChanging("EBTMessageTypeDc")
            Me._EBTMessageTypeDc = value
            Me.ReportPropertyChanged("EBTMessageTypeDc")
        End Set
    End Property

    ''' <summary>
    ''' MessageQueryIn and MessageResendIn are non-nullable Booleans, so a materialized code always
    ''' holds True or False in both.
    ''' </summary>
    <EdmScalarProperty(IsNullable:=False)>
    Public Property MessageQueryIn() As Boolean
        Get
            Return Me._MessageQueryIn
        End Get
        Set(ByVal value As Boolean)
            Me.ReportPropertyChanging("MessageQueryIn")
            Me._MessageQueryIn = value
            Me.ReportPropertyChanged("MessageQueryIn")
        End Set
    End Property

    <EdmScalarProperty(IsNullable:=False)>
    Public Property MessageResendIn() As Boolean
        Get
            Return Me._MessageResendIn
        End Get
        Set(ByVal value As Boolean)
            Me.ReportPropertyChanging("MessageResendIn")
            Me._MessageResendIn = value
            Me.ReportPropertyChanged("MessageResendIn")
        End Set
    End Property

    <EdmScalarProperty(IsNullable:=False)>
    Public Property Status() As String
        Get
            Return Me._Status
        End Get
        Set(ByVal value As String)
            Me.ReportPropertyChanging("Status")
            Me._Status = value
            Me.ReportPropertyChanged("Status")
        End Set
    End Property

End Class

''' <summary>
''' One row of the message log view: a log joined with a response (read only).
''' </summary>
<EdmEntityType(NamespaceName:="WICModel", Name:="vw_GetSAEBTMessageLogs")>
Public Class vw_GetSAEBTMessageLogs
    Inherits EntityObject

    ''' <summary>
    ''' The fields combine log columns that EBTMessageLogEntity also has with EBTMessageTypeDc,
    ''' EconomicUnitNr, the disposition values and EMLR_ID, which that entity lacks.
    ''' </summary>
    Private _ID As Guid
    Private _Incf_ID As Guid
    Private _EBTMessageTypeCd As String
    Private _EBTMessageTypeDc As String
    ''' <summary>
    ''' vw_GetSAEBTMessageLogs has no factory method, and WICEntities exposes no set property for
    ''' it.
    ''' </summary>
    Private _EBTMessageDt As DateTimeOffset
    Private _EBTMessageContentsXML As String
    Private _InsertStfpID As Guid
    Private _InsertDt As Date
    Private _EconomicUnitNr As Integer
    Private _DispositionText As String
    Private _DispositionDt As DateTimeOffset
    Private _DispositionCd As String
    Private _EMLR_ID As Guid

    ''' <summary>
    ''' ID and EMLR_ID are both marked as key properties, so each row is identified by the pair. For
    ''' example, a log with three responses comes back as three rows that share ID, each with its
    ''' own EMLR_ID; keying by ID alone would merge them.
    ''' </summary>
    <EdmScalarProperty(EntityKeyProperty:=True, IsNullable:=False)>
    Public Property ID() As Guid
        Get
            Return Me._ID
        End Get
        Set(ByVal value As Guid)
            If Me._ID <> value Then
                Me.ReportPropertyChanging("ID")
                Me._ID = value
                Me.ReportPropertyChanged("ID")
            End If
        End Set
    End Property

    <EdmScalarProperty(IsNullable:=False)>
    Public Property Incf_ID() As Guid
        Get
            Return Me._Incf_ID
        End Get
        Set(ByVal value As Guid)
            Me.ReportPropertyChanging("Incf_ID")
            Me._Incf_ID = value
            Me.ReportPropertyChanged("Incf_ID")
        End Set
    End Property

    <EdmScalarProperty(IsNullable:=False)>
    Public Property EBTMessageTypeCd() As String
        Get
            Return Me._EBTMessageTypeCd
        End Get
        Set(ByVal value As String)
            Me.ReportPropertyChanging("EBTMessageTypeCd")
            Me._EBTMessageTypeCd = value
            Me.ReportPropertyChanged("EBTMessageTypeCd")
        End Set
    End Property

    <EdmScalarProperty(IsNullable:=False)>
    Public Property EBTMessageTypeDc() As String
        Get
            Return Me._EBTMessageTypeDc
        End Get
        Set(ByVal value As String)
            Me.ReportPropertyChanging("EBTMessageTypeDc")
            Me._EBTMessageTypeDc = value
            Me.ReportPropertyChanged("EBTMessageTypeDc")
        End Set
    End Property

    <EdmScalarProperty(IsNullable:=False)>
    Public Property EBTMessageDt() As DateTimeOffset
        Get
            Return Me._EBTMessageDt
        End Get
        Set(ByVal value As DateTimeOffset)
            Me.ReportPropertyChanging("EBTMessageDt")
            Me._EBTMessageDt = value
            Me.ReportPropertyChanged("EBTMessageDt")
        End Set
    End Property

    <EdmScalarProperty(IsNullable:=False)>
    Public Property EBTMessageContentsXML() As String
        Get
            Return Me._EBTMessageContentsXML
        End Get
        Set(ByVal value As String)
            Me.ReportPropertyChanging("EBTMessageContentsXML")
            Me._EBTMessageContentsXML = value
            Me.ReportPropertyChanged("EBTMessageContentsXML")
        End Set
    End Property

    <EdmScalarProperty(IsNullable:=False)>
    Public Property InsertStfpID() As Guid
        Get
            Return Me._InsertStfpID
        End Get
        Set(ByVal value As Guid)
            Me.ReportPropertyChanging("InsertStfpID")
            Me._InsertStfpID = value
            Me.ReportPropertyChanged("InsertStfpID")
        End Set
    End Property

    <EdmScalarProperty(IsNullable:=False)>
    Public Property InsertDt() As Date
        Get
            Return Me._InsertDt
        End Get
        Set(ByVal value As Date)
            Me.ReportPropertyChanging("InsertDt")
            Me._InsertDt = value
            Me.ReportPropertyChanged("InsertDt")
        End Set
    End Property

    ''' <summary>
    ''' A non-nullable Integer; EBTMessageLogEntity has no such column.
    ''' </summary>
    <EdmScalarProperty(IsNullable:=False)>
    Public Property EconomicUnitNr() As Integer
        Get
            Return Me._EconomicUnitNr
        End Get
        Set(ByVal value As Integer)
            Me.ReportPropertyChanging("EconomicUnitNr")
            Me._EconomicUnitNr = value
            Me.ReportPropertyChanged("EconomicUnitNr")
        End Set
    End Property

    <EdmScalarProperty(IsNullable:=False)>
    Public Property DispositionText() As String
        Get
            Return Me._DispositionText
        End Get
        Set(ByVal value As String)
            Me.ReportPropertyChanging("DispositionText")
            Me._DispositionText = value
            Me.ReportPropertyChanged("DispositionText")
        End Set
    End Property

    ''' <summary>
    ''' Unlike EBTMessageLogResponseEntity, this class has no ResendDt, EBTHostReturnCd or response
    ''' XML; it carries only the disposition date, code and text.
    ''' </summary>
    <EdmScalarProperty(IsNullable:=False)>
    Public Property DispositionDt() As DateTimeOffset
        Get
            Return Me._DispositionDt
        End Get
        Set(ByVal value As DateTimeOffset)
            Me.ReportPropertyChanging("DispositionDt")
            Me._DispositionDt = value
            Me.ReportPropertyChanged("DispositionDt")
        End Set
    End Property

    <EdmScalarProperty(IsNullable:=False)>
    Public Property DispositionCd() As String
        Get
            Return Me._DispositionCd
        End Get
        Set(ByVal value As String)
            Me.ReportPropertyChanging("DispositionCd")
            Me._DispositionCd = value
            Me.ReportPropertyChanged("DispositionCd")
        End Set
    End Property

    ''' <summary>
    ''' This is the second half of the composite key, guarded like ID. The tracker refuses key
    ''' changes on a tracked entity, so only a different value is reported and stored.
    ''' </summary>
    <EdmScalarProperty(EntityKeyProperty:=True, IsNullable:=False)>
    Public Property EMLR_ID() As Guid
        Get
            Return Me._EMLR_ID
        End Get
        Set(ByVal value As Guid)
            If Me._EMLR_ID <> value Then
                Me.ReportPropertyChanging("EMLR_ID")
                Me._EMLR_ID = value
                Me.ReportPropertyChanged("EMLR_ID")
            End If
        End Set
    End Property

End Class
