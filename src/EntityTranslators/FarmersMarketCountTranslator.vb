Option Explicit On
Option Strict On


Imports TALMEBEX.Services.SystemAdministration.BusinessObjects

Imports InterfaceCollection = TALMEBEX.SystemAdminClinicServices.GrowingSeasonDetail

Namespace EntityTranslators
''' <summary>
''' Maps one participant count row of the assessment report. The rows are read-only report data:
''' they carry no flags, audit fields or original values, so nothing is stamped either way.
''' </summary>
Public Class FarmersMarketCountTranslator
    Inherits Infrastructure.Library.EntityTranslators.EntityMapperTranslator( _
        Of InterfaceCollection.Interface.BusinessEntities.cFarmersMarketCount, FarmersMarketCount)

#Region " Property "

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Takes the same arguments as the other row translators. Neither is kept, since no count
    ''' field is stamped or names a user.
    ''' </summary>
    Public Sub New(ByVal stfpId As Guid, _
                   ByVal users As Dictionary(Of Guid, String))
    End Sub

    Protected Overrides Function BusinessToService( _
        ByVal service As Infrastructure.Interface.Services.IEntityTranslatorService, _
        ByVal value As InterfaceCollection.Interface.BusinessEntities.cFarmersMarketCount) As FarmersMarketCount

        Dim mappedESI As New FarmersMarketCount

        mappedESI.CountyName = value.CountyName
        mappedESI.FFLocalAgencyID = value.FFLocalAgencyID
        mappedESI.AgencyName = value.AgencyName
        mappedESI.FFClinicID = value.FFClinicID
        mappedESI.Clinic_ID = value.Clinic_ID
        mappedESI.ParticipantTypeCd = value.ParticipantTypeCd
        mappedESI.PartCount = value.PartCount

        Return mappedESI
    End Function

    Protected Overrides Function ServiceToBusiness( _
        ByVal service As Infrastructure.Interface.Services.IEntityTranslatorService, _
        ByVal value As FarmersMarketCount) As InterfaceCollection.Interface.BusinessEntities.cFarmersMarketCount

        Dim cmappedESI As New InterfaceCollection.Interface.BusinessEntities.cFarmersMarketCount

        cmappedESI.CountyName = value.CountyName
        cmappedESI.FFLocalAgencyID = value.FFLocalAgencyID
        cmappedESI.AgencyName = value.AgencyName
        cmappedESI.FFClinicID = value.FFClinicID
        cmappedESI.Clinic_ID = value.Clinic_ID
        cmappedESI.ParticipantTypeCd = value.ParticipantTypeCd
        cmappedESI.PartCount = value.PartCount

        Return cmappedESI
    End Function

#End Region

End Class
End Namespace
