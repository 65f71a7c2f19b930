' Stand-in for the host's TALMEBEX.SystemAdminCSProxyService.ISystemAdminClinicService: the web-service proxy of the clinic-services server.
Imports TALMEBEX.Services.SystemAdministration.BusinessObjects

Namespace TALMEBEX.SystemAdminCSProxyService

    ''' <summary>
    ''' The server's growing season and participant count operations.
    ''' </summary>
    Public Interface ISystemAdminClinicService
        Function GetFMGrowingSeason(ByVal stateAbbrev As String) As FMGrowingSeasonDatasetEntity
        Function SaveFMGrowingSeason(ByVal data As FMGrowingSeasonDatasetEntity, ByVal stateAbbrev As String) As FMGrowingSeasonDatasetEntity
        Function GetFarmersMarketCount() As FarmerMarketCountDatasetEntity
        Function GetParticipantFarmerCount() As ParticipantFarmerCountDataSetEntity
    End Interface

End Namespace
