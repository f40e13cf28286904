Imports Microsoft.Practices.EnterpriseLibrary.Validation

Namespace [Interface]

    ''' <summary>
    ''' A validation result whose message is a message code, with the values that fill the
    ''' message text's {0}, {1}... placeholders.
    ''' </summary>
    Public Class WICValidationResult
        Inherits ValidationResult

        Private ReadOnly _parameters As Object()

        Public Sub New(ByVal parameters As List(Of String), ByVal message As String, ByVal target As Object, ByVal key As String, ByVal tag As String, ByVal validator As Validator)
            MyBase.New(message, target, key, tag, validator)
            If parameters Is Nothing Then
                _parameters = New Object() {}
            Else
                _parameters = parameters.ConvertAll(Function(p As String) CObj(p)).ToArray()
            End If
        End Sub

        ''' <summary>
        ''' The placeholder values, ready for String.Format(text, result.Parameters).
        ''' </summary>
        Public ReadOnly Property Parameters() As Object()
            Get
                Return _parameters
            End Get
        End Property

    End Class

End Namespace
