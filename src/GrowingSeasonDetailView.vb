' Shows growing season records one at a time in a navigator form bound to the presenter's data.
' The injected presenter supplies the data, creates new records and validates them. On load and
' after each security check, all fields are locked and CheckCurrentGrowingSeason decides whether
' Add and Edit are offered. The Edit button unlocks the fields and turns on validation. After
' that, changes and moves are checked through the presenter, and the navigator is disabled while
' the current record is invalid.
Imports TALMEBEX.Infrastructure.Interface
Imports TALMEBEX.Infrastructure.Interface.BusinessEntities
Imports TALMEBEX.Infrastructure.Control
Imports TALMEBEX.Infrastructure.Library
Imports TALMEBEX.SystemAdminClinicServices.GrowingSeasonDetail.Interface.BusinessEntities

<Microsoft.Practices.CompositeUI.SmartParts.SmartPart()> _
Public Class GrowingSeasonDetailView
    Inherits TALMEBEX.Infrastructure.Layout.BaseClass_Navigator_Form
    Implements IGrowingSeasonDetailView

#Region "Members"
    ''' <summary>
    ''' OnLoad, SetSecurity and the binding handlers use this without a null check, so the presenter
    ''' must be injected before the form loads.
    ''' </summary>
    Private _presenter As GrowingSeasonDetailViewPresenter = Nothing


#End Region

#Region "Initialization and Views"

    Public Sub New()
        InitializeComponent()

        Me.TopLevel = False   'register in MDI parent as a child

    End Sub

    ''' <summary>
    ''' ObjectBuilder's CreateNew injects a fresh presenter through this setter, which also gives
    ''' the presenter its back-reference to this view.
    ''' </summary>
    <Microsoft.Practices.ObjectBuilder.CreateNew()> _
    Public WriteOnly Property Presenter() As GrowingSeasonDetailViewPresenter
        Set(ByVal value As GrowingSeasonDetailViewPresenter)
            _presenter = value
            _presenter.View = Me
        End Set
    End Property

    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)

        ' MakeReadOnly runs after MyBase.OnLoad, so the fields end up locked whatever state base
        ' loading leaves them in.
        _presenter.OnViewReady()
        Me.NavigatorControl.NavigatorDeleteIsUsed = False
        MyBase.OnLoad(e)
        MakeReadOnly(True)
    End Sub

    Protected Overrides Sub SetSecurity()
        ' A Nothing access result denies all three rights.
        Dim anAccess As Infrastructure.Interface.IUnitAccess = _presenter.Setsecurity(Me.ViewName)

        If anAccess IsNot Nothing Then
            Me._canAdd = anAccess.CanAdd
            Me._canEdit = anAccess.CanEdit
            Me._canDelete = anAccess.CanDelete
        Else
            Me._canAdd = False
            Me._canEdit = False
            Me._canDelete = False

        End If

        ' The base call and CheckCurrentGrowingSeason both run after the rights flags are set,
        ' because CheckCurrentGrowingSeason reads _canEdit and _canAdd.
        MyBase.SetSecurity()
        CheckCurrentGrowingSeason()
        MakeReadOnly(True)

    End Sub

    Public Sub BindData() Implements IGrowingSeasonDetailView.BindData
        ' The navigator displays the GrowingSeason member and uses ID as its value. Add and Edit
        ' are recomputed after the rebind.
        Me.bsGrowingSeason.DataSource = Me._presenter.data
        Me.NavigatorControl.DisplayMember = "GrowingSeason"
        Me.NavigatorControl.ValueMember = "ID"
        Me.NavigatorControl.BindingSource = Me.bsGrowingSeason
        Me.baseNavigatorUserControl.ResetCurrent()

        CheckCurrentGrowingSeason()
    End Sub

    Public Sub BindData(ByVal newID As System.Guid) Implements IGrowingSeasonDetailView.BindData
        ' BindData below calls CheckCurrentGrowingSeason, which overwrites this flag whenever
        ' _canEdit is set and there is a current item. If no record has newID, the position stays
        ' where the rebind left it.
        Me.baseNavigatorUserControl.NavigatorEditIsEnabled = True
        Me.BindData()
        For i As Integer = 0 To Me.bsGrowingSeason.Count - 1 Step 1
            If CType(bsGrowingSeason.Item(i), cFMGrowingSeason).ID = newID Then
                Me.bsGrowingSeason.Position = i
                Exit For
            End If
        Next

    End Sub

    Public Sub BindData(ByVal position As Integer) Implements IGrowingSeasonDetailView.BindData
        Me.BindData()
        Me.bsGrowingSeason.Position = position
    End Sub


    ''' <summary>
    ''' List events are switched off before the binding source is dropped, so no handler fires
    ''' during teardown. Each part is nulled after cleanup, so a second call does nothing.
    ''' </summary>
    Private Sub PrepareToClose() Implements IGrowingSeasonDetailView.PrepareToClose

        If Me.bsGrowingSeason IsNot Nothing Then
            Me.bsGrowingSeason.RaiseListChangedEvents = False
            Me.bsGrowingSeason = Nothing
        End If
        If Me.extBase IsNot Nothing Then


            Me.extBase.CleanUp()
            Me.extBase.Dispose()
            Me.extBase = Nothing
        End If


    End Sub

#End Region

#Region "Navigator Events"

    Protected Overrides Sub OnEditItemClick()
        ' This flag switches on the validation in the CurrentChanged and ListChanged handlers.
        _enableValidate = True
        Me.baseNavigatorUserControl.NavigatorEditIsEnabled = False
        ' For a deactivated record, only the checkbox gets focus, and the other fields stay
        ' read-only through MakeReadOnlyExceptDeactivate(True).
        If Me.chkDeactivate.Checked Then
            Me.chkDeactivate.Focus()
        Else
            Me.dtSeasonStart.Focus()
        End If
        Me.chkDeactivate.Enabled = True
        MakeReadOnlyExceptDeactivate(chkDeactivate.Checked)

    End Sub

    Protected Overrides Sub OnMoveNextItemClick()

        MyBase.OnMoveNextItemClick()

    End Sub


    Protected Overrides Sub OnMovePreviousItemClick()

        MyBase.OnMovePreviousItemClick()


    End Sub


#End Region

#Region "Controls Events"

    Private Sub bsGrowingSeason_AddingNew(ByVal sender As Object, ByVal e As System.ComponentModel.AddingNewEventArgs) Handles bsGrowingSeason.AddingNew
        ' New rows come from the presenter's factory, not from the type's default constructor.
        e.NewObject = _presenter.CreateFmGrowingSeason()

    End Sub

    Private Sub bsGrowingSeason_CurrentChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles bsGrowingSeason.CurrentChanged

        ' Every move records the position in the presenter. Once editing is on, a move onto a new
        ' or changed record validates it.
        _presenter.RecSelectorPos = Me.bsGrowingSeason.Position
        If CurrentBoundItem IsNot Nothing AndAlso _enableValidate Then

            If CurrentBoundItem.isNew Or CurrentBoundItem.isChanged Then

                Dim isValid As Boolean = ValidateData()
                ' While the record is invalid, the navigator and the checkbox are disabled, so the
                ' user cannot leave or deactivate it.
                Me.baseNavigatorUserControl.Enabled = isValid
                chkDeactivate.Enabled = isValid
            End If

        End If

    End Sub

    Private Sub bsGrowingSeason_ListChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ListChangedEventArgs) Handles bsGrowingSeason.ListChanged


        If _enableValidate Then

            ' Only edits to an existing item trigger validation; additions, deletions and resets
            ' do not.
            If e.ListChangedType = System.ComponentModel.ListChangedType.ItemChanged Then

                Dim isValid As Boolean = ValidateData()
                Me.baseNavigatorUserControl.Enabled = isValid
                chkDeactivate.Enabled = isValid
                CheckCurrentGrowingSeason()

            End If

        End If
    End Sub

    Protected Overloads Overrides Sub MakeReadOnly(ByVal value As Boolean) Implements IGrowingSeasonDetailView.MakeReadOnly

        ' Unlike MakeReadOnlyExceptDeactivate, this always disables the deactivate checkbox.
        chkDeactivate.Enabled = False
        MakeReadOnlyExceptDeactivate(value)

    End Sub
    Protected Sub MakeReadOnlyExceptDeactivate(ByVal value As Boolean)


        dtSeasonStart.ReadOnly = value
        dtSeasonEnd.ReadOnly = value
        txtNoofBooks.ReadOnly = value
        txtredemptionRate.ReadOnly = value
        txtNoofchecks.ReadOnly = value
        txtBudgetAmount.ReadOnly = value
        txtPricepercheck.ReadOnly = value
        txtRefusalRate.ReadOnly = value


        dtSeasonStart.TabStop = Not value
        dtSeasonEnd.TabStop = Not value
        txtNoofBooks.TabStop = Not value
        txtredemptionRate.TabStop = Not value
        txtNoofchecks.TabStop = Not value
        txtBudgetAmount.TabStop = Not value
        txtPricepercheck.TabStop = Not value
        txtRefusalRate.TabStop = Not value

        ' Required markers show only while the fields are editable. Redemption rate, budget and
        ' refusal rate are never marked required.
        Me.extBase.SetRequired(Me.lblSeasonStart, Not value)
        Me.extBase.SetRequired(Me.lblSeasonEnds, Not value)
        Me.extBase.SetRequired(Me.lblNoOfBooks, Not value)

        Me.extBase.SetRequired(Me.lblNoofChecks, Not value)
        Me.extBase.SetRequired(Me.lblpricepercheck, Not value)


    End Sub
#End Region
#Region "Utilities"

    ''' <summary>
    ''' Add is enabled only when the user may add and every season starting in the current year
    ''' has status "D"; with no season this year both counts are 0, so Add is enabled. A status
    ''' other than "A" or "D" counts in aCounter but in neither list, so it blocks Add.
    ''' </summary>
    Private Sub CheckCurrentGrowingSeason()
        ' Without edit rights, the Add and Edit flags are left as the base class set them.
        If _canEdit Then
            If CurrentBoundItem IsNot Nothing Then
                Dim aUpdatableGS As New ClientList(Of cFMGrowingSeason)
                Dim aNonUpdatableGS As New ClientList(Of cFMGrowingSeason)
                Dim aCounter As Integer = 0
                Dim aYear As Integer
                aYear = DateTime.Now.Year
                For Each aGrowingseason As cFMGrowingSeason In _presenter.data.cFMGrowingSeasonList

                    If aGrowingseason.SeasonStartDt.Year.Equals(aYear) Then
                        aCounter += 1
                        Select Case aGrowingseason.Status

                            Case "A"
                                aUpdatableGS.Add(aGrowingseason)
                            Case "D"
                                aNonUpdatableGS.Add(aGrowingseason)
                        End Select
                    End If
                Next

                If CurrentBoundItem.SeasonStartDt.Year = aYear Then
                    ' Both branches compute the same result. For example, with three seasons
                    ' starting this year with statuses A, D and D, aCounter is 3 and the D count
                    ' is 2, so Add is disabled.
                    Me.baseNavigatorUserControl.NavigatorAddIsEnabled = _canAdd AndAlso (aNonUpdatableGS.Count = aCounter)
                Else
                    If _canAdd AndAlso aNonUpdatableGS.Count = aCounter Then
                        Me.baseNavigatorUserControl.NavigatorAddIsEnabled = True
                    Else
                        Me.baseNavigatorUserControl.NavigatorAddIsEnabled = False
                    End If
                End If

                ' AllowNew follows the Add button, so the binding source refuses AddNew whenever
                ' Add is disabled.
                If Me.baseNavigatorUserControl.NavigatorAddIsEnabled = False Then
                    Me.bsGrowingSeason.AllowNew = False
                Else
                    Me.bsGrowingSeason.AllowNew = True
                End If

                ' Seasons from other years are never editable. For a current-year record, if every
                ' season this year is D, the current one is too and Edit is enabled. Otherwise
                ' only an A record is editable: a D record next to an A record this year cannot be
                ' edited.
                If CurrentBoundItem.SeasonStartDt.Year = aYear Then

                    If aNonUpdatableGS.Count = aCounter Then
                        Me.baseNavigatorUserControl.NavigatorEditIsEnabled = True
                    Else
                        Me.baseNavigatorUserControl.NavigatorEditIsEnabled = CurrentBoundItem.Status.Equals("A")
                    End If
                Else
                    baseNavigatorUserControl.NavigatorEditIsEnabled = False
                End If


            End If
        End If

    End Sub

#End Region

    Public Sub SetFocus() Implements IGrowingSeasonDetailView.SetFocus

        Me.txtFocus.Focus()

    End Sub
#Region "property"
    ''' <summary>
    ''' Returns Nothing after PrepareToClose has dropped the binding source, or when the list has no
    ''' current item.
    ''' </summary>
    Public ReadOnly Property CurrentBoundItem() As cFMGrowingSeason Implements IGrowingSeasonDetailView.CurrentBoundItem
        Get
            Dim myReturn As cFMGrowingSeason = Nothing
            If Me.bsGrowingSeason IsNot Nothing Then
                If Me.bsGrowingSeason.Current IsNot Nothing Then
                    myReturn = CType(Me.bsGrowingSeason.Current, cFMGrowingSeason)
                End If

            End If
            Return myReturn
        End Get
    End Property

#End Region

#Region "Validation Logic"


    Private Sub chkDeactivate_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDeactivate.CheckedChanged

        ' Writes the checkbox state to the bound item at once rather than when focus leaves, which
        ' requires the checkbox to have at least one binding.
        Me.chkDeactivate.DataBindings(0).WriteValue()
        ' The checkbox is enabled only during editing. There, checking it locks the other fields
        ' and clearing it unlocks them.
        If chkDeactivate.Enabled Then
            MakeReadOnlyExceptDeactivate(chkDeactivate.Checked)
        End If

    End Sub


    Private Function ValidateData() As Boolean
        ' The presenter decides validity. This view only uses the result to enable or disable
        ' navigation.
        Return _presenter.Validate(Me.CurrentBoundItem)
    End Function

    Private Sub bsGrowingSeason_PositionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles bsGrowingSeason.PositionChanged
        ' Edit depends on which record is current, so the flags are recomputed on every move.
        CheckCurrentGrowingSeason()
    End Sub
#End Region
End Class
