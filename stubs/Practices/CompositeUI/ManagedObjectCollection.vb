' Replacement for Microsoft.Practices.CompositeUI (ManagedObjectCollection), written for this project:
' the objects (items, smart parts) a work item builds and holds.

Namespace Microsoft.Practices.CompositeUI

    ''' <summary>
    ''' Objects held by a work item. Adding builds them (injection and event broker);
    ''' removing unhooks them from the event broker.
    ''' </summary>
    Public Class ManagedObjectCollection

#Region " Private Members "

        Private ReadOnly _workItem As WorkItem
        Private ReadOnly _items As New List(Of Object)

#End Region

#Region " Constructor "

        Friend Sub New(ByVal workItem As WorkItem)
            Me._workItem = workItem
        End Sub

#End Region

#Region " Public Methods "

        ''' <summary>
        ''' Builds a new T in this work item and holds it.
        ''' </summary>
        Public Function AddNew(Of T)() As T
            Return CType(Me.AddNew(GetType(T)), T)
        End Function

        ''' <summary>
        ''' Builds up an existing object (properties and events) and holds it.
        ''' </summary>
        Public Sub Add(ByVal item As Object)
            Builder.BuildUp(item, Me._workItem)
            Me._items.Add(item)
        End Sub

        ''' <summary>
        ''' Drops the object and unhooks its event subscriptions and publications.
        ''' </summary>
        Public Sub Remove(ByVal item As Object)
            Me._items.Remove(item)
            Me._workItem.EventTopics.RemoveObject(item)
        End Sub

#End Region

#Region " Friend Methods "

        Friend Function AddNew(ByVal type As Type) As Object
            Dim item As Object = Builder.BuildNew(type, Me._workItem)
            Me._items.Add(item)
            Return item
        End Function

#End Region

    End Class

End Namespace
