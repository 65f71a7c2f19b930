' Converts a growing-season header between the client entity cFMAgencyGrowingSeasonHeader and the
' service object FMAgencyGrowingSeasonHeader, including its detail and deleted-detail lists, which
' go through the translator service passed in. BusinessToService copies the fields and stamps
' audit data, taking the user ID from GetStfpID and the time from DateTime.UtcNow.
' ServiceToBusiness copies the fields back, records each one in OriginalValues, and adds display
' values such as the modifying user's name from GetUserName and local-time dates. The _stfpId and
' _users fields let callers supply these values instead of querying LoginService.
Option Explicit On
Option Strict On


Imports TALMEBEX.Services.SystemAdministration.BusinessObjects

Imports InterfaceCollection = TALMEBEX.SystemAdminClinicServices.GrowingSeasonDetail
Imports InterfaceService = TALMEBEX.LoginController.Interface

Namespace EntityTranslators
Public Class FMAgencyGrowingSeasonHeaderTranslator
    Inherits Infrastructure.Library.EntityTranslators.EntityMapperTranslator(  _
        Of InterfaceCollection.Interface.BusinessEntities.cFMAgencyGrowingSeasonHeader, FMAgencyGrowingSeasonHeader)

#Region " Property "

    Public Sub New()
    End Sub

    ''' <summary>
    ''' With a non-empty ID and a user map, GetStfpID and GetUserName use them and never create a
    ''' LoginService; the parameterless constructor leaves both to be fetched on demand.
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
    ''' Returns _stfpId, or asks a new LoginService for the ID when the field holds Guid.Empty,
    ''' which is also the value Nothing gives a Guid. Nothing is cached, so each call made while the
    ''' field is empty builds another LoginService.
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
    ''' Loads the user map from LoginService on the first call that finds _users empty and keeps it
    ''' for later calls. An ID missing from the map, or a map returned as Nothing, yields
    ''' String.Empty.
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

    Protected Overrides Function BusinessToService( _
        ByVal service As Infrastructure.Interface.Services.IEntityTranslatorService, _
        ByVal value As InterfaceCollection.Interface.BusinessEntities.cFMAgencyGrowingSeasonHeader) As FMAgencyGrowingSeasonHeader

        Dim mappedESI As New FMAgencyGrowingSeasonHeader

        mappedESI.isNew = value.isNew
        mappedESI.isChanged = value.isChanged

        mappedESI.ID = value.ID
        mappedESI.LA_ID = value.LA_ID
        mappedESI.FMGS_ID = value.FMGS_ID
        mappedESI.EstimatedBooksNr = value.EstimatedBooksNr
        mappedESI.ShippedBooksNr = value.ShippedBooksNr
        mappedESI.AssignedBooksNr = value.AssignedBooksNr
        ' New records take their insert stamp from the current user and the present UTC time;
        ' existing records keep the stamp they arrived with.
        If value.isNew Then
            mappedESI.InsertStfpID = GetStfpID()
        Else
            mappedESI.InsertStfpID = value.InsertStfpID
        End If
        If value.isNew Then
            mappedESI.InsertDt = DateTime.UtcNow
        Else
            mappedESI.InsertDt = value.InsertDt
        End If
        ' Modify stamps are refreshed for new or changed records, so a record with isNew False and
        ' isChanged True keeps its insert values but gets a fresh ModifyStfpID and ModifyDt.
        If value.isChanged Or value.isNew Then
            mappedESI.ModifyStfpID = GetStfpID()
        Else
            mappedESI.ModifyStfpID = value.ModifyStfpID
        End If
        If value.isChanged Or value.isNew Then
            mappedESI.ModifyDt = DateTime.UtcNow
        Else
            mappedESI.ModifyDt = value.ModifyDt
        End If

        ' The ToArray calls require both client detail lists to be non-null.
        mappedESI.FMAgencyGrowingSeasonDetailList = service.Translate(Of FMAgencyGrowingSeasonDetail())(value.cFMAgencyGrowingSeasonDetailList.ToArray)
        mappedESI.FMAgencyGrowingSeasonDetailDeletedList = service.Translate(Of FMAgencyGrowingSeasonDetail())(value.cFMAgencyGrowingSeasonDetailDeletedList.ToArray)

        Return mappedESI
    End Function

    Protected Overrides Function ServiceToBusiness( _
        ByVal service As Infrastructure.Interface.Services.IEntityTranslatorService, _
        ByVal value As FMAgencyGrowingSeasonHeader) As InterfaceCollection.Interface.BusinessEntities.cFMAgencyGrowingSeasonHeader

        Dim cmappedESI As New InterfaceCollection.Interface.BusinessEntities.cFMAgencyGrowingSeasonHeader

        ' Cleared first so OriginalValues holds only the pairs added below, one per copied field,
        ' each keyed by its property name.
        cmappedESI.OriginalValues.Clear()

        cmappedESI.ID = value.ID
        cmappedESI.OriginalValues.Add("ID", value.ID)
        cmappedESI.LA_ID = value.LA_ID
        cmappedESI.OriginalValues.Add("LA_ID", value.LA_ID)
        cmappedESI.FMGS_ID = value.FMGS_ID
        cmappedESI.OriginalValues.Add("FMGS_ID", value.FMGS_ID)
        cmappedESI.EstimatedBooksNr = value.EstimatedBooksNr
        cmappedESI.OriginalValues.Add("EstimatedBooksNr", value.EstimatedBooksNr)
        cmappedESI.ShippedBooksNr = value.ShippedBooksNr
        cmappedESI.OriginalValues.Add("ShippedBooksNr", value.ShippedBooksNr)
        cmappedESI.AssignedBooksNr = value.AssignedBooksNr
        cmappedESI.OriginalValues.Add("AssignedBooksNr", value.AssignedBooksNr)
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
        ' ModifiedDate formats the stored time as is, while LocalModifiedDate formats it after
        ' ToLocalTime, so near midnight the two can show different days. For example, in a zone
        ' five hours behind UTC, a ModifyDt of 02:00 UTC shows the previous day in
        ' LocalModifiedDate.
        cmappedESI.ModifiedDate = value.ModifyDt.ToString("MM/dd/yyyy")
        cmappedESI.LocalModifiedDt = value.ModifyDt.ToLocalTime()
        cmappedESI.LocalModifiedDate = value.ModifyDt.ToLocalTime().ToString("MM/dd/yyyy")

        Dim tcFMAgencyGrowingSeasonDetailList() As InterfaceCollection.Interface.BusinessEntities.cFMAgencyGrowingSeasonDetail = service.Translate(Of InterfaceCollection.Interface.BusinessEntities.cFMAgencyGrowingSeasonDetail())(value.FMAgencyGrowingSeasonDetailList)
        cmappedESI.cFMAgencyGrowingSeasonDetailList = New Infrastructure.Interface.BusinessEntities.ClientList( _
                                          Of InterfaceCollection.Interface.BusinessEntities.cFMAgencyGrowingSeasonDetail)(tcFMAgencyGrowingSeasonDetailList)

        Dim tcFMAgencyGrowingSeasonDetailDeletedList() As InterfaceCollection.Interface.BusinessEntities.cFMAgencyGrowingSeasonDetail = service.Translate(Of InterfaceCollection.Interface.BusinessEntities.cFMAgencyGrowingSeasonDetail())(value.FMAgencyGrowingSeasonDetailDeletedList)
        cmappedESI.cFMAgencyGrowingSeasonDetailDeletedList = New Infrastructure.Interface.BusinessEntities.ClientList( _
                                          Of InterfaceCollection.Interface.BusinessEntities.cFMAgencyGrowingSeasonDetail)(tcFMAgencyGrowingSeasonDetailDeletedList)

        Return cmappedESI
    End Function

#End Region

#Region " Member "

    Private _stfpId As Guid
    Private _users As Dictionary(Of Guid, String)

#End Region
End Class
End Namespace
