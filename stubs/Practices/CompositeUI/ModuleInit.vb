' Replacement for Microsoft.Practices.CompositeUI (ModuleInit), written for this project:
' the base class of a module's initializer.

Namespace Microsoft.Practices.CompositeUI

    ''' <summary>
    ''' Base of the class the host builds and loads for each module.
    ''' </summary>
    Public Class ModuleInit

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Loads the module. Nothing to do here; modules override it.
        ''' </summary>
        Public Overridable Sub Load()
        End Sub

    End Class

End Namespace
