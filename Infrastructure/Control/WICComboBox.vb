Namespace Control

    Public Class WICComboBox
        Inherits ComboBox

        Private _readOnly As Boolean
        Private _myActiveList As Object
        Private _changingDataSource As Boolean

        Public Property [ReadOnly]() As Boolean
            Get
                Return _readOnly
            End Get
            Set(ByVal value As Boolean)
                _readOnly = value
                ' Read-only is shown by disabling the whole control, so the list can't be dropped
                ' down either.
                Enabled = Not value
            End Set
        End Property

        Public Property MyList As Object

        Public Property MyActiveList() As Object
            Get
                Return _myActiveList
            End Get
            Set(ByVal value As Object)
                _myActiveList = value
                ' Setting this also rebinds the list through DataSource; the getter returns the
                ' stored object, not DataSource.
                DataSource = value
            End Set
        End Property

        Public Property AllowNull As Boolean

        Public Property Type As AcceptedType

        Protected Overrides Sub OnDataSourceChanged(ByVal e As System.EventArgs)
            ' The flag marks selection changes raised while the list is being replaced, so
            ' OnSelectedIndexChanged does not write them back to the source.
            _changingDataSource = True
            MyBase.OnDataSourceChanged(e)
            _changingDataSource = False
        End Sub

        ' The user's pick is written to the bound object before the SelectedIndexChanged handlers run.
        Protected Overrides Sub OnSelectedIndexChanged(ByVal e As System.EventArgs)
            ' Only a focused, editable control with a real selection (index -1 means none) pushes
            ' its value. Changes made while unfocused or during a data source swap are not written
            ' here.
            If Focused AndAlso SelectedIndex >= 0 AndAlso Not _readOnly AndAlso Not _changingDataSource Then
                For Each item As Binding In DataBindings
                    ' Only the SelectedValue binding is written; other bindings on the control are
                    ' left alone.
                    If item.PropertyName = "SelectedValue" Then item.WriteValue()
                Next
            End If
            MyBase.OnSelectedIndexChanged(e)
        End Sub

    End Class

End Namespace
