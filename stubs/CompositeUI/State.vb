' Stand-in for the Composite UI Application Block: named values kept by one WorkItem.
Namespace Microsoft.Practices.CompositeUI

    Public Class State

        Private ReadOnly _values As New Dictionary(Of String, Object)

        Default Public Property Item(key As String) As Object
            Get
                Dim value As Object = Nothing
                _values.TryGetValue(key, value)
                Return value
            End Get
            Set(value As Object)
                _values(key) = value
            End Set
        End Property

    End Class

End Namespace
