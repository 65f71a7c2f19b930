' Replacement for Microsoft.Practices.CompositeUI (WorkspaceCollection), written for this project:
' the named workspaces of a work item, looked up through its parents.

Imports Microsoft.Practices.CompositeUI.SmartParts

Namespace Microsoft.Practices.CompositeUI

    ''' <summary>
    ''' Workspaces by name.
    ''' </summary>
    Public Class WorkspaceCollection

#Region " Private Members "

        Private ReadOnly _workItem As WorkItem
        Private ReadOnly _workspaces As New Dictionary(Of String, IWorkspace)

#End Region

#Region " Constructor "

        Friend Sub New(ByVal workItem As WorkItem)
            Me._workItem = workItem
        End Sub

#End Region

#Region " Public Members "

        ''' <summary>
        ''' The workspace of that name here or in a parent; Nothing when there is none.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal name As String) As IWorkspace
            Get
                Dim workspace As IWorkspace = Nothing
                If Me._workspaces.TryGetValue(name, workspace) Then
                    Return workspace
                End If
                If Me._workItem.Parent IsNot Nothing Then
                    Return Me._workItem.Parent.Workspaces(name)
                End If
                Return Nothing
            End Get
        End Property

        Public Sub Add(ByVal workspace As IWorkspace, ByVal name As String)
            Me._workspaces(name) = workspace
        End Sub

#End Region

    End Class

End Namespace
