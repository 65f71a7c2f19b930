' Stand-in for the host's TALMEBEX.Infrastructure.Interface: the generic event arguments that the
' module publishes and receives on its event topics.
Namespace TALMEBEX.Infrastructure.Interface

    ''' <summary>
    ''' Carries one value with an event. A subscriber may replace Data to answer the publisher.
    ''' </summary>
    Public Class EventArgs(Of T)
        Inherits System.EventArgs

        Private _data As T

        Public Sub New(ByVal data As T)
            Me._data = data
        End Sub

        Public Property Data() As T
            Get
                Return Me._data
            End Get
            Set(ByVal value As T)
                Me._data = value
            End Set
        End Property

    End Class

End Namespace
