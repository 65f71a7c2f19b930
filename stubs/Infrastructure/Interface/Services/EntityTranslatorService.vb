' Stand-in for the host's TALMEBEX.Infrastructure.Interface.Services: the entity translator service
' that converts between the screens' entities and the server's objects.
Namespace TALMEBEX.Infrastructure.Interface.Services

    ''' <summary>
    ''' One registered translator: it knows a pair of types and converts either way.
    ''' </summary>
    Public Interface IEntityTranslator
        Function CanTranslate(ByVal targetType As Type, ByVal sourceType As Type) As Boolean
        Function Translate(ByVal service As IEntityTranslatorService, ByVal targetType As Type, ByVal source As Object) As Object
    End Interface

    Public Interface IEntityTranslatorService
        Sub RegisterEntityTranslator(ByVal translator As IEntityTranslator)
        Function Translate(Of TTarget)(ByVal source As Object) As TTarget
    End Interface

    ''' <summary>
    ''' Finds the registered translator for the source's type and the target type; arrays are
    ''' translated element by element.
    ''' </summary>
    Public Class EntityTranslatorService
        Implements IEntityTranslatorService

        Private ReadOnly _translators As New List(Of IEntityTranslator)

        Public Sub New()
        End Sub

        Public Sub RegisterEntityTranslator(ByVal translator As IEntityTranslator) Implements IEntityTranslatorService.RegisterEntityTranslator
            Me._translators.Add(translator)
        End Sub

        Public Function Translate(Of TTarget)(ByVal source As Object) As TTarget Implements IEntityTranslatorService.Translate
            Return CType(Me.Translate(GetType(TTarget), source), TTarget)
        End Function

        Private Function Translate(ByVal targetType As Type, ByVal source As Object) As Object
            If source Is Nothing Then
                Return Nothing
            End If
            If targetType.IsArray Then
                Dim items As New List(Of Object)
                For Each item As Object In CType(source, IEnumerable)
                    items.Add(Me.Translate(targetType.GetElementType(), item))
                Next
                Dim result As Array = Array.CreateInstance(targetType.GetElementType(), items.Count)
                For index As Integer = 0 To items.Count - 1
                    result.SetValue(items(index), index)
                Next
                Return result
            End If
            For Each translator As IEntityTranslator In Me._translators
                If translator.CanTranslate(targetType, source.GetType()) Then
                    Return translator.Translate(Me, targetType, source)
                End If
            Next
            Throw New InvalidOperationException(String.Format("No translator from {0} to {1} is registered.", source.GetType().FullName, targetType.FullName))
        End Function

    End Class

End Namespace
