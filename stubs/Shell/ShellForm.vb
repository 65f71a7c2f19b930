' The example host (stand-in for the host program that loads the module): the root work item with
' the services the module asks for, the main window with the "MainWorkspace" workspace, a menu
' that opens the three screens, Save and Close, and the messages and status the module publishes.
Imports Microsoft.Practices.CompositeUI
Imports Microsoft.Practices.CompositeUI.EventBroker
Imports Microsoft.Practices.CompositeUI.SmartParts
Imports TALMEBEX.Infrastructure.Interface
Imports TALMEBEX.Infrastructure.Interface.BusinessEntities
Imports TALMEBEX.ErrorMessageController.Interface.BusinessEntities
Imports TALMEBEX.SystemAdminClinicServices.GrowingSeasonDetail

''' <summary>
''' The host's main window.
''' </summary>
Public Class ShellForm
    Inherits Form

#Region " Members "

    Private ReadOnly _rootWorkItem As New WorkItem()
    Private ReadOnly _workspace As New Workspace()
    Private ReadOnly _messages As New ListBox()
    Private ReadOnly _status As New ToolStripStatusLabel()

#End Region

#Region " Constructor "

    Public Sub New()
        Me.Text = "FMNP"
        Me.ClientSize = New Size(1024, 760)
        Dim menu As New MenuStrip()
        Dim screens As New ToolStripMenuItem("&Screens")
        For Each screen As String In New String() {"Growing Season Detail", "Eligibility Assessment", "Local Agency Shipments"}
            Dim topic As String = screen
            screens.DropDownItems.Add(screen, Nothing, Sub(sender As Object, e As System.EventArgs) Me.OpenScreen(topic))
        Next
        menu.Items.Add(screens)
        menu.Items.Add("&Save", Nothing, Sub(sender As Object, e As System.EventArgs) Me.SaveScreen())
        menu.Items.Add("&Close", Nothing, Sub(sender As Object, e As System.EventArgs) Me.CloseScreen())
        Dim statusStrip As New StatusStrip()
        statusStrip.Items.Add(Me._status)
        Me._messages.Dock = DockStyle.Bottom
        Me._messages.Height = 80
        Me._workspace.Dock = DockStyle.Fill
        Me.Controls.Add(Me._workspace)
        Me.Controls.Add(Me._messages)
        Me.Controls.Add(statusStrip)
        Me.Controls.Add(menu)
        Me.MainMenuStrip = menu

        Me.AddServices()
        Me._rootWorkItem.Workspaces.Add(Me._workspace, "MainWorkspace")
        Me._rootWorkItem.Items.Add(Me)
        Me._rootWorkItem.Items.AddNew(Of ModuleInitializer)().Load()
    End Sub

    ''' <summary>
    ''' The services the module asks its work item for.
    ''' </summary>
    Private Sub AddServices()
        Dim server As New TALMEBEX.SystemAdminCSProxyService.SystemAdminClinicService()
        With Me._rootWorkItem.Services
            .Add(Of TALMEBEX.SystemAdminCSProxyService.ISystemAdminClinicService)(server)
            .Add(Of TALMEBEX.Infrastructure.Interface.Services.IEntityTranslatorService)(New TALMEBEX.Infrastructure.Interface.Services.EntityTranslatorService())
            .Add(Of TALMEBEX.LoginController.Interface.Services.ILoginService)(New TALMEBEX.LoginController.Services.LoginService())
            .Add(Of TALMEBEX.ErrorMessageController.Interface.Services.IErrorMessageService)(New TALMEBEX.ErrorMessageController.Services.ErrorMessageService())
            .Add(Of TALMEBEX.SystemParameterController.Interface.Services.ISystemParameterService)(New TALMEBEX.SystemParameterController.Services.SystemParameterService())
            .Add(Of TALMEBEX.CodeController.Interface.Services.ICodeService)(New TALMEBEX.CodeController.Services.CodeService())
            .Add(Of TALMEBEX.SecurityController.Interface.Services.ISecurityService)(New TALMEBEX.SecurityController.Services.SecurityService())
            .Add(Of TALMEBEX.LAClinicCountiesController.Interface.Services.ILocalAgencyService)(New TALMEBEX.LAClinicCountiesController.Services.LocalAgencyService())
            .Add(Of TALMEBEX.UIOutputImageController.Interface.Services.IUIOutputImageService)(New TALMEBEX.UIOutputImageController.Services.UIOutputImageService())
            .Add(Of TALMEBEX.CacheConfigController.Interface.Services.ICacheConfigService)(New TALMEBEX.CacheConfigController.Services.CacheConfigService(server))
        End With
    End Sub

#End Region

#Region " Properties "

    Public ReadOnly Property RootWorkItem() As WorkItem
        Get
            Return Me._rootWorkItem
        End Get
    End Property

    ''' <summary>
    ''' The screen shown in the workspace, or Nothing.
    ''' </summary>
    Public ReadOnly Property OpenView() As Object
        Get
            Return Me._workspace.ActiveSmartPart
        End Get
    End Property

    Public ReadOnly Property Messages() As ListBox
        Get
            Return Me._messages
        End Get
    End Property

    Public ReadOnly Property Status() As String
        Get
            Return Me._status.Text
        End Get
    End Property

#End Region

#Region " Menu "

    ''' <summary>
    ''' An open screen is told that another screen was picked (FMNP) and asked to close; the new
    ''' screen opens only if it agreed. The screen's name is the unit name security knows.
    ''' </summary>
    Public Function OpenScreen(ByVal screen As String) As Boolean
        If Me.OpenView IsNot Nothing Then
            Me.FireTopic("FMNP", System.EventArgs.Empty)
            If Not Me.CloseScreen() Then
                Return False
            End If
        End If
        Me.FireTopic(screen, New EventArgs(Of String)(screen))
        Return True
    End Function

    Public Sub SaveScreen()
        Me._rootWorkItem.Commands("Save").Execute()
    End Sub

    Public Function CloseScreen() As Boolean
        Return Me.AskToClose("Close")
    End Function

    Private Function AskToClose(ByVal topic As String) As Boolean
        Dim e As New EventArgs(Of Boolean)(True)
        Me.FireTopic(topic, e)
        Return e.Data
    End Function

    Private Sub FireTopic(ByVal topic As String, ByVal e As System.EventArgs)
        Me._rootWorkItem.EventTopics(topic).Fire(Me, e, Me._rootWorkItem, PublicationScope.Global)
    End Sub

    ''' <summary>
    ''' Leaving the program asks the open screen; it stays open when the screen says no.
    ''' </summary>
    Protected Overrides Sub OnFormClosing(ByVal e As FormClosingEventArgs)
        e.Cancel = Not Me.AskToClose("CloseYourView")
        MyBase.OnFormClosing(e)
    End Sub

#End Region

#Region " Published by the module "

    <EventSubscription("ShowMessages", Thread:=ThreadOption.UserInterface)> _
    Public Sub OnShowMessages(ByVal sender As Object, ByVal e As EventArgs(Of ClientList(Of cErrorMessage)))
        Me._messages.Items.Clear()
        For Each message As cErrorMessage In e.Data
            Me._messages.Items.Add(message.PublicErrorDc)
        Next
    End Sub

    <EventSubscription("StatusUpdate", Thread:=ThreadOption.UserInterface)> _
    Public Sub OnStatusUpdate(ByVal sender As Object, ByVal e As EventArgs(Of String))
        Me._status.Text = e.Data
    End Sub

#End Region

End Class
