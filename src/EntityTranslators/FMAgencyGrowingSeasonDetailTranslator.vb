Option Explicit On
Option Strict On


Imports TALMEBEX.Services.SystemAdministration.BusinessObjects

Imports InterfaceCollection = TALMEBEX.SystemAdminClinicServices.GrowingSeasonDetail
Imports InterfaceService = TALMEBEX.LoginController.Interface

Namespace EntityTranslators
''' <summary>
''' Maps one shipment row of an agency's growing season. The record date is a business date and
''' passes through as it is; only the audit times are UTC.
''' </summary>
Public Class FMAgencyGrowingSeasonDetailTranslator
    Inherits Infrastructure.Library.EntityTranslators.EntityMapperTranslator( _
        Of InterfaceCollection.Interface.BusinessEntities.cFMAgencyGrowingSeasonDetail, FMAgencyGrowingSeasonDetail)

#Region " Property "

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Supplying the staff id and the id-to-name map up front saves a login service call for each
    ''' translated row.
    ''' </summary>
    Public Sub New(ByVal stfpId As Guid, _
                   ByVal users As Dictionary(Of Guid, String))
        Me._stfpId = stfpId
        Me._users = users
    End Sub

    Public Overridable Property StfpID() As Guid
        Get
            Return _stfpId
        End Get
        Set(ByVal value As Guid)
            _stfpId = value
        End Set
    End Property

    ''' <summary>
    ''' An empty id falls back to the login service. The result is not stored, so the lookup
    ''' repeats on every call until StfpID is set.
    ''' </summary>
    Private Function GetStfpID() As Guid

        Dim currentStfpId As Guid = Nothing

        If _stfpId.Equals(Nothing) OrElse _stfpId.Equals(Guid.Empty) Then
            Dim loginService As InterfaceService.Services.ILoginService = New LoginController.Services.LoginService()
            currentStfpId = loginService.GetStfpID()
        Else
            currentStfpId = _stfpId
        End If

        Return currentStfpId
    End Function

    ''' <summary>
    ''' The name map is fetched once and kept. An unknown id, or no map at all, yields an empty
    ''' string.
    ''' </summary>
    Private Function GetUserName(ByVal id As Guid) As String
        Dim userName As String = String.Empty
        If Me._users Is Nothing Then
            Dim loginService As InterfaceService.Services.ILoginService = New LoginController.Services.LoginService()
            Me._users = loginService.GetUserNames()
        End If
        If Not Me._users Is Nothing Then
            If Me._users.ContainsKey(id) Then
                userName = Me._users.Item(id)
            End If
        End If
        Return userName
    End Function

    ''' <summary>
    ''' New rows get the inserter and insert time, and new or changed rows get the modifier and
    ''' modify time. Any other row keeps the values it arrived with.
    ''' </summary>
    Protected Overrides Function BusinessToService( _
        ByVal service As Infrastructure.Interface.Services.IEntityTranslatorService, _
        ByVal value As InterfaceCollection.Interface.BusinessEntities.cFMAgencyGrowingSeasonDetail) As FMAgencyGrowingSeasonDetail

        Dim mappedESI As New FMAgencyGrowingSeasonDetail

        mappedESI.isNew = value.isNew
        mappedESI.isChanged = value.isChanged

        mappedESI.ID = value.ID
        mappedESI.FMAGS_ID = value.FMAGS_ID
        mappedESI.RecordedDt = value.RecordedDt
        mappedESI.Quantity = value.Quantity
        mappedESI.DistributionTypeCd = value.DistributionTypeCd
        mappedESI.StartingCouponNr = value.StartingCouponNr
        mappedESI.EndingCouponNr = value.EndingCouponNr
        If value.isNew Then
            mappedESI.InsertStfpID = GetStfpID()
            mappedESI.InsertDt = DateTime.UtcNow
        Else
            mappedESI.InsertStfpID = value.InsertStfpID
            mappedESI.InsertDt = value.InsertDt
        End If
        If value.isChanged Or value.isNew Then
            mappedESI.ModifyStfpID = GetStfpID()
            mappedESI.ModifyDt = DateTime.UtcNow
        Else
            mappedESI.ModifyStfpID = value.ModifyStfpID
            mappedESI.ModifyDt = value.ModifyDt
        End If

        Return mappedESI
    End Function

    ''' <summary>
    ''' Each loaded value is also recorded in OriginalValues under its property name. The audit
    ''' times are kept as stored, with local forms beside them for display.
    ''' </summary>
    Protected Overrides Function ServiceToBusiness( _
        ByVal service As Infrastructure.Interface.Services.IEntityTranslatorService, _
        ByVal value As FMAgencyGrowingSeasonDetail) As InterfaceCollection.Interface.BusinessEntities.cFMAgencyGrowingSeasonDetail

        Dim cmappedESI As New InterfaceCollection.Interface.BusinessEntities.cFMAgencyGrowingSeasonDetail

        cmappedESI.OriginalValues.Clear()

        cmappedESI.ID = value.ID
        cmappedESI.OriginalValues.Add("ID", value.ID)
        cmappedESI.FMAGS_ID = value.FMAGS_ID
        cmappedESI.OriginalValues.Add("FMAGS_ID", value.FMAGS_ID)
        cmappedESI.RecordedDt = value.RecordedDt
        cmappedESI.OriginalValues.Add("RecordedDt", value.RecordedDt)
        cmappedESI.Quantity = value.Quantity
        cmappedESI.OriginalValues.Add("Quantity", value.Quantity)
        cmappedESI.DistributionTypeCd = value.DistributionTypeCd
        cmappedESI.OriginalValues.Add("DistributionTypeCd", value.DistributionTypeCd)
        cmappedESI.StartingCouponNr = value.StartingCouponNr
        cmappedESI.OriginalValues.Add("StartingCouponNr", value.StartingCouponNr)
        cmappedESI.EndingCouponNr = value.EndingCouponNr
        cmappedESI.OriginalValues.Add("EndingCouponNr", value.EndingCouponNr)
        cmappedESI.InsertStfpID = value.InsertStfpID
        cmappedESI.OriginalValues.Add("InsertStfpID", value.InsertStfpID)
        cmappedESI.InsertDt = value.InsertDt
        cmappedESI.OriginalValues.Add("InsertDt", value.InsertDt)
        cmappedESI.LocalInsertDt = value.InsertDt.ToLocalTime()
        cmappedESI.ModifyStfpID = value.ModifyStfpID
        cmappedESI.OriginalValues.Add("ModifyStfpID", value.ModifyStfpID)
        cmappedESI.ModifiedUserName = GetUserName(value.ModifyStfpID)
        cmappedESI.ModifyDt = value.ModifyDt
        cmappedESI.OriginalValues.Add("ModifyDt", value.ModifyDt)
        ' As in the header translator, ModifiedDate is formatted from the UTC value and
        ' LocalModifiedDate from local time, so the two can name different days.
        cmappedESI.ModifiedDate = value.ModifyDt.ToString("MM/dd/yyyy")
        cmappedESI.LocalModifiedDt = value.ModifyDt.ToLocalTime()
        cmappedESI.LocalModifiedDate = value.ModifyDt.ToLocalTime().ToString("MM/dd/yyyy")

        Return cmappedESI
    End Function

#End Region

#Region " Member "

    Private _stfpId As Guid
    Private _users As Dictionary(Of Guid, String)

#End Region
End Class
End Namespace
