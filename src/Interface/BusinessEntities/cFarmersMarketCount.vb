Namespace [Interface].BusinessEntities

    ''' <summary>
    ''' The participants of one type (ParticipantTypeCd: P, B, N, 6, 9, 12, 18, 24, 36 or 48) at one
    ''' clinic of one local agency in one county.
    ''' </summary>
    Public Class cFarmersMarketCount

        Public Sub New()
        End Sub

        Public Property CountyName As String = String.Empty
        Public Property FFLocalAgencyID As Short
        Public Property AgencyName As String = String.Empty
        Public Property FFClinicID As Integer
        ''' <summary>
        ''' The clinic as the report shows it.
        ''' </summary>
        Public Property Clinic_ID As String = String.Empty
        Public Property ParticipantTypeCd As String = String.Empty
        Public Property PartCount As Integer?

    End Class

End Namespace
