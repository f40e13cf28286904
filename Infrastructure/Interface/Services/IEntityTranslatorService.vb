Namespace [Interface].Services

    ''' <summary>
    ''' Registers translators and converts an object into T using one that fits.
    ''' </summary>
    Public Interface IEntityTranslatorService
        Sub RegisterEntityTranslator(ByVal translator As IEntityTranslator)
        Function Translate(Of T)(ByVal source As Object) As T
    End Interface

End Namespace
