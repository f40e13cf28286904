' Stand-in for the Enterprise Library Validation block: one failed check.
Namespace Microsoft.Practices.EnterpriseLibrary.Validation

    Public Class ValidationResult

        Public Sub New(message As String)
            Me.Message = message
        End Sub

        Public ReadOnly Property Message As String

    End Class

End Namespace
