' Replacement for Microsoft.Practices.ObjectBuilder (the builder itself), written for this project:
' builds objects for a work item: constructor and property injection, <CreateNew()> properties,
' and the event broker's publications and subscriptions.

Imports System.Reflection
Imports System.Runtime.ExceptionServices
Imports Microsoft.Practices.CompositeUI.EventBroker
Imports Microsoft.Practices.ObjectBuilder

Namespace Microsoft.Practices.CompositeUI

    ''' <summary>
    ''' Builds new objects and builds up existing ones inside a work item.
    ''' </summary>
    Friend NotInheritable Class Builder

        Private Const AllInstance As BindingFlags = BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance

        Private Sub New()
        End Sub

#Region " Building "

        ''' <summary>
        ''' Creates a type through its constructor (the <InjectionConstructor()> one, else the public
        ''' parameterless one, else the only public one), then builds it up.
        ''' </summary>
        Public Shared Function BuildNew(ByVal type As Type, ByVal workItem As WorkItem) As Object
            Dim ctor As ConstructorInfo = Builder.FindConstructor(type)
            Dim parameters As ParameterInfo() = ctor.GetParameters()
            Dim args(parameters.Length - 1) As Object
            For i As Integer = 0 To parameters.Length - 1
                args(i) = Builder.Resolve(parameters(i).ParameterType, workItem)
            Next
            Dim item As Object = Builder.InvokeUnwrapped(ctor, Nothing, args)
            Builder.BuildUp(item, workItem)
            Return item
        End Function

        ''' <summary>
        ''' Fills the <ServiceDependency()> and <CreateNew()> properties, then joins the object's
        ''' event publications and subscriptions to the tree's topics.
        ''' </summary>
        Public Shared Sub BuildUp(ByVal item As Object, ByVal workItem As WorkItem)
            For Each prop As PropertyInfo In item.GetType().GetProperties(BindingFlags.Public Or BindingFlags.Instance)
                Dim setter As MethodInfo = prop.GetSetMethod()
                If setter Is Nothing Then
                    Continue For
                End If
                If Attribute.IsDefined(prop, GetType(ServiceDependencyAttribute), True) Then
                    Builder.InvokeUnwrapped(setter, item, New Object() {Builder.Resolve(prop.PropertyType, workItem)})
                ElseIf Attribute.IsDefined(prop, GetType(CreateNewAttribute), True) Then
                    Builder.InvokeUnwrapped(setter, item, New Object() {workItem.Items.AddNew(prop.PropertyType)})
                End If
            Next
            Builder.JoinEvents(item, workItem)
        End Sub

        Private Shared Function FindConstructor(ByVal type As Type) As ConstructorInfo
            Dim ctors As ConstructorInfo() = type.GetConstructors()
            For Each ctor As ConstructorInfo In ctors
                If ctor.IsDefined(GetType(InjectionConstructorAttribute), False) Then
                    Return ctor
                End If
            Next
            For Each ctor As ConstructorInfo In ctors
                If ctor.GetParameters().Length = 0 Then
                    Return ctor
                End If
            Next
            If ctors.Length = 1 Then
                Return ctors(0)
            End If
            Throw New InvalidOperationException("The type " & type.FullName & " has no constructor the builder can use.")
        End Function

        ''' <summary>
        ''' A work item type gets the work item itself; anything else is a required service.
        ''' </summary>
        Private Shared Function Resolve(ByVal type As Type, ByVal workItem As WorkItem) As Object
            If GetType(WorkItem).IsAssignableFrom(type) Then
                Return workItem
            End If
            Return workItem.Services.Get(type, True)
        End Function

#End Region

#Region " Event broker "

        Private Shared Sub JoinEvents(ByVal item As Object, ByVal workItem As WorkItem)
            Dim type As Type = item.GetType()
            For Each ev As EventInfo In type.GetEvents(AllInstance)
                For Each publication As EventPublicationAttribute In ev.GetCustomAttributes(GetType(EventPublicationAttribute), True)
                    workItem.EventTopics(publication.Topic).AddPublication(item, ev, workItem, publication.Scope)
                Next
            Next
            ' Private methods of base classes are only seen on the class that declares them.
            While type IsNot Nothing
                For Each method As MethodInfo In type.GetMethods(AllInstance Or BindingFlags.DeclaredOnly)
                    For Each subscription As EventSubscriptionAttribute In method.GetCustomAttributes(GetType(EventSubscriptionAttribute), False)
                        If Not Builder.IsHandler(method) Then
                            Throw New ArgumentException(type.Name & "." & method.Name & " cannot subscribe to """ & subscription.Topic & """: it is no (sender, e) event handler.")
                        End If
                        workItem.EventTopics(subscription.Topic).AddSubscription(item, method, subscription.Thread)
                    Next
                Next
                type = type.BaseType
            End While
        End Sub

        ''' <summary>
        ''' Only methods shaped (sender As Object, e As some EventArgs) can receive a topic; the
        ''' builder refuses any other subscriber.
        ''' </summary>
        Private Shared Function IsHandler(ByVal method As MethodInfo) As Boolean
            Dim parameters As ParameterInfo() = method.GetParameters()
            Return parameters.Length = 2 _
                AndAlso parameters(0).ParameterType Is GetType(Object) _
                AndAlso GetType(EventArgs).IsAssignableFrom(parameters(1).ParameterType)
        End Function

#End Region

#Region " Invoking "

        ''' <summary>
        ''' Calls a constructor or method, letting its own exception through instead of
        ''' a TargetInvocationException.
        ''' </summary>
        Public Shared Function InvokeUnwrapped(ByVal method As MethodBase, ByVal target As Object, ByVal args As Object()) As Object
            Try
                If TypeOf method Is ConstructorInfo Then
                    Return DirectCast(method, ConstructorInfo).Invoke(args)
                End If
                Return method.Invoke(target, args)
            Catch ex As TargetInvocationException
                ExceptionDispatchInfo.Capture(ex.InnerException).Throw()
                Throw
            End Try
        End Function

#End Region

    End Class

End Namespace
