' Replacement for Microsoft.Practices.CompositeUI.EventBroker (EventPublicationAttribute, PublicationScope),
' written for this project.

Namespace Microsoft.Practices.CompositeUI.EventBroker

    ''' <summary>
    ''' Makes an event fire a topic when its object is built: raising the event fires the topic
    ''' with the same sender and e.
    ''' </summary>
    <AttributeUsage(AttributeTargets.Event)> _
    Public Class EventPublicationAttribute
        Inherits Attribute

        Private ReadOnly _topic As String
        Private ReadOnly _scope As PublicationScope

        Public Sub New(ByVal topic As String, ByVal scope As PublicationScope)
            Me._topic = topic
            Me._scope = scope
        End Sub

        Friend ReadOnly Property Topic() As String
            Get
                Return Me._topic
            End Get
        End Property

        Friend ReadOnly Property Scope() As PublicationScope
            Get
                Return Me._scope
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Who a publication reaches. Every subscriber of the topic is reached either way.
    ''' </summary>
    Public Enum PublicationScope
        [Global]
        WorkItem
    End Enum

End Namespace
