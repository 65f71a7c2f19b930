Imports TALMEBEX.Infrastructure.Interface.BusinessEntities

Namespace [Interface].BusinessEntities

    ''' <summary>
    ''' What the three growing season screens share: every season of the state with its children,
    ''' the state's counties, and the rows deleted since the last load. Before a save the presenters
    ''' ask CheckIfSaveNeeded and then RemoveUnchanged, so that only the new and changed rows and
    ''' the deleted ones reach the server; afterwards they load the dataset again.
    ''' </summary>
    Public Class cFMGrowingSeasonDatasetEntity

#Region " Constructors "

        Public Sub New()
        End Sub

#End Region

#Region " Properties "

        Public Property cFMGrowingSeasonList As New ClientList(Of cFMGrowingSeason)
        Public Property cFMGrowingSeasonDeletedList As New ClientList(Of cFMGrowingSeason)
        Public Property cCountyReadOnlyList As New ClientList(Of cCountyReadOnly)
        Public Property cCountyReadOnlyDeletedList As New ClientList(Of cCountyReadOnly)
        Public Property cServiceMessages As New ClientList(Of String)

#End Region

#Region " Methods "

        ''' <summary>
        ''' True when a season or one of its rows (county link, agency header, shipment row) is new
        ''' or changed, or when a deleted list (the dataset's, a season's or a header's) holds rows.
        ''' </summary>
        Public Function CheckIfSaveNeeded() As Boolean
            If Me.cFMGrowingSeasonDeletedList.Count > 0 OrElse Me.cCountyReadOnlyDeletedList.Count > 0 Then
                Return True
            End If
            For Each season As cFMGrowingSeason In Me.cFMGrowingSeasonList
                If SeasonNeedsSave(season) Then
                    Return True
                End If
            Next
            Return False
        End Function

        ''' <summary>
        ''' Drops the unchanged shipment rows, headers, county links and seasons, innermost first, so
        ''' that a season or header stays when a row under it is new or changed or was deleted. The
        ''' counties and the deleted lists are left as they are.
        ''' </summary>
        Public Sub RemoveUnchanged()
            For Each season As cFMGrowingSeason In Me.cFMGrowingSeasonList
                For Each header As cFMAgencyGrowingSeasonHeader In season.cFMAgencyGrowingSeasonHeaderList
                    RemoveWhere(header.cFMAgencyGrowingSeasonDetailList, Function(detail) Not (detail.isNew OrElse detail.isChanged))
                Next
                RemoveWhere(season.cFMAgencyGrowingSeasonHeaderList, Function(header) Not HeaderNeedsSave(header))
                RemoveWhere(season.cFMGrowingSeasonCountyList, Function(county) Not (county.isNew OrElse county.isChanged))
            Next
            RemoveWhere(Me.cFMGrowingSeasonList, Function(season) Not SeasonNeedsSave(season))
        End Sub

#End Region

#Region " Helpers "

        Private Shared Function SeasonNeedsSave(ByVal season As cFMGrowingSeason) As Boolean
            If season.isNew OrElse season.isChanged _
                OrElse season.cFMGrowingSeasonCountyDeletedList.Count > 0 _
                OrElse season.cFMAgencyGrowingSeasonHeaderDeletedList.Count > 0 Then
                Return True
            End If
            For Each county As cFMGrowingSeasonCounty In season.cFMGrowingSeasonCountyList
                If county.isNew OrElse county.isChanged Then
                    Return True
                End If
            Next
            For Each header As cFMAgencyGrowingSeasonHeader In season.cFMAgencyGrowingSeasonHeaderList
                If HeaderNeedsSave(header) Then
                    Return True
                End If
            Next
            Return False
        End Function

        Private Shared Function HeaderNeedsSave(ByVal header As cFMAgencyGrowingSeasonHeader) As Boolean
            If header.isNew OrElse header.isChanged OrElse header.cFMAgencyGrowingSeasonDetailDeletedList.Count > 0 Then
                Return True
            End If
            For Each detail As cFMAgencyGrowingSeasonDetail In header.cFMAgencyGrowingSeasonDetailList
                If detail.isNew OrElse detail.isChanged Then
                    Return True
                End If
            Next
            Return False
        End Function

        ''' <summary>
        ''' Removes the items matching the test, each with its own ItemDeleted, so a bound position
        ''' moves with it (Mono's binding reads the old position after a Reset and throws).
        ''' </summary>
        Private Shared Sub RemoveWhere(Of T)(ByVal list As ClientList(Of T), ByVal test As Func(Of T, Boolean))
            For index As Integer = list.Count - 1 To 0 Step -1
                If test(list(index)) Then
                    list.RemoveAt(index)
                End If
            Next
        End Sub

#End Region

    End Class

End Namespace
