' Data contract for one EBT online file sequence row: an ID, a batch code, the NextID counter, and
' insert and modify audit fields. Properties are plain wrappers with no checks.
' EBTOnlineFileSequenceConverter copies rows into these and, when writing back, stamps InsertDt
' and ModifyDt with the current UTC time for new or changed objects instead of using the values
' held here.
Imports System.Runtime.Serialization

Imports TALMEBEX.Services.Base.BusinessObjects
<DataContract()> _
Public Class EBTOnlineFileSequence
    Inherits WICBusinessObject

#Region "Variables"

    Private _ID As System.Guid
    Private _BatchCd As String
    ''' <summary>
    ''' Integer, so the counter tops out at 2147483647; nothing in this class advances it, and the
    ''' converter writes whatever value the caller set.
    ''' </summary>
    Private _NextID As Integer

    Private _InsertStfpID As System.Guid
    ''' <summary>
    ''' Plain DateTime values; the converter writes them from DateTime.UtcNow, so they are UTC
    ''' whenever it sets them.
    ''' </summary>
    Private _InsertDt As DateTime
    Private _ModifyStfpID As System.Guid
    Private _ModifyDt As DateTime
#End Region

#Region "Public Properties"

    <DataMember()> _
    Public Overridable Property ID() As System.Guid
        Get
            Return _ID
        End Get
        Set(ByVal Value As System.Guid)
            _ID = Value

        End Set
    End Property

    <DataMember()> _
    Public Overridable Property BatchCd() As String
        Get
            Return _BatchCd
        End Get
        Set(ByVal Value As String)
            _BatchCd = Value

        End Set
    End Property

    <DataMember()> _
    Public Overridable Property NextID() As Integer
        Get
            Return _NextID
        End Get
        Set(ByVal Value As Integer)
            _NextID = Value

        End Set
    End Property

    <DataMember()> _
    Public Overridable Property InsertStfpID() As System.Guid
        Get
            Return _InsertStfpID
        End Get
        Set(ByVal Value As System.Guid)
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
    Public Overridable Property ModifyStfpID() As System.Guid
        Get
            Return _ModifyStfpID
        End Get
        Set(ByVal Value As System.Guid)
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

#End Region

End Class
