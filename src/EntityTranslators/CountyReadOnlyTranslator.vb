Option Explicit On
Option Strict On


Imports TALMEBEX.Services.SystemAdministration.BusinessObjects

Imports InterfaceCollection = TALMEBEX.SystemAdminClinicServices.GrowingSeasonDetail

Namespace EntityTranslators
''' <summary>
''' Maps a county of the state. Counties are read-only reference data: they carry no flags, audit
''' fields or original values, so nothing is stamped either way.
''' </summary>
Public Class CountyReadOnlyTranslator
    Inherits Infrastructure.Library.EntityTranslators.EntityMapperTranslator( _
        Of InterfaceCollection.Interface.BusinessEntities.cCountyReadOnly, CountyReadOnly)

#Region " Property "

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Takes the same arguments as the other row translators. Neither is kept, since no county
    ''' field is stamped or names a user.
    ''' </summary>
    Public Sub New(ByVal stfpId As Guid, _
                   ByVal users As Dictionary(Of Guid, String))
    End Sub

    Protected Overrides Function BusinessToService( _
        ByVal service As Infrastructure.Interface.Services.IEntityTranslatorService, _
        ByVal value As InterfaceCollection.Interface.BusinessEntities.cCountyReadOnly) As CountyReadOnly

        Dim mappedESI As New CountyReadOnly

        mappedESI.County_Loc_Num = value.County_Loc_Num
        mappedESI.Name = value.Name

        Return mappedESI
    End Function

    Protected Overrides Function ServiceToBusiness( _
        ByVal service As Infrastructure.Interface.Services.IEntityTranslatorService, _
        ByVal value As CountyReadOnly) As InterfaceCollection.Interface.BusinessEntities.cCountyReadOnly

        Dim cmappedESI As New InterfaceCollection.Interface.BusinessEntities.cCountyReadOnly

        cmappedESI.County_Loc_Num = value.County_Loc_Num
        cmappedESI.Name = value.Name

        Return cmappedESI
    End Function

#End Region

End Class
End Namespace
