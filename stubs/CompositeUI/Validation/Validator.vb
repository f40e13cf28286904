' Stand-in for the Enterprise Library Validation block: base class of a check on one value.
Namespace Microsoft.Practices.EnterpriseLibrary.Validation

    Public MustInherit Class Validator

        Public MustOverride Sub Validate(objectToValidate As Object, currentTarget As Object, key As String, validationResults As ValidationResults)

    End Class

End Namespace
