Imports Microsoft.Practices.EnterpriseLibrary.Validation

Namespace [Interface]

    ''' <summary>
    ''' Marks a property or field as required. Every validator it builds carries the same label and
    ''' ignores the target type.
    ''' </summary>
    <AttributeUsage(AttributeTargets.Property Or AttributeTargets.Field, AllowMultiple:=False)>
    Public Class RequiredValueValidatorAttribute
        Inherits ValidatorAttribute

        Private ReadOnly _label As String

        Public Sub New(ByVal label As String)
            _label = label
        End Sub

        Public Overrides Function CreateValidator(ByVal targetType As Type) As Validator
            Return New RequiredValueValidator(_label)
        End Function

    End Class

End Namespace
