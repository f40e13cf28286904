Namespace Control

    ''' <summary>
    ''' A combo box that can be made read-only, keeps its full list beside the list it shows,
    ''' and writes its SelectedValue bindings as soon as the user picks an item, before the
    ''' SelectedIndexChanged handlers run.
    ''' </summary>
    Public Class WICComboBox
        Inherits ComboBox

        Private _readOnly As Boolean
        Private _myList As Object
        Private _myActiveList As Object
        Private _allowNull As Boolean
        Private _type As AcceptedType
        Private _changingDataSource As Boolean

        Public Property [ReadOnly]() As Boolean
            Get
                Return _readOnly
            End Get
            Set(ByVal value As Boolean)
                _readOnly = value
                Enabled = Not value
            End Set
        End Property

        ''' <summary>
        ''' The full list of choices, kept for the screen.
        ''' </summary>
        Public Property MyList() As Object
            Get
                Return _myList
            End Get
            Set(ByVal value As Object)
                _myList = value
            End Set
        End Property

        ''' <summary>
        ''' The choices shown: setting it sets DataSource.
        ''' </summary>
        Public Property MyActiveList() As Object
            Get
                Return _myActiveList
            End Get
            Set(ByVal value As Object)
                _myActiveList = value
                DataSource = value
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

        Public Property Type() As AcceptedType
            Get
                Return _type
            End Get
            Set(ByVal value As AcceptedType)
                _type = value
            End Set
        End Property

        ''' <summary>
        ''' The selection that a new DataSource brings is not the user's: nothing is written.
        ''' </summary>
        Protected Overrides Sub OnDataSourceChanged(ByVal e As System.EventArgs)
            _changingDataSource = True
            MyBase.OnDataSourceChanged(e)
            _changingDataSource = False
        End Sub

        ''' <summary>
        ''' A selection the user makes is written to the SelectedValue bindings before the
        ''' SelectedIndexChanged handlers run, so they see the new value in the bound object.
        ''' </summary>
        Protected Overrides Sub OnSelectedIndexChanged(ByVal e As System.EventArgs)
            If Focused AndAlso SelectedIndex >= 0 AndAlso Not _readOnly AndAlso Not _changingDataSource Then
                For Each item As Binding In DataBindings
                    If item.PropertyName = "SelectedValue" Then item.WriteValue()
                Next
            End If
            MyBase.OnSelectedIndexChanged(e)
        End Sub

    End Class

End Namespace
