Namespace [Interface].Services

    ''' <summary>
    ''' Holds the registered translators and translates with the one that fits.
    ''' </summary>
    Public Interface IEntityTranslatorService
        Sub RegisterEntityTranslator(ByVal translator As IEntityTranslator)
        Function Translate(Of T)(ByVal source As Object) As T
        Function Translate(ByVal targetType As Type, ByVal source As Object) As Object
    End Interface

End Namespace
