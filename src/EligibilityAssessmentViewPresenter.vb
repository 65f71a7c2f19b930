' Loads, edits and saves the state's farmers market growing season dataset for a view, and
' estimates how many participants each season's counties and agencies cover. OnViewReady takes the
' dataset either from a copy left in WorkItem state or from the clinic service, then sorts
' counties, loads the header and footer images and binds the view. Validate fills _strErrormsg,
' and that buffer gates Save and CheckAndSave. The FMNP event sets _fmselected, so the next close
' stashes the dataset and row position in WorkItem state instead of prompting to save.
' CalculateParticipantEligible sums matching participant counts and passes them to
' BuildAgencyHeaders, which rebuilds the season's per-agency estimates.
Imports Microsoft.Practices.CompositeUI
Imports Microsoft.Practices.CompositeUI.EventBroker
Imports TALMEBEX.Infrastructure.Interface
Imports TALMEBEX.Infrastructure.Interface.Services
Imports TALMEBEX.Services.SystemAdministration.BusinessObjects
Imports TALMEBEX.Services.Common.BusinessObjects
Imports LACodeItem = TALMEBEX.Services.Common.BusinessObjects.LACodeItem
Imports LaCodeReadOnlyList = TALMEBEX.Services.Common.BusinessObjects.LaCodeReadOnlyList
Imports TALMEBEX.Infrastructure.Library
Imports System.ComponentModel
Imports cFMGrowingSeason = TALMEBEX.SystemAdminClinicServices.GrowingSeasonDetail.Interface.BusinessEntities.cFMGrowingSeason
Imports cFMGrowingSeasonDatasetEntity = TALMEBEX.SystemAdminClinicServices.GrowingSeasonDetail.Interface.BusinessEntities.cFMGrowingSeasonDatasetEntity
Imports cFMGrowingSeasonCounty = TALMEBEX.SystemAdminClinicServices.GrowingSeasonDetail.Interface.BusinessEntities.cFMGrowingSeasonCounty
Imports cFMGrowingSeasonInfantSkip = TALMEBEX.SystemAdminClinicServices.GrowingSeasonDetail.Interface.BusinessEntities.cFMGrowingSeasonInfantSkip
Imports TALMEBEX.CodeController.Interface.Services
Imports System.Collections.Generic
Imports FMGrowingSeasonDatasetEntity = TALMEBEX.Services.SystemAdministration.BusinessObjects.FMGrowingSeasonDatasetEntity
Imports cFMAgencyGrowingSeasonHeader = TALMEBEX.SystemAdminClinicServices.GrowingSeasonDetail.Interface.BusinessEntities.cFMAgencyGrowingSeasonHeader
Imports cFarmerMarketCountDatasetEntity = TALMEBEX.SystemAdminClinicServices.GrowingSeasonDetail.Interface.BusinessEntities.cFarmerMarketCountDatasetEntity
Imports TALMEBEX.UIOutputImageController.Interface.BusinessEntities
Imports TALMEBEX.UIOutputImageController.Interface.Services
Imports TALMEBEX.Infrastructure.Layout
Imports TALMEBEX.Services.Common.CodeTypes
Imports SmartParts = Microsoft.Practices.CompositeUI.SmartParts
Imports System.Text
Imports System.IO
Imports System.Drawing
Imports System.Windows.Forms
Imports TALMEBEX.Services
Imports TALMEBEX.Infrastructure.Interface.BusinessEntities
Imports TALMEBEX.ErrorMessageController.Interface.Services
Imports cErrorMessage = TALMEBEX.ErrorMessageController.Interface.BusinessEntities.cErrorMessage
Imports TALMEBEX.SystemAdminCSProxyService
Imports cCountyReadOnly = TALMEBEX.SystemAdminClinicServices.GrowingSeasonDetail.Interface.BusinessEntities.cCountyReadOnly
Imports TALMEBEX.CacheConfigController.Interface.Services
Imports TALMEBEX.ErrorMessageController.Interface.BusinessEntities
Imports TALMEBEX.SecurityController.Interface.Services
Imports TALMEBEX.SystemParameterController.Interface.Services

Public Class EligibilityAssessmentViewPresenter
    Inherits Presenter(Of IEligibilityAssessmentView)
    Private _eligibilityAssessmentService As ISystemAdminClinicService
    Private _codeService As ICodeService
    Private _translator As IEntityTranslatorService
    Private _eligibilityAssessmentEntity As cFMGrowingSeasonDatasetEntity
    Private _participantFarmersCountyEntity As ParticipantFarmerCountDataSetEntity
    Private _systemParmService As ISystemParameterService
    Private _strErrormsg As StringBuilder
    ''' <summary>
    ''' Set only by the FMNP subscription and cleared in CheckAndSave. When true, one close keeps
    ''' the edits in WorkItem state instead of asking to save them.
    ''' </summary>
    Private _fmselected As Boolean = False

    ''' <summary>
    ''' Row position the view reports. CheckAndSave stores it so OnViewReady can rebind to the same
    ''' row when the screen is reopened.
    ''' </summary>
    Private _recSelectorPos As Integer = 0
    Private _headerImage As cUIOutputImage
    Private _growingSeason As New cFMGrowingSeason
    Private _footerImage As cUIOutputImage
    Private _eligibilityFMCountEntity As cFarmerMarketCountDatasetEntity
    Private sysadmcs As ISystemAdminClinicServicesService

    Private _UIOutputImagesService As IUIOutputImageService

    ''' <summary>
    ''' Published globally under the "ShowMessages" topic. It carries the validation message list,
    ''' which is empty when validation passed.
    ''' </summary>
    <EventPublication("ShowMessages", PublicationScope.Global)> Public Event SendMessages As EventHandler(Of EventArgs(Of ClientList(Of cErrorMessage)))

    <EventPublication("FMAssessment", PublicationScope.Global)> Public Event LoadPrint As EventHandler(Of EventArgs(Of cFMGrowingSeason))

    ''' <summary>
    ''' Marks that the user is moving to the farmers market screen, so the next close request is
    ''' handled as a hand-off rather than a discard.
    ''' </summary>
    <EventSubscription("FMNP", Thread:=ThreadOption.UserInterface)> _
    Public Sub FarmersMarketSelected(ByVal sender As Object, ByVal e As EventArgs)
        _fmselected = True
    End Sub

    Public Sub New( _
                <ServiceDependency()> ByVal EligibilityAssessmentService As ISystemAdminClinicService, _
                 <ServiceDependency()> ByVal translator As IEntityTranslatorService)

        _translator = translator
        _eligibilityAssessmentService = EligibilityAssessmentService
    End Sub

    <ServiceDependency()> _
           Public WriteOnly Property SystemParmService() As ISystemParameterService
        Set(ByVal value As ISystemParameterService)
            _systemParmService = value
        End Set
    End Property

    ''' <summary>
    ''' The stashed copy in WorkItem state takes priority over the service. This keeps unsaved edits
    ''' made before a hand-off, because nothing reloads them from the database.
    ''' </summary>
    Public Overrides Sub OnViewReady()

        MyBase.OnViewReady()

        ' Farmers Market Growing Season screen has a Save menu item, let's add it
        MyBase.AddSaveTask("Save", "&Save")


        If WorkItem.State.Item("FarmersMarketDatasetEntity") IsNot Nothing Then
            _eligibilityAssessmentEntity = DirectCast(WorkItem.State.Item("FarmersMarketDatasetEntity"), cFMGrowingSeasonDatasetEntity)

            ' Row index that CheckAndSave stored under the SCREENACTIONS.NONE key next to the
            ' dataset.
            Dim activeIndex As Integer = CType(WorkItem.State.Item(CStr(SCREENACTIONS.NONE)), Int32)

            ' Display the data
            View.BindData(activeIndex)

        Else

            ' Needs SystemParmService to be injected already, because StateAbbreviation reads
            ' through it.
            Dim eligibilityData As FMGrowingSeasonDatasetEntity = _eligibilityAssessmentService.GetFMGrowingSeason(StateAbbreviation)
            _eligibilityAssessmentEntity = _translator.Translate(Of cFMGrowingSeasonDatasetEntity)(eligibilityData)

        End If

        'Sort the county List
        _eligibilityAssessmentEntity.cCountyReadOnlyList.SortList("Name", System.ComponentModel.ListSortDirection.Ascending)

        ' Get UI Output images
        GetUIOutputImages()

        View.BindData()
        ShowSystemMessage()

    End Sub
    Public Property data() As cFMGrowingSeasonDatasetEntity
        Get
            Return _eligibilityAssessmentEntity
        End Get

        Set(ByVal value As cFMGrowingSeasonDatasetEntity)
            _eligibilityAssessmentEntity = value
        End Set
    End Property

    ''' <summary>
    ''' Returns the county list sorted by the County description
    ''' </summary>
    ''' <value>ClientList(Of cCountyReadOnly)</value>
    ''' <returns>the county list sorted by the County description in ascending</returns>
    ''' <remarks></remarks>
    Public ReadOnly Property sortedCountyList As ClientList(Of cCountyReadOnly)
        Get
            ' Sorts the shared list in place on every read, so the order of
            ' data.cCountyReadOnlyList itself changes as well.
            data.cCountyReadOnlyList.SortList("Name", System.ComponentModel.ListSortDirection.Ascending)
            Return data.cCountyReadOnlyList
        End Get
    End Property

    ' <value>the current selection of the client list</value>
    Friend Property RecSelectorPos() As Integer
        Get
            Return _recSelectorPos
        End Get
        Set(ByVal value As Integer)
            _recSelectorPos = value
        End Set
    End Property

    Public ReadOnly Property StateAbbreviation() As String
        Get
            ' Read from the system parameter service on every access, not cached.
            Return _systemParmService.GetSystemParameter("System.StateAbbrev").CharacterValue
        End Get
    End Property
    Public ReadOnly Property currActiveFmGrowingSeason() As cFMGrowingSeason
        Get
            ' Holds whatever SaveinWorkItem stored last. CheckAndSave removes the entry when the
            ' view closes without a hand-off, so this can return Nothing afterwards.
            Return DirectCast(WorkItem.State("GrowingSeason"), cFMGrowingSeason)
        End Get
    End Property

    Public ReadOnly Property FMGrowingseasoncount() As cFarmerMarketCountDatasetEntity

        Get
            ' Each read calls the service again and replaces the cached _eligibilityFMCountEntity.
            Dim eligibilitybusinessentity As FarmerMarketCountDatasetEntity = _eligibilityAssessmentService.GetFarmersMarketCount
            _eligibilityFMCountEntity = _translator.Translate(Of cFarmerMarketCountDatasetEntity)(eligibilitybusinessentity)
            Return _eligibilityFMCountEntity
        End Get

    End Property


    ''' <summary>
    ''' Retrieve the HeaderImage, primarily for Counties letter
    ''' </summary>
    ''' <value>image object</value>
    ''' <returns>image object</returns>
    Public ReadOnly Property HeaderImage() As Image
        Get
            ' Needs GetUIOutputImages to have matched a header image. A new image is decoded from
            ' the stored bytes on every read.
            Return System.Drawing.Image.FromStream(New MemoryStream(_headerImage.OutputImage))
        End Get

    End Property

    ''' <summary>
    ''' Retrieve the FooterImage, primarily for Counties letter
    ''' </summary>
    ''' <value>image object</value>
    ''' <returns>image object</returns>
    Public ReadOnly Property FooterImage() As Image
        Get
            Return System.Drawing.Image.FromStream(New MemoryStream(_footerImage.OutputImage))
        End Get
    End Property

    ''' <summary>
    ''' This method is used to GetUIOutputImages
    ''' </summary>

    Private Sub GetUIOutputImages()
        ' The first image whose type code is "CLNS" becomes the header and the first with "BRST"
        ' becomes the footer. Either stays Nothing when no image has that code.
        Dim UIOutputImages As ClientList(Of cUIOutputImage) = WorkItem.Services.Get(Of IUIOutputImageService)(True).GetUIOutputImages()
        If UIOutputImages IsNot Nothing Then
            Dim imageSearchData As New Hashtable()
            imageSearchData.Add("ImageTypeCd", "CLNS")
            _headerImage = UIOutputImages.FindFirstInTheList(imageSearchData)
            ' Clears the criteria so the footer search matches on the type code alone.
            imageSearchData.Clear()

            imageSearchData.Add("ImageTypeCd", "BRST")
            _footerImage = UIOutputImages.FindFirstInTheList(imageSearchData)

        End If
    End Sub

    Protected Overrides Function Save() As Boolean
        View.SetFocus()
        Dim isSaved As Boolean = True
        ' The buffer exists only after Validate has run, so a missing buffer counts as no errors.
        If _strErrormsg Is Nothing Then
            _strErrormsg = New StringBuilder
        End If
        ' Any text left by the last Validate call blocks the save and is shown to the user
        ' instead.
        If _strErrormsg.Length <= 0 Then
            ' Captured before the reload because the reload replaces the bound entity, and this ID
            ' is used to rebind to the same season.
            Dim currentFMGrowingSeason As cFMGrowingSeason = View.CurrentBoundItem
            If _eligibilityAssessmentEntity.CheckIfSaveNeeded() Then
                ' Trims rows that have no changes so that only edits are translated and sent to
                ' the service.
                _eligibilityAssessmentEntity.RemoveUnchanged()
                _eligibilityAssessmentService.SaveFMGrowingSeason(_translator.Translate(Of FMGrowingSeasonDatasetEntity)(_eligibilityAssessmentEntity), StateAbbreviation)
                ' Reloads from the service so the presenter holds the persisted state rather than
                ' the trimmed copy.
                _eligibilityAssessmentEntity = _translator.Translate(Of cFMGrowingSeasonDatasetEntity)(_eligibilityAssessmentService.GetFMGrowingSeason(StateAbbreviation))
                ' Refreshes the cached growing season data so other screens see the save.
                ' SaveEligibilityAssessment does not do this step.
                WorkItem.Services.Get(Of ICacheConfigService)(True).UpdateFMGrowingSeason()

            End If
            View.MakeReadOnly(True)
            If currentFMGrowingSeason Is Nothing Then
                View.BindData()
            Else
                View.BindData(currentFMGrowingSeason.ID)
            End If

        Else
            MessageBox.Show(_strErrormsg.ToString, "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
            isSaved = False
        End If
        Return isSaved
    End Function

    ''' <summary>
    ''' Saves the same way Save does, but skips the _strErrormsg check, the focus change and the
    ''' cache refresh, and returns nothing.
    ''' </summary>
    Public Sub SaveEligibilityAssessment()
        Dim currentFMGrowingSeason As cFMGrowingSeason = View.CurrentBoundItem
        If _eligibilityAssessmentEntity.CheckIfSaveNeeded() Then
            _eligibilityAssessmentEntity.RemoveUnchanged()
            _eligibilityAssessmentService.SaveFMGrowingSeason(_translator.Translate(Of FMGrowingSeasonDatasetEntity)(_eligibilityAssessmentEntity), StateAbbreviation)
            _eligibilityAssessmentEntity = _translator.Translate(Of cFMGrowingSeasonDatasetEntity)(_eligibilityAssessmentService.GetFMGrowingSeason(StateAbbreviation))
        End If
        View.MakeReadOnly(True)
        If currentFMGrowingSeason Is Nothing Then
            View.BindData()
        Else
            View.BindData(currentFMGrowingSeason.ID)
        End If

    End Sub

    Public Function Validate(ByVal fmgrowing As cFMGrowingSeason) As Boolean
        ' A new buffer on each call, so a passing validation clears errors from an earlier run and
        ' unblocks Save and CheckAndSave.
        _strErrormsg = New StringBuilder
        Dim errorService As IErrorMessageService = WorkItem.Services.Get(Of IErrorMessageService)(True)
        Dim errorMessageList As New ClientList(Of cErrorMessage)
        Dim errorMessage As cErrorMessage

        ' Fails only when all six of these participant flags are False. The age-banded child flags
        ' that CalculateParticipantEligible uses are not checked here.
        If fmgrowing.PregnantIn = False AndAlso fmgrowing.BreastfeedingIn = False AndAlso fmgrowing.NotBreastfeedingIn = False AndAlso fmgrowing.ChildIn = False AndAlso fmgrowing.Infant_6to8In = False AndAlso fmgrowing.Infant_9to11In = False Then
            errorMessage = errorService.GetErrorMessage(4027)
            ' The stored message text is a format string, and the field name is placed into its
            ' placeholder.
            errorMessage.PublicErrorDc = String.Format(errorMessage.PublicErrorDc, "Participant Category")
            errorMessageList.Add(errorMessage)
            _strErrormsg.AppendLine(errorMessage.PublicErrorDc)
        End If

        If fmgrowing.cFMGrowingSeasonCountyList.Count = 0 Then
            errorMessage = errorService.GetErrorMessage(4028)
            errorMessage.PublicErrorDc = String.Format(errorMessage.PublicErrorDc, "County")
            errorMessageList.Add(errorMessage)
            _strErrormsg.AppendLine(errorMessage.PublicErrorDc)
        End If

        ' Raised even when the list is empty.
        RaiseEvent SendMessages(Me, New EventArgs(Of ClientList(Of cErrorMessage))(errorMessageList))

        ' True only when neither check added a message.
        Return errorMessageList.Count = 0
    End Function

    ''' <summary>
    ''' Always publishes this one message. It runs no check of its own and does not touch
    ''' _strErrormsg.
    ''' </summary>
    Public Sub ValidateAssignParticipant()

        Dim errorService As IErrorMessageService = WorkItem.Services.Get(Of IErrorMessageService)(True)
        Dim errorMessageList As New ClientList(Of cErrorMessage)
        Dim errorMessage As cErrorMessage
        errorMessage = errorService.GetErrorMessage(4032)
        errorMessage.PublicErrorDc = String.Format(errorMessage.PublicErrorDc, "Assign Participant Eligibility")
        errorMessageList.Add(errorMessage)
        RaiseEvent SendMessages(Me, New EventArgs(Of ClientList(Of cErrorMessage))(errorMessageList))
    End Sub
    ''' <summary>
    ''' Raise the LoadPrint event with the specified "growing season"
    ''' </summary>
    ''' <param name="fmGrowingSeason"></param>
    Public Sub PrintFMAssessment(ByVal fmGrowingSeason As cFMGrowingSeason)
        RaiseEvent LoadPrint(Me, New EventArgs(Of cFMGrowingSeason)(fmGrowingSeason))

    End Sub
    Public Function SaveConfirmation() As Boolean
        Dim errorService As IErrorMessageService = WorkItem.Services.Get(Of IErrorMessageService)(True)
        Dim errorMessage As cErrorMessage = errorService.GetErrorMessage(9041)
        ' Returns True only for Yes, so No and Cancel both give False.
        Return MessageBox.Show(errorMessage.PublicErrorDc, "Save Confirmation", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question).Equals(Windows.Forms.DialogResult.Yes)
    End Function
    Public Function CalculateParticipantEligible(ByVal fmgrowingseason As cFMGrowingSeason) As Decimal

        Dim countyCounts As New ClientList(Of ParticipantFarmerCount)
        Dim eligcount As Decimal = 0
        ' Status and cursor change before the service call and loop, which may take time. Both are
        ' restored at the end.
        DisplayStatus("Estimating Eligibility...")
        View.SetCursor(Cursors.WaitCursor)

        ' Every count row is compared with every selected county. A row whose county number
        ' appears twice in the county list is added twice.
        For Each count As ParticipantFarmerCount In _eligibilityAssessmentService.GetParticipantFarmerCount.ParticipantFarmerCountList
            For Each county As cFMGrowingSeasonCounty In fmgrowingseason.cFMGrowingSeasonCountyList
                If count.County_Loc_Num.Value = county.CountyNumber Then
                    ' AndAlso binds tighter than OrElse, so each line is one flag-and-code pair.
                    ' Example: PregnantIn is True and a row for a selected county has code "P "
                    ' with PartCount 40. "P " trims to "P", so the row is kept and 40 is added.
                    If fmgrowingseason.PregnantIn AndAlso count.ParticipantTypeCd.Trim.Equals("P") _
                        OrElse fmgrowingseason.BreastfeedingIn AndAlso count.ParticipantTypeCd.Trim.Equals("B") _
                        OrElse fmgrowingseason.NotBreastfeedingIn AndAlso count.ParticipantTypeCd.Trim.Equals("N") _
                        OrElse fmgrowingseason.Infant_9to11In AndAlso count.ParticipantTypeCd.Trim.Equals("9") _
                        OrElse fmgrowingseason.Infant_6to8In AndAlso count.ParticipantTypeCd.Trim.Equals("6") _
                        OrElse fmgrowingseason.Child_12to17In AndAlso count.ParticipantTypeCd.Trim.Equals("12") _
                        OrElse fmgrowingseason.Child_18to23In AndAlso count.ParticipantTypeCd.Trim.Equals("18") _
                        OrElse fmgrowingseason.Child_24to35In AndAlso count.ParticipantTypeCd.Trim.Equals("24") _
                        OrElse fmgrowingseason.Child_36to47In AndAlso count.ParticipantTypeCd.Trim.Equals("36") OrElse _
                        fmgrowingseason.Child_48to60In AndAlso count.ParticipantTypeCd.Trim.Equals("48") Then
                        countyCounts.Add(count)
                        eligcount += count.PartCount
                    End If
                End If

            Next


        Next
        ' Receives only the rows that matched, so agency estimates follow the same filters as the
        ' total.
        BuildAgencyHeaders(countyCounts, fmgrowingseason)

        DisplayStatus("Ready")
        View.SetCursor(Cursors.Default)

        Return eligcount
    End Function
    ''' <summary>
    ''' Stores the season that currActiveFmGrowingSeason later reads.
    ''' </summary>
    Public Sub SaveinWorkItem(ByVal growingseason As cFMGrowingSeason)

        WorkItem.State("GrowingSeason") = growingseason
    End Sub

    Private Sub BuildAgencyHeaders(ByVal countyCounts As ClientList(Of ParticipantFarmerCount), ByVal growingseason As cFMGrowingSeason)
        ' Maps LA_ID to the estimate the header had before this rebuild. The loops use it only to
        ' tell whether an agency has been seen in this pass.
        Dim agencyTotals As New Hashtable
        For Each line As ParticipantFarmerCount In countyCounts
            Dim searchCriteria As New Hashtable
            searchCriteria.Add("LA_ID", line.LA_ID)

            Dim growingheader As cFMAgencyGrowingSeasonHeader = growingseason.cFMAgencyGrowingSeasonHeaderList.FindFirstInTheList(searchCriteria)
            If Not growingheader Is Nothing Then
                ' On the first row for an agency, the old estimate is recorded and the header is
                ' reset to zero, so earlier estimates are replaced, not added to. Example: the old
                ' estimate is 100 and the rows are 30 and 20, so the new estimate is 0 + 30 + 20 =
                ' 50.
                If Not agencyTotals.Contains(line.LA_ID) Then
                    agencyTotals.Add(line.LA_ID, growingheader.EstimatedBooksNr)
                    growingheader.EstimatedBooksNr = 0
                End If
                growingheader.EstimatedBooksNr += line.PartCount.Value
            Else
                Dim found As Boolean = False
                ' An agency removed earlier is restored from the deleted list instead of creating
                ' a duplicate header. Its estimate starts at this row's count, and later rows for
                ' the same LA_ID add to it through the branch above.
                For Each deletedList As cFMAgencyGrowingSeasonHeader In growingseason.cFMAgencyGrowingSeasonHeaderDeletedList
                    If deletedList.LA_ID.Equals(line.LA_ID) Then
                        ' The loop exits right after changing the list, so it does not go on over
                        ' the modified list.
                        growingseason.cFMAgencyGrowingSeasonHeaderDeletedList.Remove(deletedList)
                        growingseason.cFMAgencyGrowingSeasonHeaderList.Add(deletedList)
                        agencyTotals.Add(line.LA_ID, deletedList.EstimatedBooksNr)
                        deletedList.EstimatedBooksNr = line.PartCount.Value
                        found = True
                        Exit For
                    End If
                Next
                'Create New
                If Not found Then
                    ' Agencies found in neither list get a new header for this season, seeded with
                    ' this row's count.
                    Dim newagency As New cFMAgencyGrowingSeasonHeader(True, line.LA_ID, growingseason.ID _
                                                                      , line.PartCount.Value)
                    growingseason.cFMAgencyGrowingSeasonHeaderList.Add(newagency)
                    agencyTotals.Add(line.LA_ID, newagency.EstimatedBooksNr)
                End If

            End If
        Next
        'Compare Agency Count for delete
        Dim completed As Boolean = False
        ' Moves headers whose agency had no matching rows to the deleted list. Each removal stops
        ' the For Each and starts a fresh scan, and the loop ends after a full pass finds nothing
        ' to remove.
        Do Until completed
            completed = True
            For Each agency As cFMAgencyGrowingSeasonHeader In growingseason.cFMAgencyGrowingSeasonHeaderList
                If Not agencyTotals.Contains(agency.LA_ID) Then
                    growingseason.cFMAgencyGrowingSeasonHeaderList.Remove(agency)
                    growingseason.cFMAgencyGrowingSeasonHeaderDeletedList.Add(agency)
                    completed = False
                    Exit For
                End If
            Next
        Loop

    End Sub

    Public Sub DisplayStatus(ByVal statusMessage As String)

        WorkItem.EventTopics("StatusUpdate").Fire(Me, New EventArgs(Of String)(statusMessage), Nothing, PublicationScope.Global)
        ' Lets the UI process pending messages so the status text is drawn before the calculation
        ' blocks the UI thread.
        Application.DoEvents()
    End Sub

    Private Function CheckAndSave() As Boolean
        View.SetFocus()
        Dim response As Boolean = True
        Dim changes As Boolean = False
        ' Normal close: the stashed dataset and season are dropped, so the next open reloads them
        ' from the service.
        If Not _fmselected Then
            WorkItem.State.Remove("FarmersMarketDatasetEntity")
            WorkItem.State.Remove("GrowingSeason")
            For Each fmgrowingseason As cFMGrowingSeason In _eligibilityAssessmentEntity.cFMGrowingSeasonList
                ' Any changed season, or any new county under a season, counts as unsaved work.
                If fmgrowingseason.isChanged Then
                    changes = True
                    Exit For
                End If
                For Each county As cFMGrowingSeasonCounty In fmgrowingseason.cFMGrowingSeasonCountyList
                    If county.isNew Or fmgrowingseason.isChanged Then
                        changes = True
                        Exit For
                    End If
                Next
            Next

            If changes Then

                Select Case MessageBox.Show(WorkItem.Services.Get(Of IErrorMessageService)(True).GetErrorMessage(9041).PublicErrorDc, "Save Confirmation", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                    ' Yes closes only if Save succeeds. No closes and discards the edits. Cancel
                    ' keeps the view open.
                    Case DialogResult.Yes
                        Return Save()
                    Case DialogResult.No
                        Return True
                    Case DialogResult.Cancel
                        Return False
                End Select
            End If
            Return response
        Else

            If _strErrormsg Is Nothing Then
                _strErrormsg = New StringBuilder
            End If
            If _strErrormsg.Length <= 0 Then
                ' Hand-off close: the edited dataset and row position are kept for OnViewReady,
                ' but only when the last validation passed.
                WorkItem.State.Item("FarmersMarketDatasetEntity") = _eligibilityAssessmentEntity
                WorkItem.State.Item(CStr(SCREENACTIONS.NONE)) = RecSelectorPos
            Else
                MessageBox.Show(_strErrormsg.ToString, "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
                response = False


            End If
            ' Cleared whether or not the hand-off went through, so a later close prompts as usual.
            _fmselected = False
            Return response
        End If
    End Function

    Protected Overrides Sub PrepareToClose()
        MyBase.PrepareToClose()
        View.PrepareToClose()
    End Sub

    ''' <summary>
    ''' Order of teardown: close the view, remove the Save menu task, remove system messages,
    ''' dispose the view if it is disposable, and last dispose the presenter.
    ''' </summary>
    Public Sub OnCloseView()
        MyBase.CloseView()
        MyBase.RemoveSaveTask()
        'complete the process of closing view
        RemoveSystemMessage()
        If TypeOf View Is IDisposable Then
            CType(View, IDisposable).Dispose()
        End If
        Dispose()

    End Sub

    Private Sub CloseMyView(ByVal e As EventArgs(Of Boolean))
        ' Writing the result back into the event args tells the publisher whether the close may go
        ' ahead.
        e.Data = CheckAndSave()
        If e.Data Then
            OnCloseView()
        End If

    End Sub

    ''' <summary>
    ''' Both the "CloseYourView" and "Close" topics go through the same check-and-close path.
    ''' </summary>
    <EventSubscription("CloseYourView", Thread:=ThreadOption.UserInterface)> Public Overloads Sub OnCloseMyView(ByVal sender As Object, ByVal e As EventArgs(Of Boolean))

        CloseMyView(e)
    End Sub

    <EventSubscription("Close", Thread:=ThreadOption.UserInterface)> Public Overloads Sub OnClose(ByVal sender As Object, ByVal e As EventArgs(Of Boolean))

        CloseMyView(e)
    End Sub

    ''' <summary>
    ''' Looks up the current user's access to the named view from the security service.
    ''' </summary>
    Public Function Setsecurity(ByVal viewName As String) As IUnitAccess
        Return WorkItem.Services.Get(Of ISecurityService)(True).GetUnitPermission(viewName)
    End Function
End Class
