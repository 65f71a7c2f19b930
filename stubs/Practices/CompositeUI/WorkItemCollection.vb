' Replacement for Microsoft.Practices.CompositeUI (WorkItemCollection), written for this project:
' the child work items of a work item.

Namespace Microsoft.Practices.CompositeUI

    ''' <summary>
    ''' Child work items.
    ''' </summary>
    Public Class WorkItemCollection

#Region " Private Members "

        Private ReadOnly _workItem As WorkItem
        Private ReadOnly _workItems As New List(Of WorkItem)

#End Region

#Region " Constructor "

        Friend Sub New(ByVal workItem As WorkItem)
            Me._workItem = workItem
        End Sub

#End Region

#Region " Public Methods "

        ''' <summary>
        ''' Creates a child of this work item, builds it up and lets it finish (a controlled work
        ''' item builds its controller here).
        ''' </summary>
        Public Function AddNew(Of TWorkItem As {WorkItem, New})() As TWorkItem
            Dim child As New TWorkItem()
            child.Parent = Me._workItem
            Me._workItems.Add(child)
            Builder.BuildUp(child, child)
            child.OnBuiltUp()
            Return child
        End Function

#End Region

    End Class

End Namespace
