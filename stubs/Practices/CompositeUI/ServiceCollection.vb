' Replacement for Microsoft.Practices.CompositeUI (ServiceCollection, ServiceMissingException),
' written for this project: the services of a work item, looked up through its parents.

Namespace Microsoft.Practices.CompositeUI

    ''' <summary>
    ''' Services by type. Get looks in this work item, then in its parents.
    ''' </summary>
    Public Class ServiceCollection

#Region " Private Members "

        Private ReadOnly _workItem As WorkItem
        Private ReadOnly _services As New Dictionary(Of Type, Object)

#End Region

#Region " Constructor "

        Friend Sub New(ByVal workItem As WorkItem)
            Me._workItem = workItem
        End Sub

#End Region

#Region " Public Methods "

        Public Sub Add(Of TService)(ByVal service As TService)
            Me.Add(GetType(TService), service)
        End Sub

        Public Sub Add(ByVal serviceType As Type, ByVal service As Object)
            Me._services(serviceType) = service
        End Sub

        Public Function [Get](Of TService)(Optional ByVal ensureExists As Boolean = False) As TService
            Return CType(Me.Get(GetType(TService), ensureExists), TService)
        End Function

        ''' <summary>
        ''' The service registered for serviceType here or in a parent; Nothing when there is none,
        ''' unless ensureExists is True, which throws ServiceMissingException.
        ''' </summary>
        Public Function [Get](ByVal serviceType As Type, Optional ByVal ensureExists As Boolean = False) As Object
            Dim item As WorkItem = Me._workItem
            While item IsNot Nothing
                Dim service As Object = Nothing
                If item.Services._services.TryGetValue(serviceType, service) Then
                    Return service
                End If
                item = item.Parent
            End While
            If ensureExists Then
                Throw New ServiceMissingException(serviceType)
            End If
            Return Nothing
        End Function

#End Region

    End Class

    ''' <summary>
    ''' Thrown when a required service is registered nowhere in the work item tree.
    ''' </summary>
    Public Class ServiceMissingException
        Inherits Exception

        Public Sub New(ByVal serviceType As Type)
            MyBase.New("The service " & serviceType.FullName & " is not available.")
        End Sub

    End Class

End Namespace
