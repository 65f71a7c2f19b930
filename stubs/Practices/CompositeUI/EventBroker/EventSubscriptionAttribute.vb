' Replacement for Microsoft.Practices.CompositeUI.EventBroker (EventSubscriptionAttribute, ThreadOption),
' written for this project.

Namespace Microsoft.Practices.CompositeUI.EventBroker

    ''' <summary>
    ''' Subscribes a (sender, e) method to an event topic when its object is built. The attribute
    ''' is allowed on any method; methods of another shape receive nothing.
    ''' </summary>
    <AttributeUsage(AttributeTargets.Method)> _
    Public Class EventSubscriptionAttribute
        Inherits Attribute

        Private ReadOnly _topic As String
        Private _thread As ThreadOption = ThreadOption.Publisher

        Public Sub New(ByVal topic As String)
            Me._topic = topic
        End Sub

        ''' <summary>
        ''' UserInterface: run on the thread that subscribed.
        ''' </summary>
        Public Property Thread() As ThreadOption
            Get
                Return Me._thread
            End Get
            Set(ByVal value As ThreadOption)
                Me._thread = value
            End Set
        End Property

        Friend ReadOnly Property Topic() As String
            Get
                Return Me._topic
            End Get
        End Property

    End Class

    ''' <summary>
    ''' The thread a subscriber runs on.
    ''' </summary>
    Public Enum ThreadOption
        Publisher
        UserInterface
    End Enum

End Namespace
