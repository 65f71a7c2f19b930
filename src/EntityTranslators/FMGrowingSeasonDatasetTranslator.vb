' Converts the growing-season dataset between cFMGrowingSeasonDatasetEntity and
' FMGrowingSeasonDatasetEntity. The dataset holds a growing-season list and a read-only county
' list, each paired with a deleted list. Both directions hand every element to the translator
' service passed in, so this class only moves lists between arrays and ClientList wrappers.
' Outgoing data is tagged with a session ID from GetSessionID, and incoming data brings back the
' service's messages.
Option Explicit On
Option Strict On


Imports TALMEBEX.Services.SystemAdministration.BusinessObjects

Imports InterfaceCollection = TALMEBEX.SystemAdminClinicServices.GrowingSeasonDetail
Imports InterfaceService = TALMEBEX.LoginController.Interface

Namespace EntityTranslators
Public Class FMGrowingSeasonDatasetTranslator
    Inherits Infrastructure.Library.EntityTranslators.EntityMapperTranslator( _
        Of InterfaceCollection.Interface.BusinessEntities.cFMGrowingSeasonDatasetEntity, FMGrowingSeasonDatasetEntity)

#Region " Property "

    Public Sub New()
    End Sub

    ''' <summary>
    ''' A session ID given here or through SessionID is used for every outgoing dataset instead of
    ''' one from LoginService.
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
    ''' Uses _sessionId unless it holds Guid.Empty, the value Nothing gives a Guid; in that case a
    ''' new LoginService supplies the ID. Nothing is cached, so each call made while the field is
    ''' empty queries the service again.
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
        ByVal value As InterfaceCollection.Interface.BusinessEntities.cFMGrowingSeasonDatasetEntity) As FMGrowingSeasonDatasetEntity

        Dim mappedESI As New FMGrowingSeasonDatasetEntity

        ' The session ID is set on every outgoing dataset whatever the lists contain, and
        ' ServiceToBusiness does not copy it back.
        mappedESI.SessionID = GetSessionID()
        ' Each ToArray call requires the matching client list to be non-null.
        mappedESI.FMGrowingSeasonList = service.Translate(Of FMGrowingSeason())(value.cFMGrowingSeasonList.ToArray)
        mappedESI.FMGrowingSeasonDeletedList = service.Translate(Of FMGrowingSeason())(value.cFMGrowingSeasonDeletedList.ToArray)
        mappedESI.CountyReadOnlyList = service.Translate(Of CountyReadOnly())(value.cCountyReadOnlyList.ToArray)
        mappedESI.CountyReadOnlyDeletedList = service.Translate(Of CountyReadOnly())(value.cCountyReadOnlyDeletedList.ToArray)

        Return mappedESI
    End Function

    Protected Overrides Function ServiceToBusiness( _
        ByVal service As Infrastructure.Interface.Services.IEntityTranslatorService, _
        ByVal value As FMGrowingSeasonDatasetEntity) As InterfaceCollection.Interface.BusinessEntities.cFMGrowingSeasonDatasetEntity

        Dim cmappedESI As New InterfaceCollection.Interface.BusinessEntities.cFMGrowingSeasonDatasetEntity

        ' Messages flow only from service to client; BusinessToService has no matching line, so
        ' messages set on the client entity are not sent.
        cmappedESI.cServiceMessages = New Infrastructure.Interface.BusinessEntities.ClientList(Of String)(value.ServiceMessages)

        ' Each service array is translated and wrapped in a new ClientList, and the live and
        ' deleted lists of each kind stay separate in both directions.
        Dim tcFMGrowingSeasonList() As InterfaceCollection.Interface.BusinessEntities.cFMGrowingSeason = service.Translate(Of InterfaceCollection.Interface.BusinessEntities.cFMGrowingSeason())(value.FMGrowingSeasonList)
        cmappedESI.cFMGrowingSeasonList = New Infrastructure.Interface.BusinessEntities.ClientList( _
                                          Of InterfaceCollection.Interface.BusinessEntities.cFMGrowingSeason)(tcFMGrowingSeasonList)

        Dim tcFMGrowingSeasonDeletedList() As InterfaceCollection.Interface.BusinessEntities.cFMGrowingSeason = service.Translate(Of InterfaceCollection.Interface.BusinessEntities.cFMGrowingSeason())(value.FMGrowingSeasonDeletedList)
        cmappedESI.cFMGrowingSeasonDeletedList = New Infrastructure.Interface.BusinessEntities.ClientList( _
                                          Of InterfaceCollection.Interface.BusinessEntities.cFMGrowingSeason)(tcFMGrowingSeasonDeletedList)

        Dim tcCountyReadOnlyList() As InterfaceCollection.Interface.BusinessEntities.cCountyReadOnly = service.Translate(Of InterfaceCollection.Interface.BusinessEntities.cCountyReadOnly())(value.CountyReadOnlyList)
        cmappedESI.cCountyReadOnlyList = New Infrastructure.Interface.BusinessEntities.ClientList( _
                                          Of InterfaceCollection.Interface.BusinessEntities.cCountyReadOnly)(tcCountyReadOnlyList)

        Dim tcCountyReadOnlyDeletedList() As InterfaceCollection.Interface.BusinessEntities.cCountyReadOnly = service.Translate(Of InterfaceCollection.Interface.BusinessEntities.cCountyReadOnly())(value.CountyReadOnlyDeletedList)
        cmappedESI.cCountyReadOnlyDeletedList = New Infrastructure.Interface.BusinessEntities.ClientList( _
                                          Of InterfaceCollection.Interface.BusinessEntities.cCountyReadOnly)(tcCountyReadOnlyDeletedList)

        Return cmappedESI
    End Function

#End Region

#Region " Member "

    Private _sessionId As Guid

#End Region
End Class
End Namespace
