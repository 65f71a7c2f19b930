' Replacement for Microsoft.Practices.CompositeUI (ServiceDependencyAttribute), written for this project.

Namespace Microsoft.Practices.CompositeUI

    ''' <summary>
    ''' Marks a constructor parameter or property the builder fills from the work item's services
    ''' (or with the work item itself when its type is a work item).
    ''' </summary>
    <AttributeUsage(AttributeTargets.Parameter Or AttributeTargets.Property)> _
    Public Class ServiceDependencyAttribute
        Inherits Attribute

        Public Sub New()
        End Sub

    End Class

End Namespace
