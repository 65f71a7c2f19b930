' Converts growing-season records between the client business entity and the service-layer object,
' in both directions, and passes the child county and agency-header lists to the shared translator
' service. Going to the service, it stamps the insert and modify audit fields with the current
' user id and UTC time, based on the entity's new and changed flags. It also picks either the
' edited or the as-saved value for each date. Coming from the service, it converts dates to local
' time, keeps the stored values in AsSaved fields and records each field in OriginalValues. The
' user id and the user-name dictionary are either given to the constructor or fetched from a
' LoginService when needed, and the names are then cached in the instance.
Namespace EntityTranslators
''' <summary>
''' The base EntityMapperTranslator pairs the business type with the service type, and the two
''' overrides below handle each direction.
''' </summary>
Public Class FMGrowingSeasonTranslator
    Inherits TALMEBEX.Infrastructure.Library.EntityTranslators.EntityMapperTranslator(Of [Interface].BusinessEntities.cFMGrowingSeason, Services.SystemAdministration.BusinessObjects.FMGrowingSeason)

#Region " Constructors "

    ''' <summary>
    ''' Leaves _stfpId and _users unset, so both are looked up through a LoginService the first time
    ''' a translation needs them.
    ''' </summary>
    Sub New()

    End Sub

#End Region

    ''' <summary>
    ''' Audit user id for new or changed records; when it is unset or empty, GetStfpID asks a
    ''' LoginService instead.
    ''' </summary>
    Private _stfpId As Guid
    ''' <summary>
    ''' Maps a user id to a display name for ModifiedUserName; when not supplied, GetUserName fills
    ''' it and later translations on this instance reuse it.
    ''' </summary>
    Private _users As Dictionary(Of Guid, String)

    ''' <summary>
    ''' Takes values the caller has already fetched, so translations skip the login-service lookups.
    ''' </summary>
    Public Sub New(ByVal stfpId As Guid, ByVal users As Dictionary(Of Guid, String))
        Me._stfpId = stfpId
        Me._users = users
    End Sub
    ''' <summary>
    ''' Used to override the STFP ID as part of the translation.  If set, this
    ''' value will be used to set tht InsertStfpId and/or ModifyStfpId for all
    ''' translated objects instead of the value set in the original object.  If not
    ''' set, the original ID value will be used.
    ''' </summary>
    ''' <value>The STFP ID to assign as owner</value>
    Public Overridable Property StfpID() As Guid
        Get
            Return Me._stfpId
        End Get
        Set(ByVal value As Guid)
            Me._stfpId = value
        End Set
    End Property

    ''' <summary>
    ''' Private method to get the current user STFPID whether the calling application
    ''' specified it to the constructor or not.
    ''' </summary>
    ''' <returns>the current user STFPID</returns>
    Private Function GetStfpID() As Guid
        Dim result As Guid = Nothing
        ' An unset or empty id leads to a new service call, and the result is not stored back.
        ' Every call in that state asks the service again, including both calls made per new or
        ' changed record in BusinessToService.
        If Me._stfpId.Equals(Nothing) OrElse _
            Me._stfpId.Equals(Guid.Empty) Then
            Dim service As LoginController.Interface.Services.ILoginService = _
                New LoginController.Services.LoginService
            result = service.GetStfpID()
        Else
            result = Me._stfpId
        End If
        Return result

    End Function

    ''' <summary>
    ''' Returns the display name for a user id, or an empty string when the id is not in the
    ''' dictionary.
    ''' </summary>
    Private Function GetUserName(ByVal id As Guid) As String
        Dim result As String = String.Empty

        'if someone does not pass in a users list, then check if we already
        'requested it, and if not, go get it here now.
        If Me._users Is Nothing Then
            'Cache, so we don't request twice
            Dim service As LoginController.Interface.Services.ILoginService = _
                New LoginController.Services.LoginService
            Me._users = service.GetUserNames()
        End If

        ' The Nothing check still matters after the fetch above, because the service result is
        ' used as given; if it is Nothing, the next call tries again.
        If Not Me._users Is Nothing AndAlso _
            Me._users.ContainsKey(id) Then
            result = Me._users.Item(id)
        End If
        Return result

    End Function

#Region " Overridden Base Class Methods "

    Protected Overrides Function BusinessToService(ByVal service As Infrastructure.Interface.Services.IEntityTranslatorService, ByVal value As [Interface].BusinessEntities.cFMGrowingSeason) As Services.SystemAdministration.BusinessObjects.FMGrowingSeason
        ' Builds a new service object rather than updating an existing one, so every field the
        ' service needs must be assigned below.
        Dim result As New Services.SystemAdministration.BusinessObjects.FMGrowingSeason

        'Manually copy base properties to the new object
        With CType(value, Infrastructure.Interface.BusinessEntities.cWICBusinessObject)
            ' The flags are copied through the base types so the service side can tell inserts and
            ' updates apart from untouched rows.
            CType(result, Services.Base.BusinessObjects.WICBusinessObject).isNew = .isNew
            CType(result, Services.Base.BusinessObjects.WICBusinessObject).isChanged = .isChanged
        End With

        result.ID = value.ID
        ' Plain fields are copied as they are in both directions.
        result.ChecksPerBookNr = value.ChecksPerBookNr
        result.PricePerCheckAmt = value.PricePerCheckAmt
        result.BooksPerBoxNr = value.BooksPerBoxNr
        result.BudgetAmt = value.BudgetAmt
        result.RedemptionPercent = value.RedemptionPercent
        result.DeclinePercent = value.DeclinePercent
        result.EstimatedAmt = value.EstimatedAmt
        result.EstimatedPartCount = value.EstimatedPartCount
        result.ProcessIn = value.ProcessIn
        result.PregnantIn = value.PregnantIn
        result.BreastfeedingIn = value.BreastfeedingIn
        result.NotBreastfeedingIn = value.NotBreastfeedingIn
        result.Infant_6to8In = value.Infant_6to8In

        'Handle InsertStfpID and InsertDt differently if record is new
        If CType(value, Infrastructure.Interface.BusinessEntities.cWICBusinessObject).isNew Then
            result.InsertStfpID = GetStfpID()
        Else
            result.InsertStfpID = value.InsertStfpID
        End If
        If CType(value, Infrastructure.Interface.BusinessEntities.cWICBusinessObject).isNew Then
            ' UtcNow is read here and again for ModifyDt, so on a new record the two stamps can
            ' differ by a few ticks.
            result.InsertDt = System.DateTime.UtcNow
        Else
            result.InsertDt = value.InsertDt
        End If

        ' Changed or new records get fresh modify stamps; untouched records pass their stored ones
        ' through.
        If CType(value, Infrastructure.Interface.BusinessEntities.cWICBusinessObject).isChanged Or _
           CType(value, Infrastructure.Interface.BusinessEntities.cWICBusinessObject).isNew Then
            result.ModifyStfpID = GetStfpID()
        Else
            result.ModifyStfpID = value.ModifyStfpID
        End If
        If CType(value, Infrastructure.Interface.BusinessEntities.cWICBusinessObject).isChanged Or _
           CType(value, Infrastructure.Interface.BusinessEntities.cWICBusinessObject).isNew Then
            result.ModifyDt = System.Datetime.UtcNow
        Else
            result.ModifyDt = value.ModifyDt
        End If
        result.Status = value.Status

        ' There are three cases. If both the edited and as-saved values exist and the as-saved
        ' value in local time equals the edited one, the user left it alone and the stored value
        ' goes back unchanged. For example, 14:00 UTC shown at UTC-5 as 09:00 and not touched
        ' matches and is sent as stored; changed to 10:00, it no longer matches and the edited
        ' value is sent. If only one side has a value, the edited value wins; if neither does,
        ' nothing is sent.
        If value.EstimatedDt.HasValue _
            AndAlso value.EstimatedDtAsSaved.HasValue _
            AndAlso value.EstimatedDtAsSaved.Value.ToLocalTime.Equals(value.EstimatedDt.Value) Then
            result.EstimatedDt = value.EstimatedDtAsSaved
        ElseIf value.EstimatedDt.HasValue OrElse value.EstimatedDtAsSaved.HasValue Then
            result.EstimatedDt = value.EstimatedDt
        Else
            result.EstimatedDt = value.EstimatedDtAsSaved
        End If
        ' Same three-way choice as EstimatedDt, applied to ProcessDt.
        If value.ProcessDt.HasValue _
            AndAlso value.ProcessDtAsSaved.HasValue _
            AndAlso value.ProcessDtAsSaved.Value.ToLocalTime.Equals(value.ProcessDt.Value) Then
            result.ProcessDt = value.ProcessDtAsSaved
        ElseIf value.ProcessDt.HasValue OrElse value.ProcessDtAsSaved.HasValue Then
            result.ProcessDt = value.ProcessDt
        Else
            result.ProcessDt = value.ProcessDtAsSaved
        End If
        'a date needs to have a dateoffset because it's a dto.  The dto constructor
        'can accept a date, but it will be offset to utc and we do not want that, so
        'the asSaved property mimics the original, but without utz
        If value.SeasonStartDtAsSaved.ToLocalTime.Equals(value.SeasonStartDt) Then
            result.SeasonStartDt = value.SeasonStartDtAsSaved
        Else
            result.SeasonStartDt = value.SeasonStartDt
        End If
        If value.SeasonEndDtAsSaved.ToLocalTime.Equals(value.SeasonEndDt) Then
            result.SeasonEndDt = value.SeasonEndDtAsSaved
        Else
            result.SeasonEndDt = value.SeasonEndDt
        End If

        ' The remaining age-group flags are copied as they are; their position after the dates
        ' does not affect the result.
        result.Infant_9to11In = value.Infant_9to11In
        result.Child_12to17In = value.Child_12to17In
        result.Child_18to23In = value.Child_18to23In
        result.Child_24to35In = value.Child_24to35In
        result.Child_36to47In = value.Child_36to47In
        result.Child_48to60In = value.Child_48to60In

        'child
        result.FMGrowingSeasonCountyList = service.Translate(Of Services.SystemAdministration.BusinessObjects.FMGrowingSeasonCounty())(value.cFMGrowingSeasonCountyList.ToArray)

        ' Deleted children are translated too, so the service side gets removed counties along
        ' with current ones. Each list is turned into an array for the translator service, which
        ' uses the translators registered with it.
        result.FMGrowingSeasonCountyDeletedList = service.Translate(Of Services.SystemAdministration.BusinessObjects.FMGrowingSeasonCounty())(value.cFMGrowingSeasonCountyDeletedList.ToArray)

        'child            
        result.FMAgencyGrowingSeasonHeaderList = service.Translate(Of Services.SystemAdministration.BusinessObjects.FMAgencyGrowingSeasonHeader())(value.cFMAgencyGrowingSeasonHeaderList.ToArray)

        result.FMAgencyGrowingSeasonHeaderDeletedList = service.Translate(Of Services.SystemAdministration.BusinessObjects.FMAgencyGrowingSeasonHeader())(value.cFMAgencyGrowingSeasonHeaderDeletedList.ToArray)


        Return result
    End Function

    Protected Overrides Function ServiceToBusiness(ByVal service As Infrastructure.Interface.Services.IEntityTranslatorService, ByVal value As Services.SystemAdministration.BusinessObjects.FMGrowingSeason) As [Interface].BusinessEntities.cFMGrowingSeason
        ' Builds a new entity from the service object; each field is copied and, for change
        ' tracking, recorded in OriginalValues under its property name.
        Dim result As New [Interface].BusinessEntities.cFMGrowingSeason

        'Manually copy base properties to the new object
        result.OriginalValues.Clear()

        ' OriginalValues was cleared above, so after translation it holds only the values received
        ' here, one entry per property name added below.
        result.ID = value.ID
        CType(result, Infrastructure.Interface.BusinessEntities.cWICBusinessObject).OriginalValues.Add("ID", value.ID)

        result.ChecksPerBookNr = value.ChecksPerBookNr
        CType(result, Infrastructure.Interface.BusinessEntities.cWICBusinessObject).OriginalValues.Add("ChecksPerBookNr", value.ChecksPerBookNr)

        result.PricePerCheckAmt = value.PricePerCheckAmt
        CType(result, Infrastructure.Interface.BusinessEntities.cWICBusinessObject).OriginalValues.Add("PricePerCheckAmt", value.PricePerCheckAmt)

        result.BooksPerBoxNr = value.BooksPerBoxNr
        CType(result, Infrastructure.Interface.BusinessEntities.cWICBusinessObject).OriginalValues.Add("BooksPerBoxNr", value.BooksPerBoxNr)

        result.BudgetAmt = value.BudgetAmt
        CType(result, Infrastructure.Interface.BusinessEntities.cWICBusinessObject).OriginalValues.Add("BudgetAmt", value.BudgetAmt)

        result.RedemptionPercent = value.RedemptionPercent
        CType(result, Infrastructure.Interface.BusinessEntities.cWICBusinessObject).OriginalValues.Add("RedemptionPercent", value.RedemptionPercent)

        result.DeclinePercent = value.DeclinePercent
        CType(result, Infrastructure.Interface.BusinessEntities.cWICBusinessObject).OriginalValues.Add("DeclinePercent", value.DeclinePercent)

        result.EstimatedAmt = value.EstimatedAmt
        CType(result, Infrastructure.Interface.BusinessEntities.cWICBusinessObject).OriginalValues.Add("EstimatedAmt", value.EstimatedAmt)

        result.EstimatedPartCount = value.EstimatedPartCount
        CType(result, Infrastructure.Interface.BusinessEntities.cWICBusinessObject).OriginalValues.Add("EstimatedPartCount", value.EstimatedPartCount)

        result.ProcessIn = value.ProcessIn
        CType(result, Infrastructure.Interface.BusinessEntities.cWICBusinessObject).OriginalValues.Add("ProcessIn", value.ProcessIn)

        result.PregnantIn = value.PregnantIn
        CType(result, Infrastructure.Interface.BusinessEntities.cWICBusinessObject).OriginalValues.Add("PregnantIn", value.PregnantIn)

        result.BreastfeedingIn = value.BreastfeedingIn
        CType(result, Infrastructure.Interface.BusinessEntities.cWICBusinessObject).OriginalValues.Add("BreastfeedingIn", value.BreastfeedingIn)

        result.NotBreastfeedingIn = value.NotBreastfeedingIn
        CType(result, Infrastructure.Interface.BusinessEntities.cWICBusinessObject).OriginalValues.Add("NotBreastfeedingIn", value.NotBreastfeedingIn)

        result.Infant_6to8In = value.Infant_6to8In
        CType(result, Infrastructure.Interface.BusinessEntities.cWICBusinessObject).OriginalValues.Add("Infant_6to8In", value.Infant_6to8In)

        result.InsertStfpID = value.InsertStfpID
        CType(result, Infrastructure.Interface.BusinessEntities.cWICBusinessObject).OriginalValues.Add("InsertStfpID", value.InsertStfpID)

        result.InsertDt = value.InsertDt
        CType(result, Infrastructure.Interface.BusinessEntities.cWICBusinessObject).OriginalValues.Add("InsertDt", value.InsertDt)
        ' Local copy of the insert time for display; InsertDt itself stays as received.
        CType(result, Infrastructure.Interface.BusinessEntities.cWICBusinessObject).LocalInsertDt = value.InsertDt.ToLocalTime

        result.ModifyStfpID = value.ModifyStfpID
        CType(result, Infrastructure.Interface.BusinessEntities.cWICBusinessObject).OriginalValues.Add("ModifyStfpID", value.ModifyStfpID)
        ' Resolved through GetUserName, which may fetch and cache the user list on first use; an
        ' unknown id gives an empty name.
        CType(result, Infrastructure.Interface.BusinessEntities.cWICBusinessObject).ModifiedUserName = Me.GetUserName(value.ModifyStfpID)

        result.ModifyDt = value.ModifyDt
        CType(result, Infrastructure.Interface.BusinessEntities.cWICBusinessObject).OriginalValues.Add("ModifyDt", value.ModifyDt)
        ' ModifiedDate is formatted from the stored value, while LocalModifiedDate uses local
        ' time, so the two can show different days. For example, 02:00 UTC seen at UTC-5 is 21:00
        ' on the previous day.
        CType(result, Infrastructure.Interface.BusinessEntities.cWICBusinessObject).ModifiedDate = value.ModifyDt.ToString("MM/dd/yyyy")

        CType(result, Infrastructure.Interface.BusinessEntities.cWICBusinessObject).LocalModifiedDt = value.ModifyDt.ToLocalTime
        CType(result, Infrastructure.Interface.BusinessEntities.cWICBusinessObject).LocalModifiedDate = value.ModifyDt.ToLocalTime.ToString("MM/dd/yyyy")

        result.Status = value.Status
        CType(result, Infrastructure.Interface.BusinessEntities.cWICBusinessObject).OriginalValues.Add("Status", value.Status)

        ' The entity's EstimatedDt holds the local-time value and EstimatedDtAsSaved the stored
        ' one that BusinessToService compares against. EstimatedDtDate is the date part of the
        ' stored value, not of the local one.
        If value.EstimatedDt.HasValue Then
            result.EstimatedDt = value.EstimatedDt.Value.ToLocalTime
            result.EstimatedDtAsSaved = value.EstimatedDt
            result.EstimatedDtDate = value.EstimatedDt.Value.Date
        Else
            result.EstimatedDt = value.EstimatedDt
            result.EstimatedDtAsSaved = value.EstimatedDt
            result.EstimatedDtDate = Nothing
        End If

        ' The snapshot records the local-time value the entity exposes, not the stored one.
        CType(result, Infrastructure.Interface.BusinessEntities.cWICBusinessObject).OriginalValues.Add("EstimatedDt", result.EstimatedDt)

        ' Same split into local, as-saved and date parts as EstimatedDt.
        If value.ProcessDt.HasValue Then
            result.ProcessDt = value.ProcessDt.Value.ToLocalTime
            result.ProcessDtAsSaved = value.ProcessDt
            result.ProcessDtDate = value.ProcessDt.Value.Date
        Else
            result.ProcessDt = value.ProcessDt
            result.ProcessDtAsSaved = value.ProcessDt
            result.ProcessDtDate = Nothing
        End If

        CType(result, Infrastructure.Interface.BusinessEntities.cWICBusinessObject).OriginalValues.Add("ProcessDt", result.ProcessDt)

        ' Season dates are not nullable, so they are always split into local, as-saved and
        ' stored-date parts.
        result.SeasonStartDt = value.SeasonStartDt.ToLocalTime
        result.SeasonStartDtAsSaved = value.SeasonStartDt
        result.SeasonStartDtDate = value.SeasonStartDt.Date
        CType(result, Infrastructure.Interface.BusinessEntities.cWICBusinessObject).OriginalValues.Add("SeasonStartDt", result.SeasonStartDt)

        result.SeasonEndDt = value.SeasonEndDt.ToLocalTime
        result.SeasonEndDtAsSaved = value.SeasonEndDt
        result.SeasonEndDtDate = value.SeasonEndDt.Date
        CType(result, Infrastructure.Interface.BusinessEntities.cWICBusinessObject).OriginalValues.Add("SeasonEndDt", result.SeasonEndDt)

        result.Infant_9to11In = value.Infant_9to11In
        CType(result, Infrastructure.Interface.BusinessEntities.cWICBusinessObject).OriginalValues.Add("Infant_9to11In", value.Infant_9to11In)

        result.Child_12to17In = value.Child_12to17In
        CType(result, Infrastructure.Interface.BusinessEntities.cWICBusinessObject).OriginalValues.Add("Child_12to17In", value.Child_12to17In)

        result.Child_18to23In = value.Child_18to23In
        CType(result, Infrastructure.Interface.BusinessEntities.cWICBusinessObject).OriginalValues.Add("Child_18to23In", value.Child_18to23In)

        result.Child_24to35In = value.Child_24to35In
        CType(result, Infrastructure.Interface.BusinessEntities.cWICBusinessObject).OriginalValues.Add("Child_24to35In", value.Child_24to35In)

        result.Child_36to47In = value.Child_36to47In
        CType(result, Infrastructure.Interface.BusinessEntities.cWICBusinessObject).OriginalValues.Add("Child_36to47In", value.Child_36to47In)

        result.Child_48to60In = value.Child_48to60In
        CType(result, Infrastructure.Interface.BusinessEntities.cWICBusinessObject).OriginalValues.Add("Child_48to60In", value.Child_48to60In)

        'child        
        Dim res_FMGrowingSeasonCountyList() As [Interface].BusinessEntities.cFMGrowingSeasonCounty = service.Translate(Of [Interface].BusinessEntities.cFMGrowingSeasonCounty())(value.FMGrowingSeasonCountyList)

        'build a List(of ) from the array
        result.cFMGrowingSeasonCountyList = New Infrastructure.Interface.BusinessEntities.ClientList(Of [Interface].BusinessEntities.cFMGrowingSeasonCounty)(res_FMGrowingSeasonCountyList)

        ' Deleted children come back from the service as well, so the entity keeps its removed
        ' rows; each translated array is wrapped in a ClientList for the entity.
        Dim res_FMGrowingSeasonCountyDeletedList() As [Interface].BusinessEntities.cFMGrowingSeasonCounty = service.Translate(Of [Interface].BusinessEntities.cFMGrowingSeasonCounty())(value.FMGrowingSeasonCountyDeletedList)

        'build a List(of ) from the array
        result.cFMGrowingSeasonCountyDeletedList = New Infrastructure.Interface.BusinessEntities.ClientList(Of [Interface].BusinessEntities.cFMGrowingSeasonCounty)(res_FMGrowingSeasonCountyDeletedList)

        'child
        Dim res_FMAgencyGrowingSeasonHeaderList() As [Interface].BusinessEntities.cFMAgencyGrowingSeasonHeader = service.Translate(Of [Interface].BusinessEntities.cFMAgencyGrowingSeasonHeader())(value.FMAgencyGrowingSeasonHeaderList)

        'build a List(of ) from the array
        result.cFMAgencyGrowingSeasonHeaderList = New Infrastructure.Interface.BusinessEntities.ClientList(Of [Interface].BusinessEntities.cFMAgencyGrowingSeasonHeader)(res_FMAgencyGrowingSeasonHeaderList)

        Dim res_FMAgencyGrowingSeasonHeaderDeletedList() As [Interface].BusinessEntities.cFMAgencyGrowingSeasonHeader = service.Translate(Of [Interface].BusinessEntities.cFMAgencyGrowingSeasonHeader())(value.FMAgencyGrowingSeasonHeaderDeletedList)

        'build a List(of ) from the array
        result.cFMAgencyGrowingSeasonHeaderDeletedList = New Infrastructure.Interface.BusinessEntities.ClientList(Of [Interface].BusinessEntities.cFMAgencyGrowingSeasonHeader)(res_FMAgencyGrowingSeasonHeaderDeletedList)


        Return result
    End Function

#End Region

End Class
End Namespace
