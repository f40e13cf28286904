Namespace Control

    ''' <summary>
    ''' A check box that can be made read-only: it then ignores the user's clicks.
    ''' </summary>
    Public Class ToggleCheckBox
        Inherits CheckBox

        Private _readOnly As Boolean
        Private _activeControl As Boolean
        Private _allowNull As Boolean
        Private _childControl As System.Windows.Forms.Control
        Private _controlName As String
        Private _isReadOnly As Boolean
        Private _reverse As Boolean

        Public Property [ReadOnly]() As Boolean
            Get
                Return _readOnly
            End Get
            Set(ByVal value As Boolean)
                _readOnly = value
                AutoCheck = Not value
            End Set
        End Property

        ''' <summary>
        ''' The check state as the bound Boolean value: True checked, False unchecked, Nothing
        ''' indeterminate. A binding to CheckState thus reads and writes a Boolean property.
        ''' </summary>
        Public Shadows Property CheckState() As Object
            Get
                If MyBase.CheckState = System.Windows.Forms.CheckState.Indeterminate Then Return Nothing
                Return MyBase.CheckState = System.Windows.Forms.CheckState.Checked
            End Get
            Set(ByVal value As Object)
                If value Is Nothing OrElse IsDBNull(value) Then
                    MyBase.CheckState = System.Windows.Forms.CheckState.Indeterminate
                ElseIf TypeOf value Is System.Windows.Forms.CheckState Then
                    MyBase.CheckState = DirectCast(value, System.Windows.Forms.CheckState)
                Else
                    Checked = CBool(value)
                End If
            End Set
        End Property

        Public Property ActiveControl() As Boolean
            Get
                Return _activeControl
            End Get
            Set(ByVal value As Boolean)
                _activeControl = value
            End Set
        End Property

        Public Property AllowNull() As Boolean
            Get
                Return _allowNull
            End Get
            Set(ByVal value As Boolean)
                _allowNull = value
            End Set
        End Property

        Public Property ChildControl() As System.Windows.Forms.Control
            Get
                Return _childControl
            End Get
            Set(ByVal value As System.Windows.Forms.Control)
                _childControl = value
            End Set
        End Property

        Public Property ControlName() As String
            Get
                Return _controlName
            End Get
            Set(ByVal value As String)
                _controlName = value
            End Set
        End Property

        Public Property IsReadOnly() As Boolean
            Get
                Return _isReadOnly
            End Get
            Set(ByVal value As Boolean)
                _isReadOnly = value
            End Set
        End Property

        Public Property Reverse() As Boolean
            Get
                Return _reverse
            End Get
            Set(ByVal value As Boolean)
                _reverse = value
            End Set
        End Property

    End Class

End Namespace
