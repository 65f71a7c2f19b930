' Replacement for Microsoft.Practices.ObjectBuilder (CreateNewAttribute, InjectionConstructorAttribute),
' written for this project. The builder that reads them is CompositeUI/Builder.vb.

Namespace Microsoft.Practices.ObjectBuilder

    ''' <summary>
    ''' Marks a property the builder fills with a new object of the property's type, built in the
    ''' same work item.
    ''' </summary>
    <AttributeUsage(AttributeTargets.Property)> _
    Public Class CreateNewAttribute
        Inherits Attribute

        Public Sub New()
        End Sub

    End Class

    ''' <summary>
    ''' Marks the constructor the builder uses.
    ''' </summary>
    <AttributeUsage(AttributeTargets.Constructor)> _
    Public Class InjectionConstructorAttribute
        Inherits Attribute

        Public Sub New()
        End Sub

    End Class

End Namespace
