Imports TALMEBEX.Infrastructure.Interface.Services

Namespace Library

    ''' <summary>
    ''' Translates with the first registered translator that can translate the source's type
    ''' into the target type.
    ''' </summary>
    Public Class EntityTranslatorService
        Implements IEntityTranslatorService

        Private ReadOnly _translators As New List(Of IEntityTranslator)

        Public Sub RegisterEntityTranslator(ByVal translator As IEntityTranslator) Implements IEntityTranslatorService.RegisterEntityTranslator
            _translators.Add(translator)
        End Sub

        Public Function Translate(Of T)(ByVal source As Object) As T Implements IEntityTranslatorService.Translate
            Return CType(Translate(GetType(T), source), T)
        End Function

        Public Function Translate(ByVal targetType As Type, ByVal source As Object) As Object Implements IEntityTranslatorService.Translate
            If source Is Nothing Then Return Nothing
            Dim sourceType As Type = source.GetType()
            For Each translator As IEntityTranslator In _translators
                If translator.CanTranslate(targetType, sourceType) Then Return translator.Translate(Me, targetType, source)
            Next
            Throw New InvalidOperationException(String.Format("No entity translator is registered to translate {0} into {1}.", sourceType.FullName, targetType.FullName))
        End Function

    End Class

End Namespace
