Imports TALMEBEX.Infrastructure.Interface.Services

Namespace Library.EntityTranslators

    ''' <summary>
    ''' Base for a two-way translator between one business type and one service type; a subclass
    ''' supplies both conversion directions.
    ''' </summary>
    Public MustInherit Class EntityMapperTranslator(Of TBusinessEntity, TServiceEntity)
        Implements IEntityTranslator

        Public Function CanTranslate(ByVal targetType As Type, ByVal sourceType As Type) As Boolean Implements IEntityTranslator.CanTranslate
            ' Matches on exact type identity in either direction, so derived types do not match.
            Return (targetType Is GetType(TBusinessEntity) AndAlso sourceType Is GetType(TServiceEntity)) OrElse
                   (targetType Is GetType(TServiceEntity) AndAlso sourceType Is GetType(TBusinessEntity))
        End Function

        Public Function Translate(ByVal service As IEntityTranslatorService, ByVal targetType As Type, ByVal source As Object) As Object Implements IEntityTranslator.Translate
            ' Any target other than the business type is taken to be the service type, so callers
            ' are expected to check CanTranslate first.
            If targetType Is GetType(TBusinessEntity) Then
                Return ServiceToBusiness(service, CType(source, TServiceEntity))
            End If
            Return BusinessToService(service, CType(source, TBusinessEntity))
        End Function

        Protected MustOverride Function BusinessToService(ByVal service As IEntityTranslatorService, ByVal value As TBusinessEntity) As TServiceEntity

        Protected MustOverride Function ServiceToBusiness(ByVal service As IEntityTranslatorService, ByVal value As TServiceEntity) As TBusinessEntity

    End Class

End Namespace
