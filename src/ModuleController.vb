' Starts the growing-season module and opens its screens in response to broker events. Run first
' registers the module's entity translators with the shared translator service. It gives them the
' current user id, user names and session id, each read once from the login service, and then
' calls the menu, toolstrip and view steps. Four event handlers run on the UI thread, and each
' opens one view in the main workspace. Three of them pass the event's text as the view name, and
' one passes a growing season through work-item state.
Imports TALMEBEX.Infrastructure.Interface
Imports TALMEBEX.SystemAdminClinicServices.GrowingSeasonDetail.Interface
Imports Microsoft.Practices.CompositeUI.EventBroker

Public Class ModuleController
    Inherits TALMEBEX.Infrastructure.Interface.WorkItemController
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Runs this instance, this method is called by the root workitem.
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Public Overrides Sub Run()

        'Register Entity translators.
        Me.RegisterEntityTranslators()

        Me.AddServices()

        'Extend the shell's menu.
        Me.ExtendMenu()

        'Extend the shell's toolstrip.
        Me.ExtendToolStrip()

        'Add View(s).
        Me.AddViews()

    End Sub

    Private Sub AddServices()

    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Extends the application's menu.
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Private Sub ExtendMenu()

    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Extends the application's toolstrip.
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Private Sub ExtendToolStrip()

    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Adds the View(s).
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Private Sub AddViews()

    End Sub

    ''' <summary>
    ''' Runs for the broker topic named in the attribute. The event's string becomes the view's
    ''' name, and once shown the view is removed from the work item's SmartParts collection. Any
    ''' exception is rethrown to the code that raised the event.
    ''' </summary>
    <EventSubscription("Growing Season Detail", Thread:=ThreadOption.UserInterface)> _
    Public Sub OnShowGrowingSeason(ByVal sender As Object, ByVal e As TALMEBEX.Infrastructure.Interface.EventArgs(Of String))
        Try
            Dim view1 As GrowingSeasonDetailView = Me.ShowViewInWorkspace(Of GrowingSeasonDetailView)("MainWorkspace")
            view1.ViewName = e.Data
            Me.WorkItem.SmartParts.Remove(view1)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern as OnShowGrowingSeason, for the eligibility assessment topic and view.
    ''' </summary>
    <EventSubscription("Eligibility Assessment", Thread:=ThreadOption.UserInterface)> _
    Public Sub OnShowEligibilityAssessment(ByVal sender As Object, ByVal e As TALMEBEX.Infrastructure.Interface.EventArgs(Of String))
        Try
            Dim view1 As EligibilityAssessmentView = Me.ShowViewInWorkspace(Of EligibilityAssessmentView)("MainWorkspace")
            view1.ViewName = e.Data
            Me.WorkItem.SmartParts.Remove(view1)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern as OnShowGrowingSeason, for the local agency shipments topic and view.
    ''' </summary>
    <EventSubscription("Local Agency Shipments", Thread:=ThreadOption.UserInterface)> _
    Public Sub OnShowLocalAgencyShipment(ByVal sender As Object, ByVal e As TALMEBEX.Infrastructure.Interface.EventArgs(Of String))
        Try
            Dim view1 As LocalAgencyShipmentView = Me.ShowViewInWorkspace(Of LocalAgencyShipmentView)("MainWorkspace")
            view1.ViewName = e.Data
            Me.WorkItem.SmartParts.Remove(view1)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    <EventSubscription("FMAssessment", Thread:=ThreadOption.UserInterface)> _
    Public Sub OnFMAssessment(ByVal sender As Object, ByVal e As TALMEBEX.Infrastructure.Interface.EventArgs(Of [Interface].BusinessEntities.cFMGrowingSeason))
        Try
            ' The season is placed in the work item's State under GrowingSeason before the view is
            ' shown, so it is already there when the view is created; this view gets no ViewName.
            Me.WorkItem.State("GrowingSeason") = e.Data
            Dim view1 As FMAssessment = Me.ShowViewInWorkspace(Of FMAssessment)("MainWorkspace")
            Me.WorkItem.SmartParts.Remove(view1)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Reads the user list, user id and session id once and passes them into each translator, so
    ''' translators built with them skip their own login-service lookups. The True argument makes
    ''' Get fail if the service is not registered.
    ''' </summary>
    Private Sub RegisterEntityTranslators()
        'Get the needed Information to populate the Translator's Stfp and user names if needed.
        Dim loginservice As LoginController.Interface.Services.ILoginService = Me.WorkItem.Services.Get(Of LoginController.Interface.Services.ILoginService)(True)

        Dim users As Dictionary(Of Guid, String) = loginservice.GetUserNames()
        Dim stfpid As Guid = loginservice.GetStfpID()
        Dim sessionId As Guid = loginservice.GetSessionID()

        'Get the Entity Translator Service.
        Dim service As Infrastructure.Interface.Services.IEntityTranslatorService = Me.WorkItem.Services.Get(Of Infrastructure.Interface.Services.IEntityTranslatorService)(True)

        'Register the Translator.
        service.RegisterEntityTranslator(New EntityTranslators.FMGrowingSeasonTranslator(stfpid, users))
        service.RegisterEntityTranslator(New EntityTranslators.CountyReadOnlyTranslator(stfpid, users))
        service.RegisterEntityTranslator(New EntityTranslators.FMAgencyGrowingSeasonDetailTranslator(stfpid, users))
        service.RegisterEntityTranslator(New EntityTranslators.FMAgencyGrowingSeasonHeaderTranslator(stfpid, users))
        service.RegisterEntityTranslator(New EntityTranslators.FMGrowingSeasonCountyTranslator(stfpid, users))
        ' The dataset translators take the session id instead of the user id and names.
        service.RegisterEntityTranslator(New EntityTranslators.FMGrowingSeasonDatasetTranslator(sessionId))
        service.RegisterEntityTranslator(New EntityTranslators.FarmerMarketCountDatasetTranslator(sessionId))
        service.RegisterEntityTranslator(New EntityTranslators.FarmersMarketCountTranslator(stfpid, users))

    End Sub

End Class
