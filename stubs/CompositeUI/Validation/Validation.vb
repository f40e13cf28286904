' Stand-in for the Enterprise Library Validation block: validates an object by the validator attributes on its properties.
Namespace Microsoft.Practices.EnterpriseLibrary.Validation

    Public NotInheritable Class Validation

        Public Shared Function Validate(Of T)(target As T) As ValidationResults
            Dim results As New ValidationResults()
            If target Is Nothing Then Return results
            For Each prop As PropertyInfo In GetType(T).GetProperties(BindingFlags.Public Or BindingFlags.Instance)
                For Each attr As ValidatorAttribute In prop.GetCustomAttributes(GetType(ValidatorAttribute), True)
                    attr.CreateValidator(GetType(T)).Validate(prop.GetValue(target, Nothing), target, prop.Name, results)
                Next
            Next
            Return results
        End Function

    End Class

End Namespace
