Namespace Control

    ''' <summary>
    ''' A CheckBox whose state can be bound as a nullable Boolean and whose clicks can be switched
    ''' off.
    ''' </summary>
    Public Class ToggleCheckBox
        Inherits CheckBox

        Private _readOnly As Boolean

        Public Property [ReadOnly]() As Boolean
            Get
                Return _readOnly
            End Get
            Set(ByVal value As Boolean)
                _readOnly = value
                ' Turning AutoCheck off stops clicks from changing the state but leaves the box
                ' enabled, unlike the combo box and date picker, which disable themselves when
                ' read-only.
                AutoCheck = Not value
            End Set
        End Property

        ' Bound as a Boolean (a Mono workaround): True checked, False unchecked, Nothing indeterminate.
        Public Shadows Property CheckState() As Object
            Get
                If MyBase.CheckState = System.Windows.Forms.CheckState.Indeterminate Then Return Nothing
                ' Only Checked reads as True; Unchecked reads as False.
                Return MyBase.CheckState = System.Windows.Forms.CheckState.Checked
            End Get
            Set(ByVal value As Object)
                ' DBNull from a data row and Nothing both map to the indeterminate state.
                If value Is Nothing OrElse IsDBNull(value) Then
                    MyBase.CheckState = System.Windows.Forms.CheckState.Indeterminate
                ElseIf TypeOf value Is System.Windows.Forms.CheckState Then
                    ' A CheckState is applied as it is, so Indeterminate can be set directly. It
                    ' is tested before CBool, which would turn Indeterminate into True.
                    MyBase.CheckState = DirectCast(value, System.Windows.Forms.CheckState)
                Else
                    ' Any other value goes through CBool, so "True", "False" or numbers work; a
                    ' value CBool can't convert throws InvalidCastException.
                    Checked = CBool(value)
                End If
            End Set
        End Property

        Public Property ActiveControl As Boolean

        Public Property AllowNull As Boolean

        Public Property ChildControl As System.Windows.Forms.Control

        Public Property ControlName As String

        Public Property IsReadOnly As Boolean

        Public Property Reverse As Boolean

    End Class

End Namespace
