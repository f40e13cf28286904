' Stand-in for the Enterprise Library Validation block: base class of an attribute that makes a validator.
Namespace Microsoft.Practices.EnterpriseLibrary.Validation

    <AttributeUsage(AttributeTargets.Property Or AttributeTargets.Field, AllowMultiple:=True, Inherited:=True)>
    Public MustInherit Class ValidatorAttribute
        Inherits Attribute

        Public MustOverride Function CreateValidator(targetType As Type) As Validator

    End Class

End Namespace
