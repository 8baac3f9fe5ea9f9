' A serializable record holding two guids and a string code, with no logic beyond storing and
' returning them.
Imports TALMEBEX.Services.Base.BusinessObjects
Imports System.Runtime.Serialization


<DataContract()> _
Public Class AvailableRoleUnit
    Inherits WICBusinessObject 
    
#Region " Member Variables "
    ''' <summary>
    ''' Both guid fields read as Guid.Empty until they are set, and nothing here checks that they
    ''' were filled.
    ''' </summary>
    Private _Role_ID As Guid 
    Private _Unit_ID As Guid 
    ''' <summary>
    ''' A plain string that may be Nothing; no length or format is enforced.
    ''' </summary>
    Private _BusinessServiceCd As String 
#End Region

#Region " Properties "

	<DataMember()> _
    Public Overridable Property Role_ID() As Guid 
        Get
            Return _Role_ID
        End Get
        Set(ByVal Value As Guid)
            _Role_ID = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property Unit_ID() As Guid 
        Get
            Return _Unit_ID
        End Get
        Set(ByVal Value As Guid)
            _Unit_ID = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property BusinessServiceCd() As String 
        Get
            Return _BusinessServiceCd
        End Get
        Set(ByVal Value As String)
            _BusinessServiceCd = Value
        End Set
    End Property

#End Region

End Class
