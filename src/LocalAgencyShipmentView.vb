' Shows growing seasons with each season's local agency headers and their shipment rows, using
' three chained binding sources: season, then FilteredFMHeaderList, then the header's detail list.
' The presenter is injected through the Presenter property and provides the data, the agency
' filter, shipment types, access rights and row validation; the view calls back into it while
' editing. Rights are recomputed from the agencies whenever the season changes, which also locks
' the grid again. Clicking Edit unlocks the grid. From then on every edited row is validated, and
' an invalid row blocks navigation, the agency combo and adding rows.
#Region " Imports "
Imports TALMEBEX.LAClinicCountiesController.Interface.BusinessEntities
Imports TALMEBEX.Infrastructure.Interface.BusinessEntities
Imports TALMEBEX.SystemAdminClinicServices.GrowingSeasonDetail.Interface.BusinessEntities
Imports TALMEBEX.Infrastructure.Interface
#End Region



<Microsoft.Practices.CompositeUI.SmartParts.SmartPartAttribute()> _
Public Class LocalAgencyShipmentView
    Inherits TALMEBEX.Infrastructure.Layout.BaseClass_Navigator_Form
    Implements ILocalAgencyShipmentView

#Region " Private Class-level Declarations "
    ''' <summary>
    ''' Set only through the Presenter property; every handler below dereferences it, so injection
    ''' must happen before OnLoad.
    ''' </summary>
    Private _presenter As LocalAgencyShipmentViewPresenter = Nothing
    ''' <summary>
    ''' False while BindData rebuilds the chained sources; OnEditingControlShowing validates only
    ''' when this is True, so no validation runs against a half-built binding chain.
    ''' </summary>
    Private _binddata As Boolean = False
    Private _editclicked As Boolean = False
    ''' <summary>
    ''' Agencies supplied by the presenter; BindData uses them as the filter that decides which
    ''' headers a season shows.
    ''' </summary>
    Private _lclagencylist As New ClientList(Of cLocalAgency)
#End Region

#Region " Constructor(s) "
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        Me.grdShipment.AddRowButton = Me.btnAddRow
        Me.grdShipment.RemoveRowButton = Me.btnRemoveRow
        ' A form with TopLevel off can be placed inside another container as a child control.
        Me.TopLevel = False
    End Sub

#End Region

#Region " PresenterCreation Property "
    ''' <summary>
    ''' ObjectBuilder creates a new presenter and passes it here; the setter links the presenter
    ''' back to this view so it can call the interface members below.
    ''' </summary>
    <Microsoft.Practices.ObjectBuilder.CreateNewAttribute()> _
    Public WriteOnly Property Presenter() As LocalAgencyShipmentViewPresenter
        Set(ByVal value As LocalAgencyShipmentViewPresenter)
            _presenter = value
            _presenter.View = Me
        End Set
    End Property
#End Region

#Region " Form-level Event Handlers "

    ''' <summary>
    ''' The presenter is readied before the base load runs, and the navigator's Add and Delete are
    ''' then switched off. The grid starts read-only until Edit is clicked.
    ''' </summary>
    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        _presenter.OnViewReady()

        MyBase.OnLoad(e)

        Me.baseNavigatorUserControl.NavigatorDeleteIsUsed = False
        Me.baseNavigatorUserControl.NavigatorAddIsUsed = False

        Me.grdShipment.SetGridStyle()

        Me.lblMessage.Visible = False
        Me.MakeReadOnly(True)

    End Sub

    ''' <summary>
    ''' Turns on ListChanged validation, unlocks the grid and disables the Edit button. Existing
    ''' rows are then validated and the assigned-quantity message is refreshed. Last, rights are
    ''' narrowed to the agency in the combo, which can make the grid read-only again.
    ''' </summary>
    Protected Overrides Sub OnEditItemClick()
        _enableValidate = True
        _editclicked = True

        Me.MakeReadOnly(False)

        Me.baseNavigatorUserControl.NavigatorEditIsEnabled = False
        ValidateFMgrowingSeasonHeader()
        CheckAssignedQuantity()
        SetSecurityLaLevel(Me.cboLocalAgency.SelectedValue)
    End Sub

    Protected Overrides Sub OnMoveNextItemClick()

        MyBase.OnMoveNextItemClick()
    End Sub

    Protected Overrides Sub OnMovePreviousItemClick()
        MyBase.OnMovePreviousItemClick()
    End Sub
    ''' <summary>
    ''' For the current season, asks for rights per filtered header's agency and stops at the first
    ''' that can edit; if none can, the last header's rights stay. Example: headers for agency X
    ''' (view only) then Y (edit) give Y's rights. A season with no filtered headers leaves the
    ''' access Nothing, so every right becomes False. With no current season the flags are left as
    ''' they were. The method always ends read-only.
    ''' </summary>
    Protected Overrides Sub SetSecurity()
        Dim lawiseunitaccess As IUnitAccess = Nothing
        If Not (CurrentBoundItem Is Nothing) Then
            For Each fmheader As cFMAgencyGrowingSeasonHeader In CurrentBoundItem.FilteredFMHeaderList

                lawiseunitaccess = _presenter.Setsecurity("Local Agency Shipments", fmheader.LA_ID)
                If (lawiseunitaccess.CanEdit) Then
                    Exit For
                End If
            Next
            If Not (lawiseunitaccess Is Nothing) Then
                _canAdd = lawiseunitaccess.CanAdd
                _canEdit = lawiseunitaccess.CanEdit
                _canDelete = lawiseunitaccess.CanDelete
            Else
                _canAdd = False
                _canEdit = False
                _canDelete = False
            End If
        End If
        MyBase.SetSecurity()
        Me.grdShipment.SetSecurity(_canAdd, _canEdit, _canDelete)
        Me.CheckCurrentGrowingSeason()
        Me.MakeReadOnly(True)

    End Sub
    ''' <summary>
    ''' Uses ViewName as the screen name, and applies the result only to the grid's read-only state,
    ''' not to the navigator buttons.
    ''' </summary>
    Private Sub SetSecurityLaLevel(ByVal la_id As Guid)
        Dim lawiseunitaccess As IUnitAccess = Nothing
        lawiseunitaccess = _presenter.Setsecurity(Me.ViewName, la_id)
        If Not lawiseunitaccess Is Nothing Then
            _canAdd = lawiseunitaccess.CanAdd
            _canEdit = lawiseunitaccess.CanEdit
            _canDelete = lawiseunitaccess.CanDelete
        Else
            _canAdd = False
            _canEdit = False
            _canDelete = False
        End If
        Me.grdShipment.ReadOnly = Not _canEdit
    End Sub
#End Region

#Region " Private Methods "

    ''' <summary>
    ''' Builds each season's FilteredFMHeaderList. A header is copied when its agency is in the
    ''' presenter's list and its EstimatedBooksNr is above zero. Exit For stops at the first
    ''' matching agency, so a header is added once per pass. Example: agency A is listed but its
    ''' header estimates 0 books, so it is skipped.
    ''' </summary>
    Public Sub BindData() Implements ILocalAgencyShipmentView.BindData
        _binddata = False
        Me.bsGrowingSeason.DataSource = _presenter.data
        Me.NavigatorControl.DisplayMember = "GrowingSeason"
        Me.NavigatorControl.ValueMember = "ID"
        Me.NavigatorControl.BindingSource = Me.bsGrowingSeason
        _lclagencylist = _presenter.LocalAgency

        For Each grseason As cFMGrowingSeason In bsGrowingSeason.List
            For Each fmheader As cFMAgencyGrowingSeasonHeader In grseason.cFMAgencyGrowingSeasonHeaderList
                For Each localAgency As cLocalAgency In _lclagencylist
                    If fmheader.LaId.Equals(localAgency.ID) AndAlso fmheader.EstimatedBooksNr > 0 Then
                        grseason.FilteredFMHeaderList.Add(fmheader)
                        Exit For
                    End If
                Next
            Next
        Next


        ' Headers are ordered by agency number ascending, and each header's rows by RecordedDt,
        ' newest first.
        For Each grseason As cFMGrowingSeason In bsGrowingSeason.List
            If grseason.FilteredFMHeaderList.Count > 0 Then
                grseason.FilteredFMHeaderList.SortList("LocalAgencyNumber", System.ComponentModel.ListSortDirection.Ascending)
                For Each fmheader As cFMAgencyGrowingSeasonHeader In grseason.FilteredFMHeaderList
                    fmheader.cFMAgencyGrowingSeasonDetailList.SortList("RecordedDt", System.ComponentModel.ListSortDirection.Descending)
                Next
            End If

        Next

        ' Chains the sources: the header source follows the current season's filtered list, and
        ' the detail source follows the current header's rows. Moving the season therefore changes
        ' both the agency list and the grid.
        bsFmGrowingSeasonHeader.DataMember = "FilteredFMHeaderList"
        bsFmGrowingSeasonHeader.DataSource = Me.bsGrowingSeason
        Me.bsFmGrowingSeasonDetail.DataMember = "cFMAgencyGrowingSeasonDetailList"
        Me.bsFmGrowingSeasonDetail.DataSource = Me.bsFmGrowingSeasonHeader
        _binddata = True
    End Sub

    ''' <summary>
    ''' Rebinds everything, then restores the season the caller had.
    ''' </summary>
    Public Sub BindData(ByVal position As Integer) Implements ILocalAgencyShipmentView.BindData
        BindData()
        Me.bsGrowingSeason.Position = position

    End Sub

    ''' <summary>
    ''' Validation is off while rebinding, so ListChanged does not validate rows being bound. The
    ''' season whose ID matches newID becomes current; if none matches, the position left by the
    ''' rebind stays. The agency is selected only when it has a header in that season; Guid.Empty
    ''' skips this.
    ''' </summary>
    Public Sub BindData(ByVal newID As System.Guid, ByVal la_id As System.Guid) Implements ILocalAgencyShipmentView.BindData
        Dim cnt As Integer
        _enableValidate = False
        baseNavigatorUserControl.NavigatorEditIsEnabled = True
        BindData()
        For cnt = 0 To Me.bsGrowingSeason.Count - 1
            If CType(Me.bsGrowingSeason.Item(cnt), cFMGrowingSeason).ID = newID Then
                Me.bsGrowingSeason.Position = cnt
                Exit For
            End If
        Next

        Me.bsFmGrowingSeasonHeader.ResetBindings(False)

        If Not la_id.Equals(Guid.Empty) Then
            For Each fmheader As cFMAgencyGrowingSeasonHeader In Me.bsFmGrowingSeasonHeader.List
                If fmheader.LA_ID.Equals(la_id) Then
                    Me.cboLocalAgency.SelectedValue = la_id
                    Exit For
                End If
            Next
        End If

        CheckCurrentGrowingSeason()
        CheckAssignedQuantity()
    End Sub

    ''' <summary>
    ''' The combo shares the header source, so picking an agency moves the header position and with
    ''' it the detail rows in the grid. Its value is the header's LaId.
    ''' </summary>
    Public Sub BindLocalAgencyandShipment() Implements ILocalAgencyShipmentView.BindLocalAgencyandShipment

        Me.cboLocalAgency.DisplayMember = "LaName"
        Me.cboLocalAgency.ValueMember = "LaId"
        Me.cboLocalAgency.DataSource = Me.bsFmGrowingSeasonHeader
        ' Mono's combo cells neither turn the shown text back into the value nor show the cell's
        ' value when they list a DataSource, so the Type column lists the codes themselves.
        Me.CboType.Items.Clear()
        For Each code As TALMEBEX.CodeController.Interface.BusinessEntities.cCodeItem In _presenter.GetShipmentTypes.cCodeList
            Me.CboType.Items.Add(code.AssignedCd)
        Next
    End Sub

    ''' <summary>
    ''' Each source stops raising ListChanged before it is dropped, detail first, then header, then
    ''' season, so no handler reacts during teardown.
    ''' </summary>
    Private Sub ILocalAgencyShipmentView_PrepareToClose() Implements ILocalAgencyShipmentView.PrepareToClose
        If Not Me.bsFmGrowingSeasonDetail Is Nothing Then
            Me.bsFmGrowingSeasonDetail.RaiseListChangedEvents = False
            Me.bsFmGrowingSeasonDetail = Nothing
        End If

        If Not Me.bsFmGrowingSeasonHeader Is Nothing Then
            Me.bsFmGrowingSeasonHeader.RaiseListChangedEvents = False
            Me.bsFmGrowingSeasonHeader = Nothing
        End If

        If Not Me.bsGrowingSeason Is Nothing Then
            Me.bsGrowingSeason.RaiseListChangedEvents = False
            Me.bsGrowingSeason = Nothing
        End If

        If Not Me.extBase Is Nothing Then
            Me.extBase.CleanUp()
            Me.extBase.Dispose()
            Me.extBase = Nothing
        End If
    End Sub
#End Region

#Region " Public Properties "
    ''' <summary>
    ''' Returns Nothing when the source is gone, empty (position -1) or has no current item; callers
    ''' check for Nothing.
    ''' </summary>
    Public ReadOnly Property CurrentBoundItem() As TALMEBEX.SystemAdminClinicServices.GrowingSeasonDetail.Interface.BusinessEntities.cFMGrowingSeason Implements ILocalAgencyShipmentView.CurrentBoundItem
        Get
            CurrentBoundItem = Nothing
            If Not Me.bsGrowingSeason Is Nothing AndAlso Me.bsGrowingSeason.Position >= 0 AndAlso _
                     Not Me.bsGrowingSeason.Current Is Nothing Then
                CurrentBoundItem = CType(Me.bsGrowingSeason.Current, cFMGrowingSeason)
            End If
        End Get
    End Property

    Public ReadOnly Property CurrentBoundHeaderItem() As TALMEBEX.SystemAdminClinicServices.GrowingSeasonDetail.Interface.BusinessEntities.cFMAgencyGrowingSeasonHeader
        Get
            CurrentBoundHeaderItem = Nothing
            If Not Me.bsFmGrowingSeasonHeader Is Nothing AndAlso Me.bsFmGrowingSeasonHeader.Position >= 0 AndAlso _
                     Not Me.bsFmGrowingSeasonHeader.Current Is Nothing Then
                CurrentBoundHeaderItem = CType(Me.bsFmGrowingSeasonHeader.Current, cFMAgencyGrowingSeasonHeader)
            End If
        End Get
    End Property

    ''' <summary>
    ''' Unlike the two properties above, this checks only Current, not Position.
    ''' </summary>
    Public ReadOnly Property CurrentBoundDetailItem() As TALMEBEX.SystemAdminClinicServices.GrowingSeasonDetail.Interface.BusinessEntities.cFMAgencyGrowingSeasonDetail
        Get
            CurrentBoundDetailItem = Nothing
            If Not Me.bsFmGrowingSeasonDetail Is Nothing AndAlso _
                     Not Me.bsFmGrowingSeasonDetail.Current Is Nothing Then
                CurrentBoundDetailItem = CType(Me.bsFmGrowingSeasonDetail.Current, cFMAgencyGrowingSeasonDetail)
            End If
        End Get
    End Property
#End Region

#Region " Bound Control Events "

    ''' <summary>
    ''' Keeps the presenter's record position in step with the navigator.
    ''' </summary>
    Private Sub bsGrowingSeason_CurrentChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles bsGrowingSeason.CurrentChanged
        _presenter.RecSelectorPos = Me.bsGrowingSeason.Position
    End Sub
    ''' <summary>
    ''' Runs only when the user has edit rights. A status other than A or D still counts toward
    ''' seasonCount but joins neither list. Example: this year's seasons with statuses X and D give
    ''' 2 against 1 deactivated, so only an A season could be edited, and none exists.
    ''' </summary>
    Private Sub CheckCurrentGrowingSeason()
        If _canEdit Then
            If Not (CurrentBoundItem Is Nothing) Then

                Me.baseNavigatorUserControl.NavigatorDeleteIsEnabled = False
                Me.baseNavigatorUserControl.NavigatorAddIsEnabled = False
                Dim activeList As New ClientList(Of cFMGrowingSeason)
                Dim deactivatedList As New ClientList(Of cFMGrowingSeason)
                Dim seasonCount As Integer = 0
                Dim currentYear As Integer = System.DateTime.Now.Year

                ' Counts every season starting in the current year. If all of them have status
                ' "D", the current one stays editable; otherwise only a status "A" season can be
                ' edited.
                For Each gr As cFMGrowingSeason In _presenter.data.cFMGrowingSeasonList
                    If gr.SeasonStartDt.Year.Equals(currentYear) Then
                        seasonCount += 1
                        Select Case gr.Status
                            Case "A"
                                activeList.Add(gr)
                            Case "D"
                                deactivatedList.Add(gr)
                        End Select

                    End If
                Next

                ' AllowNew follows the navigator's Add state, which was turned off just above.
                If Not baseNavigatorUserControl.NavigatorAddIsEnabled Then
                    Me.bsGrowingSeason.AllowNew = False
                Else
                    Me.bsGrowingSeason.AllowNew = True
                End If

                If CurrentBoundItem.SeasonStartDt.Year = currentYear Then
                    If deactivatedList.Count = seasonCount Then
                        Me.baseNavigatorUserControl.NavigatorEditIsEnabled = True
                    Else
                        Me.baseNavigatorUserControl.NavigatorEditIsEnabled = CurrentBoundItem.Status.Equals("A")
                    End If
                Else
                    Me.baseNavigatorUserControl.NavigatorEditIsEnabled = False
                End If
            Else
                ' With no current season, nothing can be added.
                Me.baseNavigatorUserControl.NavigatorAddIsEnabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Every season move recomputes rights, which also returns the grid to read-only and hides the
    ''' assigned message.
    ''' </summary>
    Private Sub bsGrowingSeason_PositionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles bsGrowingSeason.PositionChanged
        Me.SetSecurity()
        Me.lblMessage.Visible = False
    End Sub
    ''' <summary>
    ''' Runs only when the current header has rows; with none, the previous blocked state stays. The
    ''' presenter's result drives RowValid, the combo lock and navigation, so an invalid row keeps
    ''' the user on this agency and season. The detail list is cast to ClientList for the call.
    ''' </summary>
    Private Sub ValidateFMgrowingSeasonHeader()
        Dim result As Boolean = False

        If Me.bsFmGrowingSeasonDetail.List.Count > 0 Then
            result = _presenter.Validate(CType(Me.bsFmGrowingSeasonDetail.List, ClientList(Of cFMAgencyGrowingSeasonDetail)), Me.CurrentBoundItem)
            Me.grdShipment.RowValid = result
            Me.cboLocalAgency.ReadOnly = Not result
            Me.baseNavigatorUserControl.EnableNavigation = result
        End If
        ' The shipped total label is reread even when there are no rows.
        Me.lblShippedValue.DataBindings(0).ReadValue()
    End Sub

#Region "Screen methods"

    Protected Overloads Overrides Sub MakeReadOnly(ByVal value As Boolean) Implements ILocalAgencyShipmentView.MakeReadOnly
        Me.grdShipment.ReadOnly = value
        ' Ending coupon stays read-only whatever value is passed.
        Me.EndingCouponNrDataGridViewTextBoxColumn.ReadOnly = True
    End Sub

    ''' <summary>
    ''' Moves focus off the grid to txtFocus; btnAddRow_Click does this before it validates the row.
    ''' </summary>
    Public Sub SetFocus() Implements ILocalAgencyShipmentView.SetFocus
        Me.txtFocus.Focus()
    End Sub

    ''' <summary>
    ''' Rereads each label's first binding so values the presenter recalculated are shown.
    ''' </summary>
    Public Sub RebindData() Implements ILocalAgencyShipmentView.RebindData
        Me.lblEstimatedMsg.DataBindings.Item(0).ReadValue()
        Me.lblAssignedMsg.DataBindings.Item(0).ReadValue()
        Me.lblShippedMsg.DataBindings.Item(0).ReadValue()
        Me.lblShippedValue.DataBindings.Item(0).ReadValue()
    End Sub

#End Region


#End Region

#Region " Grid Events "

    ''' <summary>
    ''' Validates only when a row is current and the grid is editing one. A new row is added only
    ''' when the grid reports the rows valid.
    ''' </summary>
    Private Sub btnAddRow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddRow.Click

        SetFocus()
        If (Not (CurrentBoundDetailItem Is Nothing) AndAlso _
           Me.grdShipment.RowEditing > -1) Then
            ValidateFMgrowingSeasonHeader()
        End If

        If Me.grdShipment.RowValid Then
            ' Mono's AddNew leaves the position where it was, so the new row is made current here.
            Me.bsFmGrowingSeasonDetail.Position = Me.bsFmGrowingSeasonDetail.IndexOf(Me.bsFmGrowingSeasonDetail.AddNew())
            ' Puts the new row on column 0 (Record Date) and opens it for editing; the row comes from the
            ' source's position, as Mono's empty grid has no current cell.
            Me.grdShipment.CurrentCell = Me.grdShipment.Item(0, Me.bsFmGrowingSeasonDetail.Position)
            Me.grdShipment.BeginEdit(True)
        End If
    End Sub

    Private Sub btnRemoveRow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRemoveRow.Click
        If _presenter.GetDeleteConfirmation() Then
            ' The grid is bound to the detail source, so the current cell's row index picks the
            ' same item in the source.
            Dim rowindex As Integer = Me.grdShipment.CurrentCell.RowIndex
            Dim removedItem As cFMAgencyGrowingSeasonDetail
            removedItem = CType(bsFmGrowingSeasonDetail(rowindex), cFMAgencyGrowingSeasonDetail)
            ' The row goes into the header's deleted list before it leaves the source.
            CurrentBoundHeaderItem.cFMAgencyGrowingSeasonDetailDeletedList().Add(removedItem)

            bsFmGrowingSeasonDetail.Remove(grdShipment.CurrentRow.DataBoundItem())
            ' Removing a row clears the blocked state, because the invalid row may be the one
            ' removed; the rows left are validated again. The totals and messages are then
            ' recalculated and the labels reread.
            Me.grdShipment.RowValid = True
            Me.cboLocalAgency.ReadOnly = False
            Me.baseNavigatorUserControl.EnableNavigation = True
            _presenter.ClearMessages()
            ValidateFMgrowingSeasonHeader()
            _presenter.CalculateQtyShipped()
            _presenter.CalculateShippedMessage()
            Me.bsFmGrowingSeasonHeader.ResetBindings(False)

            RebindData()
        End If

    End Sub

    ''' <summary>
    ''' New rows come from the presenter, keyed to the current header's ID, so adding needs a
    ''' current header.
    ''' </summary>
    Private Sub OnAddingNew(ByVal sender As Object, ByVal e As System.ComponentModel.AddingNewEventArgs) Handles bsFmGrowingSeasonDetail.AddingNew
        e.NewObject = Me._presenter.CreateGrowingSeasonDetail(Me.CurrentBoundHeaderItem.ID)
    End Sub

    ''' <summary>
    ''' Validates only after BindData has finished. Columns 1, 3 and 4 accept integers only, through
    ''' extBase.
    ''' </summary>
    Private Sub OnEditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles grdShipment.EditingControlShowing
        If (_binddata) Then
            ValidateFMgrowingSeasonHeader()
        End If
        'restricting numeric cell text boxes to integer values
        If TypeOf Me.grdShipment.EditingControl Is System.Windows.Forms.TextBox Then
            If Me.grdShipment.CurrentCell.ColumnIndex = 1 OrElse Me.grdShipment.CurrentCell.ColumnIndex = 3 OrElse _
            Me.grdShipment.CurrentCell.ColumnIndex = 4 Then
                extBase.SetValueType(CType(Me.grdShipment.EditingControl, TextBox), TALMEBEX.Infrastructure.Control.AcceptedType.Int)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Reacts only to edited items, not to added or removed rows, and only once Edit has enabled
    ''' validation. It passes the combo's agency to the presenter and reopens the current cell for
    ''' editing.
    ''' </summary>
    Private Sub bsFmGrowingSeasonDetail_ListChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ListChangedEventArgs) Handles bsFmGrowingSeasonDetail.ListChanged
        If _enableValidate Then
            If e.ListChangedType = System.ComponentModel.ListChangedType.ItemChanged Then
                ValidateFMgrowingSeasonHeader()
                _presenter.La_Id = Me.cboLocalAgency.SelectedValue
                Me.grdShipment.BeginEdit(True)

                Me.lblShippedMsg.DataBindings.Item(0).ReadValue()
                CheckAssignedQuantity()
            End If
        End If
    End Sub

#End Region

#Region "local agency"

    ''' <summary>
    ''' Shows the message only when both values are set and assigned exceeds shipped. Example:
    ''' assigned 10 and shipped 8 shows it; shipped empty hides it. With no current header the label
    ''' is left unchanged.
    ''' </summary>
    Private Sub CheckAssignedQuantity()
        If Not (CurrentBoundHeaderItem Is Nothing) Then

            If CurrentBoundHeaderItem.AssignedBooksNr.HasValue AndAlso _
                 CurrentBoundHeaderItem.ShippedBooksNr.HasValue AndAlso _
                 CurrentBoundHeaderItem.AssignedBooksNr.Value > CurrentBoundHeaderItem.ShippedBooksNr.Value Then

                Me.lblMessage.Visible = True
            Else
                Me.lblMessage.Visible = False
            End If
        End If

    End Sub


    ''' <summary>
    ''' Passes the newly selected agency to the presenter. While editing, Remove is enabled only if
    ''' that agency has rows.
    ''' </summary>
    Private Sub bsFmGrowingSeasonHeader_PositionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles bsFmGrowingSeasonHeader.PositionChanged
        CheckAssignedQuantity()

        If Not (CurrentBoundHeaderItem Is Nothing) AndAlso Me.cboLocalAgency.Items.Count > 0 Then


            _presenter.La_Id = Me.cboLocalAgency.SelectedValue

            If Me.NavigatorControl.CurrentlyEditing Then

                Me.btnRemoveRow.Enabled = Not (Me.bsFmGrowingSeasonDetail.Count <= 0)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Rights are narrowed per agency only while editing and only once ViewName is set.
    ''' </summary>
    Private Sub cboLocalAgency_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboLocalAgency.SelectedIndexChanged
        If (Not (ViewName Is Nothing) AndAlso Me.NavigatorControl.CurrentlyEditing) Then
            SetSecurityLaLevel(Me.cboLocalAgency.SelectedValue)
        End If


    End Sub

#End Region

End Class
