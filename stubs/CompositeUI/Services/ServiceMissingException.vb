' Stand-in for the Composite UI Application Block: thrown when a required service is not available.
Namespace Microsoft.Practices.CompositeUI.Services

    Public Class ServiceMissingException
        Inherits Exception

        Public Sub New(message As String)
            MyBase.New(message)
        End Sub

    End Class

End Namespace
