' Replacement for Microsoft.Practices.CompositeUI.EventBroker (EventTopic), written for this project:
' a named topic joining publishers' events to subscribers' methods.

Imports System.Reflection
Imports System.Threading

Namespace Microsoft.Practices.CompositeUI.EventBroker

    ''' <summary>
    ''' An event topic: Fire calls each subscriber whose e parameter accepts the given e.
    ''' </summary>
    Public Class EventTopic

#Region " Private Members "

        Private ReadOnly _subscriptions As New List(Of Subscription)
        Private ReadOnly _publications As New List(Of Publication)

#End Region

#Region " Constructor "

        Friend Sub New()
        End Sub

#End Region

#Region " Public Members "

        ''' <summary>
        ''' Calls the subscribers in subscription order with the same sender and e, so a subscriber
        ''' can answer through e. A subscriber's exception reaches the caller as it was thrown.
        ''' The work item and scope do not narrow the subscribers.
        ''' </summary>
        Public Sub Fire(ByVal sender As Object, ByVal e As System.EventArgs, ByVal workItem As WorkItem, ByVal scope As PublicationScope)
            For Each subscription As Subscription In Me._subscriptions.ToArray()
                ' A subscriber may have been removed by an earlier one.
                If Me._subscriptions.Contains(subscription) AndAlso subscription.Accepts(e) Then
                    subscription.Deliver(sender, e)
                End If
            Next
        End Sub

#End Region

#Region " Friend Methods "

        Friend Sub AddSubscription(ByVal target As Object, ByVal method As MethodInfo, ByVal thread As ThreadOption)
            Me._subscriptions.Add(New Subscription(target, method, thread))
        End Sub

        Friend Sub AddPublication(ByVal publisher As Object, ByVal ev As EventInfo, ByVal workItem As WorkItem, ByVal scope As PublicationScope)
            Me._publications.Add(New Publication(Me, publisher, ev, workItem, scope))
        End Sub

        ''' <summary>
        ''' Drops the object's subscriptions and removes this topic's handlers from its events.
        ''' </summary>
        Friend Sub RemoveObject(ByVal item As Object)
            Me._subscriptions.RemoveAll(Function(s As Subscription) s.Target Is item)
            For Each publication As Publication In Me._publications.FindAll(Function(p As Publication) p.Publisher Is item)
                publication.Unhook()
                Me._publications.Remove(publication)
            Next
        End Sub

#End Region

#Region " Subscription "

        ''' <summary>
        ''' A subscriber method and, for ThreadOption.UserInterface, the thread it subscribed on.
        ''' </summary>
        Private Class Subscription

            Private ReadOnly _target As Object
            Private ReadOnly _method As MethodInfo
            Private ReadOnly _argsType As Type
            Private ReadOnly _thread As ThreadOption
            Private ReadOnly _threadId As Integer
            Private ReadOnly _context As SynchronizationContext

            Public Sub New(ByVal target As Object, ByVal method As MethodInfo, ByVal thread As ThreadOption)
                Me._target = target
                Me._method = method
                Me._argsType = method.GetParameters()(1).ParameterType
                Me._thread = thread
                Me._threadId = System.Threading.Thread.CurrentThread.ManagedThreadId
                Me._context = SynchronizationContext.Current
            End Sub

            Public ReadOnly Property Target() As Object
                Get
                    Return Me._target
                End Get
            End Property

            Public Function Accepts(ByVal e As System.EventArgs) As Boolean
                Return Me._argsType.IsInstanceOfType(e)
            End Function

            Public Sub Deliver(ByVal sender As Object, ByVal e As System.EventArgs)
                If Me._thread = ThreadOption.UserInterface AndAlso Me._context IsNot Nothing _
                        AndAlso System.Threading.Thread.CurrentThread.ManagedThreadId <> Me._threadId Then
                    Me._context.Send(Sub(state As Object) Me.Call(sender, e), Nothing)
                Else
                    Me.Call(sender, e)
                End If
            End Sub

            Private Sub [Call](ByVal sender As Object, ByVal e As System.EventArgs)
                Builder.InvokeUnwrapped(Me._method, Me._target, New Object() {sender, e})
            End Sub

        End Class

#End Region

#Region " Publication "

        ''' <summary>
        ''' The handler added to a publisher's event; it fires the topic.
        ''' </summary>
        Private Class Publication

            Private ReadOnly _topic As EventTopic
            Private ReadOnly _publisher As Object
            Private ReadOnly _event As EventInfo
            Private ReadOnly _workItem As WorkItem
            Private ReadOnly _scope As PublicationScope
            Private ReadOnly _handler As [Delegate]

            Public Sub New(ByVal topic As EventTopic, ByVal publisher As Object, ByVal ev As EventInfo, ByVal workItem As WorkItem, ByVal scope As PublicationScope)
                Me._topic = topic
                Me._publisher = publisher
                Me._event = ev
                Me._workItem = workItem
                Me._scope = scope
                ' OnEvent takes System.EventArgs, which accepts the event's own e type.
                Me._handler = [Delegate].CreateDelegate(ev.EventHandlerType, Me, GetType(Publication).GetMethod("OnEvent"))
                ev.GetAddMethod(True).Invoke(publisher, New Object() {Me._handler})
            End Sub

            Public ReadOnly Property Publisher() As Object
                Get
                    Return Me._publisher
                End Get
            End Property

            Public Sub OnEvent(ByVal sender As Object, ByVal e As System.EventArgs)
                Me._topic.Fire(sender, e, Me._workItem, Me._scope)
            End Sub

            Public Sub Unhook()
                Me._event.GetRemoveMethod(True).Invoke(Me._publisher, New Object() {Me._handler})
            End Sub

        End Class

#End Region

    End Class

End Namespace
