' Replacement for Microsoft.Practices.CompositeUI.Commands (Command), written for this project.

Namespace Microsoft.Practices.CompositeUI.Commands

    ''' <summary>
    ''' A command; Execute raises ExecuteAction.
    ''' </summary>
    Public Class Command

        Public Event ExecuteAction As EventHandler

        Friend Sub New()
        End Sub

        Public Sub Execute()
            RaiseEvent ExecuteAction(Me, EventArgs.Empty)
        End Sub

    End Class

End Namespace
