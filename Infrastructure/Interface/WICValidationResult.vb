Imports Microsoft.Practices.EnterpriseLibrary.Validation

Namespace [Interface]

    Public Class WICValidationResult
        Inherits ValidationResult

        Public Sub New(ByVal parameters As List(Of String), ByVal message As String, ByVal target As Object, ByVal key As String, ByVal tag As String, ByVal validator As Validator)
            MyBase.New(message)
            ' A Nothing list gives an empty array rather than Nothing. Only the message reaches
            ' the base constructor, while target, key, tag and validator are not stored here.
            Me.Parameters = If(parameters, New List(Of String)).Cast(Of Object)().ToArray()
        End Sub

        Public ReadOnly Property Parameters As Object()

    End Class

End Namespace
