' Replacement for Microsoft.Practices.CompositeUI (WorkItem), written for this project:
' a container of services, state, objects, child work items, workspaces, event topics and commands.

Namespace Microsoft.Practices.CompositeUI

    ''' <summary>
    ''' A unit of work: what it holds is looked up here first and then in its parents.
    ''' </summary>
    Public Class WorkItem

#Region " Private Members "

        Private _parent As WorkItem
        Private ReadOnly _services As ServiceCollection
        Private ReadOnly _state As New State()
        Private ReadOnly _items As ManagedObjectCollection
        Private ReadOnly _smartParts As ManagedObjectCollection
        Private ReadOnly _workItems As WorkItemCollection
        Private ReadOnly _workspaces As WorkspaceCollection
        Private ReadOnly _eventTopics As EventTopicCollection
        Private ReadOnly _commands As CommandCollection

#End Region

#Region " Constructor "

        Public Sub New()
            Me._services = New ServiceCollection(Me)
            Me._items = New ManagedObjectCollection(Me)
            Me._smartParts = New ManagedObjectCollection(Me)
            Me._workItems = New WorkItemCollection(Me)
            Me._workspaces = New WorkspaceCollection(Me)
            Me._eventTopics = New EventTopicCollection(Me)
            Me._commands = New CommandCollection(Me)
        End Sub

#End Region

#Region " Properties "

        ''' <summary>
        ''' The work item this one was added to, or Nothing for the root.
        ''' </summary>
        Public Property Parent() As WorkItem
            Get
                Return Me._parent
            End Get
            Friend Set(ByVal value As WorkItem)
                Me._parent = value
            End Set
        End Property

        Public ReadOnly Property Services() As ServiceCollection
            Get
                Return Me._services
            End Get
        End Property

        Public ReadOnly Property State() As State
            Get
                Return Me._state
            End Get
        End Property

        Public ReadOnly Property Items() As ManagedObjectCollection
            Get
                Return Me._items
            End Get
        End Property

        Public ReadOnly Property SmartParts() As ManagedObjectCollection
            Get
                Return Me._smartParts
            End Get
        End Property

        Public ReadOnly Property WorkItems() As WorkItemCollection
            Get
                Return Me._workItems
            End Get
        End Property

        Public ReadOnly Property Workspaces() As WorkspaceCollection
            Get
                Return Me._workspaces
            End Get
        End Property

        Public ReadOnly Property EventTopics() As EventTopicCollection
            Get
                Return Me._eventTopics
            End Get
        End Property

        Public ReadOnly Property Commands() As CommandCollection
            Get
                Return Me._commands
            End Get
        End Property

        ''' <summary>
        ''' The top of the tree, which owns the event topics and commands.
        ''' </summary>
        Friend ReadOnly Property Root() As WorkItem
            Get
                Dim item As WorkItem = Me
                While item.Parent IsNot Nothing
                    item = item.Parent
                End While
                Return item
            End Get
        End Property

#End Region

#Region " Friend Methods "

        ''' <summary>
        ''' Called once the work item has been added to its parent and built up.
        ''' </summary>
        Friend Overridable Sub OnBuiltUp()
        End Sub

#End Region

    End Class

End Namespace
