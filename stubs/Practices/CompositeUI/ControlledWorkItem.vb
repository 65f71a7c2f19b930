' Replacement for Microsoft.Practices.CompositeUI (ControlledWorkItem), written for this project:
' a work item that builds its controller when it is added to a parent.

Namespace Microsoft.Practices.CompositeUI

    ''' <summary>
    ''' A work item with a controller, built through this work item's Items so that it gets the
    ''' work item and its event subscriptions.
    ''' </summary>
    Public Class ControlledWorkItem(Of TController)
        Inherits WorkItem

#Region " Private Members "

        Private _controller As TController

#End Region

#Region " Properties "

        Public ReadOnly Property Controller() As TController
            Get
                Return Me._controller
            End Get
        End Property

#End Region

#Region " Friend Methods "

        Friend Overrides Sub OnBuiltUp()
            Me._controller = Me.Items.AddNew(Of TController)()
        End Sub

#End Region

    End Class

End Namespace
