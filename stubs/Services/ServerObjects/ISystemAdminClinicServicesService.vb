' Stand-in for the host's ISystemAdminClinicServicesService, which the module only declares fields of (never used).
Namespace TALMEBEX

    ''' <summary>
    ''' The clinic-services service of the host; the module only declares fields of this type.
    ''' </summary>
    Public Interface ISystemAdminClinicServicesService
    End Interface

End Namespace
