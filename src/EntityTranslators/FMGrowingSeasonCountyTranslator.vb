' Converts a growing-season county record between cFMGrowingSeasonCounty and
' FMGrowingSeasonCounty. BusinessToService stamps the creating user and time on new records, and
' ServiceToBusiness records the original values on the way back. Only insert stamps are handled;
' this record carries no modify stamps or child lists.
Option Explicit On
Option Strict On


Imports TALMEBEX.Services.SystemAdministration.BusinessObjects

Imports InterfaceCollection = TALMEBEX.SystemAdminClinicServices.GrowingSeasonDetail
Imports InterfaceService = TALMEBEX.LoginController.Interface

Namespace EntityTranslators
Public Class FMGrowingSeasonCountyTranslator
    Inherits Infrastructure.Library.EntityTranslators.EntityMapperTranslator(  _
        Of InterfaceCollection.Interface.BusinessEntities.cFMGrowingSeasonCounty, FMGrowingSeasonCounty)

#Region " Property "

    Public Sub New()
    End Sub

    ''' <summary>
    ''' A non-empty stfpId lets GetStfpID skip LoginService; with an empty one, the service is
    ''' queried for each new record.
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
    ''' Falls back to a fresh LoginService whenever _stfpId is Guid.Empty, which is also the value
    ''' Nothing gives a Guid, and caches nothing.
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

    Protected Overrides Function BusinessToService( _
        ByVal service As Infrastructure.Interface.Services.IEntityTranslatorService, _
        ByVal value As InterfaceCollection.Interface.BusinessEntities.cFMGrowingSeasonCounty) As FMGrowingSeasonCounty

        Dim mappedESI As New FMGrowingSeasonCounty

        mappedESI.isNew = value.isNew
        mappedESI.isChanged = value.isChanged

        mappedESI.ID = value.ID
        mappedESI.FMGS_ID = value.FMGS_ID
        mappedESI.CountyNr = value.CountyNr
        ' For a new record both insert fields are generated, the user from GetStfpID and the time
        ' in UTC. Otherwise the incoming values pass through unchanged, so an edit never rewrites
        ' who created the row or when.
        If value.isNew Then
            mappedESI.InsertStfpID = GetStfpID()
        Else
            mappedESI.InsertStfpID = value.InsertStfpID
        End If
        If value.isNew Then
            mappedESI.Insertdt = DateTime.UtcNow
        Else
            mappedESI.Insertdt = value.Insertdt
        End If

        Return mappedESI
    End Function

    Protected Overrides Function ServiceToBusiness( _
        ByVal service As Infrastructure.Interface.Services.IEntityTranslatorService, _
        ByVal value As FMGrowingSeasonCounty) As InterfaceCollection.Interface.BusinessEntities.cFMGrowingSeasonCounty

        Dim cmappedESI As New InterfaceCollection.Interface.BusinessEntities.cFMGrowingSeasonCounty

        ' OriginalValues is emptied and refilled with one entry per copied field, keyed by
        ' property name. The insert-time key is "Insertdt" with a lowercase d, matching this
        ' entity's property rather than the header's InsertDt.
        cmappedESI.OriginalValues.Clear()

        cmappedESI.ID = value.ID
        cmappedESI.OriginalValues.Add("ID", value.ID)
        cmappedESI.FMGS_ID = value.FMGS_ID
        cmappedESI.OriginalValues.Add("FMGS_ID", value.FMGS_ID)
        cmappedESI.CountyNr = value.CountyNr
        cmappedESI.OriginalValues.Add("CountyNr", value.CountyNr)
        cmappedESI.InsertStfpID = value.InsertStfpID
        cmappedESI.OriginalValues.Add("InsertStfpID", value.InsertStfpID)
        cmappedESI.Insertdt = value.Insertdt
        cmappedESI.OriginalValues.Add("Insertdt", value.Insertdt)
        ' LocalInsertDt is derived only for display and gets no OriginalValues entry.
        cmappedESI.LocalInsertDt = value.Insertdt.ToLocalTime()

        Return cmappedESI
    End Function

#End Region

#Region " Member "

    Private _stfpId As Guid
    Private _users As Dictionary(Of Guid, String)

#End Region
End Class
End Namespace
