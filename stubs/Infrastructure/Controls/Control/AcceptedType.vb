' Stand-in for the host's TALMEBEX.Infrastructure.Control: the kinds of value a text field accepts.

Namespace TALMEBEX.Infrastructure.Control

    ''' <summary>
    ''' What WICExtender.SetValueType lets the user type. Integer and Int are two members; both
    ''' accept whole numbers.
    ''' </summary>
    Public Enum AcceptedType
        Text
        [Integer]
        Number
        Int
        AllType
    End Enum

End Namespace
