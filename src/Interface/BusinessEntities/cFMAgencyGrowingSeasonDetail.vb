Imports TALMEBEX.Infrastructure.Interface.BusinessEntities

Namespace [Interface].BusinessEntities

    ''' <summary>
    ''' One shipment row of a local agency's season: the date, how many boxes or books, and the
    ''' coupon numbers they carry. The shipment grid edits it.
    ''' </summary>
    Public Class cFMAgencyGrowingSeasonDetail
        Inherits cWICBusinessObject

#Region " Members "

        Private _recordedDt As DateTime
        Private _quantity As Integer?
        Private _distributionTypeCd As String
        Private _startingCouponNr As Integer?

#End Region

#Region " Constructors "

        Public Sub New()
        End Sub

        ''' <summary>
        ''' A row the user adds under the header headerId; a new row gets its own ID.
        ''' </summary>
        Public Sub New(ByVal isNew As Boolean, ByVal headerId As Guid)
            Me.New()
            Me.isNew = isNew
            If isNew Then
                Me.ID = Guid.NewGuid()
            End If
            Me.FMAGS_ID = headerId
        End Sub

#End Region

#Region " Properties "

        Public Property ID As Guid

        ''' <summary>
        ''' The header's ID.
        ''' </summary>
        Public Property FMAGS_ID As Guid

        <TALMEBEX.Infrastructure.Library.WICRequiredValidatorAttribute(4001, "Record Date")> _
        Public Property RecordedDt() As DateTime
            Get
                Return Me._recordedDt
            End Get
            Set(ByVal value As DateTime)
                Me.SetBoundValue(Me._recordedDt, value, "RecordedDt")
            End Set
        End Property

        <TALMEBEX.Infrastructure.Library.WICRequiredValidatorAttribute(4001, "Quantity")> _
        Public Property Quantity() As Integer?
            Get
                Return Me._quantity
            End Get
            Set(ByVal value As Integer?)
                Me.SetBoundValue(Me._quantity, value, "Quantity")
            End Set
        End Property

        ''' <summary>
        ''' "BOX" or "BOOK".
        ''' </summary>
        <TALMEBEX.Infrastructure.Library.WICRequiredValidatorAttribute(4001, "Type")> _
        Public Property DistributionTypeCd() As String
            Get
                Return Me._distributionTypeCd
            End Get
            Set(ByVal value As String)
                Me.SetBoundValue(Me._distributionTypeCd, value, "DistributionTypeCd")
            End Set
        End Property

        Public Property StartingCouponNr() As Integer?
            Get
                Return Me._startingCouponNr
            End Get
            Set(ByVal value As Integer?)
                Me.SetBoundValue(Me._startingCouponNr, value, "StartingCouponNr")
            End Set
        End Property

        ''' <summary>
        ''' Worked out by the shipment presenter from the starting number and the quantity; the
        ''' grid only shows it.
        ''' </summary>
        Public Property EndingCouponNr As Integer?
        Public Property InsertStfpID As Guid
        Public Property InsertDt As DateTime
        Public Property ModifyStfpID As Guid
        Public Property ModifyDt As DateTime

#End Region

    End Class

End Namespace
