' Replacement for Microsoft.Practices.CompositeUI (State), written for this project:
' the values a work item shares between its objects, by key.

Namespace Microsoft.Practices.CompositeUI

    ''' <summary>
    ''' Values by key; an absent key reads as Nothing.
    ''' </summary>
    Public Class State

        Private ReadOnly _values As New Dictionary(Of String, Object)

        Default Public Property Item(ByVal key As String) As Object
            Get
                Dim value As Object = Nothing
                Me._values.TryGetValue(key, value)
                Return value
            End Get
            Set(ByVal value As Object)
                Me._values(key) = value
            End Set
        End Property

        Public Sub Remove(ByVal key As String)
            Me._values.Remove(key)
        End Sub

    End Class

End Namespace
