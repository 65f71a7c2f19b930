Imports TALMEBEX.Infrastructure.Interface.BusinessEntities

Namespace [Interface].BusinessEntities

    ''' <summary>
    ''' A local agency's books for a growing season (estimated, assigned and shipped), with its
    ''' shipment rows. The screens fill the agency's number and name and the box-and-book messages;
    ''' those are never sent to the server.
    ''' </summary>
    Public Class cFMAgencyGrowingSeasonHeader
        Inherits cWICBusinessObject

#Region " Constructors "

        Public Sub New()
        End Sub

        ''' <summary>
        ''' The header the assessment creates for agency laId in season fmgsId, starting with
        ''' estimatedBooks. A new header gets its own ID, which its shipment rows point to.
        ''' </summary>
        Public Sub New(ByVal isNew As Boolean, ByVal laId As Guid, ByVal fmgsId As Guid, ByVal estimatedBooks As Integer)
            Me.New()
            Me.isNew = isNew
            If isNew Then
                Me.ID = Guid.NewGuid()
            End If
            Me.LA_ID = laId
            Me.FMGS_ID = fmgsId
            Me.EstimatedBooksNr = estimatedBooks
        End Sub

#End Region

#Region " Persisted properties "

        Public Property ID As Guid
        Public Property LA_ID As Guid
        Public Property FMGS_ID As Guid
        Public Property EstimatedBooksNr As Integer
        Public Property ShippedBooksNr As Integer?
        Public Property AssignedBooksNr As Integer?
        Public Property InsertStfpID As Guid
        Public Property InsertDt As DateTime
        Public Property ModifyStfpID As Guid
        Public Property ModifyDt As DateTime

        Public Property cFMAgencyGrowingSeasonDetailList As New ClientList(Of cFMAgencyGrowingSeasonDetail)
        Public Property cFMAgencyGrowingSeasonDetailDeletedList As New ClientList(Of cFMAgencyGrowingSeasonDetail)

#End Region

#Region " Screen values "

        ''' <summary>
        ''' The agency's ID under the name the shipment screen's agency list uses; it is LA_ID.
        ''' </summary>
        Public Property LaId() As Guid
            Get
                Return Me.LA_ID
            End Get
            Set(ByVal value As Guid)
                Me.LA_ID = value
            End Set
        End Property

        Public Property LaName As String
        Public Property LocalAgencyNumber As Short
        Public Property EstimatedMsg As String
        Public Property AssignedMsg As String
        Public Property ShippedMsg As String

#End Region

    End Class

End Namespace
