' Replacement for Microsoft.Practices.CompositeUI (EventTopicCollection), written for this project:
' the event topics, one set for the whole work item tree (the root's).

Imports Microsoft.Practices.CompositeUI.EventBroker

Namespace Microsoft.Practices.CompositeUI

    ''' <summary>
    ''' Event topics by name, created on first use. Every work item of a tree uses the root's.
    ''' </summary>
    Public Class EventTopicCollection

#Region " Private Members "

        Private ReadOnly _workItem As WorkItem
        Private ReadOnly _topics As New Dictionary(Of String, EventTopic)

#End Region

#Region " Constructor "

        Friend Sub New(ByVal workItem As WorkItem)
            Me._workItem = workItem
        End Sub

#End Region

#Region " Public Members "

        Default Public ReadOnly Property Item(ByVal topicName As String) As EventTopic
            Get
                Dim topics As Dictionary(Of String, EventTopic) = Me._workItem.Root.EventTopics._topics
                Dim topic As EventTopic = Nothing
                If Not topics.TryGetValue(topicName, topic) Then
                    topic = New EventTopic()
                    topics.Add(topicName, topic)
                End If
                Return topic
            End Get
        End Property

#End Region

#Region " Friend Methods "

        ''' <summary>
        ''' Unhooks the object from every topic of the tree.
        ''' </summary>
        Friend Sub RemoveObject(ByVal item As Object)
            For Each topic As EventTopic In Me._workItem.Root.EventTopics._topics.Values
                topic.RemoveObject(item)
            Next
        End Sub

#End Region

    End Class

End Namespace
