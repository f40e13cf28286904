' Stand-in for the Composite UI Application Block: marks a parameter or property to receive a service (or the WorkItem).
Namespace Microsoft.Practices.CompositeUI

    <AttributeUsage(AttributeTargets.Parameter Or AttributeTargets.Property)>
    Public Class ServiceDependencyAttribute
        Inherits Attribute
    End Class

End Namespace
