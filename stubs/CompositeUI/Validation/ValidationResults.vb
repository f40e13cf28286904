' Stand-in for the Enterprise Library Validation block: the results of one validation.
Namespace Microsoft.Practices.EnterpriseLibrary.Validation

    ''' <summary>
    ''' Unlike Enterprise Library's ValidationResults, this stub has no IsValid or Count, so results
    ''' can only be enumerated.
    ''' </summary>
    Public Class ValidationResults
        Implements IEnumerable(Of ValidationResult)

        Private ReadOnly _results As New List(Of ValidationResult)

        Public Sub AddResult(result As ValidationResult)
            _results.Add(result)
        End Sub

        Public Function GetEnumerator() As IEnumerator(Of ValidationResult) Implements IEnumerable(Of ValidationResult).GetEnumerator
            Return _results.GetEnumerator()
        End Function

        Private Function GetEnumeratorUntyped() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function

    End Class

End Namespace
