' Replacement for Microsoft.Practices.EnterpriseLibrary.Validation (ValidationResult), written for this project.

Namespace Microsoft.Practices.EnterpriseLibrary.Validation

    ''' <summary>
    ''' One validation failure and its message.
    ''' </summary>
    Public Class ValidationResult

        Private ReadOnly _message As String

        Public Sub New(ByVal message As String)
            Me._message = message
        End Sub

        Public ReadOnly Property Message() As String
            Get
                Return Me._message
            End Get
        End Property

    End Class

End Namespace
