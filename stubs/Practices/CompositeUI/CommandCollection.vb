' Replacement for Microsoft.Practices.CompositeUI (CommandCollection), written for this project:
' the named commands, one set for the whole work item tree (the root's).

Imports Microsoft.Practices.CompositeUI.Commands

Namespace Microsoft.Practices.CompositeUI

    ''' <summary>
    ''' Commands by name, created on first use. Every work item of a tree uses the root's.
    ''' </summary>
    Public Class CommandCollection

#Region " Private Members "

        Private ReadOnly _workItem As WorkItem
        Private ReadOnly _commands As New Dictionary(Of String, Command)

#End Region

#Region " Constructor "

        Friend Sub New(ByVal workItem As WorkItem)
            Me._workItem = workItem
        End Sub

#End Region

#Region " Public Members "

        Default Public ReadOnly Property Item(ByVal name As String) As Command
            Get
                Dim commands As Dictionary(Of String, Command) = Me._workItem.Root.Commands._commands
                Dim command As Command = Nothing
                If Not commands.TryGetValue(name, command) Then
                    command = New Command()
                    commands.Add(name, command)
                End If
                Return command
            End Get
        End Property

#End Region

    End Class

End Namespace
