' Presents farmers market growing seasons, each holding per-agency shipment headers and their
' shipment details. OnViewReady loads the dataset, either from one stashed in WorkItem state or
' fresh from the clinic service for the configured state. It then derives shipped totals and
' box/book messages, attaches agency names and binds the view. Validate fills in ending coupon
' numbers and checks rules, publishing the errors and keeping their text in _strErrormsg. While
' that text is non-empty, Save and the close path stay blocked. Closing goes through CheckAndSave,
' which either prompts to save or, after the FMNP event, stashes the dataset for a later
' OnViewReady to resume.
Imports System.Text
Imports System.Windows.Forms
Imports TALMEBEX.Infrastructure.Interface
Imports TALMEBEX.SystemAdminClinicServices.GrowingSeasonDetail.Interface.BusinessEntities
Imports TALMEBEX.Infrastructure.Library
Imports TALMEBEX.SystemAdminCSProxyService
Imports Microsoft.Practices.CompositeUI.EventBroker
Imports TALMEBEX.Infrastructure.Interface.Services
Imports Microsoft.Practices.CompositeUI
Imports Microsoft.Practices.EnterpriseLibrary.Validation
Imports TALMEBEX.Infrastructure.Interface.BusinessEntities
Imports TALMEBEX.SystemParameterController.Interface.Services
Imports TALMEBEX.SystemParameterController.Interface.BusinessEntities
Imports TALMEBEX.CodeController.Interface.Services
Imports TALMEBEX.CodeController.Interface.BusinessEntities
Imports TALMEBEX.Services.SystemAdministration.BusinessObjects
Imports TALMEBEX.LAClinicCountiesController.Interface.BusinessEntities
Imports TALMEBEX.LAClinicCountiesController.Interface.Services
Imports TALMEBEX.CacheConfigController.Interface.Services
Imports TALMEBEX.SecurityController.Interface.Services
Imports TALMEBEX.LoginController.Interface.Services
Imports TALMEBEX.ErrorMessageController.Interface.Services
Imports TALMEBEX.ErrorMessageController.Interface.BusinessEntities


Public Class LocalAgencyShipmentViewPresenter
    Inherits Presenter(Of ILocalAgencyShipmentView)
    ''' <summary>
    ''' Loads and saves the whole growing season dataset for a state; OnViewReady, Save and
    ''' CheckAndSave all work on the copy held in _shipmentEntity.
    ''' </summary>
    Private _shipmentService As ISystemAdminClinicService
    Private _codeService As ICodeService
    Private _laservice As ILocalAgencyService
    Private _codeEntity As cCodeType
    Private _translator As IEntityTranslatorService
    ''' <summary>
    ''' Dataset shared by every calculation and binding method; they assume it is set, which
    ''' OnViewReady does first, and Save replaces it with a freshly fetched copy.
    ''' </summary>
    Private _shipmentEntity As cFMGrowingSeasonDatasetEntity
    Private _systemParmService As ISystemParameterService
    ''' <summary>
    ''' Error text from the last Validate; while non-empty, Save and the FMNP branch of CheckAndSave
    ''' refuse to proceed. Validate and ClearMessages reset it.
    ''' </summary>
    Private _strErrormsg As StringBuilder
    ''' <summary>
    ''' Set by the FMNP event so the next CheckAndSave stashes the dataset instead of prompting to
    ''' save; CheckAndSave clears it afterwards.
    ''' </summary>
    Private _fmselected As Boolean = False
    ''' <summary>
    ''' Stored in WorkItem state by CheckAndSave and read back by OnViewReady as the position passed
    ''' to View.BindData.
    ''' </summary>
    Private _recSelectorPos As Integer = 0
    Private _laid As Guid
    Private _loginService As ILoginService
    ''' <summary>
    ''' Published globally with the current error list; an empty list is sent to clear displayed
    ''' messages.
    ''' </summary>
    <EventPublication("ShowMessages", PublicationScope.Global)> _
    Public Event SendMessages As EventHandler(Of EventArgs(Of ClientList(Of cErrorMessage)))


#Region "Event Handlers"
    ''' <summary>
    ''' Only records the selection; the effect happens when the view is next closed through
    ''' CheckAndSave.
    ''' </summary>
    <EventSubscription("FMNP", Thread:=ThreadOption.UserInterface)> _
    Public Sub FarmersMarketSelected(ByVal sender As Object, ByVal e As EventArgs)
        _fmselected = True
    End Sub

#End Region

#Region " Public Constructor "
    
    ''' <summary>
    ''' The shipment service, translator and local agency service arrive through the constructor;
    ''' the parameter, code and login services are injected afterwards through the write-only
    ''' properties below.
    ''' </summary>
    Public Sub New(<ServiceDependency()> ByVal LocalAgencyShipmentService As ISystemAdminClinicService, <ServiceDependency()> translator As IEntityTranslatorService, <ServiceDependency()> laService As ILocalAgencyService)
        _translator = translator
        _shipmentService = LocalAgencyShipmentService
        _laservice = laService
    End Sub
#End Region

#Region "ServiceDependency"
    <ServiceDependency()> _
    Public WriteOnly Property SystemParmService() As ISystemParameterService
        Set(ByVal value As ISystemParameterService)
            _systemParmService = value
        End Set
    End Property

    <ServiceDependency()> _
    Public WriteOnly Property CodeService() As ICodeService
        Set(ByVal value As ICodeService)
            _codeService = value
        End Set
    End Property
    <ServiceDependency()> _
      Public WriteOnly Property loginService() As ILoginService
        Set(ByVal value As ILoginService)
            _loginService = value
        End Set
    End Property
#End Region

#Region "Public Functions & Methods"
    ''' <summary>
    ''' Two load paths: a dataset stashed in WorkItem state (with its record position) or a fresh
    ''' fetch at position 0. Both then run the same derivation and binding steps.
    ''' </summary>
    Public Overrides Sub OnViewReady()
        MyBase.OnViewReady()
        AddSaveTask("Save", "&Save")
        Dim result As Integer = 0
        ' A stashed dataset is left here by CheckAndSave in its FMNP branch. Each season's
        ' FilteredFMHeaderList is emptied so the view rebuilds it on binding.
        If Not WorkItem.State("FarmersMarketDatasetEntity") Is Nothing Then
            _shipmentEntity = CType(WorkItem.State("FarmersMarketDatasetEntity"), cFMGrowingSeasonDatasetEntity)
            result = CInt(WorkItem.State(CStr(SCREENACTIONS.NONE)))
            For Each cfmgs As cFMGrowingSeason In _shipmentEntity.cFMGrowingSeasonList
                cfmgs.FilteredFMHeaderList.Clear()
            Next
        Else
            ' The fetch uses StateAbbreviation, so SystemParmService must already be injected.
            Dim fmshipment As FMGrowingSeasonDatasetEntity = _shipmentService.GetFMGrowingSeason(StateAbbreviation)
            _shipmentEntity = _translator.Translate(Of cFMGrowingSeasonDatasetEntity)(fmshipment)
            result = 0
        End If
        ' Shipped totals are computed before their messages, and agency names are copied onto
        ' headers, before the view binds, so the bound rows already carry them.
        CalculateQtyShipped()
        CalculateEstimatedandAssigned()
        CalculateShippedMessage()
        GetLocalAgency()
        View.BindData(result)
        View.BindLocalAgencyandShipment()
        ShowSystemMessage()
    End Sub

    Public Property data() As cFMGrowingSeasonDatasetEntity
        Get
            Return _shipmentEntity
        End Get
        Set(ByVal value As cFMGrowingSeasonDatasetEntity)
            _shipmentEntity = value
        End Set
    End Property

    ''' <summary>
    ''' Save passes this with the current season ID to reselect the same row after rebinding.
    ''' </summary>
    Public Property La_Id() As Guid
        Get
            Return _laid
        End Get
        Set(ByVal value As Guid)
            _laid = value
        End Set
    End Property

    Friend Property RecSelectorPos() As Integer
        Get
            Return _recSelectorPos
        End Get
        Set(ByVal value As Integer)
            _recSelectorPos = value
        End Set
    End Property

    ''' <summary>
    ''' Reads the parameter service on every access; Save reads it twice, once for the save and once
    ''' for the re-fetch.
    ''' </summary>
    Public ReadOnly Property StateAbbreviation() As String
        Get
            Dim sysParmStateAbbrev As cSystemParameter = _systemParmService.GetSystemParameter("System.StateAbbrev")
            Return sysParmStateAbbrev.CharacterValue
        End Get
    End Property

    ''' <summary>
    ''' Returns 0 when the parameter has no integer value, so the record-date check in Validate then
    ''' compares against the season start date itself.
    ''' </summary>
    Public ReadOnly Property NumberofDaysBeforeFMNPStart() As integer
        Get
            Dim fmnpdays As Integer=0
            Dim sysParmFMNPDateDiff As cSystemParameter = _systemParmService.GetSystemParameter("ClinicServices.NumberofDaysBeforeFMNPStart")
            If (sysParmFMNPDateDiff.IntegerValue.HasValue) Then
                fmnpdays=sysParmFMNPDateDiff.IntegerValue.Value
            End If
            Return fmnpdays
        End Get

    End Property

    ''' <summary>
    ''' Each read fetches the distribution type code list again and overwrites _codeEntity.
    ''' </summary>
    Public ReadOnly Property GetShipmentTypes() As cCodeType

        Get
            _codeEntity = _codeService.GetCodeList(CInt(CODETYPE.FarmersMarketDistributionType), True)
            Return _codeEntity
        End Get

    End Property

    ''' <summary>
    ''' Matches every header in every season against the agency list by LA_ID and copies the agency
    ''' number, ID and display name onto it. A header with no matching agency keeps whatever values
    ''' it already had. The work grows with agencies × headers.
    ''' </summary>
    Public Sub GetLocalAgency()
        Dim la As cLocalAgency
        For Each la In _laservice.GetLocalAgencies(False, True)
            For Each fmGS As cFMGrowingSeason In _shipmentEntity.cFMGrowingSeasonList
                For Each fm As cFMAgencyGrowingSeasonHeader In fmGS.cFMAgencyGrowingSeasonHeaderList
                    If la.ID.Equals(fm.LA_ID) Then
                        fm.LocalAgencyNumber = la.FFLocalAgencyID
                        fm.LaId = la.ID
                        fm.LaName = la.LocalAgency_FFID_Name
                    End If
                Next
            Next
        Next

    End Sub

    ''' <summary>
    ''' The view permission level picks the list: State gets all agencies and County gets the user's
    ''' own. Local then checks the update level, where County yields only the agency from the user's
    ''' login setting and State the user's own list. Any other combination returns an empty list.
    ''' </summary>
    Public ReadOnly Property LocalAgency( ) As ClientList(Of cLocalAgency)
        Get
            Dim viewLevel As Level = Me.GetViewPermissionLevel("Local Agency Shipments")
            Dim localAgencyList As New ClientList(Of cLocalAgency)
            Select Case viewLevel
                Case Level.State
                    localAgencyList = _laservice.GetLocalAgencies(False)
                Case Level.County
                    localAgencyList = _laservice.GetMyLocalAgencies(False)
                Case Level.Local
                    viewLevel = Me.GetUpdatePermissionLevel("Local Agency Shipments")
                    Select Case viewLevel
                        Case Level.County
                            Dim la As cLocalAgency
                            la = _laservice.GetLocalAgencyByID(_loginService.GetUserApplicationSetting.LAID)
                            localAgencyList.Add(la)
                        Case Level.State
                            localAgencyList = _laservice.GetMyLocalAgencies(False)
                    End Select
            End Select
            Return localAgencyList
        End Get
    End Property

    ''' <summary>
    ''' New detail rows are bound to their header by ID.
    ''' </summary>
    Public Function CreateGrowingSeasonDetail(ByVal headerid As Guid) As cFMAgencyGrowingSeasonDetail
        Return New cFMAgencyGrowingSeasonDetail(True, headerid)
    End Function

    ''' <summary>
    ''' Blocked while validation errors are pending. The currently bound season is captured before
    ''' the dataset is replaced, so the view can return to the same season ID afterwards.
    ''' </summary>
    Protected Overrides Function Save() As Boolean
        View.SetFocus()
        Dim result As Boolean = True
        If _strErrormsg Is Nothing Then
            _strErrormsg = New StringBuilder
        End If
        If _strErrormsg.Length <= 0 Then
            Dim fmShipment As cFMGrowingSeason = View.CurrentBoundItem
            ' Unchanged rows are removed before translation and saving. The dataset is then
            ' re-fetched so it matches the stored data, and the growing season cache is refreshed.
            If _shipmentEntity.CheckIfSaveNeeded Then
                _shipmentEntity.RemoveUnchanged()
                _shipmentService.SaveFMGrowingSeason(_translator.Translate(Of FMGrowingSeasonDatasetEntity)(_shipmentEntity), StateAbbreviation)
                _shipmentEntity = _translator.Translate(Of cFMGrowingSeasonDatasetEntity)(_shipmentService.GetFMGrowingSeason(StateAbbreviation))
                ' ''cache
                WorkItem.Services.Get(Of ICacheConfigService)(True).UpdateFMGrowingSeason()
            End If
            ' Runs whether or not anything was saved: the view goes read-only and agency names and
            ' messages are rebuilt on the current dataset before rebinding.
            View.MakeReadOnly(True)
            GetLocalAgency()
            ' With no bound item there is no season ID to reselect, so the view binds without a
            ' selection.
            If fmShipment Is Nothing Then
                View.BindData()
            Else
                View.BindData(fmShipment.ID, La_Id)
            End If
            View.BindLocalAgencyandShipment()
            CalculateEstimatedandAssigned()
            CalculateShippedMessage()
            View.RebindData()
        Else
            ' Shows the pending error text; returning False keeps CheckAndSave from closing the
            ' view.
            MessageBox.Show(_strErrormsg.ToString, "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
            result = False
        End If
        Return result
    End Function

    ''' <summary>
    ''' Sets each header's ShippedBooksNr in books. Box quantities are summed and multiplied by
    ''' BooksPerBoxNr, then book quantities are added. Codes are matched after Trim and are
    ''' case-sensitive.
    ''' </summary>
    Public Sub CalculateQtyShipped()
        Dim qtyBox As Decimal = 0
        Dim qtyBook As Decimal = 0
        Dim isCalculated As Boolean = False
        For Each fmGS As cFMGrowingSeason In _shipmentEntity.cFMGrowingSeasonList
            For Each fm As cFMAgencyGrowingSeasonHeader In fmGS.cFMAgencyGrowingSeasonHeaderList
                qtyBook = 0
                qtyBox = 0
                isCalculated = False
                ' A header with no details gets Nothing. A header whose details have no BOX or
                ' BOOK quantity keeps its earlier value.
                If fm.cFMAgencyGrowingSeasonDetailList.Count = 0 Then
                    fm.ShippedBooksNr = Nothing
                End If
                ' Example with BooksPerBoxNr 25 and details BOX 2, BOX 1: qtyBox reaches 3 and
                ' ShippedBooksNr becomes 75.
                For Each fmDetail In fm.cFMAgencyGrowingSeasonDetailList
                    If fmDetail.DistributionTypeCd IsNot Nothing AndAlso fmDetail.DistributionTypeCd.Trim = "BOX" Then
                        If fmDetail.Quantity.HasValue Then
                            qtyBox = qtyBox + fmDetail.Quantity.Value
                            qtyBook = qtyBox * fmGS.BooksPerBoxNr
                            fm.ShippedBooksNr = Convert.ToInt32(qtyBook)
                            isCalculated = True
                        End If
                    End If
                Next
                ' Once boxes were counted, each BOOK quantity adds to ShippedBooksNr, so BOOK 7
                ' after the example above gives 82. Without boxes, books alone are summed: BOOK 7
                ' and BOOK 3 give 10.
                For Each fmDetail In fm.cFMAgencyGrowingSeasonDetailList
                    If fmDetail.DistributionTypeCd IsNot Nothing AndAlso fmDetail.DistributionTypeCd.Trim = "BOOK" Then
                        If fmDetail.Quantity.HasValue Then
                            If isCalculated Then
                                qtyBox = fmDetail.Quantity.Value
                                fm.ShippedBooksNr = Convert.ToInt32(CDec(fm.ShippedBooksNr) + qtyBox)
                            Else
                                qtyBox = qtyBox + fmDetail.Quantity.Value
                                fm.ShippedBooksNr = Convert.ToInt32(qtyBox)
                            End If
                        End If
                    End If
                Next
            Next
        Next
    End Sub

    ''' <summary>
    ''' Splits the estimated and assigned book counts into whole boxes plus leftover books with
    ''' integer division and Mod. Example: 130 books at 25 per box gives "[5 Boxes and 5 Books]". A
    ''' positive count needs BooksPerBoxNr above zero, or the division raises an error.
    ''' </summary>
    Private Sub CalculateEstimatedandAssigned()
        Dim iQtyBox As Integer
        Dim iQtyBooks As Integer
        For Each fmGS As cFMGrowingSeason In _shipmentEntity.cFMGrowingSeasonList
            For Each fm As cFMAgencyGrowingSeasonHeader In fmGS.cFMAgencyGrowingSeasonHeaderList
                If fm.EstimatedBooksNr > 0 Then
                    iQtyBox = fm.EstimatedBooksNr \ fmGS.BooksPerBoxNr
                    iQtyBooks = fm.EstimatedBooksNr Mod fmGS.BooksPerBoxNr
                    fm.EstimatedMsg = "[" & iQtyBox.ToString & " Boxes and " & iQtyBooks.ToString & " Books]"
                Else
                    fm.EstimatedMsg = "[0 Boxes and 0 Books]"
                End If
                ' A missing, zero or negative assigned count shows the zero message.
                If fm.AssignedBooksNr.HasValue AndAlso fm.AssignedBooksNr.Value > 0 Then
                    iQtyBox = fm.AssignedBooksNr.Value \ fmGS.BooksPerBoxNr
                    iQtyBooks = fm.AssignedBooksNr.Value Mod fmGS.BooksPerBoxNr
                    fm.AssignedMsg = "[" & iQtyBox.ToString & " Boxes and " & iQtyBooks.ToString & " Books]"
                Else
                    fm.AssignedMsg = "[0 Boxes and 0 Books]"
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Builds each header's shipped message by summing BOX and BOOK quantities and carrying whole
    ''' boxes of books into the box count. The message is rewritten after every detail, so the last
    ''' detail's pass leaves the final text.
    ''' </summary>
    Public Sub CalculateShippedMessage()
        Dim qtyBox As Integer = 0
        Dim qtyBook As Integer = 0
        For Each fmGS As cFMGrowingSeason In _shipmentEntity.cFMGrowingSeasonList
            For Each fm As cFMAgencyGrowingSeasonHeader In fmGS.cFMAgencyGrowingSeasonHeaderList
                qtyBox = 0
                qtyBook = 0
                If fm.cFMAgencyGrowingSeasonDetailList.Count = 0 Then
                    fm.ShippedMsg = "[0 Boxes and 0 Books]"
                End If
                For Each fmDetail In fm.cFMAgencyGrowingSeasonDetailList
                    If fmDetail.DistributionTypeCd IsNot Nothing Then
                        If fmDetail.Quantity.HasValue Then
                            If fmDetail.DistributionTypeCd.Trim.Equals("BOX") Then
                                qtyBox = qtyBox + fmDetail.Quantity.Value
                            ElseIf fmDetail.DistributionTypeCd.Trim.Equals("BOOK") Then
                                qtyBook = qtyBook + fmDetail.Quantity.Value
                            End If
                        End If
                    End If
                    ' The carry runs after each detail, so the book count stays below
                    ' BooksPerBoxNr between details. Example at 25 per box: BOX 2 then BOOK 30
                    ' gives 3 boxes and 5 books.
                    If qtyBook >= fmGS.BooksPerBoxNr Then
                        Dim quantityBox As Integer = 0
                        Dim quantityBook As Integer = 0
                        quantityBox = qtyBook \ fmGS.BooksPerBoxNr
                        quantityBook = qtyBook Mod fmGS.BooksPerBoxNr
                        qtyBox = qtyBox + quantityBox
                        qtyBook = quantityBook
                    End If
                    fm.ShippedMsg = "[" & qtyBox.ToString & " Boxes and " & qtyBook.ToString & " Books]"
                Next
            Next
        Next
    End Sub

    ''' <summary>
    ''' Checks the details of one season and returns True when no error was found. Before the rule
    ''' checks it writes each detail's EndingCouponNr, so callers see the computed ranges even when
    ''' validation fails.
    ''' </summary>
    Public Function Validate(ByVal fmgrowingdetaillist As ClientList(Of cFMAgencyGrowingSeasonDetail), ByVal fmgrowing As cFMGrowingSeason) As Boolean
        _strErrormsg = New StringBuilder
        Dim errormessageservice As IErrorMessageService = WorkItem.Services.Get(Of IErrorMessageService)(True)
        Dim errorMsgList As New ClientList(Of cErrorMessage)
        Dim iStartingCoupon As Integer = 0
        Dim iNumberOfCoupon As Integer = 0
        Dim flagoverlap As Boolean
        For Each fmDetail As cFMAgencyGrowingSeasonDetail In fmgrowingdetaillist
            If fmDetail.StartingCouponNr.HasValue Then
                iStartingCoupon = fmDetail.StartingCouponNr.Value
            Else
                iStartingCoupon = 0
            End If
            If fmDetail.Quantity.HasValue Then
                iNumberOfCoupon = fmDetail.Quantity.Value
            Else
                iNumberOfCoupon = 0
            End If
            ' Only a positive starting number sets the ending number. Example for BOX with start
            ' 1001, quantity 2, 25 books per box and 4 checks per book: 1001 + 200 − 1 = 1200.
            ' BOOK uses the quantity × checks per book instead. A detail without a type code gets
            ' Nothing.
            If iStartingCoupon > 0 Then
                If fmDetail.DistributionTypeCd IsNot Nothing Then
                    If fmDetail.DistributionTypeCd.Trim.Equals("BOX") Then
                        fmDetail.EndingCouponNr = iStartingCoupon + (iNumberOfCoupon * fmgrowing.BooksPerBoxNr * fmgrowing.ChecksPerBookNr) - 1
                    ElseIf fmDetail.DistributionTypeCd.Trim.Equals("BOOK") Then
                        fmDetail.EndingCouponNr = iStartingCoupon + (iNumberOfCoupon * fmgrowing.ChecksPerBookNr) - 1
                    End If
                Else
                    fmDetail.EndingCouponNr = Nothing
                End If
            End If
            ' Each result's Message holds a numeric error ID, which is looked up and formatted
            ' with the result's parameters. Every result must be a WICValidationResult, or the
            ' loop's cast fails.
            Dim resultvals As ValidationResults = Microsoft.Practices.EnterpriseLibrary.Validation.Validation.Validate(fmDetail)
            For Each objresultvals As WICValidationResult In resultvals
                Dim errormessage As cErrorMessage = errormessageservice.GetErrorMessage(Convert.ToInt32(objresultvals.Message))
                errormessage.PublicErrorDc = String.Format(errormessage.PublicErrorDc, objresultvals.Parameters)
                errorMsgList.Add(errormessage)
                _strErrormsg.AppendLine(errormessage.PublicErrorDc)
            Next
        Next
        ' A detail recorded on or before the season start minus the configured number of days
        ' fails. With 30 days, a date 30 days before the start is already rejected. Exit For
        ' reports only the first offending detail.
        For Each fmDetail As cFMAgencyGrowingSeasonDetail In fmgrowingdetaillist
            If fmDetail.RecordedDt.Date <= fmgrowing.SeasonStartDt.Date.AddDays(NumberofDaysBeforeFMNPStart * -1) Then
                Dim errormessage As cErrorMessage = errormessageservice.GetErrorMessage(9062)
                errormessage.PublicErrorDc = String.Format(errormessage.PublicErrorDc, "Record Date", NumberofDaysBeforeFMNPStart.ToString & " days before the Season Start Date")
                errorMsgList.Add(errormessage)
                _strErrormsg.AppendLine(errormessage.PublicErrorDc)
                Exit For
            End If
        Next
        ' A detail recorded on or after the season end date fails, again reported once.
        For Each fmDetail As cFMAgencyGrowingSeasonDetail In fmgrowingdetaillist
            If fmDetail.RecordedDt.Date >= fmgrowing.SeasonEndDt.Date Then
                Dim errormessage As cErrorMessage = errormessageservice.GetErrorMessage(9008)
                errormessage.PublicErrorDc = String.Format(errormessage.PublicErrorDc, "Record Date", "Season End Date")
                errorMsgList.Add(errormessage)
                _strErrormsg.AppendLine(errormessage.PublicErrorDc)
                Exit For
            End If
        Next

        ' Compares each listed detail's coupon range with every other detail under any header of
        ' the season. Two ranges overlap when each starts at or before the other's end: 1001–1200
        ' against 1150–1300 overlaps. A detail missing either number is treated as 0–0. The first
        ' overlap ends all three loops, so only one message is added.
        flagoverlap = False
        For Each detail As cFMAgencyGrowingSeasonDetail In fmgrowingdetaillist
            Dim selectedVoucherRange As New StructFmDetails
            If (detail.StartingCouponNr.HasValue AndAlso detail.EndingCouponNr.HasValue) Then
                selectedVoucherRange.StartNo = detail.StartingCouponNr.Value
                selectedVoucherRange.EndNo = detail.EndingCouponNr.Value
            Else
                selectedVoucherRange.StartNo = 0
                selectedVoucherRange.EndNo = 0
            End If

            For Each fmheader As cFMAgencyGrowingSeasonHeader In fmgrowing.cFMAgencyGrowingSeasonHeaderList
                For Each detailC As cFMAgencyGrowingSeasonDetail In fmheader.cFMAgencyGrowingSeasonDetailList
                    If Not detailC.Equals(detail) AndAlso detailC.EndingCouponNr.HasValue AndAlso detailC.StartingCouponNr.HasValue Then
                        If selectedVoucherRange.StartNo <= detailC.EndingCouponNr.Value AndAlso selectedVoucherRange.EndNo >= detailC.StartingCouponNr.Value Then
                            Dim errormessage As cErrorMessage = errormessageservice.GetErrorMessage(4030)
                            errorMsgList.Add(errormessage)
                            _strErrormsg.AppendLine(errormessage.PublicErrorDc)
                            flagoverlap = True
                            Exit For
                        End If
                    End If
                Next
                If flagoverlap Then
                    Exit For
                End If
            Next
            If flagoverlap Then
                Exit For
            End If
        Next

        ' Quantities may have been edited, so the shipped totals and messages are recomputed. The
        ' error list is then published, even when empty, which clears earlier messages.
        Call CalculateQtyShipped()
        Call CalculateShippedMessage()
        RaiseEvent SendMessages(Me, New EventArgs(Of ClientList(Of cErrorMessage))(errorMsgList))
        Return errorMsgList.Count = 0
    End Function

    ''' <summary>
    ''' True only when the user answers Yes to the formatted confirmation.
    ''' </summary>
    Public Function GetDeleteConfirmation() As Boolean
        Dim myErrorMessageService As IErrorMessageService = WorkItem.Services.Get(Of IErrorMessageService)(True)
        Dim myErrorMessage As cErrorMessage = myErrorMessageService.GetErrorMessage(9040)
        myErrorMessage.PublicErrorDc = String.Format(myErrorMessage.PublicErrorDc, "Local Agency Shipment")
        Return MessageBox.Show(myErrorMessage.PublicErrorDc, "Delete Confirmation", MessageBoxButtons.YesNo, MessageBoxIcon.Question).Equals(DialogResult.Yes)
    End Function

   ''' <summary>
   ''' Returns whether the view may close. Normally it drops any stashed dataset and looks for
   ''' changed seasons or new or changed details. If it finds any, Yes saves and returns Save's
   ''' result, No closes without saving, and Cancel keeps the view.
   ''' </summary>
   Private Function CheckAndSave() As Boolean

        View.SetFocus()
        Dim result As Boolean = True
        Dim hasChanges As Boolean = False

        If Not _fmselected Then
            WorkItem.State.Remove("FarmersMarketDatasetEntity")
            For Each fmShipment As cFMGrowingSeason In _shipmentEntity.cFMGrowingSeasonList
                If fmShipment.isChanged Then
                    hasChanges = True
                    Exit For
                End If
                For Each fmHeader As cFMAgencyGrowingSeasonHeader In fmShipment.cFMAgencyGrowingSeasonHeaderList
                    For Each fmDetail As cFMAgencyGrowingSeasonDetail In fmHeader.cFMAgencyGrowingSeasonDetailList
                        If fmDetail.isNew Or fmDetail.isChanged Then
                            hasChanges = True
                            ' Leaves only the detail loop; the scans continue, but hasChanges
                            ' stays True, so the result is the same.
                            Exit For
                        End If
                    Next
                Next
            Next
            If hasChanges Then

                Select Case MessageBox.Show(WorkItem.Services.Get(Of IErrorMessageService)(True).GetErrorMessage(9041).PublicErrorDc, "Save Confirmation", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                    Case DialogResult.Yes
                        result = Save()
                    Case DialogResult.No
                        result = True
                    Case DialogResult.Cancel
                        result = False
                End Select
            End If
            Return result
        Else
            ' FMNP branch: with no pending errors, the dataset and record position are put in
            ' WorkItem state for the next OnViewReady to resume from. Otherwise the errors are
            ' shown and closing is refused.
            If _strErrormsg Is Nothing Then
                _strErrormsg = New StringBuilder
            End If
            If _strErrormsg.Length <= 0 Then
                WorkItem.State("FarmersMarketDatasetEntity") = _shipmentEntity
                WorkItem.State(CStr(SCREENACTIONS.NONE)) = RecSelectorPos
            Else
                MessageBox.Show(_strErrormsg.ToString, "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
                result = False
            End If
        End If
        ' Reached only from the FMNP branch, because the other branch returns early; clearing the
        ' flag makes the next close prompt again.
        _fmselected = False

        Return result
    End Function

    ''' <summary>
    ''' Publishes an empty error list and resets the error text, which unblocks Save and
    ''' CheckAndSave.
    ''' </summary>
    Public Sub ClearMessages()
        Dim sendMessageEventArg As New EventArgs(Of ClientList(Of cErrorMessage))(New ClientList(Of cErrorMessage))
        sendMessageEventArg.Data.Clear()
        _strErrormsg = New StringBuilder
        RaiseEvent SendMessages(Me, sendMessageEventArg)
    End Sub

    Protected Overrides Sub PrepareToClose()
        MyBase.PrepareToClose()
        View.PrepareToClose()
    End Sub

    ''' <summary>
    ''' Closes the view, removes the save task and system message, disposes the view if it supports
    ''' it, then disposes the presenter.
    ''' </summary>
    Public Sub OnCloseView()
        CloseView()
        RemoveSaveTask()
        RemoveSystemMessage()
        If TypeOf View Is IDisposable Then
            DirectCast(Me.View, IDisposable).Dispose()
        End If
        Dispose()
    End Sub

    ''' <summary>
    ''' e.Data carries the answer back to the event publisher; the view is torn down only when
    ''' CheckAndSave allows it.
    ''' </summary>
    Private Sub CloseMyView(ByVal e As EventArgs(Of Boolean))
        e.Data = CheckAndSave()
        If e.Data Then
            OnCloseView()
        End If
    End Sub

    ''' <summary>
    ''' Both close topics route to the same check-then-close handler.
    ''' </summary>
    <EventSubscription("CloseYourView", Thread:=ThreadOption.UserInterface)> _
    Public Sub OnCloseMyView(ByVal sender As Object, ByVal e As EventArgs(Of Boolean))
        CloseMyView(e)
    End Sub

    <EventSubscription("Close", Thread:=ThreadOption.UserInterface)> _
    Public Sub OnClose(ByVal sender As Object, ByVal e As EventArgs(Of Boolean))
        CloseMyView(e)
    End Sub

    ''' <summary>
    ''' Returns the unit permission for the named view, optionally for a specific local agency.
    ''' </summary>
    Public Function Setsecurity(ByVal viewName As String, ByVal LAID As Nullable(Of Guid)) As IUnitAccess
        Return WorkItem.Services.Get(Of ISecurityService)(True).GetUnitPermission(viewName, LAID)
    End Function

    ''' <summary>
    ''' Level consulted by the LocalAgency property to choose which agencies to list.
    ''' </summary>
    Public Function GetViewPermissionLevel(ByVal unitName As String) As Level
        Dim security As ISecurityService = WorkItem.Services.Get(Of ISecurityService)(True)
        Return security.GetViewPermissionLevel(unitName)
    End Function

    Public Function GetUpdatePermissionLevel(ByVal unitName As String) As Level
        Dim security As ISecurityService = WorkItem.Services.Get(Of ISecurityService)(True)
        Return security.GetUpdatePermissionLevel(unitName)
    End Function
#End Region

    ''' <summary>
    ''' Holds one detail's coupon range for the overlap check in Validate.
    ''' </summary>
    Public Structure StructFmDetails
        Friend StartNo As Integer
        Friend EndNo As Integer
    End Structure

End Class
