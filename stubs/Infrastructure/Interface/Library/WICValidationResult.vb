' Stand-in for the host's TALMEBEX.Infrastructure.Library: validation results that name an error
' message by its id, and the rule the entities declare on their required fields.
Imports Microsoft.Practices.EnterpriseLibrary.Validation

Namespace TALMEBEX.Infrastructure.Library

    ''' <summary>
    ''' Message is the id of an error message; Parameters fill that message's placeholders.
    ''' </summary>
    Public Class WICValidationResult
        Inherits ValidationResult

        Private ReadOnly _parameters As Object()

        Public Sub New(ByVal messageId As String, ByVal parameters As Object())
            MyBase.New(messageId)
            Me._parameters = parameters
        End Sub

        Public ReadOnly Property Parameters() As Object()
            Get
                Return Me._parameters
            End Get
        End Property

    End Class

    ''' <summary>
    ''' A required field: Nothing, blank text or the default of a value type fails.
    ''' </summary>
    Public Class WICRequiredValidatorAttribute
        Inherits ValidatorAttribute

        Private ReadOnly _messageId As Integer
        Private ReadOnly _fieldName As String

        Public Sub New(ByVal messageId As Integer, ByVal fieldName As String)
            Me._messageId = messageId
            Me._fieldName = fieldName
        End Sub

        Public Overrides Sub DoValidate(ByVal objectToValidate As Object, ByVal validationResults As ValidationResults)
            Dim empty As Boolean
            If objectToValidate Is Nothing Then
                empty = True
            ElseIf TypeOf objectToValidate Is String Then
                empty = CStr(objectToValidate).Trim().Length = 0
            ElseIf objectToValidate.GetType().IsValueType Then
                empty = objectToValidate.Equals(Activator.CreateInstance(objectToValidate.GetType()))
            End If
            If empty Then
                validationResults.AddResult(New WICValidationResult(CStr(Me._messageId), New Object() {Me._fieldName}))
            End If
        End Sub

    End Class

End Namespace
