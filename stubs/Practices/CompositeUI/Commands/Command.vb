' Replacement for Microsoft.Practices.CompositeUI.Commands (Command), written for this project.

Namespace Microsoft.Practices.CompositeUI.Commands

    ''' <summary>
    ''' A named command; Execute raises ExecuteAction.
    ''' </summary>
    Public Class Command

        Private ReadOnly _name As String

        Public Event ExecuteAction As EventHandler

        Friend Sub New(ByVal name As String)
            Me._name = name
        End Sub

        Public ReadOnly Property Name() As String
            Get
                Return Me._name
            End Get
        End Property

        Public Sub Execute()
            RaiseEvent ExecuteAction(Me, EventArgs.Empty)
        End Sub

    End Class

End Namespace
