' Stand-in for the server's TALMEBEX.Services.Base.BusinessObjects.WICBusinessObject: the base of every row the server sends and receives.
Namespace TALMEBEX.Services.Base.BusinessObjects

    ''' <summary>
    ''' Base of the server's row objects: carries the new and changed flags the client sets before a save.
    ''' </summary>
    Public Class WICBusinessObject

#Region "Private Fields"
        Private _isNew As Boolean
        Private _isChanged As Boolean
#End Region

#Region "Public Properties"
        ''' <summary>
        ''' True for a row the server does not hold yet.
        ''' </summary>
        Public Property isNew() As Boolean
            Get
                Return Me._isNew
            End Get
            Set(ByVal value As Boolean)
                Me._isNew = value
            End Set
        End Property

        ''' <summary>
        ''' True for a held row whose values were changed.
        ''' </summary>
        Public Property isChanged() As Boolean
            Get
                Return Me._isChanged
            End Get
            Set(ByVal value As Boolean)
                Me._isChanged = value
            End Set
        End Property
#End Region

    End Class

End Namespace
