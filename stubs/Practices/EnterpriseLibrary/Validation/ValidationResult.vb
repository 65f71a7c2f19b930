' Replacement for Microsoft.Practices.EnterpriseLibrary.Validation (ValidationResult), written for this project.

Namespace Microsoft.Practices.EnterpriseLibrary.Validation

    ''' <summary>
    ''' One validation failure: its message, the object validated and the property name.
    ''' </summary>
    Public Class ValidationResult

        Private ReadOnly _message As String
        Private ReadOnly _target As Object
        Private ReadOnly _key As String

        Public Sub New(ByVal message As String, ByVal target As Object, ByVal key As String)
            Me._message = message
            Me._target = target
            Me._key = key
        End Sub

        Public ReadOnly Property Message() As String
            Get
                Return Me._message
            End Get
        End Property

        Public ReadOnly Property Target() As Object
            Get
                Return Me._target
            End Get
        End Property

        Public ReadOnly Property Key() As String
            Get
                Return Me._key
            End Get
        End Property

    End Class

End Namespace
