' Replacement for Microsoft.Practices.CompositeUI.SmartParts (IWorkspace), written for this project.

Namespace Microsoft.Practices.CompositeUI.SmartParts

    ''' <summary>
    ''' A place where smart parts (views) are shown.
    ''' </summary>
    Public Interface IWorkspace

        Sub Show(ByVal smartPart As Object)

        Sub Close(ByVal smartPart As Object)

        ReadOnly Property ActiveSmartPart() As Object

    End Interface

End Namespace
