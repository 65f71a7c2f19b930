Namespace [Interface].BusinessEntities

    ''' <summary>
    ''' A county of the state, offered in the assessment screen's county list.
    ''' </summary>
    Public Class cCountyReadOnly

        Public Sub New()
        End Sub

        Public Property County_Loc_Num As Integer?
        Public Property Name As String

    End Class

End Namespace
