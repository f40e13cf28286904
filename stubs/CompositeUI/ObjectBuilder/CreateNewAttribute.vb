' Stand-in for ObjectBuilder: marks a parameter or property to receive a newly built object.
Namespace Microsoft.Practices.ObjectBuilder

    <AttributeUsage(AttributeTargets.Parameter Or AttributeTargets.Property)>
    Public Class CreateNewAttribute
        Inherits Attribute
    End Class

End Namespace
