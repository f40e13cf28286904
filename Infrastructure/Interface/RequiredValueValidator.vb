Imports Microsoft.Practices.EnterpriseLibrary.Validation

Namespace [Interface]

    ''' <summary>
    ''' Reports message "0720" with the field's label when a value is blank: Nothing, an empty
    ''' or whitespace String, or a value type equal to its default (0, Guid.Empty, Date.MinValue).
    ''' </summary>
    Public Class RequiredValueValidator
        Inherits Validator

        Private ReadOnly _label As String

        Public Sub New(ByVal label As String)
            MyBase.New("0720", Nothing)
            _label = label
        End Sub

        Protected Overrides Sub DoValidate(ByVal objectToValidate As Object, ByVal currentTarget As Object, ByVal key As String, ByVal validationResults As ValidationResults)
            If IsBlank(objectToValidate) Then
                validationResults.AddResult(New WICValidationResult(New List(Of String) From {_label}, "0720", currentTarget, key, Nothing, Me))
            End If
        End Sub

        Private Shared Function IsBlank(ByVal value As Object) As Boolean
            If value Is Nothing Then Return True
            If TypeOf value Is String Then Return String.IsNullOrWhiteSpace(DirectCast(value, String))
            Dim valueType As Type = value.GetType()
            If valueType.IsValueType Then Return value.Equals(Activator.CreateInstance(valueType))
            Return False
        End Function

    End Class

End Namespace
