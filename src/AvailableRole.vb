' A serializable role record holding an id, a name, and two lists of AvailableRoleUnit objects:
' one under a plain name and one under a deleted name. Both lists exist as soon as the object is
' built, and each can be replaced whole through its setter.
Imports TALMEBEX.Services.Base.BusinessObjects
Imports System.Runtime.Serialization


<DataContract()>
Public Class AvailableRole
    Inherits WICBusinessObject

#Region " Member Variables "
    Private _ID As Guid
    Private _Name As String
    ''' <summary>
    ''' The setter swaps the whole list reference, so code still holding the old list keeps editing
    ''' a list that the role no longer exposes.
    ''' </summary>
    Private _AvailableRoleUnitList As New ServiceList(Of AvailableRoleUnit)
    ''' <summary>
    ''' Separate from the list above; adding an item to one list does not remove it from the other.
    ''' </summary>
    Private _AvailableRoleUnitDeletedList As New ServiceList(Of AvailableRoleUnit)
#End Region

#Region " Properties "
    <DataMember()>
    Public Overridable Property ID() As Guid
        Get
            Return _ID
        End Get
        Set(ByVal Value As Guid)
            _ID = Value
        End Set
    End Property

    <DataMember()>
    Public Overridable Property Name() As String
        Get
            Return _Name
        End Get
        Set(ByVal Value As String)
            _Name = Value
        End Set
    End Property

    <DataMember()>
    Public Overridable Property AvailableRoleUnitList() As ServiceList(Of AvailableRoleUnit)
        Get
            Return _AvailableRoleUnitList
        End Get
        Set(ByVal value As ServiceList(Of AvailableRoleUnit))
            _AvailableRoleUnitList = value
        End Set
    End Property

    <DataMember()>
    Public Overridable Property AvailableRoleUnitDeletedList() As ServiceList(Of AvailableRoleUnit)
        Get
            Return _AvailableRoleUnitDeletedList
        End Get
        Set(ByVal value As ServiceList(Of AvailableRoleUnit))
            _AvailableRoleUnitDeletedList = value
        End Set
    End Property
#End Region

End Class
