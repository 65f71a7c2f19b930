' Replacement for Microsoft.Practices.CompositeUI.SmartParts (SmartPartAttribute), written for this project.

Namespace Microsoft.Practices.CompositeUI.SmartParts

    ''' <summary>
    ''' Marks a view class as a smart part. It only labels the class.
    ''' </summary>
    <AttributeUsage(AttributeTargets.Class)> _
    Public Class SmartPartAttribute
        Inherits Attribute

        Public Sub New()
        End Sub

    End Class

End Namespace
