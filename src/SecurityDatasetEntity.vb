' Carries the security dataset's contents as serializable business objects. Roles and units each
' have a live list and a list of removed items, alongside a session Guid and an exception slot.
' Every list starts empty, so SecurityConvertor can append without null checks. The role deleted
' list drives row deletions when the entity is written back.
Imports TALMEBEX.Services.Base.BusinessObjects
Imports System.Runtime.Serialization

''' <summary>
''' DataContract serialization includes only members marked DataMember, which here covers all six
''' public properties.
''' </summary>
<DataContract()> _
Public Class SecurityDatasetEntity

#Region " Mandatory fields for all BO Entity classes "

    Private _entityException As System.Exception
    <DataMember()> _
    Public Overridable Property EntityException() As System.Exception
        Get
            Return Me._entityException
        End Get
        Set(ByVal value As System.Exception)
            Me._entityException = value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Travels with the entity as a DataMember; the converter neither reads nor sets it.
    ''' </summary>
    Private _sessionID As System.Guid
    <DataMember()> _
    Public Overridable Property SessionID() As System.Guid
        Get
            Return Me._sessionID
        End Get
        Set(ByVal value As System.Guid)
            Me._sessionID = value
        End Set
    End Property


#Region " Collections - one for each table in the dataset "
    ''' <summary>
    ''' Initialised inline so that a new entity has an empty list; the setter replaces the whole
    ''' list rather than merging.
    ''' </summary>
    Private _SecurityRoleList As New ServiceList(Of SecurityRole)
    <DataMember()> _
    Public Overridable Property SecurityRoleList() As ServiceList(Of SecurityRole)
        Get
            Return Me._SecurityRoleList
        End Get
        Set(ByVal value As ServiceList(Of SecurityRole))
            Me._SecurityRoleList = value
        End Set
    End Property

    ''' <summary>
    ''' Holds roles the caller removed. Writing the entity back deletes their rows and their
    ''' unit-permission rows after all inserts and updates.
    ''' </summary>
    Private _SecurityRoleDeletedList As New ServiceList(Of SecurityRole)
    <DataMember()> _
    Public Overridable Property SecurityRoleDeletedList() As ServiceList(Of SecurityRole)
        Get
            Return Me._SecurityRoleDeletedList
        End Get
        Set(ByVal value As ServiceList(Of SecurityRole))
            Me._SecurityRoleDeletedList = value
        End Set
    End Property

    Private _SecurityUnitList As New ServiceList(Of SecurityUnit)
    <DataMember()> _
    Public Overridable Property SecurityUnitList() As ServiceList(Of SecurityUnit)
        Get
            Return Me._SecurityUnitList
        End Get
        Set(ByVal value As ServiceList(Of SecurityUnit))
            Me._SecurityUnitList = value
        End Set
    End Property

    Private _SecurityUnitDeletedList As New ServiceList(Of SecurityUnit)
    <DataMember()> _
    Public Overridable Property SecurityUnitDeletedList() As ServiceList(Of SecurityUnit)
        Get
            Return Me._SecurityUnitDeletedList
        End Get
        Set(ByVal value As ServiceList(Of SecurityUnit))
            Me._SecurityUnitDeletedList = value
        End Set
    End Property

#End Region

End Class
