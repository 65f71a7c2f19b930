Imports TALMEBEX.Infrastructure.Interface.BusinessEntities

Namespace [Interface].BusinessEntities

    ''' <summary>
    ''' A county chosen for a growing season. The screens look it up as CountyNumber; the server
    ''' stores it as CountyNr. Both names are the one value.
    ''' </summary>
    Public Class cFMGrowingSeasonCounty
        Inherits cWICBusinessObject

#Region " Constructors "

        Public Sub New()
        End Sub

        ''' <summary>
        ''' A county the user ticks for the season fmgsId; a new link gets its own ID.
        ''' </summary>
        Public Sub New(ByVal isNew As Boolean, ByVal fmgsId As Guid, ByVal countyNumber As Integer)
            Me.New()
            Me.isNew = isNew
            If isNew Then
                Me.ID = Guid.NewGuid()
            End If
            Me.FMGS_ID = fmgsId
            Me.CountyNr = countyNumber
        End Sub

#End Region

#Region " Properties "

        Public Property ID As Guid
        Public Property FMGS_ID As Guid
        Public Property CountyNr As Integer
        Public Property InsertStfpID As Guid
        ''' <summary>
        ''' Spelled as the server spells it on this row, which is also its OriginalValues key.
        ''' </summary>
        Public Property Insertdt As DateTime

        Public Property CountyNumber() As Integer
            Get
                Return Me.CountyNr
            End Get
            Set(ByVal value As Integer)
                Me.CountyNr = value
            End Set
        End Property

#End Region

    End Class

End Namespace
