' Presents one growing season at a time through the base navigator form, lets an authorised user
' edit the county selection and category flags, estimates eligible participants and the money
' needed against the budget, and prints a multi-page landscape assessment report. The presenter is
' injected through the Presenter setter and supplies the data, the security record, the
' eligibility count, saving and the report source rows. Every move of bsGrowingSeason re-runs
' CheckCurrentGrowingSeason, CalculateEstimatedAmount and BindCounties, so edit rights, the
' estimate label and the county list always follow the current row. Printing runs in two steps:
' PrintData turns the presenter's market count rows into per-clinic, county, agency and state
' total rows bound to the report grids, then PrintPage draws them as a state machine whose flags
' and row indexes live in fields, so one page can end and the next can resume where it stopped.
Imports TALMEBEX.Infrastructure.Interface.BusinessEntities
Imports TALMEBEX.Infrastructure.Library.ui_controls
Imports TALMEBEX.Infrastructure.Library.Security
Imports TALMEBEX.Infrastructure.Library
Imports TALMEBEX.SystemAdminClinicServices.GrowingSeasonDetail.Interface.BusinessEntities
Imports TALMEBEX.Infrastructure.Control
Imports Microsoft.Practices.CompositeUI.SmartParts
Imports TALMEBEX.Infrastructure.Interface

<SmartPart()> _
Partial Public Class EligibilityAssessmentView
    Inherits TALMEBEX.Infrastructure.Layout.BaseClass_Navigator_Form
    Implements IEligibilityAssessmentView

    ''' <summary>
    ''' Stays Nothing until the object builder calls the Presenter setter; OnLoad, SetSecurity,
    ''' BindData and most handlers use it without a check, so injection must happen before the form
    ''' loads.
    ''' </summary>
    Private _presenter As EligibilityAssessmentViewPresenter = Nothing
    ''' <summary>
    ''' Cleared at the start of BindData and set again once the navigator and the county list have
    ''' been rebound.
    ''' </summary>
    Private _binddata As Boolean = False

    ''' <summary>
    ''' CreateNew makes the object builder build a fresh presenter for this view and pass it in
    ''' here; the setter then hands the view back to the presenter, so the presenter can call the
    ''' IEligibilityAssessmentView members.
    ''' </summary>
    <Microsoft.Practices.ObjectBuilder.CreateNew()> _
    Public WriteOnly Property Presenter() As EligibilityAssessmentViewPresenter
        Set(ByVal Value As EligibilityAssessmentViewPresenter)
            _presenter = Value
            ' The field is assigned first, so anything the presenter does with its View while
            ' being set can already reach _presenter.
            _presenter.View = Me
        End Set
    End Property

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        Me.InitializeComponent()
        ' A form with TopLevel False can be added to another control's Controls collection and
        ' shown inside a workspace rather than as a separate window.
        Me.TopLevel = False
    End Sub
#Region " form events "
    ''' <summary>
    ''' The presenter is readied before the base load runs, and the view then starts locked: add and
    ''' delete are switched off in the navigator, Assign waits for an assessment or a print, and
    ''' every input is read-only until Edit is clicked.
    ''' </summary>
    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        _presenter.OnViewReady()
        MyBase.OnLoad(e)
        Me.baseNavigatorUserControl.NavigatorDeleteIsUsed = False
        Me.baseNavigatorUserControl.NavigatorAddIsUsed = False
        btnAssignParticipant.Enabled = False
        MakeReadOnly(True)
        ' OrElse stops the EstimatedDt read when there is no current row; Print is offered only
        ' for a season that has already been assessed, since EstimatedDt is set by the Assess
        ' button.
        If CurrentBoundItem Is Nothing OrElse CurrentBoundItem.EstimatedDt Is Nothing Then
            btnPrintAssessment.Enabled = False
        Else
            btnPrintAssessment.Enabled = True
        End If

    End Sub
    ''' <summary>
    ''' Turns on validation for later ListChanged and ItemCheck events, lets ItemCheck add new
    ''' county rows, unlocks the inputs and runs ValidateData at once so the Assess and Print
    ''' buttons match the current data. Edit is then disabled so the mode cannot be entered twice.
    ''' </summary>
    Protected Overloads Overrides Sub OnEditItemClick()
        _enableValidate = True
        _editclicked = True
        MakeReadOnly(False)
        ValidateData()
        Me.baseNavigatorUserControl.NavigatorEditIsEnabled = False
    End Sub
    ''' <summary>
    ''' Navigation is left to the base; the PositionChanged handler below refreshes this view after
    ''' each move.
    ''' </summary>
    Protected Overrides Sub OnMoveNextItemClick()
        MyBase.OnMoveNextItemClick()
    End Sub
    Protected Overrides Sub OnMovePreviousItemClick()
        MyBase.OnMovePreviousItemClick()
    End Sub
    ''' <summary>
    ''' Reads add, edit and delete rights for this view's name from the presenter; with no access
    ''' record the user gets none of them. The base then applies the rights to the form's controls.
    ''' </summary>
    Protected Overloads Overrides Sub SetSecurity()
        ' set add,edit,delete variables
        Dim sysView As TALMEBEX.Infrastructure.Interface.IUnitAccess = _presenter.Setsecurity(MyBase.ViewName)

        If Not (sysView Is Nothing) Then
            _canAdd = sysView.CanAdd
            _canEdit = sysView.CanEdit
            _canDelete = sysView.CanDelete
        Else
            _canAdd = False
            _canEdit = False
            _canDelete = False
        End If

        ' set all form controls with security settings
        MyBase.SetSecurity()
        ' This must follow the _canEdit assignment above, because CheckCurrentGrowingSeason does
        ' nothing unless the user can edit.
        CheckCurrentGrowingSeason()
        CalculateEstimatedAmount()
        'check read only after SetSecurity since setting read only will set control enabled for user admin
        MakeReadOnly(True)
    End Sub
#End Region
#Region "BindData"
    ''' <summary>
    ''' Points the navigator at bsGrowingSeason, showing each season's GrowingSeason text and keying
    ''' on its ID, then fills the county list for whichever row becomes current.
    ''' </summary>
    Public Overloads Sub BindData() Implements IEligibilityAssessmentView.BindData
        _binddata = False
        ' The whole presenter data object becomes the binding source; CheckCurrentGrowingSeason
        ' and chkCounties_ItemCheck read its season and county lists directly through
        ' _presenter.data.
        bsGrowingSeason.DataSource = _presenter.data
        MyBase.NavigatorControl.DisplayMember = "GrowingSeason"
        MyBase.NavigatorControl.ValueMember = "ID"
        MyBase.NavigatorControl.BindingSource = bsGrowingSeason
        BindCounties()
        _binddata = True
    End Sub
    ''' <summary>
    ''' Skipped when there are no seasons, because CurrentBoundItem would be Nothing. The box lists
    ''' every county from sortedCountyList and checks the ones found in the current season's county
    ''' list: the county's County_Loc_Num is matched against the season county's CountyNumber.
    ''' </summary>
    Private Sub BindCounties()
        If bsGrowingSeason.List.Count > 0 Then
            ' Any previous selection is cleared first, so checks from the season shown before do
            ' not carry over to the next one.
            chkCounties.ClearSelected()
            chkCounties.DisplayMember = "Name"
            chkCounties.ValueMember = "County_Loc_Num"
            chkCounties.ValueMemberOnSelected = "CountyNumber"
            chkCounties.SetBindingSource(Of cCountyReadOnly, cFMGrowingSeasonCounty)(_presenter.sortedCountyList, CurrentBoundItem.cFMGrowingSeasonCountyList)
        End If
    End Sub
    ''' <summary>
    ''' Validation is off while rebinding, so ListChanged events raised by the new data source do
    ''' not run ValidateData; Edit is offered again because the rebind leaves edit mode.
    ''' </summary>
    Public Overloads Sub BindData(ByVal newID As Guid) Implements IEligibilityAssessmentView.BindData
        Me._enableValidate = False
        Me.baseNavigatorUserControl.NavigatorEditIsEnabled = True
        BindData()
        'find the one in bindingsource and set position of bindingsource
        With bsGrowingSeason
            ' A linear scan for the saved season's ID; when no row matches, the position stays
            ' wherever the rebind left it.
            For i As Integer = 0 To .Count - 1
                If (CType(.Item(i), cFMGrowingSeason).ID) = newID Then
                    .Position = i
                    Exit For
                End If
            Next
        End With
        ' A fresh load clears the last budget message, and Assign stays disabled until the season
        ' is assessed or printed again.
        lblMessage.Text = String.Empty
        btnAssignParticipant.Enabled = False
        CheckCurrentGrowingSeason()
    End Sub
    ''' <summary>
    ''' Rebinds, then restores the caller's row position, for example the row that was shown before
    ''' a refresh.
    ''' </summary>
    Public Overloads Sub BindData(ByVal position As Integer) Implements IEligibilityAssessmentView.BindData
        BindData()
        bsGrowingSeason.Position = position
    End Sub
    ''' <summary>
    ''' Stops list-change events and drops the binding source; from then on CurrentBoundItem returns
    ''' Nothing.
    ''' </summary>
    Private Sub PrepareToClose() Implements IEligibilityAssessmentView.PrepareToClose
        If bsGrowingSeason IsNot Nothing Then
            bsGrowingSeason.RaiseListChangedEvents = False
            bsGrowingSeason = Nothing
        End If
    End Sub
    ''' <summary>
    ''' Returns Nothing when the binding source has been released or has no current row.
    ''' ValidateData and chkCounties_ItemCheck use the result without a check, so they expect a
    ''' current row to exist.
    ''' </summary>
    Public ReadOnly Property CurrentBoundItem() As cFMGrowingSeason Implements IEligibilityAssessmentView.CurrentBoundItem
        Get
            Dim aitem As cFMGrowingSeason = Nothing
            If Not bsGrowingSeason Is Nothing AndAlso Not bsGrowingSeason.Current Is Nothing Then
                aitem = CType(bsGrowingSeason.Current, cFMGrowingSeason)
            End If
            Return aitem
        End Get
    End Property
    ''' <summary>
    ''' Moves focus to txtFocus.
    ''' </summary>
    Public Sub SetFocus() Implements IEligibilityAssessmentView.SetFocus
        txtFocus.Focus()
    End Sub
    ''' <summary>
    ''' PrintData uses this to show a wait cursor while the report rows are built and to restore the
    ''' default cursor after.
    ''' </summary>
    Public Sub SetCursor(ByVal theCursor As System.Windows.Forms.Cursor) Implements IEligibilityAssessmentView.SetCursor
        Me.Cursor = theCursor
    End Sub
#End Region
#Region " binding source events "
    ''' <summary>
    ''' Runs on every change of the current row, including rebinds, so the presenter always knows
    ''' which row the navigator shows.
    ''' </summary>
    Private Sub bsGrowingSeason_CurrentChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles bsGrowingSeason.CurrentChanged
        ' presenter should match the records selector:
        _presenter.RecSelectorPos = bsGrowingSeason.Position
    End Sub
    ''' <summary>
    ''' Only edits to an existing row while in edit mode trigger validation; adds, deletes and
    ''' resets of the list are ignored.
    ''' </summary>
    Private Sub bsGrowingSeason_ListChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ListChangedEventArgs) Handles bsGrowingSeason.ListChanged
        If _enableValidate AndAlso e.ListChangedType = System.ComponentModel.ListChangedType.ItemChanged Then
            ValidateData()
        End If
    End Sub
    ''' <summary>
    ''' Decides whether Edit is offered for the current season; it only runs when the user has edit
    ''' rights. Add and delete are always turned off here. Every season whose start date falls in
    ''' the current calendar year is counted and sorted by status. Example: this year holds one "A"
    ''' and one "D" season, so count is 2 and the deactivated list holds 1; only the "A" season can
    ''' be edited. If both were "D", count equals the deactivated count and either one can be
    ''' edited. A season starting in another year can never be edited.
    ''' </summary>
    Private Sub CheckCurrentGrowingSeason()
        If _canEdit Then
            If Not CurrentBoundItem Is Nothing Then
                Me.baseNavigatorUserControl.NavigatorDeleteIsEnabled = False
                Me.baseNavigatorUserControl.NavigatorAddIsEnabled = False
                Dim activeList As New ClientList(Of cFMGrowingSeason)
                Dim deactivatedList As New ClientList(Of cFMGrowingSeason)
                Dim count As Integer = 0
                ' The current year is compared with each season's start date.
                Dim year As Integer = DateTime.Now.Year
                ' Seasons whose status is neither "A" nor "D" still add to count but go into
                ' neither list, so a year that holds one makes the all-deactivated case
                ' impossible.
                For Each GrowingSeason As cFMGrowingSeason In _presenter.data.cFMGrowingSeasonList
                    If GrowingSeason.SeasonStartDt.Year.Equals(year) Then
                        count += 1
                        Select Case GrowingSeason.Status
                            Case "A"
                                activeList.Add(GrowingSeason)
                            Case "D"
                                deactivatedList.Add(GrowingSeason)
                            Case Else
                        End Select
                    End If
                Next
                ' New rows in the binding source follow the navigator's Add setting.
                If Me.baseNavigatorUserControl.NavigatorAddIsEnabled = False Then
                    bsGrowingSeason.AllowNew = False
                Else
                    bsGrowingSeason.AllowNew = True
                End If
                If CurrentBoundItem.SeasonStartDt.Year = year Then
                    ' count and deactivatedList include only seasons starting this year, so equality
                    ' means every one of them has status "D".
                    If deactivatedList.Count = count Then
                        baseNavigatorUserControl.NavigatorEditIsEnabled = True
                    Else
                        ' Some season this year is not deactivated, so only the active one may be
                        ' edited.
                        baseNavigatorUserControl.NavigatorEditIsEnabled = CurrentBoundItem.Status.Equals("A")
                    End If
                Else
                    baseNavigatorUserControl.NavigatorEditIsEnabled = False
                End If
            Else
                ' With no current row nothing can be added.
                Me.baseNavigatorUserControl.NavigatorAddIsEnabled = False
            End If
        End If
    End Sub
    ''' <summary>
    ''' True locks every participant category box and the county list and disables Assess; False
    ''' unlocks them. OnLoad and SetSecurity lock, and OnEditItemClick unlocks.
    ''' </summary>
    Protected Overrides Sub MakeReadOnly(ByVal value As Boolean) Implements IEligibilityAssessmentView.MakeReadOnly
        btnAssessEligibility.Enabled = Not value
        chkPregnant.ReadOnly = value
        chkBfeeding.ReadOnly = value
        chkNonBfeeding.ReadOnly = value
        ChkChild12to17.ReadOnly = value
        chkChild18to23.ReadOnly = value
        chkChild24to35.ReadOnly = value
        chkChild36to47.ReadOnly = value
        chkChild48to60.ReadOnly = value
        ChkInfant6to8.ReadOnly = value
        ChkInfant9to11.ReadOnly = value
        chkCounties.ReadOnly = value
    End Sub

    Private Sub bsGrowingSeason_PositionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles bsGrowingSeason.PositionChanged
        ' Mono raises this once with Position -1 while a new DataSource is pushed to a non-empty
        ' list (Current then throws); the move to the first row follows.
        If bsGrowingSeason.Position < 0 AndAlso bsGrowingSeason.Count > 0 Then Exit Sub
        ' Order matters: edit rights are set for the new row first, then the estimate is worked
        ' out and written to that row's CalculatedEstimatedAmt, then its counties are shown, and
        ' the last row's budget message is cleared.
        CheckCurrentGrowingSeason()
        CalculateEstimatedAmount()
        BindCounties()
        lblMessage.Text = String.Empty
    End Sub
    ''' <summary>
    ''' Runs an assessment for the current season: stamps today's date, asks the presenter for the
    ''' number of eligible participants, works out the money estimate and reports it against the
    ''' budget. Assign and Print become available afterwards.
    ''' </summary>
    Private Sub btnAssessEligibility_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAssessEligibility.Click
        Dim CurrentBoundItemBudgetAmount As Decimal = 0
        If Not CurrentBoundItem Is Nothing Then

            btnAssignParticipant.Enabled = True
            btnPrintAssessment.Enabled = True
            If CurrentBoundItem.BudgetAmt IsNot Nothing Then
                ' A season with no budget compares against 0, so any positive estimate shows the
                ' over-budget message.
                CurrentBoundItemBudgetAmount = CDec(CurrentBoundItem.BudgetAmt)
            End If

            CurrentBoundItem.EstimatedDt = DateTime.Now
            ' The label is bound to EstimatedDt, and the binding is asked to read the new value so
            ' the label updates without a rebind.
            CType(lblAssessmentDate.DataBindings(0), TALMEBEX.Infrastructure.Control.WicBinding).ReadValue()
            ' The presenter's count is stored as Int32 in EstimatedPartCount, which
            ' CalculateEstimatedAmount needs next.
            CurrentBoundItem.EstimatedPartCount = CType((_presenter.CalculateParticipantEligible(CurrentBoundItem)), Int32)
            CType(lblNoOfParticipants.DataBindings(0), TALMEBEX.Infrastructure.Control.WicBinding).ReadValue()

            ' The comparison uses the returned product, not the capped value stored on the season.
            ' Example: budget 20,000 and estimate 21,600 shows the red message; estimate 18,000
            ' shows the green one.
            If CalculateEstimatedAmount() > CurrentBoundItemBudgetAmount Then
                lblMessage.Text = "Estimated Amount Exceeds Your Budget Amount"
                lblMessage.ForeColor = Color.Red
            Else
                lblMessage.Text = "Estimated Amount is Within Your Budget Amount"
                lblMessage.ForeColor = Color.Green
            End If
        End If
    End Sub
    ''' <summary>
    ''' Works out the money needed as count × (1 − decline% / 100) × (redemption% / 100) × price per
    ''' check × checks per book, stores it in CalculatedEstimatedAmt and refreshes the estimate
    ''' label. Example: 1,000 participants, 10% decline, 80% redemption, 5.00 per check, 6 checks
    ''' per book: 1000 × 0.9 = 900, × 0.8 = 720, × 5 = 3,600, × 6 = 21,600. It returns 0 when there
    ''' is no current row or no participant count.
    ''' </summary>
    Private Function CalculateEstimatedAmount() As Decimal
        Dim estAmt As Decimal
        Dim maxEstimatedAmount As Decimal = 99999999.99D

        If Not CurrentBoundItem Is Nothing Then
            If Not CurrentBoundItem.EstimatedPartCount Is Nothing Then
                ' A missing decline rate means nobody declines (0%), and a missing redemption rate
                ' means everyone redeems (100%).
                Dim declinePercent As Decimal = 0.0
                Dim redempt As Decimal = 1.0
                If Not CurrentBoundItem.DeclinePercent Is Nothing Then
                    declinePercent = CurrentBoundItem.DeclinePercent / 100
                End If
                If Not CurrentBoundItem.RedemptionPercent Is Nothing Then
                    redempt = CurrentBoundItem.RedemptionPercent / 100
                End If
                Dim declinePart As Decimal
                declinePart = (1 - declinePercent)
                Dim EstimatedParticipantsRemain As Decimal = CurrentBoundItem.EstimatedPartCount * declinePart
                Dim EstimatedParticipantRedeem As Decimal = EstimatedParticipantsRemain * redempt
                Dim pricePerCheck As Decimal = CurrentBoundItem.PricePerCheckAmt
                Dim TotEstAmount As Decimal = EstimatedParticipantRedeem * pricePerCheck
                Dim perbook As Decimal
                perbook = CurrentBoundItem.ChecksPerBookNr
                estAmt = TotEstAmount * perbook
                ' The stored amount is capped at maxEstimatedAmount, but the uncapped product is
                ' still returned to the caller.
                If estAmt <= maxEstimatedAmount Then
                    CurrentBoundItem.CalculatedEstimatedAmt = estAmt
                    CType(lblEstimatedAmount.DataBindings.Item(0), TALMEBEX.Infrastructure.Control.WicBinding).ReadValue()
                Else
                    CurrentBoundItem.CalculatedEstimatedAmt = maxEstimatedAmount
                    CType(lblEstimatedAmount.DataBindings.Item(0), TALMEBEX.Infrastructure.Control.WicBinding).ReadValue()
                End If
            Else
                'if no particiapnt count
                CurrentBoundItem.CalculatedEstimatedAmt = Nothing
                ' With no participant count the stored estimate is cleared and the label is
                ' refreshed to show it empty.
                CType(lblEstimatedAmount.DataBindings.Item(0), TALMEBEX.Infrastructure.Control.WicBinding).ReadValue()
            End If
        End If

        Return estAmt
    End Function

    ''' <summary>
    ''' Its BeginPrint, QueryPageSettings and PrintPage events are handled below; Print in PrintData
    ''' starts the job.
    ''' </summary>
    Private WithEvents _printDocument As New Drawing.Printing.PrintDocument
    Private WithEvents grdchart As New DataGridView
    Private _currentIndex As Integer = 0

    ''' <summary>
    ''' The current season goes to the presenter's work item before anything else, and before the
    ''' Nothing check. Unsaved changes to the season, to its county rows (new or changed) or to its
    ''' removed county rows must be confirmed and saved before printing. When the user declines,
    ''' nothing is printed; when there are no changes, printing starts at once.
    ''' </summary>
    Private Sub btnPrintAssessment_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrintAssessment.Click
        Dim hasCountyChanges As Boolean = False
        _presenter.SaveinWorkItem(CurrentBoundItem)
        If Not CurrentBoundItem Is Nothing Then

            btnAssignParticipant.Enabled = True
            For Each FMCntyGrowingSeason As cFMGrowingSeasonCounty In CurrentBoundItem.cFMGrowingSeasonCountyList
                If FMCntyGrowingSeason.isNew Or FMCntyGrowingSeason.isChanged Then
                    hasCountyChanges = True

                End If
            Next
            ' Counties unchecked during editing only sit in the deleted list, so they must count
            ' as changes here too.
            If CurrentBoundItem.cFMGrowingSeasonCountyDeletedList.Count > 0 Then
                hasCountyChanges = True
            End If
            If CurrentBoundItem.isChanged OrElse hasCountyChanges Then
                If _presenter.SaveConfirmation = True Then
                    _presenter.SaveEligibilityAssessment()
                    PrintData()
                End If
            Else
                PrintData()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Builds the report rows and starts printing. The farmers market count rows are grouped by
    ''' county, then by agency ID, then by clinic ID; each clinic becomes one FMCount row, each
    ''' county gets a "Total" row after its clinics, and a "State Total" row ends newFmcountList. In
    ''' parallel each agency gets an FMCountLA whose EligPart is the sum of its clinic rows. The
    ''' report header data is taken from the presenter's active season, not from the navigator's
    ''' current row.
    ''' </summary>
    Private Sub PrintData()
        Dim StateTotal As Integer = 0
        Dim clinicTotal As Integer
        newFmcountList = New ClientList(Of FMCount)
        newLaFmCountList = New ClientList(Of FMCountLA)
        _activeGrowingSeason = _presenter.currActiveFmGrowingSeason()

        ' The report's county list comes from the active season's county rows.
        bsFMGrowingCounty.DataSource = _presenter.currActiveFmGrowingSeason

        bsFMGrowingCounty.DataMember = "cFMGrowingSeasonCountyList"

        Dim FMGrowingSeasonCountLA As New ClientList(Of cFarmersMarketCount)
        Dim Fmcount As New FMCount
        Dim LAfmcount As New FMCountLA
        Dim LAFMCountlist As New ClientList(Of FMCount)
        Dim countynameslist As New ArrayList
        Dim iscountyinFFM As Boolean = False
        Dim countyname As String
        Dim FMGrowingSeasonCount As cFarmerMarketCountDatasetEntity
        Dim countyList As New ClientList(Of FMCount)
        _presenter.DisplayStatus("Printing Assessment...")
        SetCursor(Cursors.WaitCursor)

        FMGrowingSeasonCount = _presenter.FMGrowingseasoncount()
        ' With no count data both report lists stay empty and only the header pages carry
        ' information.
        If Not FMGrowingSeasonCount Is Nothing AndAlso FMGrowingSeasonCount.cFarmersMarketCountList.Count > 0 Then
            ' Sorting by county name groups equal names together, so the scan below can find
            ' distinct names by watching for a change. Example: sorted names A, A, B give the list
            ' A, B: the first A is added under the flag, the second A is skipped, and B differs,
            ' so it is added.
            FMGrowingSeasonCount.cFarmersMarketCountList.SortList("CountyName", ComponentModel.ListSortDirection.Ascending)
            countyname = FMGrowingSeasonCount.cFarmersMarketCountList.Item(0).CountyName
            'get the unique countynames
            For Each farmcount As cFarmersMarketCount In FMGrowingSeasonCount.cFarmersMarketCountList
                If countyname = farmcount.CountyName Then
                    If iscountyinFFM = False Then
                        countynameslist.Add(countyname)
                        iscountyinFFM = True
                    End If
                Else
                    countyname = farmcount.CountyName
                    countynameslist.Add(countyname)
                End If
            Next

            Dim i As Integer = 0
            Dim entcountyname As String = String.Empty

            Dim laIdList As New ArrayList
            Dim istoDisplay As Boolean = False
            Dim ffclinicnew As New ClientList(Of cFarmersMarketCount)
            For i = 0 To countynameslist.Count - 1
                countyList = New ClientList(Of FMCount)
                Fmcount = New FMCount
                If FMGrowingSeasonCount.cFarmersMarketCountList.Count > 0 Then
                    entcountyname = countynameslist.Item(i)
                End If
                Dim searchList As New Hashtable
                searchList.Add("CountyName", entcountyname)
                ' The county's rows are looked up into ffclinicnew and sorted by agency ID, so the
                ' same change-detection scan can collect each agency ID once.
                FMGrowingSeasonCount.cFarmersMarketCountList.FindIntheList(searchList, ffclinicnew)
                ffclinicnew.SortList("FFLocalAgencyID", System.ComponentModel.ListSortDirection.Ascending)
                If (ffclinicnew.Count > 0) Then
                    Dim currLaId As String = (ffclinicnew.Item(0).FFLocalAgencyID)
                    laIdList = New ArrayList
                    istoDisplay = False
                    For Each ffclinic As cFarmersMarketCount In ffclinicnew
                        If currLaId = ffclinic.FFLocalAgencyID Then
                            If istoDisplay = False Then
                                laIdList.Add(currLaId)
                                istoDisplay = True
                            End If
                        Else
                            currLaId = ffclinic.FFLocalAgencyID
                            laIdList.Add(currLaId)
                        End If
                    Next
                    Dim j As Integer = 0
                    Dim FFClinicLevel As New ClientList(Of cFarmersMarketCount)
                    Dim ffAgencyId As Int16
                    Dim distinctffclinic As New ArrayList
                    Dim isToAdd As Boolean = False

                    For j = 0 To laIdList.Count - 1
                        Fmcount = New FMCount
                        If laIdList.Count > 0 Then
                            ' The agency ID was collected as text and is converted to Int16 here
                            ' for the name lookup and the agency search.
                            ffAgencyId = (laIdList.Item(j))
                            LAFMCountlist = New ClientList(Of FMCount)
                            LAfmcount = New FMCountLA
                            LAfmcount.LAName = GetLAName(ffAgencyId, FMGrowingSeasonCount.cFarmersMarketCountList)
                        End If

                        Dim ffSearchList As New Hashtable
                        ffSearchList.Add("FFLocalAgencyID", ffAgencyId)
                        ffclinicnew.FindIntheList(ffSearchList, FFClinicLevel)
                        ' Sorting by clinic ID lets the scan below collect each clinic once for
                        ' this agency.
                        FFClinicLevel.SortList("FFClinicID", System.ComponentModel.ListSortDirection.Ascending)
                        If FFClinicLevel.Count > 0 Then
                            Dim currClinicId As String = (FFClinicLevel.Item(0).FFClinicID)
                            isToAdd = False
                            distinctffclinic = New ArrayList
                            For Each ffcli As cFarmersMarketCount In FFClinicLevel
                                If (currClinicId = ffcli.FFClinicID) Then
                                    If isToAdd = False Then
                                        distinctffclinic.Add(currClinicId)
                                        isToAdd = True
                                    End If
                                Else
                                    currClinicId = ffcli.FFClinicID
                                    distinctffclinic.Add(currClinicId)
                                    isToAdd = True
                                End If
                            Next
                            ' StateTotal counts distinct clinics across all agencies and counties;
                            ' CreateStateTotal puts this count in the state row's LaClinicId
                            ' column.
                            StateTotal = StateTotal + distinctffclinic.Count

                            Dim k As Integer = 0
                            Dim value As Integer
                            Dim FMCLinLevellist As New ClientList(Of cFarmersMarketCount)

                            For k = 0 To distinctffclinic.Count - 1
                                Fmcount = New FMCount
                                If FFClinicLevel.Count > 0 Then
                                    value = (distinctffclinic.Item(k))
                                End If

                                Dim Ffclinicsearch2 As New Hashtable
                                Ffclinicsearch2.Add("FFClinicID", value)
                                FFClinicLevel.FindIntheList(Ffclinicsearch2, FMCLinLevellist)
                                If FMCLinLevellist.Count > 0 Then
                                    ' Each source row holds one participant type for the clinic,
                                    ' so folding all of the clinic's rows into one FMCount fills
                                    ' its columns one by one. clinicTotal carries the running sum
                                    ' from row to row. Example: rows P = 10 and B = 5 give
                                    ' Pregnant 10, Bf 5 and Total 15.
                                    For Each FM As cFarmersMarketCount In FMCLinLevellist
                                        Fmcount = CreateNewFMCount(Fmcount, FM, clinicTotal)
                                        clinicTotal = Fmcount.Total
                                    Next
                                    newFmcountList.Add(Fmcount)
                                    countyList.Add(Fmcount)
                                    LAFMCountlist.Add(Fmcount)
                                    ' The running total is reset so the next clinic starts from 0.
                                    clinicTotal = 0
                                End If
                            Next
                            Dim recfm As FMCount
                            ' The FMCount passed in is discarded inside CreateTotalCount; the
                            ' agency's sum over its clinic rows becomes the agency's EligPart.
                            recfm = CreateTotalCount(Fmcount, LAFMCountlist)
                            LAfmcount.EligPart = recfm.Total
                            newLaFmCountList.Add(LAfmcount)

                        End If
                    Next
                End If
                Fmcount = New FMCount
                ' The county total row is added even when the county yielded no clinic rows, and
                ' in that case it is a blank FMCount.
                Fmcount = CreateTotalCount(Fmcount, countyList)
                newFmcountList.Add(Fmcount)

            Next
            Fmcount = New FMCount
            ' Only rows marked "Total" (the county totals) are summed, so each clinic counts once
            ' in the state row.
            Fmcount = CreateStateTotal(Fmcount, newFmcountList, StateTotal)
            newFmcountList.Add(Fmcount)
        End If


        _presenter.DisplayStatus("Ready")
        SetCursor(Cursors.Default)

        bsFMCount.DataSource = newFmcountList
        Dim mergedLaFmCountList As New ClientList(Of FMCountLA)
        Dim entLA As String = String.Empty
        ' The same agency can appear once per county. After sorting by name, each name is merged
        ' into one row whose EligPart is the sum. Example: an agency with 40 in one county and 60
        ' in another prints once with 100.
        newLaFmCountList.SortList("LAName", ComponentModel.ListSortDirection.Ascending)
        For Each falinc As FMCountLA In newLaFmCountList
            Dim entLAFM As New FMCountLA
            If falinc.LAName <> entLA Then

                entLA = falinc.LAName
                Dim tmpnewLaFmCountList As ClientList(Of FMCountLA)

                Dim selecthash As New Hashtable
                selecthash.Add("LAName", falinc.LAName)
                tmpnewLaFmCountList = newLaFmCountList.FindIntheList(selecthash)

                If tmpnewLaFmCountList.Count > 0 Then
                    entLAFM.LAName = tmpnewLaFmCountList(0).LAName
                    For Each falac As FMCountLA In tmpnewLaFmCountList
                        entLAFM.EligPart += falac.EligPart
                    Next

                End If
                mergedLaFmCountList.Add(entLAFM)
            End If

        Next
        bsFMCountLA.DataSource = mergedLaFmCountList


        ' These counters are reset before every print, so a second print starts from a clean
        ' state.
        nPageNo = 1
        _currfive = 0
        _currAssessmentResult = 0

        _pagechange = 0

        Me._currentIndex = 0

        ' Print runs the whole job before it returns: BeginPrint arms the first page, then
        ' PrintPage is called until it reports no more pages.
        _printDocument.DefaultPageSettings.Landscape = True
        ' Print sends the document straight to the printer.
        _printDocument.Print()
    End Sub

    ''' <summary>
    ''' Marks the current season as processed today and asks the presenter to validate the
    ''' participant assignment. The button is only enabled after an assessment or a print.
    ''' </summary>
    Private Sub btnAssignParticipant_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAssignParticipant.Click
        If Not CurrentBoundItem Is Nothing Then

            CurrentBoundItem.ProcessDt = DateTime.Now
            CurrentBoundItem.ProcessIn = True
            ' The process date label is bound to ProcessDt and is refreshed by its binding.
            CType(lblProcessDate.DataBindings(0), TALMEBEX.Infrastructure.Control.WicBinding).ReadValue()
            _presenter.ValidateAssignParticipant()

        End If
    End Sub
    ''' <summary>
    ''' Set by OnEditItemClick; ItemCheck adds county rows only while it is True.
    ''' </summary>
    Private _editclicked As Boolean = False
    ''' <summary>
    ''' Keeps the season's county rows in step with the checkboxes. Re-checking a county that was
    ''' unchecked earlier moves the same object back from the deleted list, so it is not saved as a
    ''' new row; a county never linked gets a new cFMGrowingSeasonCounty for this season's ID and
    ''' the county's number.
    ''' </summary>
    Private Sub chkCounties_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles chkCounties.ItemCheck
        Dim fmCntyGrowingSeason As cFMGrowingSeasonCounty = Nothing
        ' The checkbox index is used directly as an index into cCountyReadOnlyList, so that list's
        ' order must match the order of the items shown in the box.
        Dim myCountylist As cCountyReadOnly = _presenter.data.cCountyReadOnlyList.Item(e.Index)
        Dim hashparameters As New Hashtable
        hashparameters.Add("CountyNumber", myCountylist.County_Loc_Num.Value)
        CurrentBoundItem.cFMGrowingSeasonCountyList.FindFirstInTheList(hashparameters, fmCntyGrowingSeason)
        ' ItemCheck fires before the box changes state, so e.NewValue is the state being
        ' entered. Unchecking moves the saved county row to the deleted
        ' list, where btnPrintAssessment_Click counts it as a pending change.
        If e.NewValue = CheckState.Unchecked AndAlso Not fmCntyGrowingSeason Is Nothing Then
            ' no selection
            CurrentBoundItem.cFMGrowingSeasonCountyDeletedList.Add(fmCntyGrowingSeason)
            CurrentBoundItem.cFMGrowingSeasonCountyList.Remove(fmCntyGrowingSeason)
        End If
        ' Checks made outside edit mode, such as those the binding applies, never add rows.
        If e.NewValue = CheckState.Checked AndAlso _editclicked = True AndAlso fmCntyGrowingSeason Is Nothing Then
            ' add if it's not in the list
            CurrentBoundItem.cFMGrowingSeasonCountyDeletedList.FindFirstInTheList(hashparameters, fmCntyGrowingSeason)
            If Not fmCntyGrowingSeason Is Nothing Then
                ' selection check:
                CurrentBoundItem.cFMGrowingSeasonCountyList.Add(fmCntyGrowingSeason)
                CurrentBoundItem.cFMGrowingSeasonCountyDeletedList.Remove(fmCntyGrowingSeason)
            Else
                Dim newObj As New cFMGrowingSeasonCounty(True, CurrentBoundItem.ID, myCountylist.County_Loc_Num.Value)
                CurrentBoundItem.cFMGrowingSeasonCountyList.Add(newObj)
            End If
        End If
        ' After edit has been clicked every check change revalidates, so Assess and Print follow
        ' the new county selection.
        If _enableValidate Then
            ValidateData()
        End If
    End Sub
    ''' <summary>
    ''' Assess is enabled only when the presenter accepts the season and no agency header has detail
    ''' rows yet; Print needs a valid season that has already been assessed (EstimatedDt set). Both
    ''' the loop and the validation assume a current row.
    ''' </summary>
    Private Sub ValidateData()
        Dim IsAgencyExistInProgram As Boolean = False
        For Each fmagencygrowingseason As cFMAgencyGrowingSeasonHeader In CurrentBoundItem.cFMAgencyGrowingSeasonHeaderList
            If fmagencygrowingseason.cFMAgencyGrowingSeasonDetailList.Count > 0 Then
                IsAgencyExistInProgram = True
            End If
        Next
        Dim isValid As Boolean = _presenter.Validate(CurrentBoundItem)
        btnAssessEligibility.Enabled = (isValid AndAlso Not IsAgencyExistInProgram)
        If CurrentBoundItem.EstimatedDt IsNot Nothing AndAlso isValid Then
            btnPrintAssessment.Enabled = True
        Else
            btnPrintAssessment.Enabled = False
        End If
    End Sub
#End Region

#Region "Get LaName"
    ''' <summary>
    ''' Returns the AgencyName of the first row with the given FFLocalAgencyID, or an empty string
    ''' when the list is empty or nothing matches.
    ''' </summary>
    Public Function GetLAName(ByVal ffid As Int16, ByVal list As ClientList(Of cFarmersMarketCount)) As String
        Dim laEntity As cFarmersMarketCount
        Dim laname As String = String.Empty

        If (list.Count > 0) Then
            Dim searchparam As New Hashtable
            searchparam.Add("FFLocalAgencyID", ffid)
            laEntity = list.FindFirstInTheList(searchparam)

            If Not laEntity Is Nothing Then
                laname = laEntity.AgencyName
            End If

        End If
        Return laname
    End Function
#End Region
#Region "Create New Item and Total New Item"
    ''' <summary>
    ''' Copies the county, agency and clinic IDs from the source row, then puts PartCount into the
    ''' column chosen by the trimmed, upper-cased type code (P, B, N, 12, 18, 24, 36, 48, 6, 9) and
    ''' adds it to the running total. clinictotal is ByVal, so the caller reads the sum back from
    ''' Total. A missing count or an unknown code leaves the columns as they were and passes the
    ''' total through. A second row with the same code replaces that column's value, but both counts
    ''' go into Total.
    ''' </summary>
    Public Function CreateNewFMCount(ByVal newFmCount As FMCount, ByVal item As cFarmersMarketCount, ByVal clinictotal As Integer) As FMCount
        newFmCount.Countyname = item.CountyName
        newFmCount.fflocalagency = item.FFLocalAgencyID
        newFmCount.ffclinic = item.FFClinicID
        newFmCount.LaClinicId = item.Clinic_ID

        If (item.ParticipantTypeCd.Trim.ToUpper = "P") Then
            If item.PartCount IsNot Nothing Then
                newFmCount.Pregnant = item.PartCount
                clinictotal = clinictotal + item.PartCount
            End If

        End If
        If (item.ParticipantTypeCd.Trim.ToUpper = "B") Then
            If item.PartCount IsNot Nothing Then
                newFmCount.Bf = item.PartCount
                clinictotal = clinictotal + item.PartCount
            End If
        End If
        If (item.ParticipantTypeCd.Trim.ToUpper = "N") Then
            If item.PartCount IsNot Nothing Then
                newFmCount.NotBf = item.PartCount
                clinictotal = clinictotal + item.PartCount
            End If
        End If
        If (item.ParticipantTypeCd.Trim.ToUpper = "12") Then
            If item.PartCount IsNot Nothing Then
                newFmCount.Child12to17 = item.PartCount
                clinictotal = clinictotal + item.PartCount
            End If
        End If
        If (item.ParticipantTypeCd.Trim.ToUpper = "18") Then
            If item.PartCount IsNot Nothing Then
                newFmCount.Child18to23 = item.PartCount
                clinictotal = clinictotal + item.PartCount
            End If
        End If
        If (item.ParticipantTypeCd.Trim.ToUpper = "24") Then
            If item.PartCount IsNot Nothing Then
                newFmCount.Child24to35 = item.PartCount
                clinictotal = clinictotal + item.PartCount
            End If
        End If
        If (item.ParticipantTypeCd.Trim.ToUpper = "36") Then
            If item.PartCount IsNot Nothing Then
                newFmCount.Child36to47 = item.PartCount
                clinictotal = clinictotal + item.PartCount
            End If
        End If
        If (item.ParticipantTypeCd.Trim.ToUpper = "48") Then
            If item.PartCount IsNot Nothing Then
                newFmCount.Child48to60 = item.PartCount
                clinictotal = clinictotal + item.PartCount
            End If
        End If
        If (item.ParticipantTypeCd.Trim.ToUpper = "6") Then
            If item.PartCount IsNot Nothing Then
                newFmCount.I6to8 = item.PartCount
                clinictotal = clinictotal + item.PartCount
            End If
        End If
        If (item.ParticipantTypeCd.Trim.ToUpper = "9") Then
            If item.PartCount IsNot Nothing Then
                newFmCount.I9to12 = item.PartCount
                clinictotal = clinictotal + item.PartCount
            End If
        End If
        newFmCount.Total = clinictotal

        Return newFmCount
    End Function
    ''' <summary>
    ''' Builds the state row: Countyname "State Total", the distinct clinic count in LaClinicId, and
    ''' each category summed over the rows whose LaClinicId is "Total". The grand Total is
    ''' recomputed from all ten category columns of those rows. With no "Total" rows only the name
    ''' and the clinic count are set. Skipping values equal to "0" does not change any sum.
    ''' </summary>
    Public Function CreateStateTotal(ByVal newfmcount As FMCount, ByVal newfmlist As ClientList(Of FMCount), ByVal clnCount As Integer) As Object
        newfmcount.Countyname = "State Total"
        newfmcount.LaClinicId = clnCount
        Dim totalfmcount As New ClientList(Of FMCount)
        Dim newtotal As Integer = 0
        Dim total As Integer = 0
        If newfmlist.Count > 0 Then
            For Each fmcount As FMCount In newfmlist
                If fmcount.LaClinicId = "Total" Then
                    totalfmcount.Add(fmcount)
                End If
            Next

            If totalfmcount.Count > 0 Then
                For Each tott As FMCount In totalfmcount
                    If tott.Pregnant <> "0" Then
                        newtotal = newtotal + CInt(tott.Pregnant)
                    End If
                Next
                newfmcount.Pregnant = newtotal
                newtotal = 0
                For Each tott As FMCount In totalfmcount
                    If tott.Bf <> "0" Then
                        newtotal = newtotal + CInt(tott.Bf)
                    End If
                Next
                newfmcount.Bf = newtotal
                newtotal = 0
                For Each tott As FMCount In totalfmcount
                    If tott.NotBf <> "0" Then
                        newtotal = newtotal + CInt(tott.NotBf)
                    End If
                Next

                newfmcount.NotBf = newtotal

                newtotal = 0
                For Each tott As FMCount In totalfmcount
                    newtotal = newtotal + CInt(tott.Child12to17)

                Next
                newfmcount.Child12to17 = newtotal
                newtotal = 0
                For Each tott As FMCount In totalfmcount
                    newtotal = newtotal + CInt(tott.Child18to23)
                Next
                newfmcount.Child18to23 = newtotal
                newtotal = 0
                For Each tott As FMCount In totalfmcount
                    newtotal = newtotal + CInt(tott.Child24to35)
                Next
                newfmcount.Child24to35 = newtotal
                newtotal = 0
                For Each tott As FMCount In totalfmcount
                    newtotal = newtotal + CInt(tott.Child36to47)

                Next
                newfmcount.Child36to47 = newtotal

                newtotal = 0
                For Each tott As FMCount In totalfmcount
                    newtotal = newtotal + CInt(tott.Child48to60)
                Next
                newfmcount.Child48to60 = newtotal
                newtotal = 0
                For Each tott As FMCount In totalfmcount
                    If tott.I6to8 <> "0" Then
                        newtotal = newtotal + CInt(tott.I6to8)
                    End If
                Next
                newfmcount.I6to8 = newtotal
                newtotal = 0
                For Each tott As FMCount In totalfmcount
                    If tott.I9to12 <> "0" Then
                        newtotal = newtotal + CInt(tott.I9to12)
                    End If
                Next
                newfmcount.I9to12 = newtotal
                For Each tott As FMCount In totalfmcount
                    total = total + CInt(tott.Pregnant) + CInt(tott.Bf) + CInt(tott.NotBf) + CInt(tott.I6to8) + CInt(tott.I9to12) + CInt(tott.Child12to17) + CInt(tott.Child18to23) + CInt(tott.Child24to35) + CInt(tott.Child36to47) + CInt(tott.Child48to60)
                Next
                newfmcount.Total = total
            End If
        End If
        Return newfmcount
    End Function
    ''' <summary>
    ''' Sums a group of FMCount rows into a new row labelled "Total" with the first row's county
    ''' name. Example: two clinics with Pregnant 10 and 4 and Bf 5 and 0 give Pregnant 14 and Bf 5;
    ''' with every other column 0, Total is 19. An empty list returns a blank FMCount with no
    ''' "Total" marker.
    ''' </summary>
    Public Function CreateTotalCount(ByVal newFmCount As FMCount, ByVal fmcountlist As ClientList(Of FMCount)) As FMCount
        Dim newtotal As Integer
        Dim total As Integer

        newFmCount = New FMCount
        If fmcountlist.Count > 0 Then
            newFmCount.Countyname = fmcountlist.Item(0).Countyname
            ' CreateStateTotal finds county totals by this exact "Total" text.
            newFmCount.LaClinicId = "Total"
            For Each fm As FMCount In fmcountlist
                If fm.Pregnant <> "0" Then
                    newtotal = newtotal + CInt(fm.Pregnant)
                End If
            Next
            newFmCount.Pregnant = newtotal
            newtotal = 0
            For Each fm As FMCount In fmcountlist
                If fm.Bf <> "0" Then
                    newtotal = newtotal + CInt(fm.Bf)
                End If
            Next
            newFmCount.Bf = newtotal
            newtotal = 0
            For Each fm As FMCount In fmcountlist
                If fm.NotBf <> "0" Then
                    newtotal = newtotal + CInt(fm.NotBf)
                End If
            Next
            newFmCount.NotBf = newtotal

            newtotal = 0
            For Each fm As FMCount In fmcountlist
                newtotal = newtotal + CInt(fm.Child12to17)

            Next
            newFmCount.Child12to17 = newtotal
            newtotal = 0
            For Each fm As FMCount In fmcountlist
                newtotal = newtotal + CInt(fm.Child18to23)
            Next
            newFmCount.Child18to23 = newtotal
            newtotal = 0
            For Each fm As FMCount In fmcountlist
                newtotal = newtotal + CInt(fm.Child24to35)
            Next
            newFmCount.Child24to35 = newtotal
            newtotal = 0
            For Each fm As FMCount In fmcountlist
                newtotal = newtotal + CInt(fm.Child36to47)

            Next
            newFmCount.Child36to47 = newtotal

            newtotal = 0
            For Each fm As FMCount In fmcountlist
                newtotal = newtotal + CInt(fm.Child48to60)
            Next
            newFmCount.Child48to60 = newtotal

            newtotal = 0
            For Each fm As FMCount In fmcountlist
                If fm.I6to8 <> "0" Then
                    newtotal = newtotal + CInt(fm.I6to8)
                End If

            Next

            newFmCount.I6to8 = newtotal

            newtotal = 0
            For Each fm As FMCount In fmcountlist
                If fm.I9to12 <> "0" Then
                    newtotal = newtotal + CInt(fm.I9to12)

                End If

            Next
            newFmCount.I9to12 = newtotal
            For Each fm As FMCount In fmcountlist

                total = total + CInt(fm.Pregnant) + CInt(fm.Bf) + CInt(fm.NotBf) + CInt(fm.I6to8) + CInt(fm.I9to12) + CInt(fm.Child12to17) + CInt(fm.Child18to23) + CInt(fm.Child24to35) + CInt(fm.Child36to47) + CInt(fm.Child48to60)

            Next
            newFmCount.Total = total
        End If
        Return newFmCount
    End Function
#End Region
    ''' <summary>
    ''' Rebuilt on each PrintData run; the printed grids are fed from them through the binding
    ''' sources, and CalculateTotPage counts them for the footer.
    ''' </summary>
    Dim newFmcountList As New ClientList(Of FMCount)
    Dim newLaFmCountList As New ClientList(Of FMCountLA)
    ''' <summary>
    ''' Set by PrintData from the presenter's active season; the input and result pages read their
    ''' header values from it.
    ''' </summary>
    Private _activeGrowingSeason As cFMGrowingSeason
    Private _prevFm As FMCount = Nothing
    Private _addtoPrevious As Boolean = False
    Private _curr As Integer
    Private _currthree As Integer
    Private _currAssessmentResult As Integer
    Dim iVal As Int16
    Dim tmpinf As Integer
    Dim _currinfant As Integer
    Dim valinf As Integer

    Private _currfive As Integer
    Dim icontact As Integer = 0
    Private _pagechange As Integer
    ''' <summary>
    ''' Draws one page per call. The header and logo go on every page; then exactly one stage runs:
    ''' the inputs page (_assessmentInputPage), the county grid (_countyDataPage, resumed at
    ''' _countyIndex) or the results with the agency grid (_assessmentResultPage, resumed at
    ''' _laIndex). When a stage fills a page or ends, it draws the footer, sets HasMorePages and
    ''' returns, and the next call picks up from the flags.
    ''' </summary>
    Private Sub PrintDocument_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles _printDocument.PrintPage

        Dim g As Graphics = e.Graphics
        g.PageUnit = GraphicsUnit.Inch

        Dim basicprint As New Font("Arial", 10, FontStyle.Regular)
        Dim basicfont As New Font("Tahoma", 10, FontStyle.Bold)
        Dim bodyfont As New Font("Arial", 11, FontStyle.Bold)
        Dim titlefont As New Font("Arial", 12, FontStyle.Bold)
        ' Margin bounds are in hundredths of an inch, so dividing by 100 gives inches for the Inch
        ' page unit. Example: a left margin of 50 gives 0.5 in.
        Dim rowtop As Single = CSng(e.MarginBounds.Top / 100)
        Dim rowleft As Single = CSng(e.MarginBounds.Left / 100)
        Dim logoheight As Single = 0.75
        Dim logowidth As Single = 0.75
        Dim logopage1 As Single = 1.0

        Dim lineTop As Single = logopage1
        ' The footer sits half an inch below the margin height, measured in inches.
        Dim footervalue As Single = CSng((e.MarginBounds.Height / 100) + 0.5)
        lineTop = logopage1

        If Not _presenter.HeaderImage Is Nothing Then
            g.DrawImage(_presenter.HeaderImage, rowleft, rowtop, logowidth, logoheight)
        End If
        g.DrawString("WIC Program - Farmers' Market Assessment", titlefont, Brushes.Black, CSng(rowleft + logowidth + 2.5), rowtop + 0.3)
        lineTop = lineTop + 0.4
        ' The flag is cleared at once, so every later call skips straight to the county stage.
        If _assessmentInputPage = True Then
            _assessmentInputPage = False
            If Not _activeGrowingSeason Is Nothing Then
                ' The season is labelled by the year of its end date.
                g.DrawString(DatePart(DateInterval.Year, _activeGrowingSeason.SeasonEndDt.DateTime, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1).ToString & " Growing Season", bodyfont, Brushes.Black, CSng(rowleft + logowidth + 3.5), lineTop)
                lineTop = lineTop + 0.4
                g.DrawString(_activeGrowingSeason.SeasonStartDt.DateTime.ToString("MM/dd/yyyy") + " through " + _activeGrowingSeason.SeasonEndDt.DateTime.ToString("MM/dd/yyyy"), bodyfont, Brushes.Black, CSng(rowleft + logowidth + 3.2), lineTop)
            End If
            lineTop = lineTop + 0.4
            g.DrawString("Assessment Inputs", bodyfont, Brushes.Black, CSng(rowleft + logowidth + 3.6), lineTop)
            lineTop = lineTop + 0.2
            g.PageUnit = GraphicsUnit.Point
            g.PageUnit = GraphicsUnit.Inch
            lineTop = lineTop + 0.2
            g.DrawString("Budget Amount: ", basicprint, Brushes.Black, rowleft, lineTop)
            If Not _activeGrowingSeason.BudgetAmt Is Nothing Then
                g.DrawString(_activeGrowingSeason.BudgetAmt.Value.ToString("C"), basicprint, Brushes.Black, rowleft + 1.3, lineTop)
            End If
            lineTop = lineTop + 0.2
            g.DrawString("Redemption Rate: ", basicprint, Brushes.Black, rowleft, lineTop)
            If Not _activeGrowingSeason.RedemptionPercent Is Nothing Then
                g.DrawString(_activeGrowingSeason.RedemptionPercent.Value.ToString + "%", basicprint, Brushes.Black, rowleft + 1.3, lineTop)
            End If
            lineTop = lineTop + 0.2
            g.DrawString("Refusal Rate: ", basicprint, Brushes.Black, rowleft, lineTop)
            If Not _activeGrowingSeason.DeclinePercent Is Nothing Then
                g.DrawString(_activeGrowingSeason.DeclinePercent.Value.ToString + "%", basicprint, Brushes.Black, rowleft + 1.3, lineTop)
            End If
            lineTop = lineTop + 0.3
            g.DrawString("Participant Categories: ", basicfont, Brushes.Black, rowleft, lineTop)
            If _activeGrowingSeason.PregnantIn Then
                lineTop = lineTop + 0.2
                g.DrawString("Pregnant", basicprint, Brushes.Black, rowleft, lineTop)
            End If
            If _activeGrowingSeason.BreastfeedingIn Then
                lineTop = lineTop + 0.2
                g.DrawString("Breastfeeding", basicprint, Brushes.Black, rowleft, lineTop)
            End If
            If _activeGrowingSeason.NotBreastfeedingIn Then
                lineTop = lineTop + 0.2
                g.DrawString("Not Breastfeeding", basicprint, Brushes.Black, rowleft, lineTop)
            End If
            If _activeGrowingSeason.Child_48to60In Then
                lineTop = lineTop + 0.2
                g.DrawString("Child (48-60 months)", basicprint, Brushes.Black, rowleft, lineTop)
            End If
            If _activeGrowingSeason.Child_36to47In Then
                lineTop = lineTop + 0.2
                g.DrawString("Child (36-47 months)", basicprint, Brushes.Black, rowleft, lineTop)
            End If
            If _activeGrowingSeason.Child_24to35In Then
                lineTop = lineTop + 0.2
                g.DrawString("Child (24-35 months)", basicprint, Brushes.Black, rowleft, lineTop)
            End If
            If _activeGrowingSeason.Child_18to23In Then
                lineTop = lineTop + 0.2
                g.DrawString("Child (18-23 months)", basicprint, Brushes.Black, rowleft, lineTop)
            End If
            If _activeGrowingSeason.Child_12to17In Then
                lineTop = lineTop + 0.2
                g.DrawString("Child (12-17 months)", basicprint, Brushes.Black, rowleft, lineTop)
            End If
            If _activeGrowingSeason.Infant_9to11In Then
                lineTop = lineTop + 0.2
                g.DrawString("Infants 9 to 12 months", basicprint, Brushes.Black, rowleft, lineTop)
            End If
            If _activeGrowingSeason.Infant_6to8In Then
                lineTop = lineTop + 0.2
                g.DrawString("Infants 6 to 8 months", basicprint, Brushes.Black, rowleft, lineTop)
            End If
            ' Arms the county stage from its first row. _pageNum starts at 1 here, so the inputs
            ' page footer reads page 1.
            _countyDataPage = True
            _countyIndex = 0
            _columnsDisplayedAt.Clear()
            _pageNum = 1
            DrawFooter(e.Graphics, basicprint, rowleft, footervalue)
            e.HasMorePages = True
            Return
        End If
        ' DATA GRIDVIEW DRAW EXAMPLE:
        If _countyDataPage = True Then
            ' County grid cells are 57 points wide and 38 points high.
            Dim height As Int16 = 38
            Dim cellwidth As Int16 = 57
            ' Column x positions in points are worked out once on the first county page and reused
            ' on later pages. Example: a 0.5 in left margin gives 36 − 10 = 26, so the visible
            ' columns start at 26, 83 and 140.
            If _countyIndex = 0 Then
                lineTop = lineTop + 0.3
                g.DrawString("Counties Selected", basicfont, Brushes.Black, rowleft, lineTop)
                lineTop = lineTop + 0.2
                g.PageUnit = GraphicsUnit.Point
                Dim acrosspage As Int16 = CInt((rowleft * 72) - 10)
                For Each col As DataGridViewColumn In Me.grdFM.Columns
                    If col.Visible Then
                        _columnsDisplayedAt.Add(acrosspage)
                        acrosspage += CInt(cellwidth)
                    End If
                Next
            Else
                lineTop = lineTop + 0.3
                g.DrawString("Counties Selected", basicfont, Brushes.Black, rowleft, lineTop)
                lineTop = lineTop + 0.2
                g.PageUnit = GraphicsUnit.Point
            End If
            ' From here the grid is drawn in points, so the inch position becomes points (× 72).
            Dim rowat As Int16 = CInt(lineTop * 72)
            Dim currentcolumn As Int16 = 0
            For Each col As DataGridViewColumn In Me.grdFM.Columns
                If col.Visible Then
                    e.Graphics.DrawRectangle(System.Drawing.Pens.Black, _
                                                     New System.Drawing.Rectangle(_columnsDisplayedAt(currentcolumn), _
                                                                                  rowat, cellwidth, height))
                    ' Mono's column InheritedStyle leaves out the grid's text colour, so it is read from the grid.
                    e.Graphics.DrawString(col.HeaderText, _
                                          New Font("Tahoma", 8, FontStyle.Bold), _
                                                 New System.Drawing.SolidBrush(Me.grdFM.DefaultCellStyle.ForeColor), _
                                                 New System.Drawing.RectangleF(_columnsDisplayedAt(currentcolumn), _
                                                                                rowat, cellwidth, height), _
                                                                                oStringFormat)
                    'Added one to the column we are on so the next columns click will show next column position in the array
                    currentcolumn += 1
                End If
            Next
            'move down one row for the column headers to the data grid view rows
            rowat = CInt(rowat + height)

            ' Before each row, a row whose bottom would reach the margin height in points ends the
            ' page; _countyIndex is left on that row, so the next call starts with it. Example: a
            ' margin height of 650 gives 6.5 in, which is 468 points.
            Do While Me._countyIndex <= Me.grdFM.Rows.Count - 1
                Dim rows As Int16 = CInt(rowat + height)
                If (rows >= (e.MarginBounds.Height / 100) * 72) Then
                    ' _pageNum is raised before the footer, so the page being finished shows its
                    ' own number; the first county page is page 2.
                    _pageNum += 1
                    DrawFooter(e.Graphics, basicprint, rowleft, footervalue)
                    e.HasMorePages = True
                    Return
                End If

                'Grab the row, and loop through and draw each cell for the row,            
                'analogous to how the columns headers were drawn first.            
                Dim row As DataGridViewRow = Me.grdFM.Rows(Me._countyIndex)
                currentcolumn = 0
                For Each cell As DataGridViewCell In row.Cells
                    If cell.OwningColumn.Visible Then
                        'use the value, not the formatted value because the string formatting            
                        'so we can use this method to format decimals and numbers           
                        If currentcolumn <= 1 Then
                            e.Graphics.DrawString(cell.Value.ToString, _
                                      cell.InheritedStyle.Font, _
                                                                 New System.Drawing.SolidBrush(cell.InheritedStyle.ForeColor), _
                                                                 New System.Drawing.RectangleF(_columnsDisplayedAt(currentcolumn), _
                                                                                                rowat, cellwidth, height), _
                                                                                                oStringFormat)
                        Else
                            Dim formattedCount As String = CInt(cell.Value).ToString("###,###,##0")
                            e.Graphics.DrawString(formattedCount, _
                                     cell.InheritedStyle.Font, _
                                                                New System.Drawing.SolidBrush(cell.InheritedStyle.ForeColor), _
                                                                New System.Drawing.RectangleF(_columnsDisplayedAt(currentcolumn), _
                                                                                               rowat, cellwidth, height), _
                                                                                               oStringFormat)

                        End If
                        e.Graphics.DrawRectangle(System.Drawing.Pens.Black, _
                                                         New System.Drawing.Rectangle(_columnsDisplayedAt(currentcolumn), _
                                                                                      rowat, cellwidth, height))
                        currentcolumn += 1
                    End If
                Next
                rowat = CInt(rowat + height)
                Me._countyIndex += 1
            Loop
            ' The county stage is over; the next call starts the results stage from its first
            ' agency row, with the column arrays cleared.
            _countyDataPage = False
            _pageNum += 1
            DrawFooter(e.Graphics, basicprint, rowleft, footervalue)
            ' need a page for the dataGridView ... when you break it you call this logic again for the next page of the datagrid ... 
            e.HasMorePages = True
            _assessmentResultPage = True
            _laIndex = 0
            _columnsDisplayedAt.Clear()
            _laColumnsWidth.Clear()
            Return
        End If
        If _assessmentResultPage = True Then
            ' The agency grid has two columns, 200 and 100 points wide, and 18-point rows.
            Dim cellwidthf1 As Int16 = 200
            Dim cellwidthf2 As Int16 = 100
            _laColumnsWidth.Add(cellwidthf1)
            _laColumnsWidth.Add(cellwidthf2)
            Dim heightf As Object = 18
            ' Only the first results page draws the assessment summary and sets the two column x
            ' positions: the left margin and 200 points to its right.
            If _laIndex = 0 Then

                lineTop = lineTop + 0.3
                g.DrawString("Assessment Results", bodyfont, Brushes.Black, CSng(rowleft + logowidth + 3.5), lineTop)
                lineTop = lineTop + 0.2
                g.DrawString("Assessment Done on Date", basicprint, Brushes.Black, rowleft, lineTop)
                If Not _activeGrowingSeason.EstimatedDt Is Nothing Then
                    g.DrawString(_activeGrowingSeason.EstimatedDt.Value.Date.ToShortDateString, basicprint, Brushes.Black, rowleft + 1.8, lineTop)
                End If
                lineTop = lineTop + 0.2
                g.DrawString("Total Participants Eligible: ", basicprint, Brushes.Black, rowleft, lineTop)
                If Not _activeGrowingSeason.EstimatedPartCount Is Nothing Then
                    ' With this format a count of zero prints as an empty string.
                    g.DrawString(_activeGrowingSeason.EstimatedPartCount.Value.ToString("###,###,###"), basicprint, Brushes.Black, rowleft + 1.8, lineTop)
                End If
                lineTop = lineTop + 0.2
                g.DrawString("Estimated Amount: ", basicprint, Brushes.Black, rowleft, lineTop)
                If Not _activeGrowingSeason.CalculatedEstimatedAmt Is Nothing Then
                    ' Rounded to cents and shown in the current culture's currency format.
                    g.DrawString(Decimal.Round(_activeGrowingSeason.CalculatedEstimatedAmt.Value, 2).ToString("C"), basicprint, Brushes.Black, rowleft + 1.8, lineTop)
                End If
                lineTop = lineTop + 0.2
                g.DrawString("Process Date: ", basicprint, Brushes.Black, rowleft, lineTop)
                If Not _activeGrowingSeason.ProcessDt Is Nothing Then
                    g.DrawString(_activeGrowingSeason.ProcessDt.Value.Date.ToShortDateString, basicprint, Brushes.Black, rowleft + 1.8, lineTop)
                End If

                lineTop = lineTop + 0.3
                g.DrawString("Participant Eligible in Local Agencies Selected ", basicfont, Brushes.Black, rowleft, lineTop)
                lineTop = lineTop + 0.2
                g.PageUnit = GraphicsUnit.Point
                _columnsDisplayedAt.Add(rowleft * 72)
                _columnsDisplayedAt.Add((rowleft * 72) + cellwidthf1)
            Else
                g.PageUnit = GraphicsUnit.Point
            End If
            Dim rowatf As Int16 = CInt(lineTop * 72)
            Dim currentcolumnf As Int16 = 0
            For Each col As DataGridViewColumn In Me.grdFMLACount.Columns
                If col.Visible Then
                    ' The column named DataGridViewTextBoxColumn1 is left aligned; every other
                    ' column is centred.
                    If col.Name = "DataGridViewTextBoxColumn1" Then
                        oStringFormatf = New StringFormat
                        oStringFormatf.Alignment = StringAlignment.Near
                        oStringFormatf.LineAlignment = StringAlignment.Center
                        oStringFormatf.Trimming = StringTrimming.EllipsisCharacter
                    Else
                        oStringFormatf = New StringFormat
                        oStringFormatf.Alignment = StringAlignment.Center
                        oStringFormatf.LineAlignment = StringAlignment.Center
                        oStringFormatf.Trimming = StringTrimming.EllipsisCharacter
                    End If

                    e.Graphics.DrawRectangle(System.Drawing.Pens.Black, _
                                                     New System.Drawing.Rectangle(_columnsDisplayedAt(currentcolumnf), _
                                                                                  rowatf, CInt(_laColumnsWidth(currentcolumnf)), heightf))
                    ' Mono's column InheritedStyle leaves out the grid's text colour, so it is read from the grid.
                    e.Graphics.DrawString(col.HeaderText, _
                                          New Font("Tahoma", 8, FontStyle.Bold), _
                                                 New System.Drawing.SolidBrush(Me.grdFMLACount.DefaultCellStyle.ForeColor), _
                                                 New System.Drawing.RectangleF(_columnsDisplayedAt(currentcolumnf), _
                                                                                rowatf, CSng(_laColumnsWidth(currentcolumnf)), heightf), _
                                                oStringFormatf)
                    'Added one to the column we are on so the next columns click will show next column position in the array
                    currentcolumnf += 1
                End If
            Next

            'move down one row for the column headers to the data grid view rows
            rowatf += heightf
            ' Same page-break rule as the county grid: a row that would reach the margin height
            ' ends the page, and _laIndex keeps the next row to print.
            Do While Me._laIndex <= Me.grdFMLACount.Rows.Count - 1
                If (rowatf + heightf >= (e.MarginBounds.Height / 100) * 72) Then
                    _pageNum += 1
                    DrawFooter(e.Graphics, basicprint, rowleft, footervalue)
                    e.HasMorePages = True
                    Return
                End If

                Dim LArows As DataGridViewRow = Me.grdFMLACount.Rows(Me._laIndex)
                currentcolumnf = 0
                For Each cellla As DataGridViewCell In LArows.Cells
                    If cellla.OwningColumn.Visible Then

                        If cellla.OwningColumn.Name = "DataGridViewTextBoxColumn1" Then
                            oStringFormatf = New StringFormat
                            oStringFormatf.Alignment = StringAlignment.Near
                            oStringFormatf.LineAlignment = StringAlignment.Center
                            oStringFormatf.Trimming = StringTrimming.EllipsisCharacter

                            e.Graphics.DrawString(cellla.Value.ToString, _
                                      cellla.InheritedStyle.Font, _
                                                                 New System.Drawing.SolidBrush(cellla.InheritedStyle.ForeColor), _
                                                                 New System.Drawing.RectangleF(_columnsDisplayedAt(currentcolumnf), _
                                                                                                rowatf, CSng(_laColumnsWidth(currentcolumnf)), heightf), _
                                                                                                oStringFormatf)
                        Else
                            oStringFormatf = New StringFormat
                            oStringFormatf.Alignment = StringAlignment.Center
                            oStringFormatf.LineAlignment = StringAlignment.Center
                            oStringFormatf.Trimming = StringTrimming.EllipsisCharacter
                            Dim formattedCount As String = CInt(cellla.Value).ToString("###,###,##0")
                            e.Graphics.DrawString(formattedCount, _
                                     cellla.InheritedStyle.Font, _
                                                                New System.Drawing.SolidBrush(cellla.InheritedStyle.ForeColor), _
                                                                New System.Drawing.RectangleF(_columnsDisplayedAt(currentcolumnf), _
                                                                                              rowatf, CSng(_laColumnsWidth(currentcolumnf)), heightf), _
                                                                                              oStringFormatf)
                        End If
                        e.Graphics.DrawRectangle(System.Drawing.Pens.Black, _
                                                         New System.Drawing.Rectangle(_columnsDisplayedAt(currentcolumnf), _
                                                                                      rowatf, CInt(_laColumnsWidth(currentcolumnf)), heightf))
                        currentcolumnf += 1
                    End If
                Next
                'move down one row for the column headers to the data grid view rows
                rowatf += heightf
                Me._laIndex += 1
            Loop
            ' The last stage is over, so HasMorePages False ends the print job.
            _assessmentResultPage = False
            _pageNum += 1
            DrawFooter(e.Graphics, basicprint, rowleft, footervalue)
            e.HasMorePages = False
        End If

        g = Nothing
    End Sub
    ''' <summary>
    ''' Writes "Page n of m" and the optional footer image in points, then restores the caller's
    ''' page unit. The text sits 5.5 in right of the left margin; the 144 × 36 point image (2 × 0.5
    ''' in) sits 3.5 in right of it and a quarter inch above the footer line.
    ''' </summary>
    Private Sub DrawFooter(ByVal g As Graphics, ByVal font As Font, ByVal footerXPosition As Single, ByVal footerYPosition As Single)
        'Save the page unit and change it back, or the footer font and image will be in the grid's page unit.            
        Dim oldPageUnit As GraphicsUnit = g.PageUnit

        g.PageUnit = GraphicsUnit.Point

        'Draw the footer            
        g.DrawString("Page " & _pageNum.ToString & " of " & Me.CalculateTotPage().ToString, font, Brushes.Black, CSng((footerXPosition + 5.5) * 72), CSng(footerYPosition * 72))

        If Not _presenter.FooterImage Is Nothing Then
            g.DrawImage(_presenter.FooterImage, CInt((footerXPosition + 3.5) * 72), CInt((footerYPosition - 0.25) * 72), 144, 36)
        End If
        'Set the PageUnits back to what they were.            
        g.PageUnit = oldPageUnit
    End Sub
    ''' <summary>
    ''' Computes the page total from row counts alone: 1 for the inputs page, then newFmcountList
    ''' rows divided by 8 and rounded up, then 1, then the agency rows beyond 12 divided by 17 and
    ''' rounded up. Example: 20 county grid rows and 15 agency rows give 1 + 3 + 1 + 1 = 6. It
    ''' counts the agency list before the merge by name.
    ''' </summary>
    Private Function CalculateTotPage() As String
        Dim totpage As Integer = 0
        totpage = 1
        totpage = totpage + newFmcountList.Count \ 8
        If newFmcountList.Count Mod 8 > 0 Then
            totpage = totpage + 1
        End If
        totpage = totpage + 1
        If newLaFmCountList.Count > 12 Then
            Dim Laexcess As Integer = newLaFmCountList.Count - 12
            If Laexcess > 0 Then
                totpage = totpage + Laexcess \ 17
                If Laexcess Mod 17 > 0 Then
                    totpage = totpage + 1
                End If
            End If
        End If
        Return totpage
    End Function
    ''' <summary>
    ''' Runs once when Print starts: it arms the inputs page and builds the centred format, trimmed
    ''' with an ellipsis, that the county grid uses for both its headers and its cells.
    ''' </summary>
    Private Sub PrintDocument_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles _printDocument.BeginPrint
        _assessmentInputPage = True
        oStringFormat = New StringFormat
        oStringFormat.Alignment = StringAlignment.Center
        oStringFormat.LineAlignment = StringAlignment.Center
        oStringFormat.Trimming = StringTrimming.EllipsisCharacter
    End Sub

    ''' <summary>
    ''' Runs before each page. Margins are in hundredths of an inch, so this gives 0.75 in top and
    ''' bottom and 0.5 in left and right, on landscape paper.
    ''' </summary>
    Private Sub PrintDocument_QueryPageSettings(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.QueryPageSettingsEventArgs) Handles _printDocument.QueryPageSettings
        e.PageSettings.Landscape = True
        Dim setPage As Printing.Margins = e.PageSettings.Margins
        setPage.Top = 75
        setPage.Bottom = 75
        setPage.Right = 50
        setPage.Left = 50
    End Sub

    ''' <summary>
    ''' True while county grid pages remain; _countyIndex is the next grid row to draw.
    ''' </summary>
    Private _countyDataPage As Boolean = False
    Private _countyIndex As Integer = 0
    Private oStringFormat As StringFormat
    Private oStringFormatf As StringFormat
    Private oStringFormatComboBox As StringFormat
    Private oButton As Button
    Private oCheckbox As CheckBox
    Private oComboBox As ComboBox
    Private nTotalWidth As Int16
    Private ntotalwidthf As Int16
    Private nRowPos As Int16
    Private nRowPosf As Int16
    Private NewPage As Boolean
    Private nPageNo As Int16
    Private Header As String = String.Empty
    Private sUserName As String = String.Empty
    Private nRowsPerPage As Int32
    Private _assessmentInputPage As Boolean = False
    Private _assessmentResultPage As Boolean = False
    ''' <summary>
    ''' X positions of the current grid's columns, in points; cleared between stages.
    ''' </summary>
    Private _columnsDisplayedAt As New ArrayList
    Private _laIndex As Integer = 0
    Dim _laColumnsWidth As New ArrayList
    ''' <summary>
    ''' The number shown in the footer; set to 1 on the inputs page and raised as each later page is
    ''' finished.
    ''' </summary>
    Private _pageNum As Int16

End Class
