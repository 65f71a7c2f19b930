' Stand-in for the host's TALMEBEX.Infrastructure.Library.EntityTranslators: the base of the
' module's entity translators.
Imports TALMEBEX.Infrastructure.Interface.Services

Namespace TALMEBEX.Infrastructure.Library.EntityTranslators

    ''' <summary>
    ''' Translates between one client entity type and one server object type, either way.
    ''' </summary>
    Public MustInherit Class EntityMapperTranslator(Of TBusinessEntity, TServiceEntity)
        Implements IEntityTranslator

        Public Function CanTranslate(ByVal targetType As Type, ByVal sourceType As Type) As Boolean Implements IEntityTranslator.CanTranslate
            Return (targetType Is GetType(TServiceEntity) AndAlso GetType(TBusinessEntity).IsAssignableFrom(sourceType)) OrElse _
                (targetType Is GetType(TBusinessEntity) AndAlso GetType(TServiceEntity).IsAssignableFrom(sourceType))
        End Function

        Public Function Translate(ByVal service As IEntityTranslatorService, ByVal targetType As Type, ByVal source As Object) As Object Implements IEntityTranslator.Translate
            If targetType Is GetType(TServiceEntity) Then
                Return Me.BusinessToService(service, CType(source, TBusinessEntity))
            End If
            Return Me.ServiceToBusiness(service, CType(source, TServiceEntity))
        End Function

        Protected MustOverride Function BusinessToService(ByVal service As IEntityTranslatorService, ByVal value As TBusinessEntity) As TServiceEntity

        Protected MustOverride Function ServiceToBusiness(ByVal service As IEntityTranslatorService, ByVal value As TServiceEntity) As TBusinessEntity

    End Class

End Namespace
