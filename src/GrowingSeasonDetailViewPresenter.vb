' Presenter for a growing season detail screen that loads farmers market growing season records,
' binds them to the view, and saves edits back through the clinic service. On open it either
' restores an entity and row position that an earlier market change left in WorkItem state, or
' fetches by state abbreviation and translates to the client entity. Validate builds an error text
' that Save and CheckAndSave both check before going on. Close events run CheckAndSave: a normal
' close prompts to save pending changes, while a close after the FMNP event stores the entity and
' position for the next OnViewReady.
Imports Microsoft.Practices.CompositeUI.Utility
Imports Microsoft.Practices.CompositeUI
Imports Microsoft.Practices.CompositeUI.EventBroker
Imports Microsoft.Practices.CompositeUI.Commands
Imports TALMEBEX.Infrastructure.Library
Imports TALMEBEX.SystemAdminClinicServices.GrowingSeasonDetail.Interface.BusinessEntities
Imports TALMEBEX.Infrastructure.Interface.Services
Imports TALMEBEX.Infrastructure.Interface.BusinessEntities
Imports TALMEBEX.Infrastructure.Interface.BO.LicenseManagement
Imports TALMEBEX.ErrorMessageController.Interface.Services
Imports TALMEBEX.ErrorMessageController.Interface.BusinessEntities
Imports TALMEBEX.SystemAdminCSProxyService
Imports TALMEBEX.Services.SystemAdministration.BusinessObjects
Imports TALMEBEX.CacheConfigController.Interface.Services
Imports System.Windows.Forms
Imports Microsoft.Practices.EnterpriseLibrary.Validation
Imports TALMEBEX.Infrastructure.Interface
Imports System.Text
Imports TALMEBEX.SystemParameterController.Interface.Services

Public Class GrowingSeasonDetailViewPresenter
    Inherits Presenter(Of IGrowingSeasonDetailView)


    Dim _growingSeasondetailService As TALMEBEX.SystemAdminCSProxyService.ISystemAdminClinicService
    Dim _codeService As TALMEBEX.CodeController.Interface.Services.ICodeService
    Dim _translator As TALMEBEX.Infrastructure.Interface.Services.IEntityTranslatorService
    ''' <summary>
    ''' Client-side copy of the dataset. It is replaced after each save and can be passed to the
    ''' next view instance through WorkItem state.
    ''' </summary>
    Dim _growingseasondetailEntity As TALMEBEX.SystemAdminClinicServices.GrowingSeasonDetail.Interface.BusinessEntities.cFMGrowingSeasonDatasetEntity
    Dim _systemParmService As ISystemParameterService

    ''' <summary>
    ''' Filled by Validate. Stays Nothing until Validate first runs, and while it holds text, saving
    ''' and market-change hand-off are refused.
    ''' </summary>
    Private _strErrormsg As StringBuilder
    ''' <summary>
    ''' Set by the FMNP event so that the next CheckAndSave treats the close as a market change
    ''' instead of a normal close.
    ''' </summary>
    Dim _fmselected As Boolean = False
    ''' <summary>
    ''' Stored in WorkItem state under the SCREENACTIONS.NONE key when the market changes, so the
    ''' reopened view can select the same row.
    ''' </summary>
    Dim _recSelectorPos As Integer = 0

    <EventPublication("ShowMessages", Microsoft.Practices.CompositeUI.EventBroker.PublicationScope.Global)> _
    Public Event SendMessages As EventHandler(Of EventArgs(Of ClientList(Of cErrorMessage)))

    <EventSubscription("FMNP", Thread:=ThreadOption.UserInterface)> _
    Public Sub FarmersMarketSelected(ByVal sender As Object, ByVal e As EventArgs)
        _fmselected = True

    End Sub

    Sub New(<ServiceDependency()> ByVal GrowingSeasonDetailService As TALMEBEX.SystemAdminCSProxyService.ISystemAdminClinicService, <ServiceDependency()> ByVal translator As TALMEBEX.Infrastructure.Interface.Services.IEntityTranslatorService)
        _translator = translator
        _growingSeasondetailService = GrowingSeasonDetailService

    End Sub

    <ServiceDependency()>
    Public WriteOnly Property SystemParmService() As ISystemParameterService
        Set(ByVal value As ISystemParameterService)
            _systemParmService = value
        End Set
    End Property

    Public Overrides Sub OnViewReady()
        MyBase.OnViewReady()
        MyBase.AddSaveTask("Save", "&Save")

        ' A stored entity means a market change closed the previous view with edits kept, so those
        ' edits are rebound instead of reloading.
        If Not (WorkItem.State("FarmersMarketDatasetEntity") Is Nothing) Then
            _growingseasondetailEntity = CType(WorkItem.State("FarmersMarketDatasetEntity"), TALMEBEX.SystemAdminClinicServices.GrowingSeasonDetail.Interface.BusinessEntities.cFMGrowingSeasonDatasetEntity)
            ' The SCREENACTIONS.NONE key holds the record selector position that CheckAndSave
            ' stored before a market change, so the same row is selected again.
            Dim position As Integer = CType(WorkItem.State(CStr(SCREENACTIONS.NONE)), Integer)
            MyBase.View.BindData(position)
        Else
            ' Fetches server data for the configured state and translates it to the client entity
            ' type the view binds to.
            Dim entity As FMGrowingSeasonDatasetEntity = _growingSeasondetailService.GetFMGrowingSeason(StateAbbreviation)
            _growingseasondetailEntity = _translator.Translate(Of TALMEBEX.SystemAdminClinicServices.GrowingSeasonDetail.Interface.BusinessEntities.cFMGrowingSeasonDatasetEntity)(entity)
            MyBase.View.BindData()
        End If

        ShowSystemMessage()

    End Sub


    Public Property data() As cFMGrowingSeasonDatasetEntity
        Get
            Return _growingseasondetailEntity
        End Get
        Set(ByVal value As cFMGrowingSeasonDatasetEntity)
            _growingseasondetailEntity = value
        End Set
    End Property

    Public ReadOnly Property StateAbbreviation() As String
        Get
            ' Read from system parameters on every access. Both the fetch and the save use it.
            Return _systemParmService.GetSystemParameter("System.StateAbbrev").CharacterValue
        End Get
    End Property

    Friend Property RecSelectorPos() As Integer
        Get
            Return _recSelectorPos
        End Get
        Set(ByVal value As Integer)
            _recSelectorPos = value
        End Set
    End Property

    Protected Overrides Function Save() As Boolean
        MyBase.View.SetFocus()


        ' Save can run before any Validate call, so an empty builder means no known errors.
        If _strErrormsg Is Nothing Then
            _strErrormsg = New StringBuilder
        End If

        ' Errors from the most recent Validate block the save. False is returned so callers such
        ' as CheckAndSave keep the view open.
        If _strErrormsg.Length > 0 Then
            MessageBox.Show(_strErrormsg.ToString, "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        Else

            ' Taken before the entity is replaced, so the same record can be reselected by ID
            ' after rebinding.
            Dim currentFMGrowingSeason As cFMGrowingSeason = MyBase.View.CurrentBoundItem
            If _growingseasondetailEntity.CheckIfSaveNeeded Then
                ' Untouched rows are stripped before translating, so only new or changed rows go
                ' to the service.
                _growingseasondetailEntity.RemoveUnchanged()
                _growingSeasondetailService.SaveFMGrowingSeason(_translator.Translate(Of FMGrowingSeasonDatasetEntity)(_growingseasondetailEntity), StateAbbreviation)
                ' Reloads from the service so the view binds to stored data instead of the trimmed
                ' copy sent for saving.
                _growingseasondetailEntity = _translator.Translate(Of TALMEBEX.SystemAdminClinicServices.GrowingSeasonDetail.Interface.BusinessEntities.cFMGrowingSeasonDatasetEntity)(_growingSeasondetailService.GetFMGrowingSeason(StateAbbreviation))
                ' Cache refresh after a save so the cache config service reflects the changed
                ' growing seasons.
                Dim cacheservice As TALMEBEX.CacheConfigController.Interface.Services.ICacheConfigService = WorkItem.Services.Get(Of TALMEBEX.CacheConfigController.Interface.Services.ICacheConfigService)(True)
                cacheservice.UpdateFMGrowingSeason()
            End If

            'reset page
            MyBase.View.MakeReadOnly(True)
            ' If no row was current, default binding is used. Otherwise the bind is by the saved
            ' record's ID.
            If currentFMGrowingSeason Is Nothing Then
                MyBase.View.BindData()
            Else
                MyBase.View.BindData(currentFMGrowingSeason.ID)
            End If
        End If
        Return True
    End Function


    Function Validate(ByVal fmgrowing As cFMGrowingSeason) As Boolean

        ' Recreated on each call, so only the latest validation's errors affect Save and
        ' CheckAndSave.
        _strErrormsg = New StringBuilder
        Dim vrs As ValidationResults = Microsoft.Practices.EnterpriseLibrary.Validation.Validation.Validate(Of cFMGrowingSeason)(fmgrowing)
        Dim res As WICValidationResult
        Dim err As cErrorMessage
        Dim service As IErrorMessageService = WorkItem.Services.Get(Of IErrorMessageService)(True)
        Dim errorList As New ClientList(Of cErrorMessage)()
        For Each res In vrs
            ' Each validation result's Message must hold a numeric error code. It is looked up,
            ' and its template is filled with the result's parameters through String.Format.
            err = service.GetErrorMessage(Convert.ToInt32(res.Message))
            err.PublicErrorDc = String.Format(err.PublicErrorDc, res.Parameters)
            _strErrormsg.Append(err.PublicErrorDc + ControlChars.NewLine)
            errorList.Add(err)
        Next

        ' Raised even with an empty list, so the published message set always matches this
        ' validation.
        RaiseEvent SendMessages(Me, New EventArgs(Of ClientList(Of cErrorMessage))(errorList))
        Return errorList.Count = 0
    End Function

    Private Function CheckAndSave() As Boolean
        View.SetFocus()
        Dim bSuccess As Boolean = True

        ' Normal close: the stored entity is removed first, so a later open fetches fresh data
        ' from the service.
        If _fmselected = False Then
            Dim bChangeMade As Boolean = False
            WorkItem.State.Remove("FarmersMarketDatasetEntity")
            ' Stops at the first new or changed row. One is enough to require the prompt.
            For Each fmgrowing As cFMGrowingSeason In _growingseasondetailEntity.cFMGrowingSeasonList
                If fmgrowing.isNew OrElse fmgrowing.isChanged Then
                    bChangeMade = True
                    Exit For
                End If
            Next
            If bChangeMade Then
                Dim errorService As IErrorMessageService = WorkItem.Services.Get(Of IErrorMessageService)(True)
                Dim str As String = errorService.GetErrorMessage(9041).PublicErrorDc
                ' Yes closes only if Save succeeds, No closes and discards edits, and Cancel keeps
                ' the view open.
                Select Case MessageBox.Show(str, "Save Confirmation", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                    Case DialogResult.Yes
                        bSuccess = Save()
                    Case DialogResult.No
                        bSuccess = True
                    Case DialogResult.Cancel
                        bSuccess = False
                End Select
            End If
            'not farmers market closing
            Return bSuccess
        Else
            'farmers market selection changed
            If _strErrormsg Is Nothing Then
                _strErrormsg = New StringBuilder
            End If

            ' During a market change, outstanding validation errors stop the close, the same way
            ' they stop Save.
            If _strErrormsg.Length > 0 Then
                MessageBox.Show(_strErrormsg.ToString, "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
                bSuccess = False
            Else
                ' Position and unsaved entity are handed to the next view instance, which
                ' OnViewReady reads back.
                WorkItem.State(CStr(SCREENACTIONS.NONE)) = RecSelectorPos
                WorkItem.State("FarmersMarketDatasetEntity") = _growingseasondetailEntity

            End If

        End If
        ' Reached only from the market-change branch, because the other branch returns earlier.
        ' Clearing the flag makes the next close a normal one.
        _fmselected = False
        Return bSuccess
    End Function

    Public Function CreateFmGrowingSeason() As cFMGrowingSeason
        Return New cFMGrowingSeason(True)
    End Function

    Protected Overrides Sub PrepareToClose()
        MyBase.PrepareToClose()
        MyBase.View.PrepareToClose()
    End Sub

    ''' <summary>
    ''' Order matters: the view is closed and the save task and system message are removed before
    ''' the view and this presenter are disposed.
    ''' </summary>
    Public Sub OnCloseView()
        MyBase.CloseView()
        MyBase.RemoveSaveTask()
        RemoveSystemMessage()
        If TypeOf MyBase.View Is IDisposable Then
            DirectCast(MyBase.View, System.IDisposable).Dispose()
        End If
        Me.Dispose()
    End Sub

    Private Sub CloseMyView(ByVal e As EventArgs(Of Boolean))
        ' e.Data tells the event publisher whether the close went ahead. False means the user
        ' cancelled or validation errors blocked it.
        e.Data = CheckAndSave()
        If e.Data Then
            OnCloseView()
        End If
    End Sub

    ''' <summary>
    ''' Both close events go through CloseMyView, so save prompting and hand-off behave the same for
    ''' either.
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
    ''' Returns the security service's unit permission for the given view name.
    ''' </summary>
    Public Function Setsecurity(ByVal viewName As String) As IUnitAccess
        Dim securityController As TALMEBEX.SecurityController.Interface.Services.ISecurityService = Me.WorkItem.Services.Get(Of TALMEBEX.SecurityController.Interface.Services.ISecurityService)(True)
        Return securityController.GetUnitPermission(viewName)
    End Function

End Class
