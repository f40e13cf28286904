' Stand-in for the Composite UI Application Block: base class of a module's initializer.
Namespace Microsoft.Practices.CompositeUI

    Public Class ModuleInit

        Public Overridable Sub Load()
        End Sub

    End Class

End Namespace
