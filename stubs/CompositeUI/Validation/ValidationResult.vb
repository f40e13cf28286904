' Stand-in for the Enterprise Library Validation block: one failed check.
Namespace Microsoft.Practices.EnterpriseLibrary.Validation

    Public Class ValidationResult

        Private ReadOnly _message As String
        Private ReadOnly _target As Object
        Private ReadOnly _key As String
        Private ReadOnly _tag As String
        Private ReadOnly _validator As Validator

        Public Sub New(message As String, target As Object, key As String, tag As String, validator As Validator)
            _message = message
            _target = target
            _key = key
            _tag = tag
            _validator = validator
        End Sub

        Public ReadOnly Property Message As String
            Get
                Return _message
            End Get
        End Property

        Public ReadOnly Property Target As Object
            Get
                Return _target
            End Get
        End Property

        Public ReadOnly Property Key As String
            Get
                Return _key
            End Get
        End Property

        Public ReadOnly Property Tag As String
            Get
                Return _tag
            End Get
        End Property

        Public ReadOnly Property Validator As Validator
            Get
                Return _validator
            End Get
        End Property

    End Class

End Namespace
