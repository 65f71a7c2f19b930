Namespace [Interface].BusinessEntities

    ''' <summary>
    ''' One row of the assessment report's county table: a clinic, a county total ("Total" in
    ''' LaClinicId) or the state total. The report code compares the counts with "0" and adds them
    ''' with CInt, so every count starts as "0" and no printed value is ever Nothing.
    ''' </summary>
    Public Class FMCount

        Public Sub New()
        End Sub

        Public Property Countyname As String = String.Empty
        Public Property LaClinicId As String = String.Empty
        Public Property fflocalagency As Short
        Public Property ffclinic As Integer
        Public Property Pregnant As String = "0"
        Public Property Bf As String = "0"
        Public Property NotBf As String = "0"
        Public Property Child12to17 As String = "0"
        Public Property Child18to23 As String = "0"
        Public Property Child24to35 As String = "0"
        Public Property Child36to47 As String = "0"
        Public Property Child48to60 As String = "0"
        Public Property I6to8 As String = "0"
        Public Property I9to12 As String = "0"
        Public Property Total As Integer

        ''' <summary>
        ''' All children together, for the report that shows one Child column: the sum of the five
        ''' child age bands.
        ''' </summary>
        Public ReadOnly Property Child() As String
            Get
                Return (CInt(Me.Child12to17) + CInt(Me.Child18to23) + CInt(Me.Child24to35) _
                    + CInt(Me.Child36to47) + CInt(Me.Child48to60)).ToString()
            End Get
        End Property

    End Class

End Namespace
