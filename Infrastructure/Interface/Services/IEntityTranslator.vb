Namespace [Interface].Services

    ''' <summary>
    ''' Translates objects of one type into another, e.g. a service entity into a client entity.
    ''' </summary>
    Public Interface IEntityTranslator
        Function CanTranslate(ByVal targetType As Type, ByVal sourceType As Type) As Boolean
        Function Translate(ByVal service As IEntityTranslatorService, ByVal targetType As Type, ByVal source As Object) As Object
    End Interface

End Namespace
