' Replacement for Microsoft.Practices.EnterpriseLibrary.Validation (ValidatorAttribute), written for this project.

Namespace Microsoft.Practices.EnterpriseLibrary.Validation

    ''' <summary>
    ''' Base of the validation attributes put on properties; Validation.Validate calls DoValidate.
    ''' </summary>
    <AttributeUsage(AttributeTargets.Property, AllowMultiple:=True)> _
    Public MustInherit Class ValidatorAttribute
        Inherits Attribute

        ''' <summary>
        ''' Checks the property value and adds a ValidationResult for each failure.
        ''' </summary>
        Public MustOverride Sub DoValidate(ByVal objectToValidate As Object, ByVal validationResults As ValidationResults)

    End Class

End Namespace
