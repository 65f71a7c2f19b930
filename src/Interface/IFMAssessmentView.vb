Namespace [Interface]

    ''' <summary>
    ''' The assessment report as its presenter sees it. The report builds and prints itself when it
    ''' loads, so the presenter calls nothing on it and the interface has no members.
    ''' </summary>
    Public Interface IFMAssessmentView
    End Interface

End Namespace
