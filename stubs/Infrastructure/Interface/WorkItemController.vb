' Stand-in for the host's TALMEBEX.Infrastructure.Interface: the base of a module's controller.
Imports Microsoft.Practices.CompositeUI

Namespace TALMEBEX.Infrastructure.Interface

    ''' <summary>
    ''' Runs a module inside its work item and shows its views in the host's workspaces.
    ''' </summary>
    Public Class WorkItemController

        Private _workItem As WorkItem

        Public Sub New()
        End Sub

        <ServiceDependency()> _
        Public Property WorkItem() As WorkItem
            Get
                Return Me._workItem
            End Get
            Set(ByVal value As WorkItem)
                Me._workItem = value
            End Set
        End Property

        Public Overridable Sub Run()
        End Sub

        ''' <summary>
        ''' Builds the view as a smart part of the work item and shows it in the named workspace.
        ''' </summary>
        Public Function ShowViewInWorkspace(Of TView)(ByVal workspaceName As String) As TView
            Dim view As TView = Me.WorkItem.SmartParts.AddNew(Of TView)()
            Me.WorkItem.Workspaces(workspaceName).Show(view)
            Return view
        End Function

    End Class

End Namespace
