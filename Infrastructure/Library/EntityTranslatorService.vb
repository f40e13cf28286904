Imports TALMEBEX.Infrastructure.Interface.Services

Namespace Library

    Public Class EntityTranslatorService
        Implements IEntityTranslatorService

        Private ReadOnly _translators As New List(Of IEntityTranslator)

        Public Sub RegisterEntityTranslator(ByVal translator As IEntityTranslator) Implements IEntityTranslatorService.RegisterEntityTranslator
            ' Duplicates aren't checked; translators are tried in the order they were registered.
            _translators.Add(translator)
        End Sub

        Public Function Translate(Of T)(ByVal source As Object) As T Implements IEntityTranslatorService.Translate
            ' Nothing in gives the default of T out, without looking for a translator; for a value
            ' type T that is its zero value.
            If source Is Nothing Then Return Nothing
            Dim sourceType As Type = source.GetType()
            ' The first registered translator that accepts the exact runtime type of the source
            ' wins.
            Dim translator As IEntityTranslator = _translators.FirstOrDefault(Function(x) x.CanTranslate(GetType(T), sourceType))
            If translator Is Nothing Then Throw New InvalidOperationException(String.Format("No entity translator is registered to translate {0} into {1}.", sourceType.FullName, GetType(T).FullName))
            Return CType(translator.Translate(Me, GetType(T), source), T)
        End Function

    End Class

End Namespace
