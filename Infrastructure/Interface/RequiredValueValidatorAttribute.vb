Imports Microsoft.Practices.EnterpriseLibrary.Validation

Namespace [Interface]

    ''' <summary>
    ''' Declares that an entity property must hold a value; the label names the field in the
    ''' message.
    ''' </summary>
    <AttributeUsage(AttributeTargets.Property Or AttributeTargets.Field, AllowMultiple:=False)>
    Public Class RequiredValueValidatorAttribute
        Inherits ValidatorAttribute

        Private ReadOnly _label As String

        Public Sub New(ByVal label As String)
            _label = label
        End Sub

        Protected Overrides Function DoCreateValidator(ByVal targetType As Type) As Validator
            Return New RequiredValueValidator(_label)
        End Function

    End Class

End Namespace
