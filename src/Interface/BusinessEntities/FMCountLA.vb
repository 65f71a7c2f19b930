Namespace [Interface].BusinessEntities

    ''' <summary>
    ''' One row of the assessment report's agency table: a local agency and its eligible
    ''' participants.
    ''' </summary>
    Public Class FMCountLA

        Public Sub New()
        End Sub

        Public Property LAName As String = String.Empty
        Public Property EligPart As Integer

    End Class

End Namespace
