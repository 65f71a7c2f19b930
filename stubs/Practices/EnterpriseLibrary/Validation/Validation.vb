' Replacement for Microsoft.Practices.EnterpriseLibrary.Validation (Validation), written for this project:
' runs the validator attributes on an object's properties.

Imports System.Reflection

Namespace Microsoft.Practices.EnterpriseLibrary.Validation

    ''' <summary>
    ''' Validates objects through the ValidatorAttributes on their public properties.
    ''' </summary>
    Public Class Validation

        Private Sub New()
        End Sub

        ''' <summary>
        ''' Calls each ValidatorAttribute (inherited ones included) on every public instance property
        ''' of the target's own type with the property's value, and returns what they reported.
        ''' </summary>
        Public Shared Function Validate(Of T)(ByVal target As T) As ValidationResults
            Dim results As New ValidationResults()
            For Each prop As PropertyInfo In target.GetType().GetProperties(BindingFlags.Public Or BindingFlags.Instance)
                Dim validators As Attribute() = Attribute.GetCustomAttributes(prop, GetType(ValidatorAttribute), True)
                If validators.Length = 0 OrElse Not prop.CanRead Then
                    Continue For
                End If
                Dim value As Object = prop.GetValue(target, Nothing)
                For Each validator As ValidatorAttribute In validators
                    validator.DoValidate(value, results)
                Next
            Next
            Return results
        End Function

    End Class

End Namespace
