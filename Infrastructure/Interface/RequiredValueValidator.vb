Imports Microsoft.Practices.EnterpriseLibrary.Validation

Namespace [Interface]

    Public Class RequiredValueValidator
        Inherits Validator

        Private ReadOnly _label As String

        Public Sub New(ByVal label As String)
            _label = label
        End Sub

        Public Overrides Sub Validate(ByVal objectToValidate As Object, ByVal currentTarget As Object, ByVal key As String, ByVal validationResults As ValidationResults)
            If IsBlank(objectToValidate) Then
                ' Passes "0720" as the message and the label as its only parameter; nothing is
                ' added when the value is present.
                validationResults.AddResult(New WICValidationResult(New List(Of String) From {_label}, "0720", currentTarget, key, Nothing, Me))
            End If
        End Sub

        Private Shared Function IsBlank(ByVal value As Object) As Boolean
            If value Is Nothing Then Return True
            ' A string counts as blank when it is empty or holds only whitespace.
            If TypeOf value Is String Then Return String.IsNullOrWhiteSpace(DirectCast(value, String))
            Dim valueType As Type = value.GetType()
            ' A value type is blank at its default, for example 0, False or Date.MinValue; any
            ' other reference object is never blank.
            Return valueType.IsValueType AndAlso value.Equals(Activator.CreateInstance(valueType))
        End Function

    End Class

End Namespace
