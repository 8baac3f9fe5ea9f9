' Packages the system parameter list and the list of parameters to delete into one WCF data
' contract, together with a session ID and an exception slot. When reading,
' SystemParameterConvertor fills SystemParameterList. When writing, it applies SystemParameterList
' as adds or updates and SystemParameterDeletedList as deletions.
Imports TALMEBEX.Services.Base.BusinessObjects

<Runtime.Serialization.DataContractAttribute()>
Public Class SystemParametersEntity

#Region " Fields "
    Private _entityException As System.Exception
    Private _sessionID As Guid

    ''' <summary>
    ''' Both lists start empty so callers can Add at once. They must not be Nothing when the entity
    ''' is passed to the convertor, whose loops iterate them directly.
    ''' </summary>
    Private _SystemParameterList As ServiceList(Of SystemParameter) = _
        New ServiceList(Of SystemParameter)

    Private _SystemParameterDeletedList As ServiceList(Of SystemParameter) =
        New ServiceList(Of SystemParameter)

#End Region

#Region " Properties "
    <Runtime.Serialization.DataMember()>
    Public Overridable Property EntityException() As System.Exception
        Get
            Return _entityException
        End Get
        Set(ByVal value As System.Exception)
            _entityException = value
        End Set
    End Property

    <Runtime.Serialization.DataMember()>
    Public Overridable Property SessionID() As Guid
        Get
            Return _sessionID
        End Get
        Set(value As Guid)
            _sessionID = value
        End Set
    End Property

    <Runtime.Serialization.DataMember()>
    Public Overridable Property SystemParameterList() As ServiceList(Of SystemParameter)
        Get
            Return _SystemParameterList
        End Get
        Set(ByVal value As ServiceList(Of SystemParameter))
            _SystemParameterList = value
        End Set
    End Property

    <Runtime.Serialization.DataMember()>
    Public Overridable Property SystemParameterDeletedList() As ServiceList(Of SystemParameter)
        Get
            Return _SystemParameterDeletedList
        End Get
        Set(ByVal value As ServiceList(Of SystemParameter))
            _SystemParameterDeletedList = value
        End Set
    End Property
#End Region
End Class
