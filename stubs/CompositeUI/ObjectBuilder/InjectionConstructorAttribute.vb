' Stand-in for ObjectBuilder: marks the constructor to build an object with.
Namespace Microsoft.Practices.ObjectBuilder

    <AttributeUsage(AttributeTargets.Constructor)>
    Public Class InjectionConstructorAttribute
        Inherits Attribute
    End Class

End Namespace
