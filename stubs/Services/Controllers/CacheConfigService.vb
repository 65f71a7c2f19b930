' Stand-in for the host's TALMEBEX.CacheConfigController (ICacheConfigService): the host's cached copy of the growing seasons.
Imports TALMEBEX.Services.SystemAdministration.BusinessObjects
Imports TALMEBEX.SystemAdminCSProxyService
Imports TALMEBEX.CacheConfigController.Interface.Services

Namespace TALMEBEX.CacheConfigController.Interface.Services

    ''' <summary>
    ''' Refreshes the host's cached data.
    ''' </summary>
    Public Interface ICacheConfigService
        Sub UpdateFMGrowingSeason()
    End Interface

End Namespace

Namespace TALMEBEX.CacheConfigController.Services

    ''' <summary>
    ''' Keeps the host's copy of the growing seasons, re-read from the server on request.
    ''' </summary>
    Public Class CacheConfigService
        Implements ICacheConfigService

        Private ReadOnly _server As ISystemAdminClinicService
        Private _fmGrowingSeason As FMGrowingSeasonDatasetEntity

        Public Sub New(ByVal server As ISystemAdminClinicService)
            Me._server = server
        End Sub

        ''' <summary>
        ''' Re-reads the growing seasons from the server.
        ''' </summary>
        Public Sub UpdateFMGrowingSeason() Implements ICacheConfigService.UpdateFMGrowingSeason
            Me._fmGrowingSeason = Me._server.GetFMGrowingSeason(Nothing)
        End Sub

    End Class

End Namespace
