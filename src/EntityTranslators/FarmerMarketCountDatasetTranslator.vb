' Converts the report's count dataset between its client and service forms in both directions.
' Going out, BusinessToService stamps a session id, taken from the constructor or SessionID if set
' and otherwise fetched from the login service, and passes the count rows to service.Translate as
' an array. Coming back, ServiceToBusiness has service.Translate convert the row array and wraps
' it and the messages in client lists.
Option Explicit On
Option Strict On


Imports TALMEBEX.Services.SystemAdministration.BusinessObjects

Imports InterfaceCollection = TALMEBEX.SystemAdminClinicServices.GrowingSeasonDetail
Imports InterfaceService = TALMEBEX.LoginController.Interface

Namespace EntityTranslators
''' <summary>
''' Maps the participant counts the assessment report is built from. It adds the session id going
''' out and takes the service messages coming back.
''' </summary>
Public Class FarmerMarketCountDatasetTranslator
    Inherits Infrastructure.Library.EntityTranslators.EntityMapperTranslator( _
        Of InterfaceCollection.Interface.BusinessEntities.cFarmerMarketCountDatasetEntity, FarmerMarketCountDatasetEntity)

#Region " Property "

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Supplying the session id up front saves a login service call on each outgoing translation.
    ''' </summary>
    Public Sub New(ByVal sessionId As Guid)
        Me._sessionId = sessionId
    End Sub

    Public Overridable Property SessionID() As Guid
        Get
            Return _sessionId
        End Get
        Set(ByVal value As Guid)
            _sessionId = value
        End Set
    End Property

    ''' <summary>
    ''' The login service's id is returned but not stored, so with no id set every call asks again.
    ''' Nothing for a Guid is Guid.Empty, so either test catches an unset id.
    ''' </summary>
    Private Function GetSessionID() As Guid

        Dim currentSessionId As Guid = Nothing

        If _sessionId.Equals(Nothing) OrElse _sessionId.Equals(Guid.Empty) Then
            Dim loginService As InterfaceService.Services.ILoginService = New LoginController.Services.LoginService()
            currentSessionId = loginService.GetSessionID()
        Else
            currentSessionId = _sessionId
        End If

        Return currentSessionId
    End Function

    Protected Overrides Function BusinessToService( _
        ByVal service As Infrastructure.Interface.Services.IEntityTranslatorService, _
        ByVal value As InterfaceCollection.Interface.BusinessEntities.cFarmerMarketCountDatasetEntity) As FarmerMarketCountDatasetEntity

        Dim mappedESI As New FarmerMarketCountDatasetEntity

        mappedESI.SessionID = GetSessionID()
        ' The client list is turned into an array because the requested target type is an array of
        ' service rows.
        mappedESI.FarmersMarketCountList = service.Translate(Of FarmersMarketCount())(value.cFarmersMarketCountList.ToArray)

        Return mappedESI
    End Function

    Protected Overrides Function ServiceToBusiness( _
        ByVal service As Infrastructure.Interface.Services.IEntityTranslatorService, _
        ByVal value As FarmerMarketCountDatasetEntity) As InterfaceCollection.Interface.BusinessEntities.cFarmerMarketCountDatasetEntity

        Dim cmappedESI As New InterfaceCollection.Interface.BusinessEntities.cFarmerMarketCountDatasetEntity

        ' Service messages come back only; BusinessToService does not send them.
        cmappedESI.cServiceMessages = New Infrastructure.Interface.BusinessEntities.ClientList(Of String)(value.ServiceMessages)

        ' The rows are converted as an array first, then wrapped in a ClientList, the list type
        ' the client entity holds.
        Dim tcFarmersMarketCountList() As InterfaceCollection.Interface.BusinessEntities.cFarmersMarketCount = service.Translate(Of InterfaceCollection.Interface.BusinessEntities.cFarmersMarketCount())(value.FarmersMarketCountList)
        cmappedESI.cFarmersMarketCountList = New Infrastructure.Interface.BusinessEntities.ClientList( _
                                          Of InterfaceCollection.Interface.BusinessEntities.cFarmersMarketCount)(tcFarmersMarketCountList)

        Return cmappedESI
    End Function

#End Region

#Region " Member "

    ''' <summary>
    ''' Guid.Empty until a constructor or SessionID sets it, which sends GetSessionID to the login
    ''' service.
    ''' </summary>
    Private _sessionId As Guid

#End Region
End Class
End Namespace
