Namespace [Interface].Services

    ''' <summary>
    ''' A translator states which target and source type pair it handles, then converts; it receives
    ''' the service so it can call back into it.
    ''' </summary>
    Public Interface IEntityTranslator
        Function CanTranslate(ByVal targetType As Type, ByVal sourceType As Type) As Boolean
        Function Translate(ByVal service As IEntityTranslatorService, ByVal targetType As Type, ByVal source As Object) As Object
    End Interface

End Namespace
