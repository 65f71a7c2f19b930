' Replacement for Microsoft.Practices.EnterpriseLibrary.Validation (ValidationResults), written for this project.

Namespace Microsoft.Practices.EnterpriseLibrary.Validation

    ''' <summary>
    ''' The failures found by one validation; valid when there are none.
    ''' </summary>
    Public Class ValidationResults
        Implements IEnumerable(Of ValidationResult)

        Private ReadOnly _results As New List(Of ValidationResult)

        Public Sub AddResult(ByVal result As ValidationResult)
            Me._results.Add(result)
        End Sub

        Public ReadOnly Property IsValid() As Boolean
            Get
                Return Me._results.Count = 0
            End Get
        End Property

        Public ReadOnly Property Count() As Integer
            Get
                Return Me._results.Count
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator(Of ValidationResult) Implements IEnumerable(Of ValidationResult).GetEnumerator
            Return Me._results.GetEnumerator()
        End Function

        Private Function GetEnumeratorUntyped() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Me._results.GetEnumerator()
        End Function

    End Class

End Namespace
