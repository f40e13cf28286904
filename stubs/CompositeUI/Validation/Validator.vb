' Stand-in for the Enterprise Library Validation block: base class of a check on one value.
Namespace Microsoft.Practices.EnterpriseLibrary.Validation

    Public MustInherit Class Validator

        Protected Sub New(messageTemplate As String, tag As String)
            Me.MessageTemplate = messageTemplate
            Me.Tag = tag
        End Sub

        Public Property MessageTemplate As String

        Public Property Tag As String

        Public Sub Validate(objectToValidate As Object, currentTarget As Object, key As String, validationResults As ValidationResults)
            DoValidate(objectToValidate, currentTarget, key, validationResults)
        End Sub

        Protected MustOverride Sub DoValidate(objectToValidate As Object, currentTarget As Object, key As String, validationResults As ValidationResults)

    End Class

End Namespace
