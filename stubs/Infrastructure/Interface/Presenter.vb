' Stand-in for the host's TALMEBEX.Infrastructure.Interface: the base of the module's presenters.
Imports System.Windows.Forms
Imports Microsoft.Practices.CompositeUI
Imports Microsoft.Practices.CompositeUI.Commands
Imports Microsoft.Practices.CompositeUI.EventBroker
Imports Microsoft.Practices.CompositeUI.SmartParts

Namespace TALMEBEX.Infrastructure.Interface

    ''' <summary>
    ''' Holds the view and the work item of a screen, hooks the screen's save into the host's
    ''' Save command and closes the view in its workspace.
    ''' </summary>
    Public MustInherit Class Presenter(Of TView)
        Implements IDisposable

#Region " Members "

        Private _view As TView
        Private _workItem As WorkItem
        Private _saveCommand As Command

#End Region

#Region " Properties "

        Public Property View() As TView
            Get
                Return Me._view
            End Get
            Set(ByVal value As TView)
                Me._view = value
            End Set
        End Property

        <ServiceDependency()> _
        Public Property WorkItem() As WorkItem
            Get
                Return Me._workItem
            End Get
            Set(ByVal value As WorkItem)
                Me._workItem = value
            End Set
        End Property

#End Region

#Region " Methods "

        ''' <summary>
        ''' The view calls this once it is loaded.
        ''' </summary>
        Public Overridable Sub OnViewReady()
        End Sub

        ''' <summary>
        ''' While the task is added, the host's command of that name runs this presenter's Save.
        ''' </summary>
        Public Sub AddSaveTask(ByVal name As String, ByVal text As String)
            Me.RemoveSaveTask()
            Me._saveCommand = Me.WorkItem.Commands(name)
            AddHandler Me._saveCommand.ExecuteAction, AddressOf Me.OnSaveTask
        End Sub

        Public Sub RemoveSaveTask()
            If Me._saveCommand IsNot Nothing Then
                RemoveHandler Me._saveCommand.ExecuteAction, AddressOf Me.OnSaveTask
                Me._saveCommand = Nothing
            End If
        End Sub

        Private Sub OnSaveTask(ByVal sender As Object, ByVal e As System.EventArgs)
            Me.Save()
        End Sub

        Protected Overridable Function Save() As Boolean
            Return True
        End Function

        Protected Overridable Sub PrepareToClose()
        End Sub

        ''' <summary>
        ''' Prepares the view and closes it in the workspace that shows it.
        ''' </summary>
        Public Sub CloseView()
            Me.PrepareToClose()
            Dim viewControl As Control = TryCast(Me.View, Control)
            If viewControl IsNot Nothing Then
                Dim workspace As IWorkspace = TryCast(viewControl.Parent, IWorkspace)
                If workspace IsNot Nothing Then
                    workspace.Close(viewControl)
                End If
            End If
        End Sub

        ''' <summary>
        ''' The host's system-message line: shown as the host's status text while the screen is open.
        ''' </summary>
        Public Sub ShowSystemMessage()
            Dim viewControl As Control = TryCast(Me.View, Control)
            If viewControl IsNot Nothing Then
                Me.UpdateStatus(viewControl.Text)
            End If
        End Sub

        Public Sub RemoveSystemMessage()
            Me.UpdateStatus(String.Empty)
        End Sub

        Private Sub UpdateStatus(ByVal text As String)
            Me.WorkItem.EventTopics("StatusUpdate").Fire(Me, New EventArgs(Of String)(text), Me.WorkItem, PublicationScope.Global)
        End Sub

        ''' <summary>
        ''' The presenter leaves its work item, so it receives no more topics.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
            If Me.WorkItem IsNot Nothing Then
                Me.WorkItem.Items.Remove(Me)
            End If
        End Sub

#End Region

    End Class

End Namespace
