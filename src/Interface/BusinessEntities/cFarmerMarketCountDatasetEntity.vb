Imports TALMEBEX.Infrastructure.Interface.BusinessEntities

Namespace [Interface].BusinessEntities

    ''' <summary>
    ''' The participant counts the assessment report is built from.
    ''' </summary>
    Public Class cFarmerMarketCountDatasetEntity

        Public Sub New()
        End Sub

        Public Property cFarmersMarketCountList As New ClientList(Of cFarmersMarketCount)
        Public Property cServiceMessages As New ClientList(Of String)

    End Class

End Namespace
